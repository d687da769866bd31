namespace Rallavik.Online.OnlineBooking.Backend.Crypto
{
    /// <summary>
    /// Texts the desktop program stores Blowfish-encrypted with its default key (certificate
    /// passwords in Certificate.PasswordKey).
    /// </summary>
    public static class RallavikTextCrypto
    {
        private const string Key = "BLOWFISH_KEY_PLACEHOLDER";

        public static string Decrypt(string encrypted) => Blowfish.Decrypt(Key, encrypted);
    }
}
