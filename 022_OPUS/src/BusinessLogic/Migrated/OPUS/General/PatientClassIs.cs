/*
 * Serializable patient class codes. NOSJUKRA is -1 and EALM is 0, and each later member counts up
 * from the one before: BARN is 1 and SUMSU, the last, is 20. Inserting a member shifts every value
 * after it.
 */
using System;

#pragma warning disable 1591

namespace OPUS.BusinessLogic.Migrated.OPUS.General
{
    [Serializable]
    public enum PatientClassIs
    {
        NOSJUKRA = -1,
        
        EALM = 0,

        BARN,
        BAUM,
        SAMB,


        ORLI,
        ELLI,


        ORTE,
        ELTE,


        OSTO,
        ESTO,


        SUMS6,
        SUMS9,
        SUMS12,


        SUMS,


        BASU,

        BASA,

        BAHI,


        ORSU,

        ELSU,

        SAMU,


        SUMSU,

    }
}
