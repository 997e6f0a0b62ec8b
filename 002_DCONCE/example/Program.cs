/*
 * Reads the four configuration values of one I-7000 module and prints them in hex, after opening
 * the port at 9600 baud, 8 data bits, no parity, one stop bit. The DCON result code doubles as the
 * process exit code.
 */
using System;
using DCONCE;

// Reads an I-7000 module's configuration: Example.exe <port> <module address in hex> [checksum 0/1]
class Program
{
    static int Main(string[] args)
    {
        byte port = byte.Parse(args[0]);
        byte address = Convert.ToByte(args[1], 16);
        byte checksum = args.Length > 2 ? byte.Parse(args[2]) : (byte)0;
        UInt16 code = Dcon.UART.Open_Com(port, 9600, 8, 0, 1);
        if (code == 0)
        {
            UInt16 addr, rangCode, baudrate, dataFormat;
            code = Dcon.ReadConfigStatus(port, address, 0x7000, checksum, 500, out addr, out rangCode, out baudrate, out dataFormat);
            if (code == 0)
                Console.WriteLine("Addr {0:X2} RangCode {1:X2} Baudrate {2:X2} DataFormat {3:X2}", addr, rangCode, baudrate, dataFormat);
            Dcon.UART.Close_Com(port);
        }
        // A code that is not 0 here comes either from Open_Com, when no port was opened, or from
        // ReadConfigStatus, after the port was already closed.
        if (code != 0)
            Console.WriteLine("Error code {0}", code);
        return code;
    }
}
