using System;
using System.Runtime.Serialization;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Exceptions
{
    ///<summary>
    /// Thrown when XSD message validation fails
    ///</summary>
    [System.Serializable]
    public class SchemaValidationFailedException : FatalAndNegativeAppRecException
    {
        ///<summary>
        /// Thrown when XSD message validation fails
        ///</summary>
        public SchemaValidationFailedException(string error) : base("Schema validation failed. " + error, "T02")
        {
            
        }

        /// <summary>
        /// The serialization path passes T02 again so that the receipt code is resolved on restore.
        /// </summary>
        protected SchemaValidationFailedException(SerializationInfo information, StreamingContext context) : base(information, context, "T02")
        {

        }
    }
}
