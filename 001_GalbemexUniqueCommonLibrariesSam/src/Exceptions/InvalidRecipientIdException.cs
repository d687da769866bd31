/*
 * Signals a recipient id that is invalid or not configured, as a non-fatal message handling error.
 */
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Exceptions;

namespace Galbemex.Unique.Common.Libraries.Samhandling.ApplicationAdapter.ApplicationAdapterSDK_v1.Exceptions
{
    public class InvalidRecipientIdException : NotFatalMessageHandlingException
    {
        /// <summary>
        /// Null and empty ids both appear as "&lt;empty&gt; (not configured)" in the message text.
        /// </summary>
        public InvalidRecipientIdException(string recipientId) : base("RecipientId is not valid or not configured. RecipientId: " + ((string.IsNullOrEmpty(recipientId) ? "<empty> (not configured)" : recipientId)))
        {
        }
    }
}
