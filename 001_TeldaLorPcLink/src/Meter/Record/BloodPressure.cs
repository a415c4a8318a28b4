namespace TeldaLor.PcLink.Meter.Record
{
    /// <summary>
    /// A blood pressure reading in mmHg and beats per minute. Raw layout (see AbstractRecord):
    /// raw[2] bit 7 set, raw[4] systolic low byte, raw[5] diastolic, raw[6] pulse, raw[7] bit 0
    /// systolic bit 8, bits 4-7 the flags irregular heartbeat, atrial fibrillation, hypertension
    /// and body movement. The mean pressure is not stored in raw records.
    /// </summary>
    public class BloodPressure : AbstractRecord
    {
        private int meanPressure;
        private int diastolic;
        private int systolic;
        private int pulse;
        private bool ihb;
        private bool afib;
        private bool hypertension;
        private bool movement;

        public BloodPressure(byte[] rawRecord)
            : base(rawRecord)
        {
            this.systolic = rawRecord[4] | ((rawRecord[7] & 0x01) << 8);
            this.diastolic = rawRecord[5];
            this.pulse = rawRecord[6];
            this.ihb = (rawRecord[7] & 0x10) != 0;
            this.afib = (rawRecord[7] & 0x20) != 0;
            this.hypertension = (rawRecord[7] & 0x40) != 0;
            this.movement = (rawRecord[7] & 0x80) != 0;
        }

        public BloodPressure(System.DateTime measureTime, int meanPressure, int diastolic, int systolic, int pulse, bool ihb, bool afib, bool hypertension, bool movement)
        {
            this.measureDateTime = measureTime;
            this.meanPressure = meanPressure;
            this.diastolic = diastolic;
            this.systolic = systolic;
            this.pulse = pulse;
            this.ihb = ihb;
            this.afib = afib;
            this.hypertension = hypertension;
            this.movement = movement;
        }

        public int Systolic
        {
            get { return systolic; }
        }

        public int Diastolic
        {
            get { return diastolic; }
        }

        public int Pulse
        {
            get { return pulse; }
        }

        public override string ToString()
        {
            return "MeasureTime:" + MeasureDateTime + ",Systolic:" + Systolic + ",Diastolic:" + Diastolic + ",Pulse:" + Pulse + ",Mean:" + meanPressure
                + ",IHB:" + ihb + ",AFib:" + afib + ",Hypertension:" + hypertension + ",Movement:" + movement;
        }
    }
}
