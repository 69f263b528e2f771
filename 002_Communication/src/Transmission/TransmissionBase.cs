/*
 * Abstract transport whose connect, send and read operations concrete channels implement, plus
 * shared string handling. Send(string) and ReadString encode and decode through the derived
 * Encoding and add or strip Address_485 when it is set, so text callers get addressing without
 * each subclass repeating it. The static defaults supply timeouts and the CR LF terminator, which
 * the pipe client copies in its constructor.
 */
using System;
using System.Text;

using Communication;

namespace Communication.Transmission
{
    public abstract class TransmissionBase
    {
        #region Properties

        public TransmissionParams Params { get; private set; }

        public abstract System.Text.Encoding Encoding { get; set; }
        public abstract int SendTimeout { get; set; }
        public abstract int ReadTimeout { get; set; }

        public abstract byte[] Terminator { get; set; }

        /// <summary>
        /// A non-empty value switches on addressed mode, which is465 checks through is485.
        /// </summary>
        public string Address_485 { get; set; }
        #endregion



        #region general methods

        public TransmissionBase(TransmissionParams param)
        {
            Params = param;
            // Terminator is abstract, so this calls the derived setter before the derived
            // constructor body has run; the default array is assigned by reference.
            Terminator = DEFAULT_TERMINATOR;
            Address_485 = string.Empty;
        }

        #endregion

        #region vars

        /// <summary>
        /// These are public mutable statics, so a change affects instances whose constructors read
        /// them afterwards.
        /// </summary>
        public static int DEFAULT_TIMEOUT_CONNECT = 4000;
        public static int DEFAULT_TIMEOUT_SEND = 2000;
        public static int DEFAULT_TIMEOUT_READ = 2000;

        /// <summary>
        /// CR followed by LF.
        /// </summary>
        public static byte[] DEFAULT_TERMINATOR = new byte[] { 13, 10 };

        #endregion

        #region connect
        public abstract bool Connect();
        public abstract void Disconnect();
        public abstract bool isConnected();
        #endregion

        #region Communication methods



        public abstract bool SendByte(ref byte b);
        public abstract bool Send(byte[] value);
        public virtual bool Send(string value)
        {
            // Example: with Address_485 "01", Send("PING") encodes and sends "01PING".
            if (is485()) value = Address_485 + value;
            return this.Send(this.Encoding.GetBytes(value));
        }

        public abstract bool ReadByte(ref byte b);
        public abstract byte[] Read();
        public virtual string ReadString()
        {
            string temp = this.Encoding.GetString(this.Read());

            // A reply with the address prefix loses it, so "01OK" becomes "OK"; a reply without
            // the prefix is returned whole.
            if (is485())
            {
                if (temp.StartsWith(Address_485))
                {
                    temp = temp.Substring(Address_485.Length);
                }
                else
                {
                    // incoerencia a confirmar
                    // se for 485, obrigatoriamente a resposta deve conter o endereco
                }
            }

            return temp;
        }



        /// <summary>
        /// The base default reports nothing available; subclasses may override it.
        /// </summary>
        public virtual int AvailableBytes()
        {
            return 0;
        }

        public bool is485()
        {
            return (Address_485.Length > 0);
        }

        public override string ToString()
        {
            return string.Empty;
        }

        #endregion


    }
}
