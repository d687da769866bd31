/*
 * Looks up exactly one X.509 certificate by thumbprint in a given Windows store. The store is
 * opened read-only by a private helper and closed again before the certificate is returned or an
 * error leaves the method.
 */
using System;
using System.Security.Cryptography.X509Certificates;

namespace Rallavik.Online.OnlineBooking.Backend.Helpers
{
    internal sealed class CertificateHelper
    {
        /// <summary>
        /// Fetch certificate by thumbprint
        /// </summary>
        /// <param name="storeName">Store name</param>
        /// <param name="storeLocation">Store location</param>
        /// <param name="certificateFingerprint">Certificate thumbprint to find</param>
        /// <returns>X509Certificate2</returns>
        internal static X509Certificate2 GetCertificateByFingerprint(StoreName storeName, StoreLocation storeLocation,
            string certificateFingerprint)
        {
            // The store is opened before the try, so if Open throws there is no store to close.
            X509Store store = OpenReadOnlyStore(storeName, storeLocation);

            X509Certificate2 cert = null;

            try
            {
                // validOnly is false, so matching certificates are returned even if expired or not
                // chain-trusted.
                var foundCertificate = store.Certificates.Find(X509FindType.FindByThumbprint, certificateFingerprint, false);
                // Exactly one match is required: two or more, or none, throw ApplicationException,
                // and the finally block still closes the store.
                if (foundCertificate.Count > 1)
                {
                    throw new ApplicationException($"There is more than one certificate found for thumbprint {certificateFingerprint}");
                }
                if (foundCertificate == null || foundCertificate.Count == 0)
                {
                    throw new ApplicationException($"No certificate was found for thumbprint {certificateFingerprint}");
                }

                // The caller receives a new X509Certificate2 built from the single match, created
                // before the store is closed.
                cert = new X509Certificate2(foundCertificate[0]);
            }
            finally
            {
                store.Close();
            }
            return cert;
        }

        /// <summary>
        /// Open certificate store read-only
        /// </summary>
        /// <param name="storeName">Store name</param>
        /// <param name="storeLocation">Store location</param>
        /// <returns>X509Store</returns>
        private static X509Store OpenReadOnlyStore(StoreName storeName, StoreLocation storeLocation)
        {
            X509Store store = new X509Store(storeName, storeLocation);

            store.Open(OpenFlags.ReadOnly);

            return store;
        }
    }
}
