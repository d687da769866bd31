using System;
using System.Runtime.Serialization;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Exceptions
{
    /// <summary>
    /// Exceptions marked with this class are NOT to be handled internally which results in a apprec message.
    /// Instead the exception will propagate to the top of the application and handled there.
    /// </summary>
    [Serializable]
    public class FatalMessageHandlingException : MessageHandlingException
    {
        /// <summary>
        /// Always fatal, so it propagates to the top instead of producing a receipt inside the
        /// handler.
        /// </summary>
        public FatalMessageHandlingException(string message) : base(message, fatal: true)
        {
        }

        /// <summary>
        /// Deserialization does not restore _fatal, so a deserialized exception reports Fatal as
        /// false.
        /// </summary>
        protected FatalMessageHandlingException(SerializationInfo information, StreamingContext context)
            : base(information, context)
        {
        }
    }
}
