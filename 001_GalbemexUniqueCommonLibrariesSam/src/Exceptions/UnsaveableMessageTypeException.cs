/*
 * Signals that messages of a given type cannot be received, as a fatal error built from text
 * naming the type and the code "X99".
 */
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Exceptions;

namespace Galbemex.Unique.Common.Libraries.Samhandling.ApplicationAdapter.ApplicationAdapterSDK_v1.Exceptions
{
    public class UnsaveableMessageTypeException : FatalAndNegativeAppRecException
    {
        public UnsaveableMessageTypeException(MessageType messageType) : base("Cannot receive messages of type " + messageType, "X99")
        {
        }
    }
}
