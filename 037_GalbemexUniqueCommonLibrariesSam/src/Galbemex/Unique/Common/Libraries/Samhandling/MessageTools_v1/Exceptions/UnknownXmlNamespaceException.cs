namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Exceptions
{
    /// <summary>
    /// This exception is thrown when a xml message contains an unknown xml namespace (which is used to identifying the message type).
    /// </summary>
    public class UnknownXmlNamespaceException : FatalMessageHandlingException
    {
        protected string _ns;

        /// <summary>
        /// Fatal, with no receipt code; a null or empty namespace is shown as a placeholder.
        /// </summary>
        public UnknownXmlNamespaceException(string ns) : base("Unable to find message type for namespace: " + ((string.IsNullOrEmpty(ns)) ? "<No namespace specified>" : ns))
        {
            _ns = ns;
        }
    }
}
