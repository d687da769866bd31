/*
 * Checks before a PKI login that at least one Buypass certificate on the machine has an RSA
 * private key the login can use. The caller's collection is filled from the PKI manager. When none
 * is found, or none qualifies, an error is shown and false is returned.
 */
using OPUS.General;
using OPUS.UI.General;
using System.Security.Cryptography.X509Certificates;
using System.Security.Cryptography;


namespace OPUS.UI.Main.Helper
{
    public class KRRHelper
    {
        /// <summary>
        /// The ref collection is replaced even when the method returns false, so the caller sees
        /// whatever the manager returned, possibly null.
        /// </summary>
        public bool InitializePKILogin(ref X509Certificate2Collection certificateList)
        {
            var pkiLogin = PKILogin.GetManager();
            certificateList = pkiLogin.GetBuypassCertsNorway();

            if (certificateList == null || certificateList.Count == 0)
            {
                UserMessage.ShowError(Properties.Resources.frmPatient_KRR_CertificateNotFound);
                return false;
            }

            var atLeastOneCertificateExportable = false;
            foreach (X509Certificate2 certificate in certificateList)
            {
                // Certificates whose private key is not an RSACryptoServiceProvider, or that have
                // none, are skipped and cannot make the result true.
                var rsaPrivateKey = certificate.PrivateKey as RSACryptoServiceProvider;
                if (rsaPrivateKey != null)
                {
                    var containerInfo = rsaPrivateKey.CspKeyContainerInfo;
                    // Keys held by that named provider count as usable whatever their Exportable
                    // flag; keys from other providers count only when marked exportable.
                    if (containerInfo.ProviderName != "Microsoft Enhanced RSA and AES Cryptographic Provider")
                    {

                        if (containerInfo.Exportable)
                        {
                            atLeastOneCertificateExportable = true;
                        }
                    }
                    else
                    {
                        atLeastOneCertificateExportable = true;
                    }
                }
            }

            if (!atLeastOneCertificateExportable)
            {
                UserMessage.ShowError(Properties.Resources.frmPatient_KRR_CertificateNotExportable);
            }
            
            return atLeastOneCertificateExportable;
        }
    }
}
