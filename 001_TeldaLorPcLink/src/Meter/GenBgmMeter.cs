using TeldaLor.PcLink.Connection;
using TeldaLor.PcLink.Meter.Record;

namespace TeldaLor.PcLink.Meter
{
    /// <summary>
    /// This handles glucose meters: every record is a glucose reading.
    /// </summary>
    public class GenBgmMeter : AbstractMeter
    {
        public GenBgmMeter(AbstractConnection connection)
            : base(connection)
        {
        }

        public GenBgmMeter(AbstractConnection connection, int txOneByteDelayInMs, int txCommandDelayInMs, int rxTimeoutInMS, int retryTimes)
            : base(connection, txOneByteDelayInMs, txCommandDelayInMs, rxTimeoutInMS, retryTimes)
        {
        }

        /// <exception cref="TeldaLor.PcLink.Exceptions.MeterCommandException">exception occurred when execute meter cmd</exception>
        public override AbstractRecord GetRecord(int recIndex, MeterUserNo userNo)
        {
            byte[] rawRecord = this.GetMemoryData(recIndex, userNo);
            return new BloodGlucose(rawRecord);
        }
    }
}
