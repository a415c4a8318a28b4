using TeldaLor.PcLink.Connection;
using TeldaLor.PcLink.Exceptions;
using TeldaLor.PcLink.Meter.Record;

namespace TeldaLor.PcLink.Meter
{
    /// <summary>
    /// The base of all meters. Commands are 0x51, command, four data bytes, 0xA3:
    ///   0x22 probe (data byte 0 = 2: project number in reply bytes 4-5)
    ///   0x24 meter info: reply bytes 2-3 project number (low byte first), byte 4 user amount
    ///   0x25 / 0x26 record index (low, high) and user: the two halves of the raw record
    ///   0x2B record amount of the user: reply bytes 2-3, low byte first
    ///   0x33 set clock (date/time bytes as in AbstractRecord): the reply carries the clock set
    ///   0x52 clear the user's records
    /// </summary>
    public abstract class AbstractMeter
    {
        #region instance variable
        protected AbstractConnection connection;
        private int userAmount = 0;
        #endregion

        #region Constructors
        public AbstractMeter(AbstractConnection connection)
        {
            this.connection = connection;
        }

        /// <summary>
        /// The meter's timing and retry settings are put on the connection.
        /// </summary>
        public AbstractMeter(AbstractConnection connection, int txOneByteDelayInMs, int txCommandDelayInMs, int rxTimeoutInMS, int retryTimes)
            : this(connection)
        {
            connection.TxOneByteDelayInMs = txOneByteDelayInMs;
            connection.TxCommandDelayInMs = txCommandDelayInMs;
            connection.RxTimeoutInMs = rxTimeoutInMS;
            connection.RetryTimes = retryTimes;
        }
        #endregion

        #region Public Methods
        public virtual bool Connect()
        {
            this.userAmount = 0;
            return this.connection.ConnectMeter();
        }

        public virtual void Disconnect()
        {
            this.connection.DisconnectMeter();
        }

        /// <exception cref="TeldaLor.PcLink.Exceptions.MeterCommandException">exception occurred when execute meter cmd</exception>
        public abstract AbstractRecord GetRecord(int recIndex, MeterUserNo userNo);

        /// <exception cref="TeldaLor.PcLink.Exceptions.MeterCommandException">exception occurred when execute meter cmd</exception>
        public virtual MeterInfo GetMeterInfo()
        {
            byte[] rxCmd = this.SendCommand(0x24, 0x00, 0x00, 0x00, 0x00);
            return new MeterInfo(string.Format("{0:X2}", rxCmd[3]) + string.Format("{0:X2}", rxCmd[2]), "", rxCmd[4]);
        }

        /// <summary>
        /// Asks the meter once per connect how many users it keeps; one (or none told) is single.
        /// </summary>
        public bool IsSingleUserMeter()
        {
            if (this.userAmount == 0)
            {
                this.userAmount = System.Math.Max(1, this.GetMeterInfo().UserAmount);
            }
            return this.userAmount == 1;
        }

        public int GetRecordAmount(MeterUserNo userNo)
        {
            byte[] rxCmd = this.SendCommand(0x2B, 0x00, 0x00, 0x00, (byte)this.UserOf(userNo));
            return rxCmd[2] | (rxCmd[3] << 8);
        }

        public void ClearAllRecords(MeterUserNo userNo)
        {
            this.SendCommand(0x52, 0x00, 0x00, 0x00, (byte)this.UserOf(userNo));
        }

        /// <summary>
        /// Sets the meter's clock to the minute and returns the clock the meter reports back.
        /// </summary>
        /// <exception cref="TeldaLor.PcLink.Exceptions.MeterCommandException">the meter kept another time</exception>
        public System.DateTime SetDateTime(System.DateTime dateTime)
        {
            byte[] dt = AbstractRecord.ToBytes(dateTime);
            byte[] rxCmd = this.SendCommand(0x33, dt[0], dt[1], dt[2], dt[3]);
            System.DateTime meterTime = AbstractRecord.ToDateTime(rxCmd, 2);
            if (meterTime != dateTime.Date.AddHours(dateTime.Hour).AddMinutes(dateTime.Minute))
            {
                throw new MeterCommandException("meter clock is " + meterTime);
            }
            return meterTime;
        }

        /// <summary>
        /// The 8 raw bytes of record 'recIndex' (0 is the newest): bytes 2 to 5 of the 0x25 reply,
        /// then bytes 2 to 5 of the 0x26 reply.
        /// </summary>
        public virtual byte[] GetMemoryData(int recIndex, MeterUserNo userNo)
        {
            // The index is sent low byte, high byte: 300 gives 0x2C, 0x01.
            byte idxLower = (byte)(recIndex & 0xFF);
            byte idxUpper = (byte)(recIndex >> 8);
            byte user = (byte)this.UserOf(userNo);
            byte[] rx25 = this.SendCommand(0x25, idxLower, idxUpper, 0x00, user);
            byte[] rx26 = this.SendCommand(0x26, idxLower, idxUpper, 0x00, user);
            return new byte[] { rx25[2], rx25[3], rx25[4], rx25[5], rx26[2], rx26[3], rx26[4], rx26[5] };
        }
        #endregion

        #region Protected Methods
        /// <summary>
        /// Sends one command with a checksum and returns the 8-byte reply.
        /// </summary>
        protected virtual byte[] SendCommand(byte cmd, byte data0, byte data1, byte data2, byte data3)
        {
            return this.connection.SendAndReceive(new byte[] { 0x51, cmd, data0, data1, data2, data3, 0xA3 }, 8);
        }

        /// <summary>
        /// Single-user meters ignore the requested user and always use CurrentUser.
        /// </summary>
        protected MeterUserNo UserOf(MeterUserNo userNo)
        {
            return this.IsSingleUserMeter() ? MeterUserNo.CurrentUser : userNo;
        }
        #endregion
    }
}
