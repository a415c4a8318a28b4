using System;
using System.Diagnostics;
using System.Runtime.InteropServices;
using System.Threading;
using log4net;
using TeldaLor.PcLink.Exceptions;
using TeldaLor.PcLink.Meter;

namespace TeldaLor.PcLink.Connection
{
    /// <summary>
    /// use SILICON LAB CP2110 USB-HID-TO-UART Interface Bridge IC to implement
    /// you need to copy lib/*.dll to bin/Debug or bin/Release
    /// please see SiLabs_CP2110_Software_Package/doc/AN434-CP2110-4-Interface-Specification.pdf
    /// </summary>
    public class SiliconLabHIDConnection : AbstractConnection
    {
        #region static variable
        /// <summary>
        /// The status and option constants below are protocol values passed to and compared with
        /// the native DLL, so they must not be renumbered.
        /// </summary>
        private static readonly ILog log = LogManager.GetLogger(typeof(SiliconLabHIDConnection));
        // ********************************************************************
        // Tags for Status Return values
        // ********************************************************************
        private const byte HID_UART_SUCCESS = 0x00;
        private const byte HID_UART_DEVICE_NOT_FOUND = 0x01;
        private const byte HID_UART_INVALID_HANDLE = 0x02;
        private const byte HID_UART_INVALID_DEVICE_OBJECT = 0x03;
        private const byte HID_UART_INVALID_PARAMETER = 0x04;
        private const byte HID_UART_INVALID_REQUEST_LENGTH = 0x05;
        private const byte HID_UART_READ_ERROR = 0x10;
        private const byte HID_UART_WRITE_ERROR = 0x11;
        private const byte HID_UART_READ_TIMED_OUT = 0x12;
        private const byte HID_UART_WRITE_TIMED_OUT = 0x13;
        private const byte HID_UART_DEVICE_IO_FAILED = 0x14;
        private const byte HID_UART_DEVICE_ACCESS_ERROR = 0x15;
        private const byte HID_UART_DEVICE_NOT_SUPPORTED = 0x16;
        private const byte HID_UART_UNKNOWN_ERROR = 0xFF;


        // ********************************************************************
        // Tags for Get String Methods
        // ********************************************************************

        private const byte HID_UART_GET_VID_STR = 0x01;
        private const byte HID_UART_GET_PID_STR = 0x02;
        private const byte HID_UART_GET_PATH_STR = 0x03;
        private const byte HID_UART_GET_SERIAL_STR = 0x04;
        private const byte HID_UART_GET_MANUFACTURER_STR = 0x05;
        private const byte HID_UART_GET_PRODUCT_STR = 0x06;
        private const uint HID_UART_DEVICE_STRLEN = 260u;


        // ********************************************************************
        // Tags for UART Status
        // ********************************************************************

        private const byte HID_UART_PARITY_ERROR = 0x01;
        private const byte HID_UART_OVERRUN_ERROR = 0x02;


        // ********************************************************************
        // Tags for UART Configuration
        // ********************************************************************

        // Data Bits
        private const byte HID_UART_FIVE_DATA_BITS = 0x00;
        private const byte HID_UART_SIX_DATA_BITS = 0x01;
        private const byte HID_UART_SEVEN_DATA_BITS = 0x02;
        private const byte HID_UART_EIGHT_DATA_BITS = 0x03;

        // Parity
        private const byte HID_UART_NO_PARITY = 0x00;
        private const byte HID_UART_ODD_PARITY = 0x01;
        private const byte HID_UART_EVEN_PARITY = 0x02;
        private const byte HID_UART_MARK_PARITY = 0x03;
        private const byte HID_UART_SPACE_PARITY = 0x04;

        // Stop Bits
        private const byte HID_UART_SHORT_STOP_BIT = 0x00;
        private const byte HID_UART_LONG_STOP_BIT = 0x01;

        // Flow Control
        private const byte HID_UART_NO_FLOW_CONTROL = 0x00;
        private const byte HID_UART_RTS_CTS_FLOW_CONTROL = 0x01;


        // ********************************************************************
        // Tags for API Limitations
        // ********************************************************************

        private const uint HID_UART_MIN_READ_SIZE = 0x01;
        private const uint HID_UART_MAX_READ_SIZE = 0x8000;
        private const uint HID_UART_MIN_WRITE_SIZE = 0x01;
        private const uint HID_UART_MAX_WRITE_SIZE = 0x1000;


        /**
        * Function:  HidUart_GetNumDevices
        * --------------------
        * Discovers the number of devices present with a specific VID and PID
        * 
        * __in  DWORD vid: A specific VID to look for
        * __in  DWORD pid: A specific PID to look for
        * __out LPDWORD numDevices: The number of devices discovered
        * 
        * returns: HID_UART_STATUS:  HID_UART_SUCCESS if successful
        */
        [DllImport("TeldaLorHIDtoUART.dll")]
        private static extern int HidUart_GetNumDevices(ref uint numDevices, ushort vid, ushort pid);

        /**
        * Function:  HidUart_Open
        * --------------------
        * Opens the device for UART communication
        * 
        * __in  DWORD deviceNum: A specific device to open
        * __in  DWORD vid: The VID to find on the device
        * __in  DWORD pid: The PID to find on the device
        * __out HID_UART_DEVICE *device: The HID UART device
        * 
        * returns: HID_UART_STATUS:  HID_UART_SUCCESS if successful
        */
        [DllImport("TeldaLorHIDtoUART.dll")]
        private static extern int HidUart_Open(ref IntPtr device, uint deviceNum, ushort vid, ushort pid);

        /**
        * Function:  HidUart_Close
        * --------------------
        * Closes the device
        * 
        * __in HID_UART_DEVICE device: The HID UART device to close
        * 
        * returns: HID_UART_STATUS:  HID_UART_SUCCESS if successful
        */
        [DllImport("TeldaLorHIDtoUART.dll")]
        private static extern int HidUart_Close(IntPtr device);

        [DllImport("TeldaLorHIDtoUART.dll")]
        private static extern int HidUart_IsOpened(IntPtr device, ref int opened);


        /**
        * Function:  HidUart_SetUartEnable
        * --------------------
        * Sets the device to be enabled or disabled for UART
        * If disabled all UART input and output pins are set to a high impedance state
        * 
        * __in HID_UART_DEVICE device: The HID UART device to close
        * __in BYTE enable: Value to indicate whether to enable (True) or disable (False) the UART 
        * 
        * returns: HID_UART_STATUS:  HID_UART_SUCCESS if successful
        */
        [DllImport("TeldaLorHIDtoUART.dll")]
        private static extern int HidUart_SetUartEnable(IntPtr device, int enable);

        /**
        * Function:  HidUart_Read
        * --------------------
        * Receives UART data.  NOTE: Will block to wait for response, but return after
        * a timeout will occur (SiLabs uses a separate listen thread which might be a better approach
        * if asynchronous events are expected)
        * 
        * 
        * __in HID_UART_DEVICE device: The HID UART device to close
        * __in Byte* buffer: Destination to read data into
        * __in DWORD numBytesToRead: How many bytes to read
        * __out LPDWORD numBytesRead: Number of bytes actually read
        * 
        * returns: HID_UART_STATUS:  HID_UART_SUCCESS if successful
        */
        [DllImport("TeldaLorHIDtoUART.dll")]
        private static extern int HidUart_Read(IntPtr device, byte[] buffer, uint numBytesToRead, ref uint numBytesRead);

        /**
        * Function:  HidUart_Write
        * --------------------
        * Sends UART data
        * 
        * __in HID_UART_DEVICE device: The HID UART device to close
        * __in Byte* buffer: Destination to read data into
        * __in DWORD numBytesToWrite: How many bytes to read
        * __out LPDWORD numBytesWritten: nuber of bytes actually written
        * 
        * returns: HID_UART_STATUS:  HID_UART_SUCCESS if successful
        */
        [DllImport("TeldaLorHIDtoUART.dll")]
        private static extern int HidUart_Write(IntPtr device, byte[] buffer, uint numBytesToWrite, ref uint numBytesWritten);

        /**
        * Function:  HidUart_FlushBuffers
        * --------------------
        * Flushes the device's buffers
        * 
        * __in HID_UART_DEVICE device: The HID UART device to close
        * __out BYTE flushTransmit: If true will flush transmit buffers
        * __out BYTE flushReceive: If true will flush receive buffers
        * 
        * returns: HID_UART_STATUS:  HID_UART_SUCCESS if successful
        */
        [DllImport("TeldaLorHIDtoUART.dll")]
        private static extern int HidUart_FlushBuffers(IntPtr device, int flushTransmit, int flushReceive);


        /**
        * Function:  HidUart_SetTimeouts
        * --------------------
        * Sets the received data timeouts
        * 
        * HID: The HID UART device to close
        * __out BYTE readTimeout: Time in ms
        * 
        * returns: HID_UART_STATUS:  HID_UART_SUCCESS if successful
        */
        [DllImport("TeldaLorHIDtoUART.dll")]
        private static extern int HidUart_SetTimeouts(IntPtr device, uint readTimeout, uint writeTimeout);

        /**
        * Function:  HidUart_SetUartConfig
        * --------------------
        * Sets the UART parameters
        * 
        * HID_UART_DEVICE device: The HID UART device to close
        * __in DWORD baud: Basic Baud rate
        * __in UINT8 dataBits: Data bit option
        * __in UINT8 parity: Parity option
        * __in UINT8 stopBits: Stop Bit option
        * __in UINT8 flowControl: Flow Control option
        * 
        * returns: HID_UART_STATUS:  HID_UART_SUCCESS if successful
        */
        [DllImport("TeldaLorHIDtoUART.dll")]
        private static extern int HidUart_SetUartConfig(IntPtr device, uint baudRate, byte dataBits, byte parity, byte stopBits, byte flowControl);

        /**
       * Function:  HidUart_Reset
       * --------------------
       * Resets the device
       * 
       * HID_UART_DEVICE device: The HID UART device to close
       * 
       * returns: HID_UART_STATUS:  HID_UART_SUCCESS if successful
       */
        [DllImport("TeldaLorHIDtoUART.dll")]
        private static extern int HidUart_Reset(IntPtr device);

        #endregion

        #region instance variable
        //vid plus pid ==> only match one device(best)
        private ushort meterVID = 0;
        private ushort meterPID = 0;

        private uint baudRate = 0;
        private IntPtr hidDevice = System.IntPtr.Zero;
        #endregion

        #region Constructors
        public SiliconLabHIDConnection(ushort meterVID, ushort meterPID, BaudRateType baudRate)
        {
            this.meterVID = meterVID;
            this.meterPID = meterPID;
            this.baudRate = (uint)baudRate;
        }

        public SiliconLabHIDConnection(ushort meterVID, ushort meterPID)
        {
            this.meterVID = meterVID;
            this.meterPID = meterPID;
            // The default is 19200 baud when no rate is given.
            this.baudRate = (uint)BaudRateType.Baud19200;
        }

        /// <summary>
        /// A failing query counts as zero devices, so ConnectMeter reports "not found" in that
        /// case.
        /// </summary>
        private int QueryDeviceAmount()
        {
            uint numDevices = 0u;
            int ret = SiliconLabHIDConnection.HidUart_GetNumDevices(ref numDevices, this.meterVID, this.meterPID);
            if (ret == HID_UART_SUCCESS)
            {
                return (int)numDevices;
            }
            return 0;
        }
        #endregion
        #region public properties
        /// <summary>
        /// override for  when you change RxTimeoutInMs property, actually call this method to change
        /// </summary>
        public override int RxTimeoutInMs
        {
            get { return base.RxTimeoutInMs; }
            set
            {
                // The value is stored first, so a closed connection still picks it up at the next
                // open.
                base.RxTimeoutInMs = value;
                if (this.IsConnectionOpened())
                {
                    // The read and write timeouts are both set to the same value.
                    int ret = SiliconLabHIDConnection.HidUart_SetTimeouts(this.hidDevice, (uint)value, (uint)value);
                    if (ret != HID_UART_SUCCESS)
                    {
                        throw new System.Exception("set RxTimeoutInMs property fail");
                    }
                }
            }
        }
        #endregion
        #region Public Methods
        /// <summary>
        /// <exception cref="TeldaLor.PcLink.Exceptions.ConnectToMeterException">HID meter not found</exception>
        /// </summary>
        public override bool ConnectMeter()
        {
            // Exactly one matching device is required. Two identical meters attached also cause
            // this exception.
            if (this.QueryDeviceAmount() == 1)
            {
                //nothing
            }
            else
            {
                throw new TeldaLor.PcLink.Exceptions.ConnectToMeterException("HID meter not found");
            }

            // An already-open device is reused if it still answers, with or without a checksum.
            // The device is not reopened in that case.
            if (this.IsConnectionOpened() && (this.IsMeterAlive(this.RetryTimes) || this.IsMeterAliveNoChecksum(this.RetryTimes)))
            {
                return true;
            }
            else
            {
                uint numDevices = 0u;
                int ret = SiliconLabHIDConnection.HidUart_GetNumDevices(ref numDevices, this.meterVID, this.meterPID);
                if (ret == HID_UART_SUCCESS)
                {
                    // Each candidate is tried in order. The && chain short-circuits, so a later
                    // step runs only if the earlier steps succeeded.
                    for (uint i = 0u; i < numDevices; i++)
                    {
                        // A device left open by an earlier try or connection is closed before the
                        // handle is opened again.
                        this.DisconnectMeter();
                        if (
                       //open HID device
                       SiliconLabHIDConnection.HidUart_Open(ref this.hidDevice, i, this.meterVID, this.meterPID) == HID_UART_SUCCESS &&
                       //set UART config
                       SiliconLabHIDConnection.HidUart_SetUartConfig(this.hidDevice, this.baudRate, HID_UART_EIGHT_DATA_BITS, HID_UART_NO_PARITY, HID_UART_SHORT_STOP_BIT, HID_UART_NO_FLOW_CONTROL) == HID_UART_SUCCESS &&
                       //set read / write timeout
                       SiliconLabHIDConnection.HidUart_SetTimeouts(this.hidDevice, (uint)RxTimeoutInMs, (uint)RxTimeoutInMs) == HID_UART_SUCCESS &&
                       //test connection success
                       (this.IsMeterAlive(this.RetryTimes) || this.IsMeterAliveNoChecksum(this.RetryTimes))
                        )
                        {
                            return true;
                        }
                    }
                }
                // No device answered the probe, so false lets the listener retry later.
                return false;

            }
        }

        /// <summary>
        /// Both the handle and the DLL's own opened flag are checked, so a handle that went stale
        /// after unplugging reads as closed.
        /// </summary>
        private bool IsConnectionOpened()
        {
            int opened = 0;
            if (this.hidDevice != System.IntPtr.Zero &&
              SiliconLabHIDConnection.HidUart_IsOpened(this.hidDevice, ref opened) == HID_UART_SUCCESS &&
              opened == 1)
            {
                return true;
            }
            else
            {
                return false;
            }
        }

        public override void DisconnectMeter()
        {
            if (this.IsConnectionOpened())
            {
                int ret = SiliconLabHIDConnection.HidUart_Close(this.hidDevice);
                if (ret == HID_UART_SUCCESS)
                {
                    // The handle is cleared only after a successful close. On failure it is kept
                    // and the failure is logged.
                    this.hidDevice = System.IntPtr.Zero;
                }
                else
                {
                    log.Error("CloseConnectionFail");
                }
            }
        }

        protected override void ClearIOBuffer()
        {
             // 1 ("true") for both flags flushes both transmit and receive.
             HidUart_FlushBuffers(this.hidDevice, 1, 1);
             uint cmdLength = 1024u;//1024 not greater than receive buffer(4096)
             byte[] rxCmd = new byte[cmdLength];
             uint numReadBytes = cmdLength;
             // A single drain read of up to 1024 bytes picks up data that arrived after the flush.
             // Its status is ignored.
             HidUart_Read(this.hidDevice, rxCmd, cmdLength, ref numReadBytes);
        }

        public override void Send(byte[] txCmd)
        {
            log.Debug("txCmd : " + MeterCmdUtil.ConvertToHexString(txCmd));
            uint cmdLength = (uint)txCmd.Length;
            uint numWrittenBytes = 0u;
            //if not equal, estimate not send successful
            if (SiliconLabHIDConnection.HidUart_Write(this.hidDevice, txCmd, cmdLength, ref numWrittenBytes) != HID_UART_SUCCESS
            || cmdLength != numWrittenBytes)
            {
                throw new System.Exception("call Send(...) method fail");
            }
        }

        public override byte[] Receive(int rxCmdLength)
        {
            return this.Receive(rxCmdLength, RxTimeoutInMs);
        }

        public override byte[] Receive(int rxCmdLength, int rxTimeoutInMS)
        {
            byte[] rxCmd = new byte[rxCmdLength];
            uint cmdLength = (uint)rxCmd.Length;
            uint numReadBytes = 0u;
            DateTime beginTime = System.DateTime.Now;
            while (true)
            {
                // Each attempt reads the whole length again into the same buffer, so a partial
                // read is not kept across iterations.
                if (SiliconLabHIDConnection.HidUart_Read(this.hidDevice, rxCmd, cmdLength, ref numReadBytes) == HID_UART_SUCCESS
                && cmdLength <= numReadBytes)
                {
                    break;
                }
                // This wall-clock timeout applies on top of the device's own read timeout. One
                // blocking read can therefore overshoot rxTimeoutInMS.
                if ((System.DateTime.Now - beginTime).TotalMilliseconds > rxTimeoutInMS)
                {
                    throw new System.TimeoutException("timeout happen / process time(millisec) : " + (System.DateTime.Now - beginTime).TotalMilliseconds);
                }
                Thread.Sleep(1);
            }
            log.Debug("rxCmd : " + MeterCmdUtil.ConvertToHexString(rxCmd) + " / process time(millisec) : " + (System.DateTime.Now - beginTime).TotalMilliseconds);
            return rxCmd;

        }

        #endregion

    }
}
