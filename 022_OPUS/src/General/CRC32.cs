/*
 * Computes a table-driven CRC-32 over a stream, optionally copying every byte it reads to a second
 * stream as it goes. The constructor builds the 256-entry lookup table once, and each
 * GetCrc32AndCopy call reuses it and resets TotalBytesRead.
 */
using System.IO;

namespace OPUS.General
{
  public class CRC32
  {
    private uint[] crc32Table;
    private const int BUFFER_SIZE = 8192;
    private int _TotalBytesRead;
    public int TotalBytesRead
    {
      get { return _TotalBytesRead; }
    }

    public uint GetCrc32(Stream input)
    {
      return GetCrc32AndCopy(input, null);
    }
    public uint GetCrc32AndCopy(Stream input, Stream output)
    {
      // The running value starts at all ones and is complemented at the end, so an empty stream
      // gives ~0xFFFFFFFF, which is 0.
      uint crc32Result = 0xFFFFFFFF;
      byte[] buffer = new byte[BUFFER_SIZE];
      int readSize = BUFFER_SIZE;

      _TotalBytesRead = 0;
      int count = input.Read(buffer, 0, readSize);
      if (output != null)
        output.Write(buffer, 0, count);
      _TotalBytesRead += count;
      while (count > 0)
      {
        for (int i = 0; i < count; i++)
        {
          // Folds in one byte: the low byte of the running value XOR the data byte selects the
          // table entry, which is XORed into the value shifted right by 8.
          crc32Result = ((crc32Result) >> 8) ^ crc32Table[(buffer[i]) ^ ((crc32Result) & 0x000000FF)];
        }
        count = input.Read(buffer, 0, readSize);
        if (output != null)
          output.Write(buffer, 0, count);
        _TotalBytesRead += count;
      }

      return ~crc32Result;
    }

    public CRC32()
    {
      uint dwPolynomial = 0xEDB88320;
      crc32Table = new uint[256];
      for (uint i = 0; i < 256; i++)
      {
        uint dwCrc = i;
        for (uint j = 8; j > 0; j--)
        {
          if ((dwCrc & 1) == 1)
          {
            dwCrc = (dwCrc >> 1) ^ dwPolynomial;
          }
          else
          {
            dwCrc >>= 1;
          }
        }
        crc32Table[i] = dwCrc;
      }
    }
  }
}
