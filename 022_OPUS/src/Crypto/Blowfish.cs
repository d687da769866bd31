// Blowfish.Encrypt(key, text) / Blowfish.Decrypt(key, text) and the 8-byte block functions blf_EncryptBytes /
// blf_DecryptBytes that BlowfishFns calls. The block cipher itself is BouncyCastle's BlowfishEngine (NuGet
// BouncyCastle.Cryptography). Text is padded to whole 8-byte blocks as BlowfishFns does (each pad byte holds the pad
// count) and the cipher bytes travel as hex, so they survive any string encoding.
using System;
using System.Text;
using Org.BouncyCastle.Crypto.Engines;
using Org.BouncyCastle.Crypto.Parameters;

namespace OPUS.Crypto
{
    public class Blowfish
    {
        /// <summary>
        /// Encrypt and Decrypt both store the key in the shared _key and then read it once per
        /// block, so the lock keeps one call from switching the key while another is still working
        /// through its blocks.
        /// </summary>
        private static readonly object _lock = new object();
        /// <summary>
        /// Set by blf_Initialise and read by Process for every block, so blf_Initialise must run
        /// before blf_EncryptBytes or blf_DecryptBytes.
        /// </summary>
        private static byte[] _key;

        public static string Encrypt(string key, string text)
        {
            lock (_lock)
            {
                blf_Initialise(key);
                byte[] data = Encoding.Default.GetBytes(text ?? "");
                // The pad is always between 1 and 8: 5 text bytes get 3 bytes of value 3, and 16
                // bytes get a whole extra block of 8s, so the last byte always gives the pad
                // count.
                int pad = 8 - data.Length % 8;
                byte[] padded = new byte[data.Length + pad];
                Array.Copy(data, padded, data.Length);
                for (int i = data.Length; i < padded.Length; i++)
                    padded[i] = (byte)pad;

                StringBuilder hex = new StringBuilder(padded.Length * 2);
                byte[] block = new byte[8];
                for (int p = 0; p < padded.Length; p += 8)
                {
                    Array.Copy(padded, p, block, 0, 8);
                    // Each block is enciphered on its own, with nothing carried from one block to
                    // the next, and Decrypt undoes them the same way.
                    blf_EncryptBytes(ref block);
                    foreach (byte b in block)
                        hex.Append(b.ToString("X2"));
                }
                return hex.ToString();
            }
        }

        public static string Decrypt(string key, string text)
        {
            lock (_lock)
            {
                blf_Initialise(key);
                byte[] data = (byte[])Convert.cv_BytesFromHex(text ?? "");
                // Encrypt always writes at least one whole block, so an empty input or a byte
                // count that is not a multiple of 8 cannot have come from it.
                if (data.Length == 0 || data.Length % 8 != 0)
                    throw new ArgumentException("Blowfish: the encrypted text is not whole 8-byte blocks in hex.");

                byte[] block = new byte[8];
                for (int p = 0; p < data.Length; p += 8)
                {
                    Array.Copy(data, p, block, 0, 8);
                    blf_DecryptBytes(ref block);
                    // The plain block is written back in place so that the pad count can be read
                    // from the last decrypted byte.
                    Array.Copy(block, 0, data, p, 8);
                }
                int pad = data[data.Length - 1];
                // A last byte outside 1 to 8 is not a pad that Encrypt writes, so the decrypted
                // bytes are all kept.
                if (pad < 1 || pad > 8)
                    pad = 0;
                return Encoding.Default.GetString(data, 0, data.Length - pad);
            }
        }

        internal static void blf_Initialise(string key)
        {
            _key = Encoding.Default.GetBytes(key ?? "");
        }

        internal static void blf_EncryptBytes(ref byte[] data)
        {
            Process(true, data);
        }

        internal static void blf_DecryptBytes(ref byte[] data)
        {
            Process(false, data);
        }

        private static void Process(bool encrypt, byte[] data)
        {
            BlowfishEngine engine = new BlowfishEngine();
            // A new engine is set up from _key for every block, and the result is copied back into
            // the caller's array, which must hold at least 8 bytes.
            engine.Init(encrypt, new KeyParameter(_key));
            byte[] output = new byte[8];
            engine.ProcessBlock(data, 0, output, 0);
            Array.Copy(output, data, 8);
        }
    }
}
