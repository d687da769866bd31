/*
 * Protected configuration provider that encrypts configuration sections with TripleDES using a key
 * kept in machine-wide isolated storage. Initialize creates the key file on first use. It then
 * reads the key and IV back from that file into one static algorithm instance that all provider
 * instances share. Encrypt wraps the Base64 ciphertext of the section's outer XML in an
 * EncryptedData element. Decrypt reverses this, starting from the element's inner text.
 */
using System;
using System.Collections.Generic;
using System.Collections.Specialized;
using System.Configuration;
using System.IO;
using System.IO.Compression;
using System.IO.IsolatedStorage;
using System.Text;
using System.Linq;
using System.Security.Cryptography;
using System.Security.Policy;
using System.Xml;

namespace Rallavik.Service
{
	public class TripleDESProtectedConfigurationProvider : ProtectedConfigurationProvider
	{

		/// <summary>
		/// The instance is static, so the Key and IV set by the latest Initialize apply to every
		/// provider instance.
		/// </summary>
		private static readonly TripleDESCryptoServiceProvider DES = new TripleDESCryptoServiceProvider();
		private string _name;
		public override string Name
		{
			get { return _name; }
		}

		public override void Initialize(string name, NameValueCollection config)
		{
			_name = name;

			//Get a token that identifies this Url as an evidence
			var url = new Url("http://www.clientportal.example");
			// Assembly and machine scope with fixed URL evidence means any user who runs this
			// assembly on the machine opens the same store, and so the same key file.
			IsolatedStorageFile storage = IsolatedStorageFile.GetStore(IsolatedStorageScope.Assembly | IsolatedStorageScope.Machine, null, url);


			if (!storage.FileExists(@"OpusOnlineClient.dat"))
			{
				//No key file, we need to create a new one and save it
				using (var stream = new StreamWriter(new DeflateStream(storage.CreateFile(@"OpusOnlineClient.dat"), CompressionMode.Compress)))
				{
					CreateKey(stream);
				}
			}

			using (var stream = new StreamReader(new DeflateStream(storage.OpenFile(@"OpusOnlineClient.dat", FileMode.Open, FileAccess.Read), CompressionMode.Decompress)))
			{
				// The key is always read back from the file, even right after it was created, so
				// both paths use the stored values.
				ReadKey(stream);
			}
		}

		public override XmlNode Encrypt(XmlNode node)
		{
			string encryptedData = EncryptString(node.OuterXml);

			var xmlDoc = new XmlDocument { PreserveWhitespace = true };
			xmlDoc.LoadXml("<EncryptedData>"
				+ encryptedData + "</EncryptedData>");
			return xmlDoc.DocumentElement;
		}

		public override XmlNode Decrypt(XmlNode encryptedNode)
		{
			string xmlString = DecryptString(encryptedNode.InnerText);

			var xmlDoc = new XmlDocument { PreserveWhitespace = true, XmlResolver = null };
			xmlDoc.LoadXml(xmlString);

			return xmlDoc.DocumentElement;
		}

		private string EncryptString(string encryptValue)
		{

			// The text is encrypted as UTF-16 bytes, and DecryptString decodes with the same
			// encoding, so the two must change together.
			byte[] value = Encoding.Unicode.GetBytes(encryptValue);

			ICryptoTransform cryptoTransform = DES.CreateEncryptor();
			using (var ms = new MemoryStream())
			{
				var cs = new CryptoStream(ms, cryptoTransform, CryptoStreamMode.Write);
				cs.Write(value, 0, value.Length);
				cs.FlushFinalBlock();
				return (Convert.ToBase64String(ms.ToArray()));
			}
		}

		private string DecryptString(string encryptedValue)
		{
			byte[] encryptedBytes = Convert.FromBase64String(encryptedValue);

			ICryptoTransform desDecrypt = DES.CreateDecryptor();
			using (var ms = new MemoryStream())
			{
				var cs = new CryptoStream(ms, desDecrypt, CryptoStreamMode.Write);
				cs.Write(encryptedBytes, 0, encryptedBytes.Length);
				cs.FlushFinalBlock();
				byte[] decryptedBytes = ms.ToArray();
				return Encoding.Unicode.GetString(decryptedBytes);
			}
		}

		public static void CreateKey(StreamWriter stream)
		{

			//Create a new key
			DES.GenerateKey();
			DES.GenerateIV();

			stream.WriteLine(ByteToHex(DES.Key));
			stream.WriteLine(ByteToHex(DES.IV));
			stream.Flush();

		}

		private static void ReadKey(StreamReader reader)
		{
			string key = reader.ReadLine();
			string iv = reader.ReadLine();

			DES.Key = HexToByte(key);
			DES.IV = HexToByte(iv);

		}

		private static string ByteToHex(IEnumerable<byte> byteArray)
		{
			return byteArray.Aggregate("", (current, b) => current + b.ToString("X2"));
		}

		private static byte[] HexToByte(string hexString)
		{
			// Two hex characters make one byte, and an odd trailing character is ignored. Example:
			// "0A1F" gives the bytes 0x0A and 0x1F.
			var returnBytes = new byte[hexString.Length / 2];
			for (int i = 0; i < returnBytes.Length; i++)
			{
				returnBytes[i] = Convert.ToByte(hexString.Substring(i * 2, 2), 16);
			}
			return returnBytes;
		}
	}
}
