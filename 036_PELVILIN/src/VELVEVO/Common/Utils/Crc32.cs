namespace VELVEVO.Common.Utils
{
    /// <summary>
    /// CRC-32 as in zip and Ethernet (reflected polynomial 0xEDB88320, start and final XOR
    /// 0xFFFFFFFF); "123456789" gives 0xCBF43926. Data may be added in several pieces.
    /// </summary>
    public class Crc32
    {
        private static readonly uint[] s_table = CreateTable();

        private uint m_crc = 0xFFFFFFFF;

        public uint Crc32Value
        {
            get { return m_crc ^ 0xFFFFFFFF; }
        }

        public void AddData(byte[] data)
        {
            if (data != null)
            {
                uint crc = m_crc;
                foreach (byte b in data)
                {
                    crc = s_table[(crc ^ b) & 0xFF] ^ (crc >> 8);
                }
                m_crc = crc;
            }
        }

        private static uint[] CreateTable()
        {
            uint[] table = new uint[256];
            for (uint n = 0; n < 256; n++)
            {
                uint c = n;
                for (int k = 0; k < 8; k++)
                {
                    c = (c & 1) != 0 ? 0xEDB88320 ^ (c >> 1) : c >> 1;
                }
                table[n] = c;
            }
            return table;
        }
    }
}
