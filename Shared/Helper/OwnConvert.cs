/*
 * Bit and byte conversion helpers. They unpack integers into per-bit boolean arrays, check and
 * parse '0'/'1' strings, and read integers, bytes and text from a byte array. The byte readers
 * begin at the byte after Start, not at Start itself.
 */
using System;
using System.Text;
using System.Text.RegularExpressions;

namespace Shared.Helper
{
    public static class OwnConvert
    {
        public static bool[] BitsToBooleanArray(UInt16 value)
        {
            // Index 0 holds the least significant bit, so value 5 gives true, false, true and then
            // thirteen false.
            bool[] arrBooleans = new bool[16];
            UInt16 mask = 1;

            for (short i = 0; i < 16; i++)
            {
                // Convert.ToBoolean is true for any nonzero masked value.
                arrBooleans[i] = Convert.ToBoolean(value & mask);
                mask = (UInt16)(mask << 1);
            }
            return arrBooleans;
        }

        public static bool[] BitsToBooleanArray(Int32 value)
        {
            bool[] arrBooleans = new bool[32];
            Int32 mask = 1;

            for (short i = 0; i < 32; i++)
            {
                arrBooleans[i] = Convert.ToBoolean(value & mask);
                // On the last pass the mask becomes the sign bit, so a negative value sets index
                // 31.
                mask = mask << 1;
            }
            return arrBooleans;
        }



        public static bool IsValidBitString(string checkstring)
        {
            Regex regex = new Regex("[^0-1]");
                

            // An empty or whitespace-only string has nothing to match, so it counts as valid.
            return !regex.IsMatch(checkstring.Trim());
        }

        public static int BitsToDecimal(string convertString)
        {
            int result = 0;
            // The string is read from its right end, where the weight is 2^0: "101" gives 1*1 +
            // 0*2 + 1*4 = 5. An empty string gives 0.
            for (int i = 0; i < convertString.Length; i++)
                result += (int.Parse(convertString[convertString.Length - (i + 1)].ToString())) * (int)Math.Pow(2, i);
            return result;
        }

        public static int ConvertToInt32(byte[] Input, int Start)
        {
            byte[] tmpData = new byte[4];
            // The byte at Start is skipped: Start 0 reads Input[1..4]. BitConverter then uses the
            // machine's byte order.
            tmpData[0] = Input[(Start + 1)]; tmpData[1] = Input[(Start + 2)]; tmpData[2] = Input[(Start + 3)]; tmpData[3] = Input[(Start + 4)];
            return BitConverter.ToInt32(tmpData, 0);
        }

        public static short ConvertToInt16(byte[] Input, int Start)
        {
            byte[] tmpData = new byte[2];
            // Reads Input[Start+1] and Input[Start+2], skipping Start.
            tmpData[0] = Input[(Start + 1)]; tmpData[1] = Input[(Start + 2)];
            return BitConverter.ToInt16(tmpData, 0);
        }

        public static short ConvertToInt8(byte[] Input, int Start)
        {
            // The byte is widened to short, so the result is always 0 to 255.
            return Input[(Start + 1)];
        }

        /// <summary>
        /// Copies Length+1 bytes from Start through Start+Length inclusive, dropping every zero
        /// byte, then decodes with code page 1252.
        /// </summary>
        public static string ConvertToString(byte[] Input, int Start, ushort Length)
        {
            // Starts empty, so a range that holds only zeros yields an empty string.
            byte[] tmp = new byte[0];
            int i;
            short counter;
            counter = 0;
            for (i = Start; i <= (Start + Length); i++)
            {
                if (Input[i] != 0)
                {
                    // Grows the buffer by one slot for each nonzero byte kept.
                    Array.Resize(ref tmp, counter + 1);
                    tmp[counter] = Input[i];
                    counter++;
                }
            }
            // GetUpperBound(0)+1 equals tmp.Length, so every kept byte is decoded.
            return Encoding.GetEncoding(1252).GetString(tmp, 0, tmp.GetUpperBound(0) + 1);
        }

        public static byte ConvertToByte(byte[] Input, int Start)
        {
            // Like the other readers, this offsets by one past Start.
            return Input[(Start + 1)];
        }
    }
}
