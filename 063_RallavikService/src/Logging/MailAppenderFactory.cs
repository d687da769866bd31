/*
 * Builds a log4net SMTP appender from an email configuration. It sends Error and Fatal events to
 * one recipient under a fixed subject, and switches to basic authentication whenever a user name
 * or password is set.
 */
using log4net.Appender;
using log4net.Core;
using log4net.Layout;

namespace Rallavik.Service.Logging
{
    /// <summary>
    /// Factory for Smpt appenders
    /// </summary>
    public static class MailAppenderFactory
    {
        /// <summary>
        /// Creates a SMTP Mail appender
        /// </summary>
        /// <param name="config">Email configuration</param>
        /// <param name="layout">Desired layout</param>
        /// <returns>A configured Mail appender</returns>
        public static IAppender CreateMailAppender(IEmailConfiguration config, ILayout layout)
        {
            // A buffer size of one sends each qualifying event as its own email instead of
            // batching several events into one message.
            var appender = new SmtpAppender
                {
                    EnableSsl = config.UseSSL,
                    Name = "SmtpAppender",
                    Password = config.Password,
                    Threshold = Level.Error,
                    SmtpHost = config.SmtpServerName,
                    Port = config.SmtpServerPort,
                    Username = config.UserName,
                    To = config.ToAddress,
                    From = config.SenderAddress,
                    Authentication = UseEmailAuthentication(config) ? 
                        SmtpAppender.SmtpAuthentication.Basic : 
                        SmtpAppender.SmtpAuthentication.None,
                    Subject = "Administrative alert from Opus Service",
                    BufferSize = 1,
                    Layout = layout
                };

            appender.ActivateOptions();

            return appender;
        }

        /// <summary>
        /// For example, an empty UserName with a Password set returns true, so Basic is used. When
        /// both are null or empty, None is used.
        /// </summary>
        private static bool UseEmailAuthentication(IEmailConfiguration config)
        {
            return !string.IsNullOrEmpty(config.UserName) || !string.IsNullOrEmpty(config.Password);
        }
    }
}
