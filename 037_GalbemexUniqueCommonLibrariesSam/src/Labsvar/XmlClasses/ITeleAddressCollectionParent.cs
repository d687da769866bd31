/*
 * Declares an internal parent whose tele addresses sit in a settable URLCollection, with a
 * get-only IEnumerator beside it.
 */
using System.Collections;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Labsvar.XmlClasses
{
    /// <summary>
    /// Summary description for ITeleAddressCollectionParent.
    /// </summary>
    internal interface ITeleAddressCollectionParent
    {
        URLCollection TeleAddressCollection { get; set; }
        IEnumerator TeleAddressEnumerator { get; }
    }
}
