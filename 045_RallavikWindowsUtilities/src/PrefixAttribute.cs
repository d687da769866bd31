/*
 * Assembly-level attribute, at most one per assembly, whose value CloudConnectApplication.Prefix
 * reads from the entry assembly.
 */
using System;
namespace Rallavik.Windows.Utilities
{

    [AttributeUsage(AttributeTargets.Assembly, Inherited = false, AllowMultiple = false)]
    public class PrefixAttribute : Attribute
    {
        public PrefixAttribute(string preifx)
        {
            Prefix = preifx;
        }

        public string Prefix { get; }
    }
}
