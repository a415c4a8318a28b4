namespace TeldaLor.PcLink.Meter.Record
{
    /// <summary>
    /// What a thermometer reading was taken of: the body (ear) or an object's surface.
    /// </summary>
    public enum TemperatureType
    {
        Ear = 0,
        Surface = 1
    }
}
