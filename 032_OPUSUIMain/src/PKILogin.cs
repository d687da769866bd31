using System.Security.Cryptography.X509Certificates;

namespace OPUS.UI.Main
{
    /// <summary>
    /// Smart-card (PKI) login, used by frmLogin's PKILoginManager, KRRHelper and frmOPUS's card check.
    /// One manager per process. The login marks the user that must sign in with the card; the card's certificates
    /// are read from the current user's certificate store, where the card middleware puts them while the card is in.
    /// </summary>
    public class PKILogin
    {
        private static PKILogin _manager;

        public int UserID { get; set; }
        public string Username { get; set; }
        public bool AllowLogin { get; set; }

        public static PKILogin GetManager()
        {
            if (_manager == null)
            {
                _manager = new PKILogin();
            }
            return _manager;
        }

        /// <summary>The Norwegian Buypass certificates with a private key in the current user's store.</summary>
        public X509Certificate2Collection GetBuypassCertsNorway()
        {
            X509Certificate2Collection result = new X509Certificate2Collection();
            X509Store store = new X509Store(StoreName.My, StoreLocation.CurrentUser);
            store.Open(OpenFlags.ReadOnly | OpenFlags.OpenExistingOnly);
            try
            {
                foreach (X509Certificate2 certificate in store.Certificates)
                {
                    if (certificate.HasPrivateKey && certificate.Issuer.ToUpperInvariant().Contains("BUYPASS"))
                    {
                        result.Add(certificate);
                    }
                }
            }
            finally
            {
                store.Close();
            }
            return result;
        }

        /// <summary>True when no card certificate is in the store any more (the card was pulled out).</summary>
        public bool IsCardPulledOut()
        {
            try
            {
                return GetBuypassCertsNorway().Count == 0;
            }
            catch (System.Security.Cryptography.CryptographicException)
            {
                return true;
            }
        }
    }
}
