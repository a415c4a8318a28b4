namespace TeldaLor.PcLink.Connection
{
    /// <summary>
    /// The UART line speeds a meter link uses. Each value is the rate itself, so a cast to int
    /// gives the bits per second.
    /// </summary>
    public enum BaudRateType
    {
        Baud9600 = 9600,
        Baud19200 = 19200
    }
}
