namespace TeldaLor.PcLink.Meter
{
    /// <summary>
    /// Helpers for meter frames. A frame is 0x51, the command byte, four data bytes and the end
    /// byte (0xA3 sent, 0xA5 received), followed by one checksum byte: the low byte of the sum
    /// of all bytes before it.
    /// </summary>
    public class MeterCmdUtil
    {
        public static byte[] AppendOneByteCheckSumToCmd(byte[] cmd)
        {
            byte[] cmdWithCheckSum = new byte[cmd.Length + 1];
            cmd.CopyTo(cmdWithCheckSum, 0);
            cmdWithCheckSum[cmd.Length] = SumOfBytes(cmd, cmd.Length);
            return cmdWithCheckSum;
        }

        public static bool IsDoLastByteCheckSumSuccess(byte[] cmd)
        {
            return cmd != null && cmd.Length > 1 && cmd[cmd.Length - 1] == SumOfBytes(cmd, cmd.Length - 1);
        }

        /// <summary>
        /// e.g. {0x51, 0x22} gives "51 22"
        /// </summary>
        public static string ConvertToHexString(byte[] cmd)
        {
            if (cmd == null)
            {
                return "";
            }
            return System.BitConverter.ToString(cmd).Replace('-', ' ');
        }

        private static byte SumOfBytes(byte[] cmd, int length)
        {
            int sum = 0;
            for (int i = 0; i < length; i++)
            {
                sum += cmd[i];
            }
            return (byte)(sum & 0xFF);
        }
    }
}
