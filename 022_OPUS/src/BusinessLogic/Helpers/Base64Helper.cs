/*
 * Converts bytes to Base64 text and back by feeding the framework's block transforms piece by
 * piece, and reads a stream fully into an exactly sized array. FromBase64 first turns the text
 * into bytes with ConvertStringToBytes, decodes them into a memory stream, and then uses ReadToEnd
 * to copy that stream out.
 */
namespace OPUS.BusinessLogic.Helpers
{
    using System;
    using System.IO;
    using System.Security.Cryptography;
	using System.Text;

    public static class Base64Helper
    {
        public static string ToBase64(byte[] data) 
        {
            var builder = new StringBuilder();

            using (TextWriter writer = new StringWriter(builder))
            {
                using (ToBase64Transform transform = new ToBase64Transform())
                {
                    byte[] outputBytes = new byte[transform.OutputBlockSize];

                    int count = 0;
                    int blockSizeBytes = transform.InputBlockSize;
                    // InputBlockSize is 3, so the loop handles full blocks while more than 3 bytes
                    // remain, and the last 1 to 3 bytes (0 for empty input) go to
                    // TransformFinalBlock, which pads. For example, 7 bytes give two 4-character
                    // blocks plus "xx==", 12 characters in all.
                    while (data.Length - count > blockSizeBytes)
                    {
                        transform.TransformBlock(data, count, blockSizeBytes, outputBytes, 0);
                        count += blockSizeBytes;
                        writer.Write(Encoding.UTF8.GetString(outputBytes));
                    }

                    outputBytes = transform.TransformFinalBlock(data, count, data.Length - count);

                    writer.Write(Encoding.UTF8.GetString(outputBytes));
                    transform.Clear();
                }

                writer.Close();
            }

            return builder.ToString();
        }

        public static byte[] FromBase64(string s) 
        {
            byte[] outputByteBuffer;

            using (MemoryStream ms = new MemoryStream())
            {
                // StreamWriter encodes as UTF-8 without a byte order mark, so each Base64
                // character becomes one byte.
                byte[] inputBytes = ConvertStringToBytes(s);

                using (FromBase64Transform transform = new FromBase64Transform(FromBase64TransformMode.IgnoreWhiteSpaces))
                {
                    outputByteBuffer = new byte[transform.OutputBlockSize];
                    int count = 0;
                    // Chunks of 4 characters are decoded while more than 4 remain. bytesWritten is
                    // used because, in whitespace-ignoring mode, a chunk may produce fewer than 3
                    // bytes, and the leftover characters are held for the next call.
                    while (inputBytes.Length - count > 4)
                    {
                        int bytesWritten = transform.TransformBlock(inputBytes, count, 4, outputByteBuffer, 0);
                        count += 4;
                        ms.Write(outputByteBuffer, 0, bytesWritten);
                    }

                    outputByteBuffer = transform.TransformFinalBlock(inputBytes, count, inputBytes.Length - count);
                    ms.Write(outputByteBuffer, 0, outputByteBuffer.Length);
                    transform.Clear();
                }

                ms.Position = 0;

                outputByteBuffer = ReadToEnd(ms);

                ms.Close();
            }

            return outputByteBuffer;
        }

        public static byte[] ConvertStringToBytes(string input)
        {

            var inputStream = new MemoryStream();

            using (var inputStreamWriter = new StreamWriter(inputStream))
            {
                inputStreamWriter.Write(input);
                inputStreamWriter.Flush();
            }

            return inputStream.ToArray();
        }

        public static byte[] ReadToEnd(System.IO.Stream stream)
        {

            long originalPosition = 0;

            if (stream.CanSeek)
            {
                originalPosition = stream.Position;
                stream.Position = 0;
            }

            try
            {

                byte[] readBuffer = new byte[4096];

                int totalBytesRead = 0;
                int bytesRead;

                // The buffer starts at 4096 bytes and doubles only when it is full and ReadByte
                // finds more data. For example, 5000 bytes fill 4096, the probe byte forces an
                // 8192 buffer, the rest arrives, and a 5000-byte copy is returned. With exactly
                // 4096 bytes the probe returns -1, the next Read asks for 0 bytes and returns 0,
                // and the full buffer is returned without copying.
                while ((bytesRead = stream.Read(readBuffer, totalBytesRead, readBuffer.Length - totalBytesRead)) > 0)
                {
                    totalBytesRead += bytesRead;

                    if (totalBytesRead == readBuffer.Length)
                    {
                        int nextByte = stream.ReadByte();
                        if (nextByte != -1)
                        {
                            byte[] temp = new byte[readBuffer.Length * 2];
                            Buffer.BlockCopy(readBuffer, 0, temp, 0, readBuffer.Length);
                            Buffer.SetByte(temp, totalBytesRead, (byte)nextByte);
                            readBuffer = temp;
                            totalBytesRead++;
                        }
                    }
                }

                byte[] buffer = readBuffer;
                if (readBuffer.Length != totalBytesRead)
                {
                    buffer = new byte[totalBytesRead];
                    Buffer.BlockCopy(readBuffer, 0, buffer, 0, totalBytesRead);
                }
                return buffer;

            }
            finally
            {
                if (stream.CanSeek)
                {
                    // Restoring the position leaves seekable streams where the caller had them;
                    // streams that cannot seek are read from their current position.
                    stream.Position = originalPosition;
                }
            }
        }
    }
}
