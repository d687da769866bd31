/*
 * Signs XML messages with a certificate from the current user's personal certificate store, and
 * finds a signing certificate for a given country. Sign saves the XmlDocument into memory and
 * hands it to MsgHeadHandler. It signs with the certificate picked by the parameterless
 * GetCertificate and returns the serialized bytes. GetCertificate(Country) narrows the store
 * through FindCertificates and Filter, and asks the user to choose when more than one certificate
 * matches. FindFirst turns the chosen certificate into a PkiResult: empty when it is missing or
 * has no private key, and carrying the error message when verification throws.
 */
using System.IO;
using System.Security.Cryptography.X509Certificates;
using System.Text;
using System.Xml;
using Rallavik.Service.Domain.Exceptions;
using Rallavik.Service.Domain.Features.Pki;
using Serilog;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.MsgHead;
using Country = Rallavik.Service.Domain.Utilities.Country;

namespace Rallavik.Service.Infrastructure.Pki
{
    public class NetIdService : INetIdService
    {
        public byte[] Sign(XmlDocument xmlMessage)
        {
            using var ms = new MemoryStream();
            xmlMessage.Save(ms);
            var msghead = new MsgHeadHandler(ms, true);
            var certificate = GetCertificate();
            msghead.Sign(certificate);
            var newMsg = msghead.SerializeMessage(true);
            return newMsg.ToArray();
        }

        /// <summary>
        /// Enumerates CurrentUser\My and picks a certificate whose issuer contains a fixed
        /// substring (case-insensitive) and whose key usage includes NonRepudiation. When nothing
        /// matches, it logs every certificate seen and throws CoreException.
        /// </summary>
        private static X509Certificate2 GetCertificate()
        {
            bool IsNonRepudiation(X509Certificate2 cert)
            {
                var keyUsage = cert.Extensions["2.5.29.15"];
                return keyUsage != null && (((X509KeyUsageExtension)keyUsage).KeyUsages & X509KeyUsageFlags.NonRepudiation) != 0;
            }

            var store = new X509Store(StoreName.My, StoreLocation.CurrentUser);
            store.Open(OpenFlags.ReadOnly);

            try
            {
                StringBuilder certs = new StringBuilder();
                var count = 0;
                X509Certificate2 resultCertificate = null;
                // Matches overwrite earlier ones, so the last qualifying certificate in
                // enumeration order wins.
                foreach (X509Certificate2 certificate in store.Certificates)
                {
                    count++;

                    if (certificate != null)
                    {
                        certs.AppendFormat("{0}, Issuer: {1}", MsgHeadHandler.GetDisplayString(certificate), certificate.Issuer);
                        // Entries are separated with HTML line breaks, so the error log lists one
                        // certificate per line when shown as HTML.
                        certs.Append("<br/>");

                        if (certificate.Issuer.IndexOf("buypass", System.StringComparison.OrdinalIgnoreCase) >= 0 && IsNonRepudiation(certificate))
                        {
                            resultCertificate = certificate;
                        }
                    }
                    else
                    {
                        certs.Append("Got a certificate object that was (null) from the store.");
                        certs.Append("<br/>");
                    }
                }

                if (resultCertificate == null)
                {
                    Log.Error($"No SignCert found in the user's certificate store. The following ({count}) certificates were found in the certificate store:<br/>{certs}");
                    throw new CoreException("No SignCert found in the user's certificate store.");
                }

                return resultCertificate;
            }
            finally
            {
                // Runs on both return and throw, so the store is closed even when no certificate
                // is found.
                store.Close();
            }
        }

        public PkiResult GetCertificate(Country country)
        {
            var store = new X509Store(StoreName.My, StoreLocation.CurrentUser);
            // OpenExistingOnly does not create the store, so a missing store makes Open throw
            // instead of returning an empty list.
            store.Open(OpenFlags.OpenExistingOnly);

            X509Certificate2Collection fromStore = store.Certificates;

            // The collection is read before the store is closed, and all filtering below works on
            // that collection.
            store.Close();

            X509Certificate2Collection found = FindCertificates(fromStore, country);
            
            if (found.Count == 0)
            {
                return new PkiResult();
            }

            // Several matches open a Windows selection dialog. An empty selection reaches
            // FindFirst and gives an empty PkiResult.
            if (found.Count > 1)
            {
                found = X509Certificate2UI.SelectFromCollection(found, "Select certificate", "Please select signing certificate", X509SelectionFlag.SingleSelection);
            }

            return FindFirst(found);
        }

        /// <summary>
        /// Norway uses one issuer name with NonRepudiation and chain validation. Other countries
        /// try two issuer names in order with DigitalSignature and no chain validation, and the
        /// second is used only when the first finds nothing.
        /// </summary>
        private static X509Certificate2Collection FindCertificates(X509Certificate2Collection fromStore, Country country)
        {
            if (country == Country.Norway)
            {
                var options = new PkiSearchOptions(X509KeyUsageFlags.NonRepudiation, true, "Buypass Class 3");
                return Filter(fromStore, options);
            }

            var bankId = new PkiSearchOptions(X509KeyUsageFlags.DigitalSignature, false, "SITHS e-id Person HSA-id");
                
            var found = Filter(fromStore, bankId);

            if (found.Count > 0)
            {
                return found;
            }

            var svefeId = new PkiSearchOptions(X509KeyUsageFlags.DigitalSignature, false, "SITHS e-id Person ID");
                
            return Filter(fromStore, svefeId);
        }

        /// <summary>
        /// Applies three Find passes in order: issuer name as a substring, validity at local
        /// current time, then key usage. ValidOnly is passed to each pass so that, when true, only
        /// chain-valid certificates survive.
        /// </summary>
        private static X509Certificate2Collection Filter(X509Certificate2Collection fromStore, PkiSearchOptions options)
        {
            fromStore = fromStore.Find(X509FindType.FindByIssuerName, options.IssuerName, options.ValidOnly);
            var filtered = fromStore.Count;

            fromStore = fromStore.Find(X509FindType.FindByTimeValid, System.DateTime.Now, options.ValidOnly);
            // When issuer matches exist but none is in its validity period, an empty collection is
            // returned before the key usage pass.
            if (fromStore.Count == 0 && filtered > 0)
            {
                return new X509Certificate2Collection();
            }

            return fromStore.Find(X509FindType.FindByKeyUsage, options.Flags, options.ValidOnly);
        }

        private static PkiResult FindFirst(X509Certificate2Collection found)
        {
            X509Certificate2? current = found.Count == 0 ? null : found[0];

            if (current is not {HasPrivateKey: true})
            {
                return new PkiResult();
            }

            PkiResult pkiResult;
            try
            {
                // A CryptographicException from Verify becomes a PkiResult holding the message
                // instead of propagating to the caller.
                current.Verify();
                pkiResult = new PkiResult(current);
            }
            catch (System.Security.Cryptography.CryptographicException ex)
            {
                pkiResult = new PkiResult(ex.Message);
            }

            return pkiResult;
        }
    }
}
