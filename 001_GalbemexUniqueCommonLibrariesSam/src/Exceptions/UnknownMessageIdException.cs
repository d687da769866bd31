/*
 * Signals a message id the adapter does not know, as a non-fatal error whose text ends with that
 * id.
 */
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Exceptions;

namespace Galbemex.Unique.Common.Libraries.Samhandling.ApplicationAdapter.ApplicationAdapterSDK_v1.Exceptions
{
    public class UnknownMessageIdException : NotFatalMessageHandlingException
    {
        public UnknownMessageIdException(string id) : base("Unknown message id in adapter: " + id) { }
    }
}
