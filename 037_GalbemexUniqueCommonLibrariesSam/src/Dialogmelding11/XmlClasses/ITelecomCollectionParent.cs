/*
 * Internal contract for version 1.1 XML classes owning a telecom collection and its untyped
 * enumerator.
 */
namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Dialogmelding11.XmlClasses
{
	using System.Collections;
	
	interface ITelecomCollectionParent
	{
		TeleComCollection TeleComCollection { get; set; }
		IEnumerator TeleComEnumerator { get; }
	}
}
