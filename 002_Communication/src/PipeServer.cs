/*
 * Named pipe server that serves one client at a time on a single stream instance and reports
 * activity through events. Start begins an asynchronous wait, and the connection callback raises
 * ClientConnect and starts a read loop. Each completed read raises Receive with the bytes read and
 * queues the next read. When a read finds the client gone, ClientDisconnect is raised and, unless
 * Stop was called, the stream is closed, recreated under the same name and started again.
 * _isStopping is shared between Stop and these thread-pool callbacks, and every event reaches
 * handlers through RaiseEventOnUIThread.
 */
using System;
using System.Text;

using System.IO.Pipes;
using System.ComponentModel;


using Communication;

namespace Communication
{
    public class PipeServer
    {

        /// <summary>
        /// Upper bound of one read; a larger burst from the client arrives as several Receive
        /// events.
        /// </summary>
        private const int MAX_BUFFER_IN = 40960;
        /// <summary>
        /// Passed as the number of server instances allowed for the pipe name, while this object
        /// itself holds one.
        /// </summary>
        private const int MAX_INSTANCES = 20;

        #region Properties

        public string ServerName { get; private set; } = String.Empty;
        public string ServerId { get; private set; } = String.Empty;
        public bool isRunning { get { return !_isStopping; } }

        public bool isClientConnected { get; private set; }

        public System.Text.Encoding StreamEncoding { get; set; } = Encoding.Default;
        #endregion

        #region Vars

        private NamedPipeServerStream _pipeServer = null;
        private int _maxInstances = MAX_INSTANCES; // max number of client
        private byte[] _bufferIN = new byte[0];
        private byte[] _bufferOUT = new byte[0];

        /// <summary>
        /// Starts true and is cleared by CreateServer; Stop sets it again, and the callbacks check
        /// it so they stop re-arming.
        /// </summary>
        private bool _isStopping = true;

        private readonly object _lockingObject = new Object();

        #endregion



        public PipeServer(string name)
        {
            CreateServer(name, MAX_INSTANCES);
        }
        public PipeServer(string name, System.Text.Encoding encoder)
        {
            StreamEncoding = encoder;
            CreateServer(name, MAX_INSTANCES);
        }
        public PipeServer(string name, int maxInstances, System.Text.Encoding encoder)
        {
            StreamEncoding = encoder;
            CreateServer(name, maxInstances);
        }

        /// <summary>
        /// Byte mode has no message boundaries, so one Receive may hold part of a message or
        /// several messages. PipeOptions.Asynchronous allows the Begin/End calls used below.
        /// ServerId gets a new GUID each time, including on automatic restarts.
        /// </summary>
        private void CreateServer(string name, int maxInstances)
        {
            ServerName = name;
            _maxInstances = maxInstances;
            _pipeServer = new NamedPipeServerStream(name, PipeDirection.InOut, maxInstances,
                                                    PipeTransmissionMode.Byte, PipeOptions.Asynchronous);
            // generate a UID to the Server
            ServerId = Guid.NewGuid().ToString();
            _isStopping = false;
        }

        private void WaitClient()
        {
            try
            {
                _pipeServer.BeginWaitForConnection(WaitForConnectionCallBack, null);
            }
            catch (Exception ex)
            {
                System.Diagnostics.Debug.WriteLine("Pipe Server -> WaitClient() Exception: " + ex.Message);
            }
        }


        /// <summary>
        /// Runs on a thread-pool thread. Stop closes the stream, which also completes this wait;
        /// checking _isStopping, again inside the lock, keeps EndWaitForConnection from running on
        /// a stream Stop has closed.
        /// </summary>
        private void WaitForConnectionCallBack(IAsyncResult result)
        {
            if (!_isStopping)
            {
                lock (_lockingObject)
                {

                    if (!_isStopping)
                    {
                        _pipeServer.EndWaitForConnection(result);
                        onClientConnect();
                        BeginRead();
                    }
                }
            }
        }

        public void Start()
        {
            WaitClient();
        }
        /// <summary>
        /// After Stop the stream is disposed, so a later Start only reaches the catch in
        /// WaitClient; serving again needs a new PipeServer.
        /// </summary>
        public void Stop()
        {
            _isStopping = true;
            try
            {
                if (_pipeServer.IsConnected)
                    _pipeServer.Disconnect();
            }
            catch (Exception ex)
            {
                System.Diagnostics.Debug.WriteLine("Pipe Server -> Stop() Exception: " + ex.Message);
            }
            finally
            {
                _pipeServer.Close();
                _pipeServer.Dispose();
            }
        }

        #region WRITE/READ


        /// <summary>
        /// A failure to start the read is only logged, which ends the read loop for this
        /// connection.
        /// </summary>
        private void BeginRead()
        {
            try
            {
                _bufferIN = new byte[MAX_BUFFER_IN];
                _pipeServer.BeginRead(_bufferIN, 0, _bufferIN.Length, EndReadCallBack, _pipeServer);
            }
            catch (Exception ex)
            {
                System.Diagnostics.Debug.WriteLine("Pipe Server -> BeginRead() Exception: " + ex.Message);
            }
        }


        private void EndReadCallBack(IAsyncResult result)
        {
            int read;
            try
            {
                // An exception from EndRead, for example after Stop disposes the stream, ends the
                // loop without raising ClientDisconnect.
                read = _pipeServer.EndRead(result);
            }
            catch (Exception ex)
            {
                System.Diagnostics.Debug.WriteLine("Pipe Server -> EndReadCallBack() Exception: " + ex.Message);
                return;
            }
            if (read > 0)
            {
                // Only the bytes actually read are copied out, so handlers get an exact-length
                // array independent of _bufferIN; 5 bytes read into the 40960-byte buffer give a
                // 5-byte array.
                byte[] buffResult = new byte[read];
                Array.Copy(_bufferIN, buffResult, buffResult.Length);

                onReceive(buffResult);
            }

            // A zero-byte read while the pipe is still connected just re-arms the read.
            if (_pipeServer.IsConnected)
            {
                BeginRead();
            }
            else // client disconnected, restart
            {
                onClientDisconnect();
                // After Stop the disconnect is still reported, but no new server is created.
                if (_isStopping)
                    return;
                // The old stream is released before a new one with the same name is opened; Stop
                // sets _isStopping and CreateServer clears it again.
                Stop();
                CreateServer(this.ServerName, _maxInstances);
                this.Start();
            }
        }






        public void SendByte(byte b)
        {
            Send(new byte[] { b });
        }
        /// <summary>
        /// Writes synchronously on the caller's thread and raises Sent afterwards. Nothing happens
        /// without a connected client, and exceptions from Write reach the caller.
        /// </summary>
        public void Send(byte[] buffer)
        {
            if (_pipeServer != null)
                if (_pipeServer.IsConnected)
                {
                    _pipeServer.Write(buffer, 0, buffer.Length);
                    onSent(buffer);
                }
        }


        #endregion

        #region Events
        public event EventHandler ClientConnect;
        public event EventHandler ClientDisconnect;
        public event EventHandler<StreamEvent> Sent;
        public event EventHandler<StreamEvent> Receive;


        private void onClientConnect()
        {
            isClientConnected = true;
            RaiseEventOnUIThread(ClientConnect, new object[] { this, new EventArgs() });
        }

        private void onClientDisconnect()
        {
            isClientConnected = false;
            RaiseEventOnUIThread(ClientDisconnect, new object[] { this, new EventArgs() });
        }

        private void onSent(byte[] buffer)
        {
            RaiseEventOnUIThread(Sent, new object[] { this, new StreamEvent(buffer) });
        }

        private void onReceive(byte[] buffer)
        {
            RaiseEventOnUIThread(Receive, new object[] { this, new StreamEvent(buffer) });
        }

        /// <summary>
        /// Handlers whose target implements ISynchronizeInvoke, such as a Windows Forms control,
        /// are queued with BeginInvoke on that object's thread and not awaited. All other handlers
        /// run synchronously on the calling thread, which for Receive and the connect and
        /// disconnect events is a thread-pool callback.
        /// </summary>
        private void RaiseEventOnUIThread(Delegate theEvent, object[] args)
        {
            if (theEvent == null) return;
            foreach (Delegate d in theEvent.GetInvocationList())
            {
                ISynchronizeInvoke syncer = d.Target as ISynchronizeInvoke;
                if (syncer == null)
                {
                    d.DynamicInvoke(args);
                }
                else
                {
                    syncer.BeginInvoke(d, args);
                }
            }
        }
        #endregion
    }

    /// <summary>
    /// Carries the bytes of one send or receive; it keeps a reference to the array passed in, not a
    /// copy.
    /// </summary>
    public class StreamEvent : EventArgs
    {
        public byte[] buffer { get; private set; }
        public StreamEvent(byte[] b)
        {
            buffer = b;
        }
    }
}
