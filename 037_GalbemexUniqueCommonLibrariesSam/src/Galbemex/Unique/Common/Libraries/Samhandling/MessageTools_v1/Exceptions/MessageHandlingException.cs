using System;
using System.Runtime.Serialization;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Exceptions
{
    /// <summary>
    /// Base class for exceptions raised while handling a message, marked as fatal or not fatal.
    /// </summary>
    [Serializable]
    public class MessageHandlingException : ApplicationException
    {
        /// <summary>
        /// Set only by the public constructor; the serialization path leaves it false.
        /// </summary>
        protected bool _fatal;

        public MessageHandlingException(string message, bool fatal) : base(message)
        {
            _fatal = fatal;
        }

        protected MessageHandlingException(SerializationInfo information, StreamingContext context)
            : base(information, context)
        {
        }

        public bool Fatal
        {
            get { return _fatal; }
        }
    }
}
