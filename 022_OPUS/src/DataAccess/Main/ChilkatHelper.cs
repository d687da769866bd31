namespace OPUS.DataAccess.Main
{
    public class ChilkatHelper
    {
        private const string IvHex = "000102030405060708090A0B0C0D0E0F";
        private const string KeyHex = "000102030405060708090A0B0C0D0E0F101112131415161718191A1B1C1D1E1F";

        private void Unlock()
        {
            var chkglobal = new global::Chilkat.Global();

            if (chkglobal.UnlockBundle("YOUR_CHILKAT_UNLOCK_CODE") == false)
            {
                return;
            }

            // Check the global unlock status:
            int globalUnlockStatus = chkglobal.UnlockStatus;            
        }

        public string EncryptToBase64(string str)
        {
            Unlock();
            var crypt = new global::Chilkat.Crypt2
            {
                CryptAlgorithm = "aes",
                CipherMode = "ctr",
                KeyLength = 256,
                // The encryption/decryption will not change, so the encoding mode is the same in both directions
                EncodingMode = "hex"
            };

            // Specify the IV and encryption key individually:
            // The first 16-bytes of the binary AES key in this example is 000102030405060708090A0B0C0D0E0F
            // so it's 32 hex characters starting at the left.
            // Because we're using 256-bit AES it contains 64 hex chars.
            // 000102030405060708090A0B0C0D0E0F101112131415161718191A1B1C1D1E1F
            // Key length is 256 bits since each hex character represents 4 bits

            crypt.SetEncodedIV(IvHex, "hex");
            crypt.SetEncodedKey(KeyHex, "hex");
            return GalbemexHelper.TextToBase64(crypt.EncryptStringENC(str));
        }

        public string DecryptFromBase64(string str)
        {
            Unlock();

            var crypt = new global::Chilkat.Crypt2();
            var toDecrypt = GalbemexHelper.Base64ToText(str);
            crypt.CryptAlgorithm = "aes";
            crypt.CipherMode = "ctr";
            crypt.KeyLength = 256;
            // The encryption/decryption will not change, so the encoding mode is the same in both directions
            crypt.EncodingMode = "hex";
            // Specify the IV and encryption key individually:
            // The first 16-bytes of the binary AES key in this example is 000102030405060708090A0B0C0D0E0F
            // so it's 32 hex characters starting at the left.
            // Because we're using 256-bit AES it contains 64 hex chars.
            // 000102030405060708090A0B0C0D0E0F101112131415161718191A1B1C1D1E1F
            // Key length is 256 bits since each hex character represents 4 bits

            crypt.SetEncodedIV(IvHex, "hex");
            crypt.SetEncodedKey(KeyHex, "hex");
            return crypt.DecryptStringENC(toDecrypt);
        }
    }
}
