/*
 * Computes an 8-bit CRC, least significant bit first, over a byte array or over its first count
 * bytes. The register starts at 0 and gets no final XOR. Both overloads give the same value for
 * the same bytes.
 */
namespace Shared.Helper
{
    public static class CRC8
    {
        public static byte GetChecksum(byte[] Data)
        {
            byte dividend, j, value;
            byte crc = 0;

            // An empty array has upper bound -1, so the loop is skipped and 0 is returned.
            for (short i = 0; i <= Data.GetUpperBound(0); i += 1)
            {
                value = Data[i];

                for (j = 0; j <= 7; j += 1)
                {
                    // Example for {1}: the low bits differ, so crc becomes 140, and the next seven
                    // steps end at 94. An all-zero input keeps crc at 0.
                    dividend = (byte)(1 & (value ^ crc));
                    crc = (byte)(crc >> 1);
                    value = (byte)(value >> 1);

                    if (dividend != 0) crc = (byte)(crc ^ 140);
                }
            }

            return crc;
        }

        public static byte GetChecksum(byte[] Data, int count)
        {
            byte dividend, j, value;
            byte crc = 0;

            for (short i = 0; i <= count - 1; i += 1)
            {
                value = Data[i];

                for (j = 0; j <= 7; j += 1)
                {
                    dividend = (byte)(1 & (value ^ crc));
                    crc = (byte)(crc / 2);
                    value = (byte)(value / 2);

                    // Division by 2 is the same right shift as in the overload above, and the
                    // same polynomial 140 is XORed in.
                    if (dividend != 0) crc = (byte)(crc ^ 140);
                }
            }

            return crc;
        }


    }



}
