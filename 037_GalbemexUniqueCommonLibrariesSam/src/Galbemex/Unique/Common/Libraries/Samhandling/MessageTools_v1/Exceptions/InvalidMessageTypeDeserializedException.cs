using System;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Exceptions
{
    /// <summary>
    /// This exception is thrown when a message is deserialized and the resulting class doesn't match the expected.
    /// This happens when you try to deserialized a xml which doesn't match the class you are using.
    /// </summary>
    public class InvalidMessageTypeDeserializedException : FatalMessageHandlingException
    {
        /// <summary>
        /// Null or empty ns is shown as a placeholder; requestedType and actualType must not be
        /// null.
        /// </summary>
        public InvalidMessageTypeDeserializedException(string ns,  Type requestedType, Type actualType)
            : base("Message serialized into wrong type. Xml namespace: " + ((string.IsNullOrEmpty(ns))? "<No namespace specified>" : ns) + ", Requested type: " + requestedType.Name + ", Actual type: " + actualType.Name) 
        { }
    }
}
