/*
 * Metadata that each EPJ component message exposes on top of IPartialMessage: its base component
 * type, its component type text, its information category and its component id.
 */
namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.EPJ.Common.Interfaces
{
	using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Common.Interfaces;
	using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.EPJ.Common.XmlClasses;

	public interface IEPJMessage : IPartialMessage
	{
		basiskomponenttype Basiskomponenttype { get; }
		string Komponenttype { get; }
		informasjonskategori Informasjonskategori { get; }
		string KomponentId { get; }
	}
}
