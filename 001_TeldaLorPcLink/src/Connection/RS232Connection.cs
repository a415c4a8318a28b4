/*
 * Implements the meter transport over a serial port at 8 data bits, no parity and one stop bit.
 * The constructor only proves that the port can be opened and then closes it; ConnectMeter reopens
 * it and probes the meter once. Send writes one byte at a time with the configured delays. Receive
 * polls the driver buffer until a whole reply of the requested length is there.
 */
using System;
using System.IO.Ports;
using System.Threading;
using log4net;
using TeldaLor.PcLink.Exceptions;
using TeldaLor.PcLink.Meter;

namespace TeldaLor.PcLink.Connection
{
    public class RS232Connection : AbstractConnection
    {
        #region static variable
        private static readonly ILog log = LogManager.GetLogger(typeof(RS232Connection));
        #endregion
        #region instance variable
        private SerialPort serialPort;
        #endregion
        #region Constructors
        /// <summary>
        /// 
        /// </summary>
        /// <exception cref="TeldaLor.PcLink.Exceptions.CreateConnectionException">can not create RS232Connection</exception>
        public RS232Connection(string portName, BaudRateType baudRate)
        {
            try
            {
                // The port name is upper-cased before use. The enum value is cast straight to the
                // numeric baud rate, and the BaudRate property casts it back.
                this.serialPort = new SerialPort(portName.ToUpper(), (int)baudRate, Parity.None, 8, StopBits.One);
                this.serialPort.Open();

            }
            catch (Exception ex)
            {
                throw new CreateConnectionException(ex.Message);
            }
            finally
            {
                // This finally block also runs on success, so a newly built connection always
                // leaves the port closed. An open failure surfaces as CreateConnectionException
                // carrying the original message.
                if (this.serialPort != null && this.serialPort.IsOpen)
                {
                    this.serialPort.Close();
                }
            }

        }
        #endregion
        #region public properties
        public string PortName
        {
            get { return this.serialPort.PortName; }
        }

        public BaudRateType BaudRate
        {
            get { return (BaudRateType)this.serialPort.BaudRate; }
        }

        #endregion
        #region Public Methods
        public override bool ConnectMeter()
        {
            try
            {
                //一定要有這個，要不然Close之後再Open會發生"存取被拒絕"
                if (!this.serialPort.IsOpen)
                {
                    this.serialPort.Open();
                }
                // A single attempt is used here; a silent meter gets the port closed and a false
                // result, so a listener can try again later.
                if (!this.IsMeterAlive(1))
                {
                    this.serialPort.Close();
                    return false;
                }
                return true;
            }
            catch (Exception e)
            {
                // Errors from opening the port close it again before rethrowing, so a failed
                // connect does not leave the port held open.
                if (this.serialPort != null && this.serialPort.IsOpen)
                {
                    this.serialPort.Close();
                }
                throw e;
            }
        }

        public override void DisconnectMeter()
        {
            if (serialPort != null && this.serialPort.IsOpen)
            {
                this.serialPort.Close();
            }
        }

        protected override void ClearIOBuffer()
        {
            // Discards both directions, dropping any unread reply bytes left over from a failed
            // exchange.
            this.serialPort.DiscardInBuffer();
            this.serialPort.DiscardOutBuffer();
        }

        public override void Send(byte[] txCmd)
        {
            log.Debug("txCmd : " + MeterCmdUtil.ConvertToHexString(txCmd));

            // Bytes go out one at a time with TxOneByteDelayInMs between them and
            // TxCommandDelayInMs after the last. At the defaults a 7-byte command takes at least 7
            // × 10 + 100 = 170 ms.
            for (int i = 0; i < txCmd.Length; i++)
            {
                this.serialPort.Write(txCmd, i, 1);
                Thread.Sleep(this.TxOneByteDelayInMs);
            }
            Thread.Sleep(this.TxCommandDelayInMs);
        }

        public override byte[] Receive(int rxCmdLength)
        {
            return this.Receive(rxCmdLength, this.RxTimeoutInMs);
        }

        public override byte[] Receive(int rxCmdLength, int rxTimeoutInMS)
        {
            byte[] rxCmd = new byte[rxCmdLength];
            DateTime beginTime = System.DateTime.Now;
            while (true)
            {
                // Reads only once the full length is buffered, so a short reply never returns
                // partial data, and any bytes beyond rxCmdLength stay buffered until
                // ClearIOBuffer. Polling runs every 1 ms, and on timeout it raises
                // TimeoutException, which SendAndReceive treats as a failed attempt.
                if (this.serialPort.BytesToRead >= rxCmdLength)
                {
                    this.serialPort.Read(rxCmd, 0, rxCmdLength);
                    break;
                }
                if ((System.DateTime.Now - beginTime).TotalMilliseconds > rxTimeoutInMS)
                {
                    throw new TimeoutException("timeout happen / process time(millisec) : " + (System.DateTime.Now - beginTime).TotalMilliseconds);
                }
                Thread.Sleep(1);
            }
            log.Debug("rxCmd : " + MeterCmdUtil.ConvertToHexString(rxCmd) + " / process time(millisec) : " + (System.DateTime.Now - beginTime).TotalMilliseconds);
            return rxCmd;
        }
        #endregion
    }
}
