/*
 * Keeps the open serial ports in a static table keyed by port number, so every call after Open_Com
 * only needs that number. Send_Cmd writes an ASCII command and, on request, adds a checksum before
 * the CR. Receive_Cmd reads up to the CR, checks and strips the checksum, and leaves a
 * NUL-terminated reply in the caller's buffer. Result codes are 0 for success, 1 if the port
 * cannot be opened, 2 if it is not open, 3 on a time-out and 4 on a checksum error.
 */
using System;
using System.Collections.Generic;
using System.Diagnostics;
using System.IO.Ports;
using System.Text;

namespace DCONCE
{
    public partial class Dcon
    {
        /// <summary>
        /// Serial ports, named "COM" + port number, for DCON commands and replies ended by CR.
        /// </summary>
        public static class UART
        {
            /// <summary>
            /// Shared by all callers; a port number absent from this table makes Send_Cmd and
            /// Receive_Cmd return 2.
            /// </summary>
            static Dictionary<byte, SerialPort> ports = new Dictionary<byte, SerialPort>();

            public static UInt16 Open_Com(byte port, UInt32 baudrate, byte databit, byte parity, byte stopbit)
            {
                SerialPort com;
                try
                {
                    // The casts rely on the System.IO.Ports enum values, so parity 0 is
                    // Parity.None and stopbit 1 is StopBits.One.
                    com = new SerialPort("COM" + port, (int)baudrate, (Parity)parity, databit, (StopBits)stopbit);
                    com.Open();
                }
                catch (Exception)
                {
                    return 1; // the port cannot be opened
                }
                // Only a port that opened without an exception is stored.
                ports[port] = com;
                return 0;
            }

            public static void Close_Com(byte port)
            {
                SerialPort com;
                if (ports.TryGetValue(port, out com))
                {
                    com.Close();
                    ports.Remove(port);
                }
            }

            public static UInt16 Send_Cmd(byte port, byte[] cmd, UInt16 checksum)
            {
                SerialPort com;
                if (!ports.TryGetValue(port, out com))
                    return 2; // the port is not open
                // The command ends at its first NUL byte, or at the end of the array if it has
                // none.
                int length = Array.IndexOf(cmd, (byte)0);
                if (length < 0)
                    length = cmd.Length;
                string text = Encoding.ASCII.GetString(cmd, 0, length);
                if (checksum != 0)
                {
                    // The checksum goes before a trailing CR. For "$012\r" the sum is 36+48+49+50
                    // = 183 = 0xB7, so the text sent is "$012B7\r".
                    int end = text.EndsWith("\r") ? text.Length - 1 : text.Length;
                    text = text.Insert(end, Sum(text.Substring(0, end)));
                }
                byte[] bytes = Encoding.ASCII.GetBytes(text);
                com.Write(bytes, 0, bytes.Length);
                return 0;
            }

            public static UInt16 Receive_Cmd(byte port, byte[] data, UInt16 timeout, UInt16 checksum, UInt16 WaitTime)
            {
                SerialPort com;
                if (!ports.TryGetValue(port, out com))
                    return 2; // the port is not open
                StringBuilder reply = new StringBuilder();
                Stopwatch watch = Stopwatch.StartNew();
                // The time-out applies to each byte separately, while WaitTime limits the whole
                // reply. WaitTime is checked only after a non-CR byte has been read.
                com.ReadTimeout = timeout;
                while (true)
                {
                    int b;
                    try
                    {
                        b = com.ReadByte();
                    }
                    catch (TimeoutException)
                    {
                        return 3; // no byte within timeout
                    }
                    if (b == '\r')
                        break;
                    reply.Append((char)b);
                    if (watch.ElapsedMilliseconds > WaitTime)
                        return 3; // no CR within WaitTime
                }
                string text = reply.ToString();
                if (checksum != 0)
                {
                    // The last two characters must equal the sum of the rest. A reply of "?01"
                    // gives a sum of '?' = 63, which is "3F", not "01", so the result is 4.
                    if (text.Length < 2 || text.Substring(text.Length - 2) != Sum(text.Substring(0, text.Length - 2)))
                        return 4; // checksum error
                    text = text.Substring(0, text.Length - 2);
                }
                // The caller's buffer must hold the reply plus the NUL written after it. The CR is
                // never stored.
                Encoding.ASCII.GetBytes(text, 0, text.Length, data, 0);
                data[text.Length] = 0;
                return 0;
            }

            static string Sum(string text)
            {
                int sum = 0;
                foreach (char c in text)
                    sum += c;
                // Each character adds its code, and only the low byte is kept, as two uppercase
                // hex digits.
                return (sum % 256).ToString("X2");
            }
        }
    }
}
