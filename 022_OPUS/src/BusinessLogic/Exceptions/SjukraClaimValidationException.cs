/*
 * Exception that keeps a set of validation messages and reports them joined into one text. Both
 * constructors store the messages as an array and then build SjukraErrorMessage from it. Message
 * and ToString both return only that text, so ToString leaves out the exception type and stack
 * trace.
 */
namespace OPUS.BusinessLogic.Exceptions
{
    using System.Collections.Generic;
    using System.Text;
    using System;

    public class SjukraClaimValidationException : Exception
    {
        public SjukraClaimValidationException(string[] validationMessages)
        {
            ValidationMessages = validationMessages;
            this.UpdateErrorMessage(ValidationMessages);
        }

        public SjukraClaimValidationException(string validationMessage)
        {
            // Wraps the single message in an array so both constructors share the same formatting
            // path.
            this.ValidationMessages = new string[]{validationMessage};
            this.UpdateErrorMessage(ValidationMessages);
        }
        
        public string[] ValidationMessages { get; private set; }
        public string SjukraErrorMessage { get; private set; }

        /// <summary>
        /// Each message is followed by a line break, so {"A","B"} yields A, a line break, B, a line
        /// break; a null array makes the foreach throw inside the constructor.
        /// </summary>
        private void UpdateErrorMessage(IEnumerable<string> validationMessages)
        {
            var sb = new StringBuilder();
            foreach(var message in validationMessages)
            {
                sb.AppendLine(message);
            }

            SjukraErrorMessage = sb.ToString();
        }

        public override string Message
        {
            get
            {
                return SjukraErrorMessage;
            }
        }

        public override string ToString()
        {
            return SjukraErrorMessage;
        }
    }
}
