// The members are those the code uses; the numbering follows first use.
namespace OPUS.BusinessLogic.Entities.Eprescription
{
    public enum EprescriptionRegistrationType
    {
        iRp = 1,
        eRp = 2,
        NotFoundInFM = 3,
        // The FM's registration types as 021's reply mapper names them ("iRp", "eRp" are the two above; the rest new).
        IRP = iRp,
        ERP = eRp,
        ERP_URP = 4,
        URP = 5,
        FRP = 6,
        TRP = 7,
        REG = 8,
        // 056's main window audits a prescription by these kinds (None: no registration, no audit); no number given: new.
        None = 0,
        Eresept = 9,
        Eresept_Send = 10,
        Eresept_Print = 11,
        Fax = 12,
        Spoken = 13,
        Local = 14,
        Discontinued = 15
    }
}
