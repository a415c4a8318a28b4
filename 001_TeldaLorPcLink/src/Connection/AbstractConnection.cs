/*
 * Provides the shared request/response layer for meter links. Subclasses supply the raw transport
 * (ConnectMeter, DisconnectMeter, Send, Receive, ClearIOBuffer), and this base builds on them a
 * retrying SendAndReceive that appends or checks a one-byte checksum and validates the reply
 * frame. A background listener thread can call ConnectMeter every three seconds and hand the
 * connection to a callback once a meter answers. The timing and retry properties are read by
 * subclasses and by the default SendAndReceive overload, so set them before traffic starts.
 * StartListenMeter, StopListenMeter and the listener thread share the isStopMeterListener flag to
 * end the thread.
 */
using System;
using System.Threading;
using log4net;
using TeldaLor.PcLink.Exceptions;
using TeldaLor.PcLink.Meter;

namespace TeldaLor.PcLink.Connection
{
    public abstract class AbstractConnection
    {
        #region static variable
        private static readonly ILog log = LogManager.GetLogger(typeof(AbstractConnection));
        #endregion
        #region instance variable
        /// <summary>
        /// The one listener thread; a new one replaces it each time StartListenMeter runs, and the
        /// stop methods only poll IsAlive to wait for it.
        /// </summary>
        private Thread meterListener;
        /// <summary>
        /// Stop request read by ListenerTask on each pass; the thread also sets it itself once a
        /// meter connects, so a successful connect ends the loop.
        /// </summary>
        private bool isStopMeterListener = false;
        /// <summary>
        /// Defaults are 10 ms per byte, 100 ms after each command, a 1000 ms receive timeout and 3
        /// attempts.
        /// </summary>
        private int txOneByteDelayInMs = 10;
        private int txCommandDelayInMs = 100;
        private int rxTimeoutInMS = 1000;
        private int retryTimes = 3;
        #endregion
        #region Public Methods
        public abstract bool ConnectMeter();

        public abstract void DisconnectMeter();

        public abstract void Send(byte[] txCmd);

        public abstract byte[] Receive(int rxCmdLength);

        public abstract byte[] Receive(int rxCmdLength, int rxTimeoutInMS);

        protected abstract void ClearIOBuffer();
        #endregion
        #region public properties
        public int TxOneByteDelayInMs
        {
            get { return this.txOneByteDelayInMs; }
            set { this.txOneByteDelayInMs = value; }
        }

        public int TxCommandDelayInMs
        {
            get { return this.txCommandDelayInMs; }
            set { this.txCommandDelayInMs = value; }
        }

        public virtual int RxTimeoutInMs
        {
            get { return this.rxTimeoutInMS; }
            set { this.rxTimeoutInMS = value; }
        }

        public int RetryTimes
        {
            get { return this.retryTimes; }
            set { this.retryTimes = value; }
        }

        public void StartListenMeter(MeterIsConnectedCallback meterIsConnectedCallback)
        {
            lock (this)
            {
                // Stops any earlier listener first by setting the flag, then polling every 50 ms
                // until that thread exits. The listener sleeps 3 s between tries, so this can
                // block for several seconds while holding the lock.
                this.isStopMeterListener = true;
                while ((this.meterListener != null) && this.meterListener.IsAlive)
                {
                    Thread.Sleep(50);
                }
                // The flag is cleared only after the old thread is gone, so the old thread cannot
                // see it reset and keep running.
                this.isStopMeterListener = false;
                this.meterListener = new Thread(ListenerTask);
                this.meterListener.IsBackground = true;
                // A background thread does not keep the process alive; the callback is passed as
                // the thread start argument.
                this.meterListener.Start(meterIsConnectedCallback);
            }
        }

        /// <summary>
        /// Calls ConnectMeter every 3 s until it returns true or a stop is requested. Exceptions
        /// from ConnectMeter are logged at debug level and count as a failed try. On success the
        /// callback runs on this thread with the connection still open; when it returns, the stop
        /// flag is already set, so the connection is disconnected and the thread ends.
        /// </summary>
        private void ListenerTask(object obj)
        {
            log.Debug("start meterListener thread");
            MeterIsConnectedCallback cb = (MeterIsConnectedCallback)obj;           
            while (!this.isStopMeterListener)
            {
                if (this.isStopMeterListener){
                    try
                                    {
                                        this.DisconnectMeter();
                                    }
                                    catch (Exception ex)
                                    {
                                        log.Debug(ex.Message);
                                    }                             
                                    break;
                }
                try
                {
                    if (this.ConnectMeter())
                    {
                        this.isStopMeterListener = true;
                        cb(this);
                    }
                }

                catch (Exception ex)
                {
                    log.Debug(ex.Message);
                }
                // Reached both after a successful connect and callback and after StopListenMeter
                // set the flag during a try. In either case the meter is disconnected before exit,
                // and close errors are only logged.
                if (this.isStopMeterListener){
                    try
                                    {
                                        this.DisconnectMeter();
                                    }
                                    catch (Exception ex)
                                    {
                                        log.Debug(ex.Message);
                                    }                             
                                    break;
                }
                Thread.Sleep(3000);
            }
            log.Debug("stop meterListener thread");
        }

        public void StopListenMeter()
        {
            lock (this)
            {
                // Waits in the same 50 ms steps as StartListenMeter; the listener disconnects the
                // meter on its way out.
                this.isStopMeterListener = true;
                while ((this.meterListener != null) && this.meterListener.IsAlive)
                {
                    Thread.Sleep(50);
                }
            }
        }

        /// <summary>
        /// Sends the fixed 0x22 probe as is and expects a 7-byte reply ending in 0xA5. If every
        /// attempt fails it returns false instead of throwing.
        /// </summary>
        protected bool IsMeterAliveNoChecksum(int retryTimes)
        {
            try
            {
                this.SendAndReceiveNoChecksum(new byte[] {0x51, 0x22, 0x00, 0x00, 0x00, 0x00, 0xA3}, 7, retryTimes);
                return true;
            }
            catch (Exception ex)
            {
                log.Debug(ex.Message);
            }
            return false;
        }

        /// <summary>
        /// Same probe through the checksum path: a checksum is appended to the 7 bytes, and the
        /// reply must be 8 bytes long.
        /// </summary>
        protected bool IsMeterAlive(int retryTimes)
        {
            try
            {
                this.SendAndReceive(new byte[] {0x51, 0x22, 0x00, 0x00, 0x00, 0x00, 0xA3}, 8, retryTimes);
                return true;
            }
            catch (Exception ex)
            {
                log.Debug(ex.Message);
            }
            return false;
        }
        /// <summary>
        /// when metercmd does not end with 0xa5, the record's end byte maybe not 0xa5
        /// you need to use this Method
        /// <exception cref="TeldaLor.PcLink.Exceptions.CheckSumException">checksum of received cmd is not successful</exception>
        /// </summary>
        public byte[] SendAndReceive(byte[] txCmdWithoutLastByteCheckSum, int rxCmdLength, int retryTimes)
        {
            Exception exception = null;
            // The checksum is added once, outside the loop, so every retry resends the identical
            // frame.
            byte[] txCmd = MeterCmdUtil.AppendOneByteCheckSumToCmd(txCmdWithoutLastByteCheckSum);
            for (int i = 0; i < retryTimes; i++)
            {
                try
                {
                    this.Send(txCmd);
                    byte[] rxCmd = this.Receive(rxCmdLength);
                    // A reply is accepted only if its trailing checksum verifies, its second byte
                    // echoes the command code, and the byte before the checksum is 0xA5. Each
                    // failed check is thrown, so the catch below handles it like a transport
                    // error.
                    if (!MeterCmdUtil.IsDoLastByteCheckSumSuccess(rxCmd))
                    {
                        throw new CheckSumException();
                    }
                    if (rxCmd[1] != txCmd[1] || rxCmd[rxCmd.Length - 2] != 0xA5)
                    {
                        throw new MeterCommandException();
                    }
                    return rxCmd;
                }
                catch (Exception ex)
                {
                    //自動診斷環境下會去確認是否為合法的設備，這個動作會與傳輸動作相撞，這時候會導致
                    //後續的傳輸動作，雖然command有回覆但是response連續被讀錯兩次會直接送語音供辨識
                    //作法為每次遇到exception會先把buffer清除乾淨。             
                    this.ClearIOBuffer();
                    if (this is TeldaLor.PcLink.Connection.StollmannBluetoothConnection)
                    {
                        //很詭異的問題，把上次傳送剩餘的nack傳送掉，才不會限入無窮迴圈，詳情看rnd查詢會有五種情境 
                        this.Send(new byte[]{0x00,0x00,0x00,0x00,0x00,0x00,0x00,0x00});
                    }
                    // Only the last attempt's exception is kept and rethrown. With retryTimes of
                    // zero or less the loop never runs, exception stays null, and throwing null
                    // raises a NullReferenceException.
                    exception = ex;
                }
            }
            throw exception;
        }
        /// <summary>
        /// 
        /// <exception cref="TeldaLor.PcLink.Exceptions.MeterCommandException">receive error rxCmd</exception>
        /// </summary>
        public byte[] SendAndReceiveNoChecksum(byte[] txCmd, int rxCmdLength, int retryTimes)
        {
            Exception exception = null;
            for (int i = 0; i < retryTimes; i++)
            {
                try
                {
                    this.Send(txCmd);
                    byte[] rxCmd = this.Receive(rxCmdLength);
                    // Without a checksum the frame itself must end in 0xA5, and its second byte
                    // must still echo the command code.
                    if (rxCmd[1] != txCmd[1] || rxCmd[rxCmd.Length - 1] != 0xA5)
                    {
                        throw new MeterCommandException();
                    }
                    return rxCmd;
                }
                catch (Exception ex)
                {
                    //自動診斷環境下會去確認是否為合法的設備，這個動作會與傳輸動作相撞，這時候會導致
                    //後續的傳輸動作，雖然command有回覆但是response連續被讀錯兩次會直接送語音供辨識
                    //作法為每次遇到exception會先把buffer清除乾淨。    
                    this.ClearIOBuffer();
                    if (this is TeldaLor.PcLink.Connection.StollmannBluetoothConnection)
                    {
                        //很詭異的問題，把上次傳送剩餘的nack傳送掉，才不會限入無窮迴圈，詳情看rnd查詢會有五種情境                                        
                        this.Send(new byte[]{0x00,0x00,0x00,0x00,0x00,0x00,0x00,0x00});
                    }
                    exception = ex;
                }
            }
            throw exception;
        }

        /// <summary>
        /// use default retrytimes
        /// </summary>
        public byte[] SendAndReceive(byte[] txCmdWithoutLastByteCheckSum, int rxCmdLength)
        {
            // Uses the RetryTimes property value as it stands at call time.
            return this.SendAndReceive(txCmdWithoutLastByteCheckSum, rxCmdLength, this.retryTimes);
        }
        #endregion
    }
}
