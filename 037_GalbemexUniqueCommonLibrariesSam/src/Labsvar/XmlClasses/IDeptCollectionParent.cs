/*
 * Declares an internal parent with a read-only DeptEnumerator property and a settable, typed
 * DeptCollection property.
 */
using System.Collections;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Labsvar.XmlClasses
{
    /// <summary>
    /// Summary description for IDeptCollectionParent.
    /// </summary>
    internal interface IDeptCollectionParent
    {
        IEnumerator DeptEnumerator { get; }
        DeptCollection DeptCollection { get; set; }
    }
}
