/*
 * Declares a parent that exposes AnsvarForRapport items as a settable ArrayList and through a
 * separate read-only IEnumerator.
 */
using System.Collections;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Henvisning20.XmlClasses
{
	/// <summary>
    /// Beskrivelse av IAnsvarForRapportCollectionParent.
    /// </summary>
    public interface IAnsvarForRapportCollectionParent
	{
		IEnumerator AnsvarForRapportCollectionEnum { get; }
		ArrayList AnsvarForRapportCollection { get; set; }
	}	
}
