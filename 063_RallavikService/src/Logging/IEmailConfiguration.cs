namespace Rallavik.Service.Logging
{
    /// <summary>
    /// Represents an email configuration
    /// </summary>
    public interface IEmailConfiguration
    {
        /// <summary>
        /// Gets or sets the password to use when communicating with the SMTP server
        /// </summary>
        string Password { get; set; }

        /// <summary>
        /// Gets or sets the sender address to use when sending emails
        /// </summary>
        string SenderAddress { get; set; }

        /// <summary>
        /// Gets or sets the name of the SMTP server to send the email alerts through
        /// </summary>
        string SmtpServerName { get; set; }

        /// <summary>
        /// Gets or sets the port of the SMTP server to send the email alerts through
        /// </summary>
        int SmtpServerPort { get; set; }

        /// <summary>
        /// Gets or sets the target email address
        /// </summary>
        string ToAddress { get; set; }

        /// <summary>
        /// Gets or sets the username to use when communicating with the SMTP server
        /// </summary>
        string UserName { get; set; }

        /// <summary>
        /// Gets or sets whether SSL should be used when contacting the SMTP server
        /// </summary>
        bool UseSSL { get; set; }
    }
}
