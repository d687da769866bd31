/*
 * Declares an internal attribute with no members, usable once per class, struct, interface,
 * delegate or enum and not inherited.
 */
using System;

namespace Microsoft.CodeAnalysis;

[AttributeUsage(AttributeTargets.Class | AttributeTargets.Struct | AttributeTargets.Interface | AttributeTargets.Delegate | AttributeTargets.Enum, AllowMultiple = false, Inherited = false)]
internal sealed class EmbeddedAttribute : Attribute
{
}
