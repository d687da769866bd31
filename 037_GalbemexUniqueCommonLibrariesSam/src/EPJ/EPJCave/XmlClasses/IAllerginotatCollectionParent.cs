/*
 * Contract for XML classes holding allergy notes in an untyped ArrayList with a matching
 * enumerator.
 */
using System.Collections;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.EPJ.EPJCave.XmlClasses
{
	public interface IAllerginotatCollectionParent
	{
		IEnumerator AllerginotatEnum			{ get; }
		ArrayList AllerginotatCollection		{ get; set; }
	}
}
