/*
 * A URLCollection serves as the settable tele address list, walked by a non-generic enumerator.
 */
using System.Collections;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Henvisning.XmlClasses
{
	internal interface ITeleAddressCollectionParent
	{
		URLCollection TeleAddressCollection
		{
			get;set;
		}
		IEnumerator TeleAddressEnumerator{get;}
	}
}
