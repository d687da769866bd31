/*
 * Lists economy system kinds without attributes; None is 0 and so the default value.
 */
using System;

namespace Rallavik.SkaPa
{
    [Serializable]
    public enum EconomyType
    {
        None,
        daTax,
        micro80,
        EasyRegn,
        President,
        SvenskOffentligEk,
        Galbemex,
        SIE,
        Oracle,
        SIExml,
        IntelliCount,
        Agresso
    }
}
