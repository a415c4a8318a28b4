namespace TeldaLor.PcLink.Exceptions
{
    /// <summary>
    /// exception when the checksum byte of a received command is wrong
    /// </summary>
    public class CheckSumException : System.Exception
    {
        public CheckSumException() : base()
        {
        }
    }
}
