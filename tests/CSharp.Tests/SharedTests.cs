using Shared.Helper;
using Xunit;

namespace CSharp.Tests
{
    public class Crc8Tests
    {
        [Fact]
        public void GetChecksum_ReflectedPolynomial8C()
        {
            // CRC-8/MAXIM (reflected 0x31 = 0x8C, init 0) of "123456789" is 0xA1.
            var data = System.Text.Encoding.ASCII.GetBytes("123456789");
            Assert.Equal(0xA1, CRC8.GetChecksum(data, data.Length));
            // Without a count the whole array is covered, with the same polynomial.
            Assert.Equal(0xA1, CRC8.GetChecksum(data));
            // Only the first count bytes are covered.
            Assert.Equal(CRC8.GetChecksum(new byte[] { 0x31, 0x32 }, 2), CRC8.GetChecksum(data, 2));
        }
    }

    public class MovingAverageTests
    {
        [Fact]
        public void PushNextValue_AveragesTheLastCountValuesUpToTheWholeBuffer()
        {
            var average = new MovingAverage();
            average.ClearAndPushNextValue(0, 2);
            average.PushNextValue(10);
            Assert.Equal(15, average.PushNextValue(20));

            // All 25 slots: after 25 values of 4 one value of 29 adds 1 to the average.
            average.ClearAndPushNextValue(4, 25);
            for (int i = 0; i < 40; i++)
                Assert.Equal(4, average.PushNextValue(4));
            Assert.Equal(5, average.PushNextValue(29));
        }
    }
}
