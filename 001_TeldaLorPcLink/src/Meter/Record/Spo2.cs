namespace TeldaLor.PcLink.Meter.Record
{
    /// <summary>
    /// A pulse oximeter reading: oxygen saturation in percent and pulse in beats per minute.
    /// </summary>
    public class Spo2 : AbstractRecord
    {
        private int saturation;
        private int pulse;

        public Spo2(System.DateTime measureTime, int saturation, int pulse)
        {
            this.measureDateTime = measureTime;
            this.saturation = saturation;
            this.pulse = pulse;
        }

        public int Saturation
        {
            get { return saturation; }
        }

        public int Pulse
        {
            get { return pulse; }
        }

        public override string ToString()
        {
            return "MeasureTime:" + MeasureDateTime + ",SpO2:" + Saturation + ",Pulse:" + Pulse;
        }
    }
}
