/*
 * Declares an internal parent offering a get-only DeptEnumerator and a settable DeptCollection
 * property.
 */
using System.Collections;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Labsvar_v14.XmlClasses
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
