/*
 * Requires a settable ModifierCollection and a get-only ModifierEnum that yields object-typed
 * modifiers.
 */
using System.Collections;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Henvisning.XmlClasses
{
	internal interface IModifierCollectionParent
	{
		IEnumerator ModifierEnum{get;}
		ModifierCollection ModifierCollection
		{
			get;set;
		}
	}
}
