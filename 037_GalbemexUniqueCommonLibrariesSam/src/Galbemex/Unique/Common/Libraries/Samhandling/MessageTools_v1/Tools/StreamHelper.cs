/*
 * Reads whole seekable streams into byte arrays and text, writes them to the console or files,
 * detects an XML declaration's encoding and strips a UTF-8 byte order mark. ReadAll is the shared
 * entry point. It rewinds, refuses streams above MAX_BYTES_TO_READ, delegates to Read's loop and
 * rewinds again, so callers can reuse the stream. ReadXml chains ReadAll with GetXmlEncoding.
 * UncloseableStreamWrapper lets readers and writers be disposed without closing the stream beneath
 * them.
 */
using System;
using System.IO;
using System.Text;
using System.Text.RegularExpressions;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Tools
{
    public static class StreamHelper
    {
        /// <summary>
        /// Upper bound on Length accepted by ReadAll; it also keeps the cast to int there from
        /// overflowing.
        /// </summary>
        private const int MAX_BYTES_TO_READ = 504857600;

        public static byte[] ReadAll(Stream stream)
        {
            // Setting Position needs a seekable stream; a non-seekable one throws
            // NotSupportedException here.
            stream.Position = 0;
            long length = stream.Length;
            if (length > MAX_BYTES_TO_READ)
            {
                throw new IOException(string.Format("Unable to read the whole requested stream. The size of the stream ({0}) is larger than the maximum allowed size ({1}).", length, MAX_BYTES_TO_READ));
            }
            byte[] bytes = Read(stream, (int) stream.Length);
            stream.Position = 0;
            return bytes;
        }

        public static byte[] Read(Stream stream, int numberOfBytesToRead)
        {
            // Stream.Read may return fewer bytes than asked, so the loop runs until the array is
            // full. A zero means the end came first and becomes IOException. A request of 0
            // returns an empty array without touching the stream.
            byte[] bytes = new byte[numberOfBytesToRead];
            int leftToRead = numberOfBytesToRead;
            int read = 0;
            while (leftToRead > 0)
            {
                int currentRead = stream.Read(bytes, read, leftToRead);
                if (currentRead == 0)
                {
                    throw new IOException("Unable to read the requested number of bytes from the stream. The end of the stream was reached before expected.");
                }
                leftToRead -= currentRead;
                read += currentRead;
            }
            return bytes;
        }

        public static string ReadXml(Stream stream)
        {
            byte[] bytes = ReadAll(stream);
            string start; //ASCII decoded read content start
            try
            {
                // The first 70 bytes are decoded as ASCII only to find the declaration. A stream
                // shorter than 70 bytes makes GetString throw, so ReadXml returns null for it.
                start = Encoding.ASCII.GetString(bytes, 0, 70);
            }
            catch (Exception)
            {
                return null;
            }
            string xmlString; //read stream content

            try
            {
                Encoding enc = GetXmlEncoding(start);
                // The whole buffer, declaration included, is decoded with the chosen encoding.
                xmlString = enc.GetString(bytes);
            }
            catch
                (Exception)
            {
                return null;
            }

            return xmlString;
        }
        public static void WriteToConsole(Stream mes, Encoding enc)
        {
            mes.Position = 0;
            // ReadAll rewinds again, so the stream is left at position 0.
            Console.WriteLine(enc.GetString(StreamHelper.ReadAll(mes)));
        }

        public static void WriteToFile(Stream stream, string filename)
        {
            CreateOutputDirectory(filename);
            // FileMode.Create truncates an existing file; the whole stream is first copied into
            // memory through ReadAll.
            using (FileStream fileStream = new FileStream(filename, FileMode.Create, FileAccess.Write))
            {
                MemoryStream memoryStream = new MemoryStream(ReadAll(stream));
                memoryStream.WriteTo(fileStream);
                fileStream.Flush();
            }
        }

        private static void CreateOutputDirectory(string path)
        {
            // Relative paths throw before any directory is made. CreateDirectory also creates
            // missing parent directories.
            if (!Path.IsPathRooted(path))
            {
                throw new Exception("Supplied path is not an absolute path.");
            }
            string directory = Path.GetDirectoryName(path);
            if (!Directory.Exists(directory))
            {
                Directory.CreateDirectory(directory);
            }
        }

        public static Encoding GetXmlEncoding(string xml)
        {
            Regex reg = new Regex(@"\<\?xml.*encoding=""([^""]*)"".*\?\>", RegexOptions.IgnoreCase);
            const int encodingPos = 70;
            // The regex sees only the first 70 characters, so a declaration ending later is not
            // found.
            int max = encodingPos < xml.Length ? encodingPos : xml.Length;
            Match enc = reg.Match(xml, 0, max);
            if (enc.Success)
            {
                string encoding = enc.Groups[1].ToString();
                // Names compare case-insensitively: encoding="UTF-8" lowercases to "utf-8" and
                // returns Encoding.UTF8, while "latin1" and its two listed spellings give
                // ISO-8859-1.
                switch (encoding.ToLower())
                {
                    case "iso-8859-1":
                    case "iso88591":
                    case "latin1":
                        {
                            return Encoding.GetEncoding("iso-8859-1");
                        }
                    case "utf-8":
                    case "utf8":
                        {
                            return Encoding.UTF8;
                        }
                }
            }
            // Unknown names and a missing declaration both fall back to ASCII.
            return Encoding.ASCII;
        }
        public static MemoryStream RemoveByteOrderMark(MemoryStream mes)
        {
            mes.Position = 0;
            // Length must exceed 3, so a stream holding only the three mark bytes is left alone.
            // && stops reading at the first byte that does not match.
            if (mes.Length > 3 &&
                mes.ReadByte() == 0xef &&
                mes.ReadByte() == 0xbb &&
                mes.ReadByte() == 0xbf)
            {
                // ReadAll rewinds and copies every byte, and the new MemoryStream views them from
                // offset 3. Callers must use the returned instance; the passed-in stream is not
                // modified.
                byte[] memory = ReadAll(mes);
                mes = new MemoryStream(memory, 3, (memory.Length - 3));
            }
            mes.Position = 0;
            return mes;
        }
    }

    /// <summary>
    /// Wrapper around a stream that can't be closed. Useful when disposing encompassing streams like StreamWriter, StreamReader, XmlWriter etc. since these will close the underlying stream when they're closed.
    /// </summary>
    public class UncloseableStreamWrapper : Stream
    {
        /// <summary>
        /// The wrapped stream; this class never closes it, so ownership stays with whoever created
        /// it.
        /// </summary>
        private readonly Stream _s;
        public UncloseableStreamWrapper(Stream s)
        {
            _s = s;
        }

        /// <summary>
        /// Stream.Dispose calls Close, so disposing a StreamWriter or XmlWriter over the wrapper,
        /// or the wrapper itself, leaves _s open.
        /// </summary>
        public override void Close()
        {
        }

        /// <summary>
        /// Every other member forwards straight to _s, so position and length are shared with it.
        /// </summary>
        public override void Flush()
        {
            _s.Flush();
        }

        public override long Seek(long offset, SeekOrigin origin)
        {
            return _s.Seek(offset, origin);
        }

        public override void SetLength(long value)
        {
            _s.SetLength(value);
        }

        public override int Read(byte[] buffer, int offset, int count)
        {
            return _s.Read(buffer, offset, count);
        }

        public override void Write(byte[] buffer, int offset, int count)
        {
            _s.Write(buffer, offset, count);
        }

        public override bool CanRead
        {
            get { return _s.CanRead; }
        }

        public override bool CanSeek
        {
            get { return _s.CanSeek; }
        }

        public override bool CanWrite
        {
            get { return _s.CanWrite; }
        }

        public override long Length
        {
            get { return _s.Length; }
        }

        public override long Position
        {
            get { return _s.Position; }
            set { _s.Position = value; }
        }
    }
}
