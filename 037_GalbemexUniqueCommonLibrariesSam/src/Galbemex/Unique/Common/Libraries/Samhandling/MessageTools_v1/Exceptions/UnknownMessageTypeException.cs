/*
 * A negative-receipt exception with code T99; a null or empty type shows a placeholder in the
 * message, while _messageType keeps the raw value, null included.
 */
namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Exceptions
{
	public class UnknownMessageTypeException : FatalAndNegativeAppRecException
	{
		protected string _messageType;
		
		public UnknownMessageTypeException(string messageType) : base("Unknown message type: " + (string.IsNullOrEmpty(messageType) ? "<MessageType is NULL>" : messageType), "T99")
		{
			_messageType = messageType;
		}
	}
}
