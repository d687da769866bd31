/*
 * Tele addresses are held in a settable URLCollection alongside a get-only, non-generic
 * TeleAddressEnumerator.
 */
using System.Collections;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Epikrise12.XmlClasses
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
