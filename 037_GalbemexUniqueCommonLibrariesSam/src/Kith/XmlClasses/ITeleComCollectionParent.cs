/*
 * Declares an internal parent storing ITeleCom items in a settable ArrayList, read through a
 * separate IEnumerator and created via CreateTeleCom.
 */
using System.Collections;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses
{
    /// <summary>
    /// Summary description for ITeleComCollectionParent.
    /// </summary>
    internal interface ITeleComCollectionParent
    {
        ArrayList TeleComCollection { get; set; }
        IEnumerator TeleComEnumerator { get; }

        ITeleCom CreateTeleCom();
    }
}
