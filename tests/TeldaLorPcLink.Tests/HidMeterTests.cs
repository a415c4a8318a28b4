/*
 * Drives the library end to end against a HID meter whose state lives in a text file named by
 * TELDALOR_METER: the first line names the model and each later line is one stored reading. Each
 * test starts from a fresh temporary file seeded with a TD4243 holding glucose, blood pressure and
 * temperature readings. Tests then connect through ConnectionManager and MeterManager and check
 * model detection, decoded records, counts, clearing and clock setting against that file. Other
 * tests delete or rewrite the file to cover an absent meter, the plug-in listener and meters
 * chosen by hand.
 */
using System;
using System.IO;
using System.Linq;
using System.Threading;
using TeldaLor.PcLink.Connection;
using TeldaLor.PcLink.Meter;
using TeldaLor.PcLink.Meter.Record;
using Xunit;

namespace TeldaLorPcLink.Tests
{
    /// <summary>
    /// The library over the HID bridge stand-in (stubs/hid), the meter being a meter file.
    /// </summary>
    public class HidMeterTests : IDisposable
    {
        const ushort Vid = 4292, Pid = 60032;
        /// <summary>
        /// xUnit builds a new instance for each test, so every test gets its own file, and Dispose
        /// removes it afterwards.
        /// </summary>
        readonly string file = Path.GetTempFileName();

        public HidMeterTests()
        {
            Environment.SetEnvironmentVariable("TELDALOR_METER", file);
            // Lines are written oldest first; the meter reports the last line as record 0.
            WriteMeter("TD4243", "2026/12/01,07:30,1,126,AC", "2026/12/01,12:05,1,180,PC", "2026/12/01,22:00,1,95,QC",
                "2026/12/01,08:00,2,128,84,70", "2026/12/02,08:10,2,260,90,66", "2026/12/02,21:10,60,36.6,25.0", "2026/12/03,06:45,61,22.4,21.0");
        }

        public void Dispose()
        {
            File.Delete(file);
        }

        void WriteMeter(params string[] lines)
        {
            File.WriteAllLines(file, lines);
        }

        static string Show(AbstractRecord r)
        {
            string t = r.MeasureDateTime.ToString("yyyy/MM/dd HH:mm ");
            // The glucose label uses the runtime type name, so a Td4222BloodGlucose shows under
            // its own name rather than as BloodGlucose.
            if (r is BloodGlucose g) return t + g.GetType().Name + " " + g.Glucose + " " + g.BGTypeData;
            if (r is BloodPressure p) return t + "BP " + p.Systolic + "/" + p.Diastolic + " " + p.Pulse;
            // Any record that is neither glucose nor blood pressure is taken to be a Temperature
            // here.
            Temperature c = (Temperature)r;
            return t + "T " + c.ObjectTemperature + " " + c.AmbientTemperature + " " + c.ObjectType;
        }

        AbstractMeter ConnectedMeter()
        {
            SiliconLabHIDConnection conn = ConnectionManager.CreateSiliconLabHIDConnection(Vid, Pid, BaudRateType.Baud19200);
            Assert.NotNull(conn);
            return MeterManager.GetConnectedMeter(conn);
        }

        [Fact]
        public void ConnectFindsModelAndReadsRecordsOfEachKindNewestFirst()
        {
            AbstractMeter meter = ConnectedMeter();
            Assert.IsType<Td4243>(meter);
            Assert.Equal("4243", meter.GetMeterInfo().ProjectNo);
            Assert.Equal(7, meter.GetRecordAmount(MeterUserNo.User1));
            // The expected list is the seeded file read backwards, index 0 to 6; the QC reading
            // decodes as Control.
            Assert.Equal(new[] {
                "2026/12/03 06:45 T 22.4 21.0 Surface", "2026/12/02 21:10 T 36.6 25.0 Ear", "2026/12/02 08:10 BP 260/90 66",
                "2026/12/01 08:00 BP 128/84 70", "2026/12/01 22:00 BloodGlucose 95 Control", "2026/12/01 12:05 BloodGlucose 180 PC",
                "2026/12/01 07:30 BloodGlucose 126 AC" }, Enumerable.Range(0, 7).Select(i => Show(meter.GetRecord(i, MeterUserNo.User1))));
            meter.Disconnect();
        }

        [Fact]
        public void ClearLeavesNoRecords()
        {
            AbstractMeter meter = ConnectedMeter();
            // CurrentUser is used because UserOf picks it anyway on a single-user meter.
            meter.ClearAllRecords(MeterUserNo.CurrentUser);
            Assert.Equal(0, meter.GetRecordAmount(MeterUserNo.CurrentUser));
            // Clearing leaves only the model line in the file.
            Assert.Equal(new[] { "TD4243" }, File.ReadAllLines(file));
        }

        [Fact]
        public void SetClockIsTheClockReadBack()
        {
            AbstractMeter meter = ConnectedMeter();
            // The 31 seconds are lost because ToBytes keeps whole minutes, and SetDateTime
            // compares the reply against the time truncated to the minute.
            Assert.Equal(new DateTime(2027, 3, 9, 17, 42, 0), meter.SetDateTime(new DateTime(2027, 3, 9, 17, 42, 31)));
            Assert.StartsWith("TD4243,2027/03/09 17:42", File.ReadAllText(file));
        }

        [Fact]
        public void NoMeterFileMeansNoMeter()
        {
            // Without the file, CreateSiliconLabHIDConnection returns null, and a direct Connect
            // is expected to throw instead.
            File.Delete(file);
            Assert.Null(ConnectionManager.CreateSiliconLabHIDConnection(Vid, Pid, BaudRateType.Baud19200));
            // The arguments are the TX byte delay, TX command delay, RX timeout in ms and retry
            // count that AbstractMeter puts on the connection.
            Assert.Throws<TeldaLor.PcLink.Exceptions.ConnectToMeterException>(() => new Td4222(new SiliconLabHIDConnection(Vid, Pid, BaudRateType.Baud9600), 1, 50, 1000, 1).Connect());
        }

        [Fact]
        public void ListenerCallsBackOnceTheMeterIsPluggedIn()
        {
            File.Delete(file);
            SiliconLabHIDConnection conn = new SiliconLabHIDConnection(Vid, Pid);
            AbstractConnection found = null;
            ManualResetEvent called = new ManualResetEvent(false);
            conn.StartListenMeter(c => { found = c; called.Set(); });
            Thread.Sleep(500);
            // Before the file exists, the callback must not have fired after half a second.
            Assert.False(called.WaitOne(0));
            WriteMeter("TD4222", "2026/12/01,07:30,1,126,Gen");
            // Once the file is written, the callback must arrive within 8 seconds and pass back
            // the same connection object.
            Assert.True(called.WaitOne(8000));
            Assert.Same(conn, found);
            conn.StopListenMeter();
        }

        [Fact]
        public void Td3018TalksWithoutChecksumAndTd4222GivesItsOwnRecords()
        {
            WriteMeter("TD3018", "2026/12/01,08:00,2,128,84,70");
            // Td3018_527 sends 7-byte commands without a checksum and expects 7-byte replies.
            Td3018_527 bpm = new Td3018_527(new SiliconLabHIDConnection(Vid, Pid, BaudRateType.Baud9600), 10, 50, 500, 1);
            bpm.Connect();
            Assert.Equal("2026/12/01 08:00 BP 128/84 70", Show(bpm.GetRecord(0, MeterUserNo.User1)));
            bpm.Disconnect();
            WriteMeter("TD4222", "2026/12/01,07:30,1,126,Gen");
            Td4222 bgm = new Td4222(new SiliconLabHIDConnection(Vid, Pid, BaudRateType.Baud9600), 1, 50, 1000, 1);
            Assert.True(bgm.Connect());
            // The Gen reading comes back as meal code 0 (Undefined), because a raw record's two
            // meal bits cannot hold Gen.
            Assert.Equal("2026/12/01 07:30 Td4222BloodGlucose 126 Undefined", Show(bgm.GetRecord(0, MeterUserNo.User1)));
        }

        [Fact]
        public void QuickModeReplyIsDecoded()
        {
            byte[] rx = new byte[18];
            // The test expects these bytes to give the time 2026/12/02 09:05, and 0x72, 0x01 to
            // give 37.0.
            rx[4] = 5; rx[5] = 9; rx[6] = 2; rx[7] = 12; rx[8] = 26;
            rx[10] = 0x72; rx[11] = 0x01; rx[2] = 3;
            Td8002QuickModeRecord q = new Td8002QuickModeRecord(rx);
            Assert.Equal("2026/12/02 09:05 T 37.0 0 Ear", Show(q.Temperature));
            // With rx[2] cleared and new bytes at 12, 14 and 16, the same layout is expected to
            // decode as a blood pressure reading.
            rx[2] = 0; rx[12] = 80; rx[14] = 125; rx[16] = 66;
            Assert.Equal("2026/12/02 09:05 BP 125/80 66", Show(new Td8002QuickModeRecord(rx).BloodPressure));
        }
    }
}
