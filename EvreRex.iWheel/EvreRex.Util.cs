/// <summary>
/// Rewrites tempBuf in place, XORing each byte with resultBuf[1], three more than the previous
/// input byte, and one byte of a linear congruential generator. The generator is seeded from
/// resultBuf[0], resultBuf[2] and the length, and gives its low byte on even indexes and its high
/// byte on odd ones. resultBuf needs three bytes.
/// </summary>
internal static class ByteCipher
{
    public static byte[] ApplyKeystream(byte[] resultBuf, byte[] tempBuf)
    {
        byte red = resultBuf[1];
        int length = tempBuf.Length;
        byte curValue, preValue;
        unchecked
        {
            curValue = (byte)((uint)length + 0x0B ^ (uint)red + 0x07);
        }

        uint hash = (uint)(resultBuf[0] | resultBuf[2] << 8) + (uint)curValue * 8;
        ushort random = 0;
        for (int i = 0; i < length; ++i)
        {
            if ((i & 1) == 0)
            {
                hash = hash * 214013u + 2531011;
                random = (ushort)(hash >> 16);
            }
            byte randomByte = (byte)random;
            random >>= 8;
            byte n = tempBuf[i];
            tempBuf[i] = (byte)(n ^ red ^ (byte)(curValue + 3) ^ randomByte);
            curValue = n;
        }

        return tempBuf;
    }
}
