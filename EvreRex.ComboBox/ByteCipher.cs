/// <summary>
/// Scrambles data in place and returns the same array. Each byte is XORed with seed[1], the
/// previous original byte plus 3, and one byte from a 214013/2531011 linear congruential generator
/// seeded from seed[0], seed[2] and the length.
/// </summary>
internal static class ByteCipher {
    public static byte[] ScrambleBytes(byte[] seed, byte[] data) {
        byte seedByte = seed[1];
        int length = data.Length;
        byte previous = (byte)(length + 11 ^ seedByte + 7);
        uint state = (seed[0] | (uint)seed[2] << 8) + ((uint)previous << 3);
        ushort randomBits = 0;
        for (int i = 0; i < length; i++) {
            if ((i & 1) == 0) {
                state = state * 214013u + 2531011u;
                randomBits = (ushort)(state >> 16);
            }
            byte keyByte = (byte)randomBits;
            randomBits >>= 8;
            byte original = data[i];
            data[i] = (byte)(original ^ seedByte ^ previous + 3 ^ keyByte);
            previous = original;
        }
        return data;
    }
}
