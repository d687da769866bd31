/*
 * Refund levels whose values are indexes, not percentages: Ref60 is 4, Ref50 is 6.
 */
using System;

namespace OPUS.Main
{
    [Serializable]
    public enum eOrthoRefund
    {
        Ref0 = 0,
        Ref40 = 1,
        Ref75 = 2,
        Ref100 = 3,
        Ref60 = 4,
        Ref90 = 5,
        Ref50 = 6
    };
}
