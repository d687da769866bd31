/*
 * Declares an internal parent keeping IIdent items in a settable ArrayList, with a read-only
 * enumerator and CreateIdent.
 */
using System.Collections;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses
{
    /// <summary>
    /// Summary description for IIdentCollectionParent.
    /// </summary>
    internal interface IIdentCollectionParent
    {        
        ArrayList IdentCollection { get; set; }
        IEnumerator IdentEnumerator { get; }

        IIdent CreateIdent();
    }
}
