using TeldaLor.PcLink.Connection;

namespace TeldaLor.PcLink.Meter
{
    /// <summary>
    /// Finds out which meter answers on a connection.
    /// </summary>
    public class MeterManager
    {
        /// <summary>
        /// Asks the meter for its project number and returns the class that serves it:
        /// thermometers (project numbers 1xxx) get GenIrtMeter, unknown meters GenBgmAndBpmMeter.
        /// </summary>
        /// <exception cref="TeldaLor.PcLink.Exceptions.MeterCommandException">the meter did not answer</exception>
        public static AbstractMeter GetConnectedMeter(AbstractConnection connection)
        {
            string projectNo = new GenBgmAndBpmMeter(connection).GetMeterInfo().ProjectNo;
            switch (projectNo)
            {
                case "4243":
                    return new Td4243(connection);
                case "4222":
                case "4207":
                    return new Td4222(connection);
                case "4255":
                    return new GenBgmMeter(connection);
                case "3018":
                    return new Td3018_527(connection);
            }
            if (projectNo.StartsWith("1"))
            {
                return new GenIrtMeter(connection);
            }
            return new GenBgmAndBpmMeter(connection);
        }
    }
}
