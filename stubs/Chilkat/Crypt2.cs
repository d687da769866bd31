// Stand-in for Chilkat.Crypt2, for the symmetric use OPUS makes of it: AES in CTR mode with the
// key and IV given as encoded strings, and encrypted text in the chosen encoding (hex or base64).
// Text is taken as UTF-8.
using System;
using System.Security.Cryptography;
using System.Text;

namespace Chilkat
{
    public class Crypt2
    {
        private byte[] _key = new byte[0];
        private byte[] _iv = new byte[16];

        public string CryptAlgorithm { get; set; } = "aes";
        public string CipherMode { get; set; } = "cbc";
        public int KeyLength { get; set; } = 128;
        public string EncodingMode { get; set; } = "base64";

        public void SetEncodedKey(string key, string encoding)
        {
            _key = Decode(key, encoding);
        }

        public void SetEncodedIV(string iv, string encoding)
        {
            _iv = Decode(iv, encoding);
        }

        public string EncryptStringENC(string text)
        {
            return Encode(Transform(Encoding.UTF8.GetBytes(text ?? "")), EncodingMode);
        }

        public string DecryptStringENC(string encoded)
        {
            return Encoding.UTF8.GetString(Transform(Decode(encoded ?? "", EncodingMode)));
        }

        /// <summary>
        /// AES-CTR: each 16-byte block is XORed with the AES encryption of the counter, which starts
        /// at the IV and counts up as a big-endian number. Encryption and decryption are the same.
        /// </summary>
        private byte[] Transform(byte[] input)
        {
            // Any other algorithm or cipher mode throws NotSupportedException here; Chilkat's
            // Crypt2 supports further algorithms and modes and does not throw, reporting failure
            // through the return value instead.
            if (!string.Equals(CryptAlgorithm, "aes", StringComparison.OrdinalIgnoreCase) || !string.Equals(CipherMode, "ctr", StringComparison.OrdinalIgnoreCase))
                throw new NotSupportedException("Crypt2 stand-in: only AES in CTR mode is supported.");

            byte[] key = new byte[KeyLength / 8];
            Array.Copy(_key, key, Math.Min(_key.Length, key.Length));
            byte[] counter = new byte[16];
            Array.Copy(_iv, counter, Math.Min(_iv.Length, 16));

            byte[] output = new byte[input.Length];
            using (Aes aes = Aes.Create())
            {
                aes.Mode = System.Security.Cryptography.CipherMode.ECB;
                aes.Padding = PaddingMode.None;
                aes.Key = key;
                using (ICryptoTransform encryptor = aes.CreateEncryptor())
                {
                    byte[] keystream = new byte[16];
                    for (int offset = 0; offset < input.Length; offset += 16)
                    {
                        encryptor.TransformBlock(counter, 0, 16, keystream, 0);
                        for (int i = 0; i < 16 && offset + i < input.Length; i++)
                            output[offset + i] = (byte)(input[offset + i] ^ keystream[i]);
                        for (int i = 15; i >= 0; i--)
                        {
                            if (++counter[i] != 0)
                                break;
                        }
                    }
                }
            }
            return output;
        }

        private static byte[] Decode(string value, string encoding)
        {
            // Every encoding name other than hex is read as base64 here, and malformed input
            // throws FormatException; Chilkat accepts more encoding names and does not throw.
            if (string.Equals(encoding, "hex", StringComparison.OrdinalIgnoreCase))
            {
                byte[] bytes = new byte[value.Length / 2];
                for (int i = 0; i < bytes.Length; i++)
                    bytes[i] = Convert.ToByte(value.Substring(i * 2, 2), 16);
                return bytes;
            }
            return Convert.FromBase64String(value);
        }

        private static string Encode(byte[] bytes, string encoding)
        {
            if (string.Equals(encoding, "hex", StringComparison.OrdinalIgnoreCase))
            {
                var sb = new StringBuilder(bytes.Length * 2);
                foreach (byte b in bytes)
                    sb.Append(b.ToString("X2"));
                return sb.ToString();
            }
            return Convert.ToBase64String(bytes);
        }
    }
}
