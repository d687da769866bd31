// Gap: name search fields of the Sysvak search request, named by SokRequest but absent from the first commit
// (their content is not in it either, so they carry none).
using System;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Sysvak.SokRequest.XmlClasses
{
    [Serializable]
    public class NavnSok
    {
    }

    [Serializable]
    public class UtvidetNavnSok : NavnSok
    {
    }
}
