/*
 * Base message contract that reports type and version, validates, previews as a string or a
 * stream, and serializes to a MemoryStream, with an overload that takes a validate flag.
 */
namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Common.Interfaces
{
	using System.IO;

	public interface IMessage
	{
		MessageType MessageType { get; }
		MessageVersion MessageVersion { get; }
		void Validate();
		string Preview();
		MemoryStream PreviewStream();
		MemoryStream SerializeMessage();
		MemoryStream SerializeMessage(bool validate);
	}
}
