/*
 * Reads records from TD4222-family glucose meters through the base class's checksummed commands,
 * returning each as a Td4222BloodGlucose, a distinct type that decodes the same way as
 * BloodGlucose.
 */
using TeldaLor.PcLink.Connection;
using TeldaLor.PcLink.Meter.Record;

namespace TeldaLor.PcLink.Meter
{
    /// <summary>
    /// This handles the TD4222 glucose meter family.
    /// </summary>
    public class Td4222 : AbstractMeter
    {
        public Td4222(AbstractConnection connection)
            : base(connection)
        {
        }

        public Td4222(AbstractConnection connection, int txOneByteDelayInMs, int txCommandDelayInMs, int rxTimeoutInMS, int retryTimes)
            : base(connection, txOneByteDelayInMs, txCommandDelayInMs, rxTimeoutInMS, retryTimes)
        {
        }

        /// <exception cref="TeldaLor.PcLink.Exceptions.MeterCommandException">exception occurred when execute meter cmd</exception>
        public override AbstractRecord GetRecord(int recIndex, MeterUserNo userNo)
        {
            // This issues command 0x25 and then 0x26 for the two halves of the record; on a
            // single-user meter, CurrentUser is read whatever userNo asks for.
            byte[] rawRecord = this.GetMemoryData(recIndex, userNo);
            return new Td4222BloodGlucose(rawRecord);
        }
    }
}
