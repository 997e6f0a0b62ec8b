/*
 * Tests the DCON calls against two simulated modules on COM2 and COM3. Each test opens both ports
 * in the constructor and closes them in Dispose. The ports table in Dcon.UART is static and the
 * simulated modules keep unread replies, so parallel runs are turned off to keep tests from
 * reading each other's replies.
 */
using System;
using System.Text;
using Xunit;

[assembly: CollectionBehavior(DisableTestParallelization = true)]

namespace DCONCE.Tests
{
    // Runs against the module stand-in (stubs/i7000) that test.sh links in the working directory:
    // COM2 holds module 01400600 (no checksum), COM3 module 03320A40 (checksum on).
    public class DconTests : IDisposable
    {
        /// <summary>
        /// Receives replies from Receive_Cmd, which ends each one with a NUL.
        /// </summary>
        byte[] data = new byte[80];
        UInt16 addr, rangCode, baudrate, dataFormat;

        public DconTests()
        {
            Assert.Equal(0, Dcon.UART.Open_Com(2, 9600, 8, 0, 1));
            Assert.Equal(0, Dcon.UART.Open_Com(3, 9600, 8, 0, 1));
        }

        public void Dispose()
        {
            Dcon.UART.Close_Com(2);
            Dcon.UART.Close_Com(3);
        }

        /// <summary>
        /// The added NUL marks where Send_Cmd stops reading the command.
        /// </summary>
        static UInt16 Send(byte port, string text, UInt16 checksum)
        {
            return Dcon.UART.Send_Cmd(port, Encoding.ASCII.GetBytes(text + "\0"), checksum);
        }

        string Received()
        {
            return Encoding.ASCII.GetString(data, 0, Array.IndexOf(data, (byte)0));
        }

        [Fact]
        public void ReadConfigStatus_reads_the_module_configuration()
        {
            Assert.Equal(0, Dcon.ReadConfigStatus(2, 1, 0x7000, 0, 500, out addr, out rangCode, out baudrate, out dataFormat));
            Assert.Equal(new[] { 0x01, 0x40, 0x06, 0x00 }, new int[] { addr, rangCode, baudrate, dataFormat });
        }

        [Fact]
        public void ReadConfigStatus_with_checksum_reads_a_checksum_module()
        {
            Assert.Equal(0, Dcon.ReadConfigStatus(3, 3, 0x7000, 1, 500, out addr, out rangCode, out baudrate, out dataFormat));
            Assert.Equal(new[] { 0x03, 0x32, 0x0A, 0x40 }, new int[] { addr, rangCode, baudrate, dataFormat });
        }

        [Fact]
        public void ReadConfigStatus_of_an_absent_address_times_out()
        {
            // No module answers address 5, so no byte arrives within the 300 ms and the code is 3.
            Assert.Equal(3, Dcon.ReadConfigStatus(2, 5, 0x7000, 0, 300, out addr, out rangCode, out baudrate, out dataFormat));
        }

        [Fact]
        public void ReadConfigStatus_rejects_a_reply_that_is_not_the_configuration()
        {
            // The module answers the unknown command with ?01, which ReadConfigStatus reads first.
            Assert.Equal(0, Send(2, "$01X\r", 0));
            // The leftover "?01" is read first and fails the "!01" check, so the code is 5. The
            // configuration reply is still pending and is read next.
            Assert.Equal(5, Dcon.ReadConfigStatus(2, 1, 0x7000, 0, 500, out addr, out rangCode, out baudrate, out dataFormat));
            Assert.Equal(0, Dcon.UART.Receive_Cmd(2, data, 500, 0, 2000));
            Assert.Equal("!01400600", Received());
        }

        [Fact]
        public void Ports_that_cannot_be_used_give_their_codes()
        {
            Assert.Equal(1, Dcon.UART.Open_Com(9, 9600, 8, 0, 1)); // no COM9
            Assert.Equal(2, Send(8, "$012\r", 0)); // COM8 not open
            // Nothing is waiting on COM2, so ReadByte times out after 200 ms.
            Assert.Equal(3, Dcon.UART.Receive_Cmd(2, data, 200, 0, 2000)); // nothing pending
        }

        [Fact]
        public void Checksum_is_added_on_send_and_checked_and_stripped_on_receive()
        {
            Assert.Equal(0, Send(3, "$032\r", 1));
            Assert.Equal(0, Dcon.UART.Receive_Cmd(3, data, 500, 1, 2000));
            // The checksum has been verified and removed, so only the nine reply characters
            // remain.
            Assert.Equal("!03320A40", Received());
            // Module 01 sends no checksum: its ?01 reply fails the check.
            Assert.Equal(0, Send(2, "$012\r", 1));
            // Module 01 sends no checksum, so the last two characters of "?01" are taken as one
            // and do not match "3F".
            Assert.Equal(4, Dcon.UART.Receive_Cmd(2, data, 500, 1, 2000));
        }
    }
}
