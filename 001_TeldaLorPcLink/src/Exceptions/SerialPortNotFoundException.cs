namespace TeldaLor.PcLink.Exceptions
{
    /// <summary>
    /// exception for communicating device serialport can not use or can not find it
    /// </summary>
    public class SerialPortNotFoundException : System.Exception
    {
        /// <summary>
        /// This is thrown when the serial port cannot be found or used.
        /// </summary>
        public SerialPortNotFoundException() : base()
        {
        }

        public SerialPortNotFoundException(string message) : base(message)
        {
        }
    }
}
