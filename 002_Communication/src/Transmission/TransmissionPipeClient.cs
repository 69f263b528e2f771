/*
 * Named pipe client on the local machine that implements the transport with blocking calls bounded
 * by polling timeouts. Send appends the terminator when it is missing and writes on a separate
 * thread, while the caller polls the _sent flag until SendTimeout. Read keeps one asynchronous
 * read outstanding in _pendingRead and collects chunks until the data ends with the terminator or
 * a wait yields nothing. A read still pending when ReadTimeout expires is kept and resumed by the
 * next Read, so _pendingRead and _bufferIN are shared between calls, and Connect clears
 * _pendingRead for each new stream.
 */
using System;
using System.Text;
using System.Net.Sockets;

using Communication.Transmission;
using System.IO.Ports;
using System.IO.Pipes;

namespace Communication.Transmission
{
    public class TransmissionPipeClient : TransmissionBase
    {
        #region Transmission

        public override System.Text.Encoding Encoding { get; set; }
        public override int SendTimeout { get; set; }
        public override int ReadTimeout { get; set; }
        public override byte[] Terminator { get; set; }

        #endregion

        #region Vars
        private NamedPipeClientStream _client = null;

        private bool _connected = false;

        #endregion

        #region general methods

        /// <summary>
        /// Encoding defaults to ASCII and the terminator to CR LF.
        /// </summary>
        public TransmissionPipeClient(TransmissionParams parameters)
            : base(parameters)
        {
            SendTimeout = TransmissionBase.DEFAULT_TIMEOUT_SEND;
            ReadTimeout = TransmissionBase.DEFAULT_TIMEOUT_READ;
            Encoding = System.Text.Encoding.ASCII; // default
            Terminator = TransmissionBase.DEFAULT_TERMINATOR;
        }


        #endregion

        #region Connect/Disconnect
        /// <summary>
        /// When already connected, returns true without reconnecting. A failed connect, including
        /// the 2000 ms timeout, is only logged, and the result comes from isConnected.
        /// </summary>
        public override bool Connect()
        {
            if (!isConnected())
            {
                _client = new NamedPipeClientStream(".", base.Params.PIPE_Name, PipeDirection.InOut, PipeOptions.Asynchronous);
                // A pending read belongs to the previous stream and its buffer, so it is dropped
                // before any Read on the new stream.
                _pendingRead = null;

                try
                {
                    _client.Connect(2000);
                }
                catch (Exception ex)
                {
                    System.Diagnostics.Debug.WriteLine(ex.Message);
                }
            }
            return isConnected();
        }

        /// <summary>
        /// Does nothing when isConnected is false.
        /// </summary>
        public override void Disconnect()
        {
            if (isConnected())
            {
                _client.Close();
                _client.Dispose();
                _client = null;

            }
        }

        public override bool isConnected()
        {
            return (_client != null && _client.IsConnected);
        }
        #endregion

        #region Transmission method
        /// <summary>
        /// Writes one byte directly on the calling thread, without the terminator or the timeout
        /// that Send uses.
        /// </summary>
        public override bool SendByte(ref byte b)
        {
            if (isConnected())
            {
                try
                {
                    _client.WriteByte(b);
                    return true;
                }
                catch (Exception ex)
                {
                    System.Diagnostics.Debug.WriteLine(ex.Message); return false;
                }
            }
            return false;
        }

        /// <summary>
        /// value is a copy of the caller's reference, so the resize below leaves the caller's array
        /// unchanged.
        /// </summary>
        public override bool Send(byte[] value)
        {
            if (isConnected())
            {
                byte[] term = this.Terminator;
                if (term.Length > 0)
                {
                    // Example: with terminator {13,10}, {65} becomes {65,13,10}, while {65,13,10}
                    // is sent as is.
                    if (!Common.ArraysEndsWith(ref value, ref term))
                    {
                        Array.Resize<byte>(ref value, value.Length + term.Length);
                        Array.Copy(term, 0, value, value.Length - term.Length, term.Length);
                    }
                }
                _sent = false;
                // Write may block, so it runs on its own thread while this one polls _sent every
                // 10 ms, up to SendTimeout.
                System.Threading.Thread t = new System.Threading.Thread(() => Task_Write(value));
                t.Priority = System.Threading.ThreadPriority.Highest;
                t.Start();
                DateTime stopTime = DateTime.Now.AddMilliseconds(this.SendTimeout);
                while (DateTime.Now < stopTime)
                {
                    if (_sent) break;
                    System.Threading.Thread.Sleep(10);
                }
                // False when Task_Write caught an exception or did not finish in time.
                bool sent = _sent;
                if (!sent)
                {
                    // Closing the pipe ends the blocked write before another send can start.
                    _client.Dispose();
                    t.Join();
                }
                return sent;
            }
            else return false;
        }


        private byte[] _bufferIN = new byte[0];

        /// <summary>
        /// ReadByte returns -1 at the end of the stream, which yields false; exceptions also yield
        /// false, leaving b unchanged.
        /// </summary>
        public override bool ReadByte(ref byte b)
        {

            bool ret = false;
            if (isConnected())
            {
                try
                {
                    int v = _client.ReadByte();
                    if (v >= 0)
                    {
                        b = (byte)v;
                        ret = true;
                    }
                }
                catch (Exception)
                {
                }
            }
            else
            {
            }
            return ret;


        }
        private int readed = 0;
        private IAsyncResult _pendingRead = null;
        /// <summary>
        /// Returns everything gathered, which after a timeout may be empty or lack the terminator.
        /// Example: "OK" and then "\r\n" arriving as two chunks take two passes and return
        /// "OK\r\n"; if the second chunk never arrives, the second wait times out and "OK" is
        /// returned.
        /// </summary>
        public override byte[] Read()
        {
            byte[] r = new byte[0];
            byte[] term = this.Terminator;
            if (isConnected())
            {
                do
                {
                    if (_pendingRead == null)
                    {
                        // A new buffer is allocated only when no read is pending, because a
                        // pending read still writes into the old one.
                        _bufferIN = new byte[2048];
                        _pendingRead = _client.BeginRead(_bufferIN, 0, _bufferIN.Length, null, null);
                    }

                    System.Diagnostics.Stopwatch t = new System.Diagnostics.Stopwatch();
                    t.Start();
                    readed = 0;
                    IAsyncResult ar = _pendingRead;
                    DateTime stopTime = DateTime.Now.AddMilliseconds(this.ReadTimeout);
                    while (DateTime.Now < stopTime)
                    {
                        if (ar.IsCompleted) break;
                        System.Threading.Thread.Sleep(10);
                    }
                    t.Stop();
                    // After a timeout readed stays 0, which ends the loop, while _pendingRead is
                    // kept for the next call.
                    if (ar.IsCompleted)
                    {
                        _pendingRead = null;
                        readed = _client.EndRead(ar);
                    }

                    if (readed > 0)
                    {
                        int size = r.Length;
                        Array.Resize<byte>(ref r, size + readed);
                        Array.Copy(_bufferIN, 0, r, size, readed);
                    }


                    // With an empty terminator this never matches, so the loop ends only when a
                    // wait yields no bytes.
                    if (Common.ArraysEndsWith(ref r, ref term))
                    {
                        break; // encontrado o terminator
                    }
                } while (readed > 0);

            }
            else
            {
            }

            return r;
        }


        /// <summary>
        /// Returns a fixed 4096 whenever the stream is readable, not a count of waiting bytes.
        /// </summary>
        public override int AvailableBytes()
        {
            if (isConnected() && _client.CanRead)
                return 4096;
            else
                return 0;
        }

        public override string ToString()
        {
            return string.Format("PIPE:{0}:client", this.Params.PIPE_Name);
        }
        #endregion

        #region Transmissions with Background Tasks
        private bool _sent = false;
        private void Send_callback(IAsyncResult ar)
        {
            _client.EndWrite(ar);
            _sent = true;
        }

        /// <summary>
        /// Runs on the thread started by Send and sets _sent, the flag Send polls.
        /// </summary>
        private void Task_Write(byte[] buffer)
        {
            _sent = false;
            try
            {
                _client.Write(buffer, 0, buffer.Length);
                _sent = true;
            }
            catch (Exception)
            {
                _sent = false;
            }
        }
        private void Task_Read(byte[] buffer)
        {
            readed = 0;
            try
            {
                readed = _client.Read(buffer, 0, buffer.Length);
                Array.Resize<byte>(ref buffer, readed);
            }
            catch (Exception)
            {
                _client.Flush();
                _client.Close();
            }

        }
        #endregion
    }
}
