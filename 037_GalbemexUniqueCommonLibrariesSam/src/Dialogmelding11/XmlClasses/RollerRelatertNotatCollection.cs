/*
 * A named, serializable List of RollerRelatertNotat items; Notat keeps its role links in one of
 * these.
 */
using System.Collections.Generic;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Dialogmelding11.XmlClasses 

{
	[System.Serializable()]
	[System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)]
	public class RollerRelatertNotatCollection : System.Collections.Generic.List<RollerRelatertNotat>
	{
	}
}
