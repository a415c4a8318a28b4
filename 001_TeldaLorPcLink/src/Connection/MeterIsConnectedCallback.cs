namespace TeldaLor.PcLink.Connection
{
    /// <summary>
    /// Called once by the meter listener when the meter answers, with the connection it answered on.
    /// </summary>
    public delegate void MeterIsConnectedCallback(AbstractConnection connection);
}
