/*
 * A whole message that, beyond IMessage, exposes its own message id and an external message type
 * id.
 */
namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Common.Interfaces
{
	public interface ICompleteMessage : IMessage
	{
		string MessageId { get; }
		string ExternalMessageTypeId { get; }
	}
}
