/// <summary>
/// Rewrites data in place and returns that same array; key needs at least three bytes, and each
/// byte is XOR-ed with key[1], the preceding input byte plus 3 and a mask from a seeded generator.
/// </summary>
internal static class ByteXorCipher
{
  public static byte[] Transform(byte[] key, byte[] data)
  {
    byte keyByte = key[1];
    int length = data.Length;
    byte previous = (byte) (length + 11 ^ keyByte + 7);
    uint state = ((uint) key[0] | (uint) key[2] << 8) + ((uint) previous << 3);
    ushort random = 0;
    for (int index = 0; index < length; ++index)
    {
      if ((index & 1) == 0)
      {
        state = state * 214013U + 2531011U;
        random = (ushort) (state >> 16);
      }
      byte mask = (byte) random;
      random >>= 8;
      byte current = data[index];
      // Operator precedence makes this current ^ keyByte ^ (previous + 3) ^ mask, and previous
      // then takes the input byte, not the output byte.
      data[index] = (byte) (current ^ keyByte ^ previous + 3 ^ mask);
      previous = current;
    }
    return data;
  }
}
