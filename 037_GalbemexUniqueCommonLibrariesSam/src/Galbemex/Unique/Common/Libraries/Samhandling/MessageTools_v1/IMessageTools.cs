/*
 * Entry point that turns an XML MemoryStream into an IMessage picked by a type name string, and
 * serializes a message back into a stream.
 */
namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1
{
	using System.IO;
	using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Common.Interfaces;

	public interface IMessageTools
	{
		IMessage DeserializeMessage(string messageType, MemoryStream xmlMessage);
		void SerializeMessage(IMessage message, out MemoryStream xmlMessage);
	}
}
