namespace TeldaLor.PcLink.Exceptions
{
    /// <summary>
    /// exception when the connection (port or device) can not be created
    /// </summary>
    public class CreateConnectionException : System.Exception
    {
        public CreateConnectionException(string message) : base(message)
        {
        }
    }
}
