using System;
using System.Globalization;
using System.Text;
using Org.BouncyCastle.Crypto.Engines;
using Org.BouncyCastle.Crypto.Parameters;

namespace Rallavik.Online.OnlineBooking.Backend.Crypto
{
    /// <summary>
    /// The Blowfish text encryption of the clinic database, as the desktop program stores it: the
    /// text's bytes padded to whole 8-byte blocks (each pad byte holds the pad count), enciphered
    /// block by block (BouncyCastle's BlowfishEngine) and written as hex. Columns of type varbinary
    /// hold the bytes of that hex text. The key-less forms use the key the callers name.
    /// </summary>
    public static class Blowfish
    {
        private const string DefaultKey = "BLOWFISH_KEY_PLACEHOLDER";

        public static byte[] Encrypt(string text) => Encoding.Default.GetBytes(Encrypt(DefaultKey, text));

        public static string Decrypt(byte[] encrypted) => Decrypt(DefaultKey, encrypted);

        public static string Decrypt(string key, byte[] encrypted) => Decrypt(key, Encoding.Default.GetString(encrypted ?? new byte[0]));

        public static string Encrypt(string key, string text)
        {
            var data = Encoding.Default.GetBytes(text ?? string.Empty);
            var pad = 8 - data.Length % 8;
            var padded = new byte[data.Length + pad];
            Array.Copy(data, padded, data.Length);
            for (var i = data.Length; i < padded.Length; i++) padded[i] = (byte)pad;

            var engine = CreateEngine(true, key);
            var hex = new StringBuilder(padded.Length * 2);
            var block = new byte[8];
            for (var p = 0; p < padded.Length; p += 8)
            {
                engine.ProcessBlock(padded, p, block, 0);
                foreach (var b in block) hex.Append(b.ToString("X2"));
            }
            return hex.ToString();
        }

        public static string Decrypt(string key, string text)
        {
            var hex = text ?? string.Empty;
            if (hex.Length == 0 || hex.Length % 16 != 0)
                throw new ArgumentException("Blowfish: the encrypted text is not whole 8-byte blocks in hex.");
            var data = new byte[hex.Length / 2];
            for (var i = 0; i < data.Length; i++) data[i] = byte.Parse(hex.Substring(i * 2, 2), NumberStyles.HexNumber, CultureInfo.InvariantCulture);

            var engine = CreateEngine(false, key);
            for (var p = 0; p < data.Length; p += 8) engine.ProcessBlock(data, p, data, p);
            int pad = data[data.Length - 1];
            if (pad < 1 || pad > 8) pad = 0;
            return Encoding.Default.GetString(data, 0, data.Length - pad);
        }

        private static BlowfishEngine CreateEngine(bool encrypt, string key)
        {
            var engine = new BlowfishEngine();
            engine.Init(encrypt, new KeyParameter(Encoding.Default.GetBytes(key ?? string.Empty)));
            return engine;
        }
    }
}
