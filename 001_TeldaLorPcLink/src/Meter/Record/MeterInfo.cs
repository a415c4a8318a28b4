namespace TeldaLor.PcLink.Meter.Record
{
    /// <summary>
    /// Who the meter is: its project number (four hex digits, e.g. "4243"), its serial number
    /// where known, and how many user memories it has (1 for a single-user meter).
    /// </summary>
    public class MeterInfo
    {
        private string projectNo;
        private string serialNo;
        private int userAmount;

        public MeterInfo(string projectNo, string serialNo, int userAmount)
        {
            this.projectNo = projectNo;
            this.serialNo = serialNo;
            this.userAmount = userAmount;
        }

        public string ProjectNo
        {
            get { return projectNo; }
        }

        public int UserAmount
        {
            get { return userAmount; }
        }
    }
}
