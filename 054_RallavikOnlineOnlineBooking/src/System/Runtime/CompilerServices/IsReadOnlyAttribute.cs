/*
 * Declares an internal attribute with no members, hidden from editor member lists by
 * EditorBrowsable(Never).
 */
using System.ComponentModel;

namespace System.Runtime.CompilerServices;

[EditorBrowsable(EditorBrowsableState.Never)]
internal sealed class IsReadOnlyAttribute : Attribute
{
}
