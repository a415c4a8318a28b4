using TeldaLor.PcLink.Connection;
using TeldaLor.PcLink.Meter.Record;

namespace TeldaLor.PcLink.Meter
{
    /// <summary>
    /// This handles the TD3018 blood pressure meter (firmware 527), which talks without the
    /// checksum byte: commands are 7 bytes and replies 7 bytes ending in 0xA5.
    /// </summary>
    public class Td3018_527 : AbstractMeter
    {
        public Td3018_527(AbstractConnection connection)
            : base(connection)
        {
        }

        public Td3018_527(AbstractConnection connection, int txOneByteDelayInMs, int txCommandDelayInMs, int rxTimeoutInMS, int retryTimes)
            : base(connection, txOneByteDelayInMs, txCommandDelayInMs, rxTimeoutInMS, retryTimes)
        {
        }

        /// <exception cref="TeldaLor.PcLink.Exceptions.MeterCommandException">exception occurred when execute meter cmd</exception>
        public override AbstractRecord GetRecord(int recIndex, MeterUserNo userNo)
        {
            return new BloodPressure(this.GetMemoryData(recIndex, userNo));
        }

        protected override byte[] SendCommand(byte cmd, byte data0, byte data1, byte data2, byte data3)
        {
            return this.connection.SendAndReceiveNoChecksum(new byte[] { 0x51, cmd, data0, data1, data2, data3, 0xA3 }, 7, this.connection.RetryTimes);
        }
    }
}
