/*
 * Immutable email template that can be merged with a default template.
 * SelectNewAsPerDefaultEmailTemplate first classifies this template by which of subject and body
 * are blank. It then keeps the custom parts, fills the rest from the default and always takes the
 * default's culture.
 */
#nullable enable
using Rallavik.Online.Infrastructure.Extensions;

namespace Rallavik.Online.OnlineBooking.Model.Templates.EmailTemplates
{
    public readonly record struct EmailTemplate
    {
        private enum EmailTemplateSetup
        {
            DefaultSubjectDefaultBody,
            DefaultSubjectCustomBody,
            CustomSubjectDefaultBody,
            CustomSubjectCustomBody
        }

        public string? Subject { get; init; }
        public string? Body { get; init; }
        public bool IsHTML { get; init; }
        public bool? IsDefault { get; init; }
        public string? Culture { get; init; }

        public EmailTemplate(string? subject, string? body, bool isHTML, bool? isDefault, string culture)
        {
            Subject = subject;
            Body = body;
            IsHTML = isHTML;
            IsDefault = isDefault;
            Culture = culture;
        }

        /// <summary>
        /// If both are blank, the default is returned unchanged. A custom subject with a blank body
        /// takes the default's body, HTML flag and IsDefault. A blank subject takes only the
        /// default's subject and keeps this template's IsHTML and IsDefault. If both are custom,
        /// IsDefault is set to false.
        /// </summary>
        public EmailTemplate SelectNewAsPerDefaultEmailTemplate(EmailTemplate defaultEmailTemplate)
        {
            EmailTemplateSetup templateSetup = GetEmailTemplateSetup();
            return templateSetup switch
            {
                EmailTemplateSetup.CustomSubjectCustomBody => this with { IsDefault = false, Culture = defaultEmailTemplate.Culture },
                EmailTemplateSetup.CustomSubjectDefaultBody => this with { Body = defaultEmailTemplate.Body, Culture = defaultEmailTemplate.Culture, IsDefault = defaultEmailTemplate.IsDefault, IsHTML = defaultEmailTemplate.IsHTML },
                EmailTemplateSetup.DefaultSubjectCustomBody => this with { Subject = defaultEmailTemplate.Subject, Culture = defaultEmailTemplate.Culture },
                _ => defaultEmailTemplate
            };
        }

        private EmailTemplateSetup GetEmailTemplateSetup()
        {
            if (Subject.IsNullOrWhiteSpace() && Body.IsNullOrWhiteSpace())
            {
                return EmailTemplateSetup.DefaultSubjectDefaultBody;
            }

            // Checks only for null or empty, not whitespace: a subject of "  " with a real body
            // counts as custom and is kept.
            if (Subject.IsNullOrEmpty())
            {
                return EmailTemplateSetup.DefaultSubjectCustomBody;
            }

            if (Body.IsNullOrWhiteSpace())
            {
                return EmailTemplateSetup.CustomSubjectDefaultBody;
            }

            return EmailTemplateSetup.CustomSubjectCustomBody;
        }
    }
}
