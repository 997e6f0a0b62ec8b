/*
 * Reads a module's configuration by packing the call's arguments into static buffers shared across
 * calls, passing them to I7000.ReadConfigStatus, then copying results out of fixed slots of those
 * same buffers, so the inputs must be written before the call and the outputs read after it.
 */
using System;


namespace DCONCE
{
    public partial class Dcon
    {
        
        static UInt16 errorCode;
        static UInt16[] sBuf = new UInt16[17];
        static UInt32[] wBuf = new UInt32[12];
        static float[] fBuf = new float[12];

        static byte[] szSend = new byte[80];
        static byte[] szReceive = new byte[80];

        public static UInt16 ReadConfigStatus(byte ComPort, byte address, UInt16 ModuleID, byte CheckSum, UInt16 TimeOut, out UInt16 Addr, out UInt16 RangCode, out UInt16 Baudrate, out UInt16 DataFormat)
        {
            sBuf[0] = ComPort;
            sBuf[1] = address;
            sBuf[2] = ModuleID;
            sBuf[3] = CheckSum;
            sBuf[4] = TimeOut;

            sBuf[6] = 0;

            errorCode = I7000.ReadConfigStatus(sBuf, fBuf, szSend, szReceive);

            // Slots 7 to 10 hold the results only once the I7000 call has returned.
            Addr = sBuf[7];
            RangCode = sBuf[8];
            Baudrate = sBuf[9];
            DataFormat = sBuf[10];

            return errorCode;
        }
    }
}
