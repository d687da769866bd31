/*
 * Contract for XML classes keeping journal texts in an untyped ArrayList with its enumerator.
 */
using System.Collections;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.EPJ.EPJJournalnotat.XmlClasses
{
	public interface IJournaltekstCollectionParent
	{
		IEnumerator JournalTekstEnum			{ get; }
		ArrayList JournaltekstCollection		{ get; set; }
	}
}
