// Gap: TjenesteBehov (a need for a municipal service), item of TjenesteBehovCollection, absent from the first commit.
using System;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Pomelding_v14.XmlClasses
{
    [Serializable]
    public class TjenesteBehov
    {
    }
}
