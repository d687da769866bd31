// Root element class(es) that the Namespaces registry derives its RootTag from; a discharge summary of 2012-02-15 is
// read as EpikriseHandler's root (Epikrise12Handler). The content classes of this message are absent; its handler
// stays out of the build (README), so the root carries no members.
using System;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Common;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Epikrise12.XmlClasses
{
    /// <summary>Root element of the message, as the Namespaces registry names it.</summary>
    [Serializable]
    public class Epikrise12 : Epikrise.XmlClasses.Epikrise
    {
    }
}
