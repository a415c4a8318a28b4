namespace TeldaLor.PcLink.Exceptions
{
    /// <summary>
    /// exception when the meter's reply does not fit the command sent
    /// </summary>
    public class MeterCommandException : System.Exception
    {
        public MeterCommandException() : base()
        {
        }

        public MeterCommandException(string message) : base(message)
        {
        }
    }
}
