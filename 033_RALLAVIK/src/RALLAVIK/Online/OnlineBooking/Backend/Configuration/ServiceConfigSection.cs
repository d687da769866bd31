/*
 * Defines the custom configuration section registered as "ServiceConfiguration": an optional
 * account number plus the required database and certificate collections.
 */
using System;

namespace BELSAVEL.DesktopApplication.Configuration
{
    public class ServiceConfigSection : BaseConfigurationSection
    {
        public const string ServiceConfigurationSectionName = "ServiceConfiguration";

        public ServiceConfigSection()
            : base(ServiceConfigurationSectionName)
        {
        }

        /// <summary>
        /// Optional attribute holding the service's account number as a Guid.
        /// </summary>
        [System.Configuration.ConfigurationProperty("AccountNumber", IsRequired = false)]
        public Guid AccountNumber
        {
            get => (Guid) base["AccountNumber"];
            set => base["AccountNumber"] = value;
        }

        /// <summary>
        /// The required collections make the section fail validation when they are absent from the
        /// file being read.
        /// </summary>
        [System.Configuration.ConfigurationProperty("Databases", IsRequired = true)]
        public DatabaseConfigurationCollection Databases
        {
            get => (DatabaseConfigurationCollection) base["Databases"];
            set => (base["Databases"]) = value;
        }

        [System.Configuration.ConfigurationProperty("Certificates", IsRequired = true)]
        public CertificateCollection Certificates
        {
            get => (CertificateCollection) base["Certificates"];
            set => (base["Certificates"]) = value;
        }
    }
}
