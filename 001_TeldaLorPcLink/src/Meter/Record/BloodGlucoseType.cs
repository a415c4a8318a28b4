namespace TeldaLor.PcLink.Meter.Record
{
    /// <summary>
    /// Meal mark of a glucose reading. The first four are the codes 0-3 the meter stores; Gen is a
    /// general reading of a quick-mode reply.
    /// </summary>
    public enum BloodGlucoseType
    {
        Undefined = 0,
        AC = 1,
        PC = 2,
        Control = 3,
        Gen = 4
    }
}
