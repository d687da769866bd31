/*
 * Contract for XML classes holding one settable Journaltekst.
 */
namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.EPJ.EPJJournalnotat.XmlClasses
{
	public interface IJournaltekstSingleParent
	{
		Journaltekst JournalTekst { get; set; }
	}
}
