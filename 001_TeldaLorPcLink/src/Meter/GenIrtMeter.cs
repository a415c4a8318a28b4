/*
 * Reads temperature records from a meter with the same two-request scheme as the glucose and
 * pressure meter. Every record becomes a Temperature, with no type check. Meter information comes
 * unchanged from the base class.
 */
using TeldaLor.PcLink.Meter.Record;
using TeldaLor.PcLink.Connection;

namespace TeldaLor.PcLink.Meter
{
    public class GenIrtMeter : AbstractMeter
    {        
        #region Public Methods
        public GenIrtMeter(AbstractConnection connection)
            : base(connection)
        {
        }  
        /// <summary>
        /// there are 'size' Records(same usernumber) in meter
        /// which type is Temperature
        /// </summary>
        /// <exception cref="TeldaLor.PcLink.Exceptions.MeterCommandException">exception occurred when execute meter cmd</exception>
        public override  AbstractRecord GetRecord(int recIndex, MeterUserNo userNo)
        {            
            int idxLower = 0;
            int idxUpper = 0;
            // Same index split as the glucose and pressure meter: 511 = 0x1FF sends lower 0xFF and
            // upper 0x01.
            if (recIndex > 0xFF)
            {
                idxLower = recIndex & 0xFF;
                idxUpper = recIndex >> 8;
            }
            else
            {
                idxLower = recIndex;
            }

            if(this.IsSingleUserMeter()){
                userNo = MeterUserNo.CurrentUser;
            }
            // Each request uses the default retry count. A failure after all attempts propagates
            // as the last exception, so no partial record is built from one reply.
            byte[] command8bytes = this.connection.SendAndReceive(new byte[] { 0x51, 0x25, (byte)idxLower, (byte)idxUpper, 0x00, (byte)userNo, 0xA3 }, 8);
            byte[] command8bytes2 = this.connection.SendAndReceive(new byte[] { 0x51, 0x26, (byte)idxLower, (byte)idxUpper, 0x00, (byte)userNo, 0xA3 }, 8);
            // Payload bytes 2 to 5 of both replies, with the 0x25 reply first, form the 8-byte raw
            // record.
            byte[] rawRecord = new byte[] { command8bytes[2], command8bytes[3], command8bytes[4], command8bytes[5], command8bytes2[2], command8bytes2[3], command8bytes2[4], command8bytes2[5] };
            return new Temperature(rawRecord);            
        }
        #endregion                

        public GenIrtMeter(TeldaLor.PcLink.Connection.AbstractConnection connection, int txOneByteDelayInMs, int txCommandDelayInMs, int rxTimeoutInMS, int retryTimes) : base(connection, txOneByteDelayInMs, txCommandDelayInMs, rxTimeoutInMS, retryTimes)
        {
        }
    }
}
