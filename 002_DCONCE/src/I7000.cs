using System;
using System.Globalization;
using System.Text;

namespace DCONCE
{
    /// <summary>
    /// DCON commands to I-7000 modules over a port opened with Dcon.UART.Open_Com.
    /// </summary>
    public static class I7000
    {
        /// <summary>
        /// Sends $AA2 (sBuf: 0 port, 1 address, 3 checksum mode, 4 time-out in ms) and puts the
        /// reply !AATTCCFF into sBuf 7 to 10. Returns 0, Dcon.UART's code, or 5 on another reply.
        /// </summary>
        public static UInt16 ReadConfigStatus(UInt16[] sBuf, float[] fBuf, byte[] szSend, byte[] szReceive)
        {
            byte port = (byte)sBuf[0];
            string address = sBuf[1].ToString("X2");
            string command = "$" + address + "2\r\0";
            Encoding.ASCII.GetBytes(command, 0, command.Length, szSend, 0);
            UInt16 code = Dcon.UART.Send_Cmd(port, szSend, sBuf[3]);
            if (code == 0)
                code = Dcon.UART.Receive_Cmd(port, szReceive, sBuf[4], sBuf[3], sBuf[4]);
            if (code != 0)
                return code;
            string reply = Encoding.ASCII.GetString(szReceive, 0, Array.IndexOf(szReceive, (byte)0));
            if (reply.Length != 9 || !reply.StartsWith("!" + address))
                return 5; // not a valid reply for this address
            for (int i = 0; i < 4; i++)
                if (!UInt16.TryParse(reply.Substring(1 + 2 * i, 2), NumberStyles.HexNumber, null, out sBuf[7 + i]))
                    return 5; // not a valid reply for this address
            return 0;
        }
    }
}
