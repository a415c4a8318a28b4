namespace TeldaLor.PcLink.Meter.Record
{
    /// <summary>
    /// A glucose reading of the TD4222 family; it keeps the BloodGlucose layout.
    /// </summary>
    public class Td4222BloodGlucose : BloodGlucose
    {
        public Td4222BloodGlucose(byte[] rawRecord)
            : base(rawRecord)
        {
        }
    }
}
