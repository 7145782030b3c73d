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
            // Only the first count bytes are covered.
            Assert.Equal(CRC8.GetChecksum(new byte[] { 0x31, 0x32 }, 2), CRC8.GetChecksum(data, 2));
        }
    }
}
