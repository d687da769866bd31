/*
 * Exposes a settable ModifierCollection and a read-only ModifierEnum whose items arrive typed as
 * object.
 */
using System.Collections;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Epikrise12.XmlClasses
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
