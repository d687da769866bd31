/*
 * One certificate entry in the configuration: the certificate as raw text, its thumbprint, a
 * password and an optional file path. Thumbprint is the key that the collection uses to tell
 * entries apart.
 */
using System.Configuration;

namespace BELSAVEL.DesktopApplication.Configuration
{
    public class CertificateConfiguration : ConfigurationElement
    {
        [ConfigurationProperty("RawCertificate", IsRequired = true)]
        public string RawCertificate
        {
            get => (string)this["RawCertificate"];
            set => this["RawCertificate"] = value;
        }

        /// <summary>
        /// IsKey marks this attribute as the element's identity, which matches the key returned by
        /// CertificateCollection.GetElementKey.
        /// </summary>
        [ConfigurationProperty("Thumbprint", IsRequired = true, IsKey = true)]
        public string Thumbprint
        {
            get => (string)this["Thumbprint"];
            set => this["Thumbprint"] = value;
        }

        [ConfigurationProperty("Password", IsRequired = true)]
        public string Password
        {
            get => (string)this["Password"];
            set => this["Password"] = value;
        }

        [ConfigurationProperty("CertificatePath", IsRequired = false)]
        public string CertificatePath
        {
            get => (string)this["CertificatePath"];
            set => this["CertificatePath"] = value;
        }

    }
}
