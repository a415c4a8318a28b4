using System;
using log4net;

namespace TeldaLor.PcLink.Connection
{
    /// <summary>
    /// Makes connections that are ready for use: a meter has answered on them.
    /// </summary>
    public class ConnectionManager
    {
        private static readonly ILog log = LogManager.GetLogger(typeof(ConnectionManager));

        /// <summary>
        /// Returns a connected HID link, or null when no meter is attached or none answers.
        /// </summary>
        public static SiliconLabHIDConnection CreateSiliconLabHIDConnection(ushort meterVID, ushort meterPID, BaudRateType baudRate)
        {
            SiliconLabHIDConnection connection = new SiliconLabHIDConnection(meterVID, meterPID, baudRate);
            try
            {
                if (connection.ConnectMeter())
                {
                    return connection;
                }
            }
            catch (Exception ex)
            {
                log.Debug(ex.Message);
            }
            return null;
        }
    }
}
