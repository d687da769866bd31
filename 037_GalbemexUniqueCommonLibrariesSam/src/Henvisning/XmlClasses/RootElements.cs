// Root element class(es) that the Namespaces registry derives its RootTag from (referral 1.0 and 0.91). This message
// has no content classes of its own: it carries those of the referral 1.1 (Henvisning11), which
// HenvisningHandler reads it with, in its own namespace.
using System;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Common;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Henvisning.XmlClasses
{
    /// <summary>Root element of the message, as the Namespaces registry names it.</summary>
    [Serializable]
    public class Henvisning : Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Henvisning11.Henvisning11
    {
    }
}
