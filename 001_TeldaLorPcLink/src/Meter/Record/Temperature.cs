/*
 * Turns a thermometer's raw record into object and ambient temperatures plus an object type, or
 * keeps values given directly; the base constructor supplies the date and time.
 */
namespace TeldaLor.PcLink.Meter.Record
{
    /// <summary>
    /// A thermometer reading in degrees Celsius. Raw layout (see AbstractRecord): raw[2] bit 6
    /// set, raw[3] bit 6 the object type, raw[4..5] object and raw[6..7] ambient temperature,
    /// little-endian in tenths (0x016E = 366 is 36.6).
    /// </summary>
    public class Temperature : AbstractRecord
    {
        private decimal objectTemperature;
        private decimal ambientTemperature;
        private TemperatureType objectType;

        public Temperature(byte[] rawRecord)
            : base(rawRecord)
        {
            // Word reads raw[4] as the low byte and raw[5] as the high byte; multiplying by the
            // decimal 0.1m keeps one exact decimal place, so 366 becomes 36.6 rather than a binary
            // fraction.
            this.objectTemperature = Word(rawRecord, 4) * 0.1m;
            this.ambientTemperature = Word(rawRecord, 6) * 0.1m;
            // The mask after the shift keeps bit 6 alone and drops bit 7, so the type is always 0
            // (Ear) or 1 (Surface).
            this.objectType = (TemperatureType)((rawRecord[3] >> 6) & 0x01);
        }

        /// <summary>
        /// No raw bytes here: the values are stored as given, with no scaling by tenths.
        /// </summary>
        public Temperature(System.DateTime measureTime, decimal objectTemperature, decimal ambientTemperature, TemperatureType objectType)
        {
            this.measureDateTime = measureTime;
            this.objectTemperature = objectTemperature;
            this.ambientTemperature = ambientTemperature;
            this.objectType = objectType;
        }

        public decimal ObjectTemperature
        {
            get { return objectTemperature; }
        }

        public decimal AmbientTemperature
        {
            get { return ambientTemperature; }
        }

        public TemperatureType ObjectType
        {
            get { return objectType; }
        }

        public override string ToString()
        {
            return "MeasureTime:" + MeasureDateTime + ",ObjectTemperature:" + ObjectTemperature + ",AmbientTemperature:" + AmbientTemperature + ",ObjectType:" + ObjectType;
        }
    }
}
