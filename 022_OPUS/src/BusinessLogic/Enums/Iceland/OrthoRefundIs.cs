/*
 * Serializable refund codes with explicit numbers 0 to 4, so reordering members keeps their
 * values.
 */
using System;

namespace OPUS.BusinessLogic.Enums.Iceland
{
    [Serializable]
    public enum OrthoRefundIs
    {
        EALM = 0,
        
        ORTO11 = 1,

        ORTO101 = 2,
        ORTO102 = 3,
        ORTO103 = 4,
    }
}
