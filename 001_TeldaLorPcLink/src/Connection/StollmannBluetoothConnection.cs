namespace TeldaLor.PcLink.Connection
{
    /// <summary>
    /// A Bluetooth serial-port-profile link. The Bluetooth module shows up as a serial port, so
    /// the serial link serves it; AbstractConnection flushes the module after a failed command.
    /// </summary>
    public class StollmannBluetoothConnection : RS232Connection
    {
        /// <exception cref="TeldaLor.PcLink.Exceptions.CreateConnectionException">can not create the connection</exception>
        public StollmannBluetoothConnection(string portName, BaudRateType baudRate)
            : base(portName, baudRate)
        {
        }
    }
}
