// The basis (grunnlag) code type that 023's claim writer SkrivNoTrygdSkjema18 declares its grunnlagstype as, and no
// line reads a member of it.
using System;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Common
{
    [Serializable]
    public class BasisKode
    {
    }
}
