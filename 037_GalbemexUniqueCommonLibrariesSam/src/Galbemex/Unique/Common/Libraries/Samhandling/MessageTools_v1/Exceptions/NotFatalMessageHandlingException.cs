using System;
using System.Runtime.Serialization;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Exceptions
{
    /// <summary>
    /// Exceptions marked with this class will be handled by the system by sending an apprec with a error.
    /// Inherit non-fatal exceptions from  this class when you expect the system to respond with an application receipt.
    /// This exceptions should have an AppRecError field which should be set to correct error code as it will be
    /// used when the message is sent to the sender of the original message.
    /// </summary>
    [Serializable]
    public class NotFatalMessageHandlingException : MessageHandlingException
    {
        /// <summary>
        /// Always non-fatal, so the handler answers with an application receipt instead of
        /// propagating.
        /// </summary>
        public NotFatalMessageHandlingException(string message) : base(message, fatal: false)
        {
        }

        /// <summary>
        /// As in the base class, _fatal is not restored and stays false.
        /// </summary>
        protected NotFatalMessageHandlingException(SerializationInfo information, StreamingContext context)
            : base(information, context)
        {
        }
    }
}
