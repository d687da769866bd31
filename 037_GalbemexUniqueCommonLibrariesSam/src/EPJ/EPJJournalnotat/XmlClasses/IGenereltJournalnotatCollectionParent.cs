/*
 * Contract for XML classes keeping general journal notes in an untyped ArrayList with its
 * enumerator.
 */
using System.Collections;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.EPJ.EPJJournalnotat.XmlClasses
{
	public interface IGenereltJournalnotatCollectionParent
	{
		IEnumerator GenereltJournalnotatEnum			{ get; }
		ArrayList GenereltJournalnotatCollection		{ get; set; }
	}
}
