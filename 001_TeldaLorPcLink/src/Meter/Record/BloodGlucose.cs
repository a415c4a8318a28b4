/*
 * Decodes a glucose reading from the 8 raw record bytes, or holds values given directly; the base
 * constructor supplies the date and time.
 */
namespace TeldaLor.PcLink.Meter.Record
{
    /// <summary>
    /// A glucose reading in mg/dL. Raw layout (see AbstractRecord): raw[3] bits 6-7 meal type,
    /// raw[4..5] glucose little-endian, raw[6] strip code number, raw[7] user number.
    /// </summary>
    public class BloodGlucose : AbstractRecord
    {
        private int glucose;
        private int codeNo;
        private BloodGlucoseType bgTypeData;
        private int userNo;

        public BloodGlucose(byte[] rawRecord)
            : base(rawRecord)
        {
            // Word reads raw[4] as the low byte and raw[5] as the high byte, so raw[4]=0x7E and
            // raw[5]=0x00 give 126.
            this.glucose = Word(rawRecord, 4);
            this.codeNo = rawRecord[6];
            // Shifting right by 6 keeps only bits 6-7, so a raw record yields codes 0-3 and never
            // Gen (4).
            this.bgTypeData = (BloodGlucoseType)(rawRecord[3] >> 6);
            this.userNo = rawRecord[7];
        }

        /// <summary>
        /// Builds a reading from its values alone, so recordRawBytes stays null.
        /// </summary>
        public BloodGlucose(System.DateTime measureTime, int glucose, int codeNo, BloodGlucoseType bgTypeData, int userNo)
        {
            this.measureDateTime = measureTime;
            this.glucose = glucose;
            this.codeNo = codeNo;
            this.bgTypeData = bgTypeData;
            this.userNo = userNo;
        }

        public int Glucose
        {
            get { return glucose; }
        }

        public BloodGlucoseType BGTypeData
        {
            get { return bgTypeData; }
        }

        public override string ToString()
        {
            return "MeasureTime:" + MeasureDateTime + ",Glucose:" + Glucose + ",BGType:" + BGTypeData + ",CodeNo:" + codeNo + ",UserNo:" + userNo;
        }
    }
}
