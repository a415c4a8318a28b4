namespace TeldaLor.PcLink.Meter.Record
{
    /// <summary>
    /// A reading from a meter. Meters hand over a reading as 8 raw bytes: data bytes 2 to 5 of
    /// the 0x25 reply, then data bytes 2 to 5 of the 0x26 reply.
    ///   raw[0..1] date, little-endian: bits 0-4 day, 5-8 month, 9-15 year - 2000
    ///   raw[2]    bits 0-5 minute, bit 6 temperature record, bit 7 blood pressure record
    ///   raw[3]    bits 0-4 hour, bits 6-7 kind within the record type (glucose meal type,
    ///             temperature object type)
    ///   raw[4..7] the values; see each record class
    /// The same date/time bytes carry the clock in the 0x33 (set clock) command and its reply.
    /// </summary>
    public abstract class AbstractRecord
    {
        protected byte[] recordRawBytes;
        protected System.DateTime measureDateTime;

        protected AbstractRecord()
        {
        }

        protected AbstractRecord(byte[] rawRecord)
        {
            this.recordRawBytes = rawRecord;
            this.measureDateTime = ToDateTime(rawRecord, 0);
        }

        public System.DateTime MeasureDateTime
        {
            get { return measureDateTime; }
        }

        /// <summary>
        /// Reads the four date/time bytes at 'offset'. An empty (all zero) slot has month 0 and
        /// makes the DateTime constructor throw.
        /// </summary>
        public static System.DateTime ToDateTime(byte[] bytes, int offset)
        {
            int date = bytes[offset] | (bytes[offset + 1] << 8);
            return new System.DateTime(2000 + (date >> 9), (date >> 5) & 0x0F, date & 0x1F, bytes[offset + 3] & 0x1F, bytes[offset + 2] & 0x3F, 0);
        }

        /// <summary>
        /// The four date/time bytes of 'dateTime' (whole minutes).
        /// </summary>
        public static byte[] ToBytes(System.DateTime dateTime)
        {
            int date = ((dateTime.Year - 2000) << 9) | (dateTime.Month << 5) | dateTime.Day;
            return new byte[] { (byte)(date & 0xFF), (byte)(date >> 8), (byte)dateTime.Minute, (byte)dateTime.Hour };
        }

        protected static int Word(byte[] rawRecord, int offset)
        {
            return rawRecord[offset] | (rawRecord[offset + 1] << 8);
        }
    }
}
