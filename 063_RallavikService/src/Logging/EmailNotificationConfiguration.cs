using System.Configuration;

namespace Rallavik.Service.Logging
{
    /// <summary>
    /// Email notification configuration section
    /// </summary>
    public class EmailNotificationConfiguration : ConfigurationElement, IEmailConfiguration
    {
        /// <summary>
        /// Gets or sets whether the email alerts should be enabled
        /// </summary>
        [ConfigurationProperty("EnableEmailAlerts")]
        public bool EnableEmailAlerts
        {
            // Without a default, a missing attribute reads as false, so alerts stay off unless
            // enabled.
            get
            {
                return (bool)this["EnableEmailAlerts"];
            }

            set
            {
                this["EnableEmailAlerts"] = value;
            }
        }

        /// <summary>
        /// Gets or sets the name of the SMTP server to send the email alerts through
        /// </summary>
        [ConfigurationProperty("SmtpServerName")]
        public string SmtpServerName
        {
            get
            {
                // SmtpServerName, SenderAddress, UserName, Password and ToAddress have no default,
                // so an omitted attribute reads back as an empty string, not null.
                return (string)this["SmtpServerName"];
            }

            set
            {
                this["SmtpServerName"] = value;
            }
        }

        /// <summary>
        /// Gets or sets the port of the SMTP server to send the email alerts through
        /// </summary>
        [ConfigurationProperty("SmtpServerPort", DefaultValue = 25)]
        public int SmtpServerPort
        {
            get
            {
                // Falls back to 25 when the attribute is absent; any int is accepted without a
                // range check.
                return (int)this["SmtpServerPort"];
            }

            set
            {
                this["SmtpServerPort"] = value;
            }
        }

        /// <summary>
        /// Gets or sets the sender address to use when sending emails
        /// </summary>
        [ConfigurationProperty("SenderAddress")]
        public string SenderAddress
        {
            get
            {
                return (string)this["SenderAddress"];
            }

            set
            {
                this["SenderAddress"] = value;
            }
        }

        /// <summary>
        /// Gets or sets whether SSL should be used when contacting the SMTP server
        /// </summary>
        [ConfigurationProperty("UseSSL", DefaultValue = false)]
        public bool UseSSL
        {
            get
            {
                return (bool)this["UseSSL"];
            }

            set
            {
                this["UseSSL"] = value;
            }
        }

        /// <summary>
        /// Gets or sets the username to use when communicating with the SMTP server
        /// </summary>
        [ConfigurationProperty("UserName")]
        public string UserName
        {
            get
            {
                // An empty UserName together with an empty Password turns SMTP authentication off
                // in MailAppenderFactory.
                return (string)this["UserName"];
            }

            set
            {
                this["UserName"] = value;
            }
        }

        /// <summary>
        /// Gets or sets the password to use when communicating with the SMTP server
        /// </summary>
        [ConfigurationProperty("Password")]
        public string Password
        {
            get
            {
                // The password is held in plain text in the configuration file.
                return (string)this["Password"];
            }

            set
            {
                this["Password"] = value;
            }
        }

        /// <summary>
        /// Gets or sets the email address to send the alarm to
        /// </summary>
        [ConfigurationProperty("ToAddress")]
        public string ToAddress
        {
            get
            {
                return (string)this["ToAddress"];
            }

            set
            {
                this["ToAddress"] = value;
            }
        }
    }
}
