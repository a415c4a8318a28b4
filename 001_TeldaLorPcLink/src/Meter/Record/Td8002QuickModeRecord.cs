/*
 * Decodes one quick-mode reply into a timestamp and at most one measurement, chosen by the data
 * class byte: blood pressure, SpO2, blood glucose or ear temperature. The constructor fills the
 * inherited raw bytes and measure time. The four typed properties expose the result, and all but
 * the matching one stay null. ToString joins the non-null parts with the raw bytes in hex.
 */
using TeldaLor.PcLink.Meter;

namespace TeldaLor.PcLink.Meter.Record
{
    public class Td8002QuickModeRecord : AbstractRecord
    {
        private byte quickModeDataClass;
        private BloodGlucose bloodGlucose;
        private BloodPressure bloodPressure;
        private Temperature temperature;
        private Spo2 spo2;

        public Td8002QuickModeRecord(byte[] rx25Cmd)
        {
            byte magType= rx25Cmd[2];  // 0:BPM, 1:SPO2, 2:BGM, 3IRT
            // Time fields sit at bytes 4 to 8, with the year stored as an offset from 2000, and
            // seconds are always zero. Out-of-range values make the DateTime constructor throw
            // ArgumentOutOfRangeException, so no record is created.
            int min=rx25Cmd[4];
            int hour=rx25Cmd[5];
            int day=rx25Cmd[6];
            int mon=rx25Cmd[7];
            int year=2000+rx25Cmd[8];
            System.DateTime measureTime = new System.DateTime(year, mon, day, hour, min, 0);
            int bpMmhg = 0 ; int dia =0;int systol=0;int pr=0;
            int spo=0;int prForSpo2=0;
            int bgmValue = 0;
            decimal earTemperature = 0;
            BloodPressure bp = null;
            Spo2 spO2 = null;
            BloodGlucose bgm = null;
            Temperature temp = null;
            // Every 16-bit value is little-endian starting at byte 10; for example byte 10 = 0x78
            // and byte 11 = 0x00 give 120. The blood pressure case reads up to byte 17, so it
            // needs an array of at least 18 bytes. A class outside 0 to 3 matches no case and
            // leaves all four measurements null.
            switch (magType)
            {
                case 0:
                    bpMmhg = (rx25Cmd[11]<<8 )+rx25Cmd[10];
                    dia = (rx25Cmd[13]<<8)+rx25Cmd[12];
                    systol=(rx25Cmd[15]<<8)+rx25Cmd[14];
                    pr=(rx25Cmd[17]<<8)+rx25Cmd[16];
                   bp=new BloodPressure(measureTime,bpMmhg,dia,systol,pr,false,false,false,false);          
                    break; 
	        		
                case 1:
                    spo=(rx25Cmd[11]<<8)+rx25Cmd[10];
                    prForSpo2=(rx25Cmd[13]<<8)+rx25Cmd[12];
                    spO2=new Spo2(measureTime,spo,prForSpo2);                
                    break;      
	        		
                case 2:
                    bgmValue=(rx25Cmd[11]<<8)+rx25Cmd[10];
                    bgm=new BloodGlucose(measureTime,bgmValue,0,BloodGlucoseType.Gen,0);
                    break;    
	        		
                case 3:                   
                    // Temperature is stored in tenths, so 0x0171 = 369 becomes 36.9.
                    earTemperature=((rx25Cmd[11]<<8)+rx25Cmd[10])* 0.1m;
                    temp=new Temperature(measureTime,earTemperature,0,TemperatureType.Ear);              
                    break;    	           	        		
            }
            // The reply array itself is stored, not a copy, so later changes to it show up in the
            // RawData output.
            this.recordRawBytes = rx25Cmd;
            this.measureDateTime = measureTime;
            this.quickModeDataClass = magType;
            this.bloodGlucose = bgm;
            this.bloodPressure = bp;
            this.temperature = temp;
            this.spo2 = spO2;
        }

        public byte QuickModeDataClass
        {
            get { return quickModeDataClass; }
        }

        public BloodGlucose BloodGlucose
        {
            get { return bloodGlucose; }
        }

        public BloodPressure BloodPressure
        {
            get { return bloodPressure; }
        }

        public Temperature Temperature
        {
            get { return temperature; }
        }

        public Spo2 Spo2
        {
            get { return spo2; }
        }

        #region Public Methods
        /// <summary>
        /// Only the non-null measurement is appended, each part followed by a comma, and the raw
        /// bytes in hex end the string.
        /// </summary>
        public override string ToString()
        {
            System.Text.StringBuilder sb = new System.Text.StringBuilder();
            sb.Append("MeasureTime:" + MeasureDateTime + ",");
            sb.Append("QuickModeDataClass(0:BPM,1:SPO2,2:BGM,3IRT):" + QuickModeDataClass + ",");
            if (this.BloodGlucose != null)
            {
                sb.Append(this.BloodGlucose.ToString() + ",");
            }
            if (this.BloodPressure != null)
            {
                sb.Append(this.BloodPressure.ToString() + ",");
            }
            if (this.Temperature != null)
            {
                sb.Append(this.Temperature.ToString() + ",");
            }
            if (this.Spo2 != null)
            {
                sb.Append(this.Spo2.ToString() + ",");
            }
            sb.Append("RawData:" + MeterCmdUtil.ConvertToHexString(this.recordRawBytes));
            return sb.ToString();
        }
        #endregion        
    }
}
