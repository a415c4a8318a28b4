/*
 * Exercises the frame rules of RS232Connection end to end: socat joins two pseudo-terminals, the
 * connection under test opens one, and a background thread reading the other plays the meter. That
 * thread stores each eight-byte frame in frames and writes back whatever the answer delegate
 * returns, so each test sets answer through Connect before it talks. Connect also answers the
 * connect handshake and then empties frames, so the tests count only their own commands. Dispose
 * stops the thread before it closes the port and kills socat.
 */
using System;
using System.Collections.Generic;
using System.Diagnostics;
using System.IO;
using System.IO.Ports;
using System.Threading;
using TeldaLor.PcLink.Connection;
using TeldaLor.PcLink.Exceptions;
using TeldaLor.PcLink.Meter;
using TeldaLor.PcLink.Meter.Record;
using Xunit;

namespace TeldaLorPcLink.Tests
{
    /// <summary>
    /// The frame rules over RS232Connection on a pseudo-terminal pair (socat); the test plays the
    /// meter on the far end. The port names are relative and upper case, as RS232Connection
    /// upper-cases them. Run with LD_PRELOAD=libptymodem.so (built beside the tests), as Mono's
    /// SerialPort can not open a pseudo-terminal otherwise.
    /// </summary>
    public class SerialRulesTests : IDisposable
    {
        readonly Process socat;
        readonly SerialPort meterEnd;
        readonly List<byte[]> frames = new List<byte[]>();
        Func<byte[], byte[]> answer;
        volatile bool stop;

        public SerialRulesTests()
        {
            foreach (string n in new[] { "TDPTY_A", "TDPTY_B" }) File.Delete(n);
            socat = Process.Start(new ProcessStartInfo("socat", "pty,raw,echo=0,link=TDPTY_A pty,raw,echo=0,link=TDPTY_B")
                { UseShellExecute = false, RedirectStandardOutput = true, RedirectStandardError = true });
            try
            {
                // Waits at most 100 × 50 ms, five seconds, for socat to create both links; if they
                // never appear, Open throws and the catch below runs.
                for (int i = 0; i < 100 && !(File.Exists("TDPTY_A") && File.Exists("TDPTY_B")); i++) Thread.Sleep(50);
                meterEnd = new SerialPort("TDPTY_B", 9600) { ReadTimeout = 200 };
                meterEnd.Open();
            }
            catch
            {
                // A throwing constructor yields no object, so Dispose never runs; socat must be
                // killed here or it is left running.
                socat.Kill();
                throw;
            }
            new Thread(PlayMeter) { IsBackground = true }.Start();
        }

        public void Dispose()
        {
            stop = true;
            // 300 ms is longer than the 200 ms read timeout, so PlayMeter sees stop and leaves its
            // loop before the port is closed under it.
            Thread.Sleep(300);
            meterEnd.Close();
            socat.Kill();
            socat.WaitForExit();
            foreach (string n in new[] { "TDPTY_A", "TDPTY_B" }) File.Delete(n);
        }

        void PlayMeter()
        {
            byte[] frame = new byte[8];
            int got = 0;
            while (!stop)
            {
                // Partial reads add to got; a timeout keeps the bytes collected so far and
                // rechecks stop.
                try { got += meterEnd.Read(frame, got, 8 - got); } catch (TimeoutException) { continue; }
                if (got < 8) continue;
                got = 0;
                lock (frames) frames.Add((byte[])frame.Clone());
                // The delegate gets its own copy, so a reply built by changing the frame cannot
                // alter the recorded one.
                byte[] reply = answer((byte[])frame.Clone());
                if (reply != null) meterEnd.Write(reply, 0, reply.Length);
            }
        }

        /// <summary>A good reply: 0x51, cmd, four data bytes, 0xA5, checksum.</summary>
        static byte[] Reply(byte cmd, params byte[] data)
        {
            // At most four data bytes fit at offsets 2 to 5; more makes CopyTo throw.
            byte[] r = new byte[7];
            r[0] = 0x51; r[1] = cmd; r[6] = 0xA5;
            data.CopyTo(r, 2);
            return MeterCmdUtil.AppendOneByteCheckSumToCmd(r);
        }

        RS232Connection Connect(Func<byte[], byte[]> meter)
        {
            // Command 0x22 with sub code 0 gets a reply with all data bytes zero; every other
            // frame goes to the test's delegate.
            answer = f => f[1] == 0x22 && f[2] == 0 ? Reply(0x22) : meter(f);
            RS232Connection conn = new RS232Connection("TDPTY_A", BaudRateType.Baud9600) { TxOneByteDelayInMs = 0, TxCommandDelayInMs = 0 };
            Assert.True(conn.ConnectMeter());
            lock (frames) frames.Clear();
            return conn;
        }

        [Fact]
        public void BadChecksumEchoOrEndByteIsRetriedThenThrown()
        {
            int n = 0;
            RS232Connection conn = Connect(f =>
            {
                byte[] r = Reply(f[1], 3, 0);
                // Cycles through a bad checksum, a wrong echoed command, a wrong end byte and then
                // a good reply.
                switch (n++ % 4)
                {
                    case 0: r[7]++; break;
                    case 1: r = Reply(0x24, 3, 0); break;
                    // Lowering the end byte from 0xA5 to 0xA3 takes 2 from the byte sum, so the
                    // checksum also drops by 2 and stays valid, leaving the end byte as the only
                    // fault.
                    case 2: r[6] = 0xA3; r[7] -= 2; break;
                }
                return r;
            });
            byte[] cmd = { 0x51, 0x2B, 0, 0, 0, 0, 0xA3 };
            conn.RetryTimes = 4;
            // With four tries, attempts one to three hit the three faults and the fourth gets the
            // good reply, whose first data byte is 3.
            Assert.Equal(3, conn.SendAndReceive(cmd, 8)[2]);
            Assert.Equal(4, frames.Count);
            conn.RetryTimes = 1;
            // n carries on at 4, so with one try each call meets one fault in turn: checksum,
            // echo, then end byte.
            Assert.Throws<CheckSumException>(() => conn.SendAndReceive(cmd, 8));
            Assert.Throws<MeterCommandException>(() => conn.SendAndReceive(cmd, 8));
            Assert.Throws<MeterCommandException>(() => conn.SendAndReceive(cmd, 8));
            // 0x51 + 0x2B + 0xA3 = 0x11F, whose low byte is 0x1F, so each frame sent, retries
            // included, carries the low byte of the sum as its checksum.
            Assert.All(frames, f => Assert.Equal(0x1F, f[7]));
            conn.DisconnectMeter();
        }

        [Theory]
        [InlineData(1, 0)]
        [InlineData(2, 2)]
        public void RecordIndexAbove255IsSplitAndSingleUserMetersReadTheCurrentUser(byte users, byte userSent)
        {
            RS232Connection conn = Connect(f => f[1] == 0x24 ? Reply(0x24, 0x83, 0x42, users)
                : f[1] == 0x25 ? Reply(0x25, 0x21, 0x35, 0x80 | 30, 7) : Reply(0x26, 140, 95, 72, 0));
            AbstractRecord r = new GenBgmAndBpmMeter(conn).GetRecord(300, MeterUserNo.User2);
            BloodPressure bp = Assert.IsType<BloodPressure>(r);
            Assert.Equal(new DateTime(2026, 9, 1, 7, 30, 0), bp.MeasureDateTime);
            Assert.Equal(140, bp.Systolic);
            byte[] read = frames.Find(f => f[1] == 0x25);
            // Record index 300 is 0x012C, sent low byte first; the user byte is 0 when the meter
            // reports one user and 2 for User2 when it reports two.
            Assert.Equal(new byte[] { 0x2C, 0x01, 0, userSent }, new[] { read[2], read[3], read[4], read[5] });
            conn.DisconnectMeter();
        }

        [Fact]
        public void ProjectNo0000IsReadAgainWithSubCode2()
        {
            string project = "1203";
            // Sub code 2 returns the digits as hex pairs, last pair first: "1203" gives 0x03 then
            // 0x12. The lambda reads project on each call, so changing it later changes the
            // replies.
            RS232Connection conn = Connect(f => f[1] == 0x24 ? Reply(0x24, 0, 0, 1)
                : f[1] == 0x22 && f[2] == 2 ? Reply(0x22, 2, 0, Convert.ToByte(project.Substring(2), 16), Convert.ToByte(project.Substring(0, 2), 16)) : null);
            Assert.Equal("1203", new GenBgmAndBpmMeter(conn).GetMeterInfo().ProjectNo);
            Assert.IsType<GenIrtMeter>(MeterManager.GetConnectedMeter(conn));
            project = "4283";
            Assert.IsType<GenBgmAndBpmMeter>(MeterManager.GetConnectedMeter(conn));
            conn.DisconnectMeter();
        }
    }
}
