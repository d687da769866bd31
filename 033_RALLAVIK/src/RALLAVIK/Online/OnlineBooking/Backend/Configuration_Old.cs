/*
 * Exposes application settings as static properties backed by the appSettings section of the
 * running executable's config file. String getters fill a private static field from
 * ConfigurationManager.AppSettings on first read and keep returning it. The bool and int getters
 * return a stored value only after their setter has run; until then they parse the config text on
 * every read. Every setter stores the value in its field and then calls UpdateSetting, which
 * rewrites that key in the file, encrypts the section and saves it. EmailSettings gathers the
 * email properties into one object and spreads an assigned object back across them.
 */
using System;

namespace Rallavik.Online.OnlineBooking.Backend
{
    using System.Configuration;
    using System.IO;
    using System.Security.Cryptography.X509Certificates;

    using Rallavik.Online.OnlineBooking.Backend.Entities;

    /// <summary>
    /// Configuration defualts are saved in Rallavik.Online.OnlineBooking.Backend.exe.config on compile
    /// </summary>
    [Obsolete]
    public static class Configuration_Old
    {
        #region Private members

        /// <summary>
        /// Cache fields for the string properties, where null means not yet read. AppSettings
        /// returns null for a missing key, so a missing key is looked up again on every get.
        /// </summary>
        private static string _ConnectionString;
        private static string _CertificatePath;
        private static string _CertificatePassword;
        private static string _ServiceName;
        /// <summary>
        /// Nullable so that HasValue tells whether a setter has run. The getters never store a
        /// value parsed from config here.
        /// </summary>
        private static bool? _PerformRollback;
        private static bool? _UseEmailSettingsFromRallavik;

        #region Email setting fields
        private static string _EmailSendEmail;
        private static int? _SMTPPort;
        private static string _EmailSendName;
        private static bool? _SMTPUseSSL;
        private static string _SMTPPassword;
        private static string _SMTPUsername;
        private static string _SMTPServer;
        private static bool? _SMTPUseAuthentication;
        #endregion Email setting fields

        private static string _ACS_Realm;
        private static string _ServiceBus_Namespace;
        #endregion

        #region Public members

        /// <summary>
        /// Flexible Get method
        /// Remember to add to Rallavik.Online.OnlineBooking.Backend.exe.config if the setting doesn't exist.
        /// </summary>
        /// <param name="pKey"></param>
        /// <returns></returns>
        public static string Get(string pKey)
        {
            // Reads the appSettings already loaded into this process, not the file that
            // UpdateSetting writes. ConfigurationManager keeps its loaded copy until
            // RefreshSection is called, so this can return a value from before a setter ran.
            return ConfigurationManager.AppSettings[pKey];
        }

        /// <summary>
        /// ConnectionString to Rallavik.Online.OnlineBooking DB
        /// </summary>
        public static string ConnectionString
        {
            // Once found or set, the cached field wins over any later change to the file. A
            // missing key leaves the field null, so the lookup repeats on each read.
            get { return _ConnectionString ?? (_ConnectionString = ConfigurationManager.AppSettings["ConnectionString"]); }
            // The field is assigned before UpdateSetting runs. If writing the file throws, this
            // process still sees the new value while the file keeps the old one.
            set { _ConnectionString = value; UpdateSetting("ConnectionString", value); }
        }

        /// <summary>
        /// Realm for AzureServiceBus
        /// </summary>
        public static string ACS_Realm
        {
            get { return _ACS_Realm ?? (_ACS_Realm = ConfigurationManager.AppSettings["ACS_Realm"]); }
            set { _ACS_Realm = value; UpdateSetting("ACS_Realm", value); }
        }


        /// <summary>
        /// Namespace for Azure Service bus 
        /// </summary>
        public static string ServiceBus_Namespace
        {
            get { return _ServiceBus_Namespace ?? (_ServiceBus_Namespace = ConfigurationManager.AppSettings["ServiceBus_Namespace"]); }
            set { _ServiceBus_Namespace = value; UpdateSetting("ServiceBus_Namespace", value); }
        }
        
        /// <summary>
        /// Path to private customer certificate
        /// </summary>
        public static string CertificatePath
        {
            // Only the path text is held here; nothing in this class loads a certificate from it
            // into PrivateCertificate.
            get { return _CertificatePath ?? (_CertificatePath = ConfigurationManager.AppSettings["CertificatePath"]); }
            set { _CertificatePath = value; UpdateSetting("CertificatePath", value); }
        }

        /// <summary>
        /// Password to private customer certificate
        /// </summary>
        public static string CertificatePassword
        {
            get { return _CertificatePassword ?? (_CertificatePassword = ConfigurationManager.AppSettings["CertificatePassword"]); }
            set { _CertificatePassword = value; UpdateSetting("CertificatePassword", value); }
        }
        

        /// <summary>
        /// Private customer certificate
        /// </summary>
        public static X509Certificate2 PrivateCertificate { get; set; }

        /// <summary>
        /// Sets rollback to true only for testing
        /// </summary>
        /// <remarks>
        /// If atomic transaction is set in the client it will rollback once
        /// </remarks>
        public static bool PerformRollback
        {
            get
            {
                if(_PerformRollback.HasValue)
                    return _PerformRollback.Value;

                var val = ConfigurationManager.AppSettings["PerformRollback"];
                bool result; 
                // bool.TryParse ignores case, so "True" or "true" gives true. A missing key or
                // text such as "yes" or "1" leaves result false.
                bool.TryParse(val, out  result);
                return result;
            }
            // value.ToString() writes "True" or "False", which the getter's TryParse reads back.
            set { _PerformRollback = value; UpdateSetting("PerformRollback", value.ToString()); }
        }

        /// <summary>
        /// Windows service name
        /// </summary>
        /// <returns></returns>
        public static string ServiceName
        {
            get { return _ServiceName ?? (_ServiceName = ConfigurationManager.AppSettings["ServiceName"]); }
            set { _ServiceName = value; UpdateSetting("ServiceName", value); }
        }

        #region Email settings 
        public static string SMTPServer
        {
            get { return _SMTPServer ?? (_SMTPServer = ConfigurationManager.AppSettings["SMTPServer"]); }
            set { _SMTPServer = value; UpdateSetting("SMTPServer", value); }
        }

        public static string SMTPUsername
        {
            get { return _SMTPUsername ?? (_SMTPUsername = ConfigurationManager.AppSettings["SMTPUsername"]); }
            set { _SMTPUsername = value; UpdateSetting("SMTPUsername", value); }
        }

        public static string SMTPPassword
        {
            get { return _SMTPPassword ?? (_SMTPPassword = ConfigurationManager.AppSettings["SMTPPassword"]); }
            set { _SMTPPassword = value; UpdateSetting("SMTPPassword", value); }
        }

        public static bool SMTPUseSSL
        {
            get 
            { 
                if(_SMTPUseSSL.HasValue)
                    return _SMTPUseSSL.Value;
 
                // Same rule as PerformRollback: a missing or unparseable value reads as false.
                var val = ConfigurationManager.AppSettings["SMTPUseSSL"];
                bool result; 
                bool.TryParse(val, out  result);
                return result;
            }
            set { _SMTPUseSSL = value; UpdateSetting("SMTPUseSSL", value.ToString()); }
        }
        public static bool SMTPUseAuthentication
        {
            get
            {
                if (_SMTPUseAuthentication.HasValue)
                    return _SMTPUseAuthentication.Value;

                var val = ConfigurationManager.AppSettings["SMTPUseAuthentication"];
                bool result;
                bool.TryParse(val, out result);
                return result;
            }
            set { _SMTPUseAuthentication = value; UpdateSetting("SMTPUseAuthentication", value.ToString()); }
        }

        public static int SMTPPort
        {
            get 
            {
                if (_SMTPPort.HasValue)
                    return _SMTPPort.Value;
 
                var val = ConfigurationManager.AppSettings["SMTPPort"];
                int result;
                // A missing key or text such as "25a" leaves result 0, so callers get port 0
                // rather than an exception.
                int.TryParse(val, out result);
                return result;
            }
            set { _SMTPPort = value; UpdateSetting("SMTPPort", value.ToString()); }
        }

        public static string EmailSendName
        {
            get { return _EmailSendName ?? (_EmailSendName = ConfigurationManager.AppSettings["EmailSendName"]); }
            set { _EmailSendName = value; UpdateSetting("EmailSendName", value); }
        }

        public static string EmailSendEmail
        {
            get { return _EmailSendEmail ?? (_EmailSendEmail = ConfigurationManager.AppSettings["EmailSendEmail"]); }
            set { _EmailSendEmail = value; UpdateSetting("EmailSendEmail", value); }
        }

        public static bool UseEmailSettingsFromRallavik
        {
            get
            {
                if (_UseEmailSettingsFromRallavik.HasValue)
                    return _UseEmailSettingsFromRallavik.Value;

                var val = ConfigurationManager.AppSettings["UseEmailSettingsFromRallavik"];
                bool result;
                bool.TryParse(val, out  result);
                return result;
            }
            set { _UseEmailSettingsFromRallavik = value; UpdateSetting("UseEmailSettingsFromRallavik", value.ToString()); }
        }  
        #endregion Email settings

        public static EmailSettings EmailSettings
        {
            get
            {
                // A new object is built on each read from the current property values. Changing
                // the returned object writes nothing back until it is assigned to this property.
                var setting = new EmailSettings
                {
                    SMTPServer = SMTPServer,
                    SMTPUsername = SMTPUsername,
                    SMTPPassword = SMTPPassword,
                    SMTPPort = SMTPPort,
                    UseAuthentication = SMTPUseAuthentication,
                    UseSSL = SMTPUseSSL,
                    Sendername = EmailSendName,
                    SenderEmail = EmailSendEmail,
                };
                return setting;
            }
            // Every assignment below calls UpdateSetting, so one assignment opens, protects and
            // saves the config file eight times.
            set
            {
                var setting = value;
                // Trim throws NullReferenceException on a null string. Each assignment saves at
                // once, so properties assigned before the failing one stay written.
                SMTPServer = setting.SMTPServer.Trim();
                SMTPUsername = setting.SMTPUsername.Trim();
                // The password is stored as given, so its leading or trailing spaces are kept.
                SMTPPassword = setting.SMTPPassword;
                SMTPUseAuthentication = setting.UseAuthentication;
                SMTPPort = setting.SMTPPort;
                SMTPUseSSL = setting.UseSSL;
                EmailSendName = setting.Sendername.Trim();
                EmailSendEmail = setting.SenderEmail.Trim();
            }
        }

        public static void UpdateSetting(string pKey, string pValue)
        {
            // ConfigurationUserLevel.None opens the config file of the running executable, not a
            // per-user file.
            var config = ConfigurationManager.OpenExeConfiguration(ConfigurationUserLevel.None);
            var appSettings = (AppSettingsSection)config.GetSection("appSettings");
            // Removing and then adding leaves exactly one entry holding the new value for this
            // key.
            if (appSettings.Settings[pKey] != null)
                appSettings.Settings.Remove(pKey);

            appSettings.Settings.Add(pKey, pValue);
            // The whole appSettings section, passwords included, is encrypted with the DPAPI-based
            // provider on the first save. Later saves find it already protected and skip this
            // step.
            if (!appSettings.SectionInformation.IsProtected)
            {
                appSettings.SectionInformation.ProtectSection("DataProtectionConfigurationProvider");
            }

            // Save writes the file but does not reload ConfigurationManager.AppSettings in this
            // process. The getters return the new value only because the setter also stored it in
            // the field.
            config.Save();
        }

        #endregion
    }



}
