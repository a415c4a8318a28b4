/*
 * Reads records and meter information from a meter that stores blood glucose and blood pressure
 * readings. Each record is fetched with a 0x25 request and a 0x26 request for the same index and
 * user. The payload bytes of both replies are joined into one 8-byte raw record, and a flag bit
 * decides its type. GetMeterInfo falls back to a separate query when the base result reports
 * project number 0000.
 */
using TeldaLor.PcLink.Meter.Record;
using TeldaLor.PcLink.Connection;
using TeldaLor.PcLink.Exceptions;

namespace TeldaLor.PcLink.Meter
{
    public class GenBgmAndBpmMeter : AbstractMeter
    {
        #region Public Methods
        public GenBgmAndBpmMeter(AbstractConnection connection)
            : base(connection)
        {
        }         

        /// <summary>
        /// there are 'size' Records(same usernumber) in meter
        /// which type is BloodPressure or BloodGlucose depending on 'recIndex'
        /// </summary>
        /// <exception cref="TeldaLor.PcLink.Exceptions.MeterCommandException">exception occurred when execute meter cmd</exception>
        public override AbstractRecord GetRecord(int recIndex, MeterUserNo userNo)
        {   
            int idxLower = 0;
            int idxUpper = 0;
            // Splits the index into two bytes: 300 = 0x12C gives lower 0x2C and upper 0x01, and
            // indexes up to 255 keep upper at 0. The byte casts below keep only the low 16 bits.
            if (recIndex > 0xFF)
            {
                idxLower = recIndex & 0xFF;
                idxUpper = recIndex >> 8;
            }
            else
            {
                idxLower = recIndex;
            }

            // Single-user meters ignore the requested user and always query CurrentUser.
            if(this.IsSingleUserMeter()){
                userNo = MeterUserNo.CurrentUser;
            }
            //25 type bgm
            byte[] command8bytes = this.connection.SendAndReceive(new byte[] { 0x51, 0x25, (byte)idxLower, (byte)idxUpper, 0x00, (byte)userNo, 0xA3 }, 8);
            //26 data date and low&high byte of value
            byte[] command8bytes2 = this.connection.SendAndReceive(new byte[] { 0x51, 0x26, (byte)idxLower, (byte)idxUpper, 0x00, (byte)userNo, 0xA3 }, 8);

            // Bytes 2 to 5 of each 8-byte reply are the payload, with the 0x25 reply first. The
            // other bytes are framing already checked by SendAndReceive.
            byte[] rawRecord = new byte[] { command8bytes[2], command8bytes[3], command8bytes[4], command8bytes[5], command8bytes2[2], command8bytes2[3], command8bytes2[4], command8bytes2[5] };
            // The top bit of raw byte 2 (byte 4 of the 0x25 reply) selects the type: clear gives
            // BloodGlucose, set gives BloodPressure.
            if ((rawRecord[2] & 0x80) / 0x80 == 0)
            {
                return new BloodGlucose(rawRecord);
            }
            else
            {
                return new BloodPressure(rawRecord);
            }
        }
       
        /// <exception cref="TeldaLor.PcLink.Exceptions.MeterCommandException">exception occurred when execute meter cmd</exception>
        public override MeterInfo GetMeterInfo()
        { 
            MeterInfo meterInfo = base.GetMeterInfo();
            if(meterInfo.ProjectNo=="0000"){
                //st888的bug，當使用19200 or 57600的時候，getMeterInfo不完整
                byte[] rxCmd=this.connection.SendAndReceive(new byte[] { 0x51, 0x22, 0x02, 0x00, 0x00, 0x00, 0xA3 }, 8);
                // The project number is two uppercase hex pairs, reply byte 5 then byte 4; for
                // example 0x12 and 0x34 give "1234".
                return new MeterInfo( string.Format("{0:X2}", rxCmd[5])+ string.Format("{0:X2}", rxCmd[4]), "",1);
            }
            else{
                return meterInfo;
            }            
        }
        #endregion

        /// <summary>
        /// Passes the timing and retry values to the base constructor along with the connection.
        /// </summary>
        public GenBgmAndBpmMeter(TeldaLor.PcLink.Connection.AbstractConnection connection, int txOneByteDelayInMs, int txCommandDelayInMs, int rxTimeoutInMS, int retryTimes) : base(connection, txOneByteDelayInMs, txCommandDelayInMs, rxTimeoutInMS, retryTimes)
        {
        }
    }
}
