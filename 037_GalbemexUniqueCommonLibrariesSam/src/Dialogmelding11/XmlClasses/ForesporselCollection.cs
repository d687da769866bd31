/*
 * A named, serializable List of Foresporsel items; it adds nothing, so all its behaviour comes
 * from List<Foresporsel>.
 */
using System.Collections.Generic;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Dialogmelding11.XmlClasses 

{
	[System.Serializable()]
	[System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)]
	public class ForesporselCollection : System.Collections.Generic.List<Foresporsel>
	{
	}
}
