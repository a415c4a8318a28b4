namespace TeldaLor.PcLink.Exceptions
{
    /// <summary>
    /// exception when connect to meter
    /// </summary>
    public class ConnectToMeterException : System.Exception
    {
        /// <summary>
        /// This is thrown when no attached device matches the expected VID/PID.
        /// </summary>
        public ConnectToMeterException() : base()
        {
        }

        public ConnectToMeterException(string message) : base(message)
        {
        }
    }
}
