// Root element class(es) that the Namespaces registry derives its RootTag from. No file gives the content classes of
// this message; its handler stays out of the build (README), so the root carries no members.
using System;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Common;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Medaxess.XmlClasses
{
    /// <summary>Root element of the message, as the Namespaces registry names it.</summary>
    [Serializable]
    public class maMessage : ConvertToTypeBase
    {
    }
}
