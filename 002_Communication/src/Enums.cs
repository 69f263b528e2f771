namespace Communication
{
    public static class Enums
    {
        /// <summary>
        /// The link that TransmissionParams describes.
        /// </summary>
        public enum eTransmissionType
        {
            Unknown,
            Serial_COM,
            TCPClient,
            TCPServer,
            UDP,
            PIPE
        }
    }
}
