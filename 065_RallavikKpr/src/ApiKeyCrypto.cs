using System;
using System.IO;
using System.Security.Cryptography;
using System.Text;

namespace Rallavik.Kpr {
	/// <summary>
	/// Decrypts the configured API key:
	/// PBKDF2 (RFC 2898) with HMAC-SHA1, salt-size 16, iterations 10000, IV-size 16, Key-size 256, Mode CBC, Padding PKCS7.
	/// Input: base64-encoded blob whose first 16 bytes are salt, next 16 bytes are IV, rest is ciphertext.
	/// </summary>
	public static class ApiKeyCrypto {
		private const string Passphrase = "YOUR_PASSPHRASE_HERE";
		private const int SaltSize = 16;
		private const int IvSize = 16;
		private const int Iterations = 10000;

		/// <summary>
		/// Input must be base64 and at least 32 bytes (salt plus IV). Shorter input makes the
		/// ciphertext length negative and the allocation throws. A wrong passphrase usually fails
		/// in FlushFinalBlock with a padding CryptographicException.
		/// </summary>
		public static string Decrypt(string encryptedText) {
			var input = Convert.FromBase64String(encryptedText);
			var salt = new byte[SaltSize];
			var iv = new byte[IvSize];
			var cipherText = new byte[input.Length - SaltSize - IvSize];

			Buffer.BlockCopy(input, 0, salt, 0, SaltSize);
			Buffer.BlockCopy(input, SaltSize, iv, 0, IvSize);
			Buffer.BlockCopy(input, SaltSize + IvSize, cipherText, 0, cipherText.Length);

			using (var derived = new Rfc2898DeriveBytes(Passphrase, salt, Iterations))
			using (var aes = new AesManaged()) {
				// 32 bytes gives the 256-bit AES key named in the summary.
				aes.Key = derived.GetBytes(32);
				aes.IV = iv;
				using (var stream = new MemoryStream()) {
					using (var cryptoStream = new CryptoStream(stream, aes.CreateDecryptor(), CryptoStreamMode.Write)) {
						cryptoStream.Write(cipherText, 0, cipherText.Length);
						cryptoStream.FlushFinalBlock();
						// Read after FlushFinalBlock, so the last decrypted block is already in
						// the stream.
						return Encoding.UTF8.GetString(stream.ToArray());
					}
				}
			}
		}
	}
}
