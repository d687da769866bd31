/*
 * Plugs a Triple DES cipher into the .NET protected-configuration system, so a configuration
 * section is stored as Base64 ciphertext inside an EncryptedData element. Initialize creates a
 * machine-wide key file in isolated storage on first use. The file holds the key and IV as two hex
 * lines behind Deflate compression, and Initialize then loads that pair into one static cipher
 * shared by every instance. Encrypt serializes the node as UTF-16, encrypts it and Base64-encodes
 * the result; Decrypt reverses each step and parses the output as XML.
 */
using System;
using System.Collections.Specialized;
using System.Configuration;
using System.IO;
using System.IO.Compression;
using System.IO.IsolatedStorage;
using System.Linq;
using System.Security.Cryptography;
using System.Security.Policy;
using System.Xml;

namespace Rallavik.Online.OnlineBooking.Backend.Crypto
{
    public class TripleDESProtectedConfigurationProvider : ProtectedConfigurationProvider
    {
        /// <summary>
        /// Because the cipher is static, every provider instance and both directions use the key
        /// and IV last set by ReadKey.
        /// </summary>
        static readonly TripleDESCryptoServiceProvider DES = new TripleDESCryptoServiceProvider();
        private string _name;

        public override string Name
        {
            get
            {
                return _name;
            }
        }

        public override void Initialize(string name, NameValueCollection config)
        {
            _name = name;

            var url = new Url("http://www.booking-portal.example");
            // Machine and assembly scope means all users running this assembly on the machine
            // share the same key file.
            var storeFile = IsolatedStorageFile.GetStore(IsolatedStorageScope.Machine | IsolatedStorageScope.Assembly, null, url);           
            if (!storeFile.FileExists("RallavikOnlineClient.dat"))
            {
                using (var stream = new StreamWriter(new DeflateStream(storeFile.CreateFile("RallavikOnlineClient.dat"), CompressionMode.Compress)))
                {
                    CreateKey(stream);
                }
            }

            // The file is read back even right after it is created, so the key in use always comes
            // from the file.
            using (var reader = new StreamReader(new DeflateStream(storeFile.OpenFile("RallavikOnlineClient.dat", FileMode.Open, FileAccess.Read), CompressionMode.Decompress)))
            {
                ReadKey(reader);
            }            
        }

        public override XmlNode Encrypt(XmlNode node)
        {          
            var encryptedData = EncryptString(node.OuterXml);

            var xmlDoc = new XmlDocument{PreserveWhitespace = true};
            // Base64 contains no characters that are special in XML, so the ciphertext can sit
            // between the tags without escaping.
            xmlDoc.LoadXml("<" + "EncryptedData" + ">" + encryptedData + "</" + "EncryptedData" + ">");
            return xmlDoc.DocumentElement;
        }    
        
        public override XmlNode Decrypt(XmlNode encryptedNode)
        {

            // The element's InnerText is the Base64 text written by Encrypt.
            var encryptedValue = encryptedNode.InnerText;
            var value = DecryptString(encryptedValue);


            var xmlDoc = new XmlDocument{PreserveWhitespace = true};
            xmlDoc.LoadXml(value);

            return xmlDoc.DocumentElement;
        }

        private string EncryptString(string encryptValue)
        {
            var data = System.Text.Encoding.Unicode.GetBytes(encryptValue);

            var transform = DES.CreateEncryptor();
            var ms = new MemoryStream();

            var encryptedStream = new CryptoStream(ms, transform, CryptoStreamMode.Write);
            encryptedStream.Write(data, 0, data.Length);
            encryptedStream.FlushFinalBlock();

            var encryptedData = ms.ToArray();
            encryptedStream.Close();

            return Convert.ToBase64String(encryptedData);
        }

        private string DecryptString(string encryptedValue)
        {
            var data = Convert.FromBase64String(encryptedValue);

            var transform = DES.CreateDecryptor();
            var ms = new MemoryStream();
            
            var decryptStream = new CryptoStream(ms, transform, CryptoStreamMode.Write);
            decryptStream.Write(data, 0, data.Length);
            // FlushFinalBlock processes the last block and removes the padding; without it the end
            // of the plaintext would not reach the stream.
            decryptStream.FlushFinalBlock();

            var decryptedData = ms.ToArray();
            decryptStream.Close();
            return System.Text.Encoding.Unicode.GetString(decryptedData);
        }

        public static void CreateKey(StreamWriter stream)
        {
            DES.GenerateKey();
            DES.GenerateIV();
            // Writes the key first, then the IV, each as one uppercase hex line; ReadKey reads
            // them back in that order.
            stream.WriteLine(ByteToHex(DES.Key));
            stream.WriteLine(ByteToHex(DES.IV));
            stream.Flush();
        }

        private static void ReadKey(StreamReader reader)
        {
            var keyHex = reader.ReadLine();
            var ivHex = reader.ReadLine();
            DES.Key = HexToByte(keyHex);
            DES.IV = HexToByte(ivHex);
        }              

        private static string ByteToHex(byte[] byteArray)
        {
            // Writes two uppercase hex digits per byte, so { 10, 255 } gives "0AFF".
            return byteArray.Aggregate("", (current, b) => current + b.ToString("X2"));
        }

        private static byte[] HexToByte(string hexString)
        {
            // Inverse of ByteToHex: "0AFF" gives { 10, 255 }, and an odd trailing digit is
            // ignored.
            var returnBytes = new byte[hexString.Length / 2];
            for (var i = 0; i < returnBytes.Length; i++)
                returnBytes[i] = Convert.ToByte(hexString.Substring(i * 2, 2), 16);
            return returnBytes;
        }
    }
}
