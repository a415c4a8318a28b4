namespace TeldaLor.PcLink.Meter.Record
{
    /// <summary>
    /// The user memory a command is aimed at, sent as data byte 3 of the frame. CurrentUser (0) is
    /// the meter's selected user and the only one a single-user meter knows.
    /// </summary>
    public enum MeterUserNo
    {
        CurrentUser = 0,
        User1 = 1,
        User2 = 2,
        User3 = 3,
        User4 = 4
    }
}
