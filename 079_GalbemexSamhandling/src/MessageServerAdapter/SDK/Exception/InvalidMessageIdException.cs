/*
 * Reports a message id with no matching message as a non-fatal handling error whose text ends with
 * that id.
 */
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Exceptions;

namespace Galbemex.Samhandling.MessageServerAdapter.SDK.Exception
{
    public class InvalidMessageIdException : NotFatalMessageHandlingException
    {
        public InvalidMessageIdException(string messageId)
            : base("Message id does not exist: " + messageId)
        {
        }
    }
}
