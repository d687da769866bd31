/*
 * Fills 64 bytes from RNGCryptoServiceProvider and returns them Base64-encoded, together with the
 * Base64 of their SHA-512 hash, which is computed over the raw bytes.
 */
using System;
using System.Security.Cryptography;
using System.Text;

namespace Rallavik.SFM.Helpers
{
    public static class NonceHelper
    {
        public static Tuple<string, string> CreateNonce()
        {
            var nonce = new byte[64];
            new RNGCryptoServiceProvider().GetBytes(nonce);
            SHA512 sha512 = SHA512.Create();

            var nonce_str = Convert.ToBase64String(nonce);
            var nonce_hash = Convert.ToBase64String(sha512.ComputeHash(nonce));

            return Tuple.Create(nonce_str, nonce_hash);
        }
    }
}
