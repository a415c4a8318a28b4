using TeldaLor.PcLink.Connection;
using TeldaLor.PcLink.Meter.Record;

namespace TeldaLor.PcLink.Meter
{
    /// <summary>
    /// This handles the TD4243 multi-function meter: glucose, blood pressure and temperature
    /// records, told apart by the flag bits 7 and 6 of the third raw byte.
    /// </summary>
    public class Td4243 : AbstractMeter
    {
        public Td4243(AbstractConnection connection)
            : base(connection)
        {
        }

        public Td4243(AbstractConnection connection, int txOneByteDelayInMs, int txCommandDelayInMs, int rxTimeoutInMS, int retryTimes)
            : base(connection, txOneByteDelayInMs, txCommandDelayInMs, rxTimeoutInMS, retryTimes)
        {
        }

        /// <exception cref="TeldaLor.PcLink.Exceptions.MeterCommandException">exception occurred when execute meter cmd</exception>
        public override AbstractRecord GetRecord(int recIndex, MeterUserNo userNo)
        {
            byte[] rawRecord = this.GetMemoryData(recIndex, userNo);
            if ((rawRecord[2] & 0x80) != 0)
            {
                return new BloodPressure(rawRecord);
            }
            if ((rawRecord[2] & 0x40) != 0)
            {
                return new Temperature(rawRecord);
            }
            return new BloodGlucose(rawRecord);
        }
    }
}
