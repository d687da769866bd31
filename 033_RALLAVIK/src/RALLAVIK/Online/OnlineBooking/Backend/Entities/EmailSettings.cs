using System.Collections.Generic;
using Rallavik.Online.OnlineBooking.Model;

namespace Rallavik.Online.OnlineBooking.Backend.Entities
{
    /// <summary>
    /// Represents email sender settings bound to a business.
    /// </summary>
    public sealed class EmailSettings
    {
        /// <summary>
        /// Both lists start empty rather than null, although the setters still accept null.
        /// </summary>
        public EmailSettings()
        {
            BCC = new List<string>();
            CC = new List<string>();
        }

        /// <summary>
        /// Gets or sets the email setting GUID.
        /// </summary>
        public System.Guid EmailSettingGUID { get; set; }

        /// <summary>
        /// Gets or sets the business id which the email setting is bound to.
        /// This value is set audomatically and does not need to be filled in.
        /// </summary>
        public int BusinessID { get; set; }

        /// <summary>
        /// Gets or sets the senders name
        /// </summary>
        public string Sendername { get; set; }

        /// <summary>
        /// Gets or sets the sender email adress.
        /// </summary>
        public string SenderEmail { get; set; }

        /// <summary>
        /// Gets or sets the SMTP server adress.
        /// </summary>
        public string SMTPServer { get; set; }

        /// <summary>
        /// Gets or sets a value whether to require username and password to connect to SMTP server.
        /// </summary>
        public bool UseAuthentication { get; set; }

        /// <summary>
        /// Gets or sets the username to use when authenticating with the SMTP server.
        /// This field can be null if UseAuthentication is false.
        /// </summary>
        public string SMTPUsername { get; set; }

        /// <summary>
        /// Gets or sets the password to use when authenticating with the SMTP server.
        /// This field can be null if UseAuthentication is false.
        /// </summary>
        public string SMTPPassword { get; set; }

        /// <summary>
        /// Gets or sets the port to connect to at the SMTP server.
        /// </summary>
        public int SMTPPort { get; set; }

        /// <summary>
        /// Gets or sets the list of email adresses to receive a blind copy of the email.
        /// </summary>
        public List<string> BCC { get; set; }

        /// <summary>
        /// Gets or sets the list of email adresses to receive a copy of the email. This setting can be null if no such copies are desired.
        /// </summary>
        public List<string> CC { get; set; }

        /// <summary>
        /// Gets or sets the value indicating whether to use SSL when connecting to the SMTP server.
        /// </summary>
        public bool UseSSL { get; set; }
    }
}
