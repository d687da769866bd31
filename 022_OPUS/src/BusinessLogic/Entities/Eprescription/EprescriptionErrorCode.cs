// The members are those the code uses; the numbering follows first use.
namespace OPUS.BusinessLogic.Entities.Eprescription
{
    public enum EprescriptionErrorCode
    {
        NONE = 0,
        USER_NOT_AUTHORIZED = 1,
        // The FM's return codes (Returkode) that 021's reply mapper converts: OK and AUT_FEIL are the two codes the
        // controllers above test under their own names; no other code gives a number for the others (new).
        OK = NONE,
        // 032's frmExternalService tests the FM user's creation under this name.
        None = NONE,
        AUT_FEIL = USER_NOT_AUTHORIZED,
        ATA_FEIL = 2,
        POL_FEIL = 3,
        ERP_FEIL = 4,
        EAA_FEIL = 5,
        TILG_FEIL = 6,
        TEKN_FEIL = 7,
        TX_FEIL = 8,
        SIK_FEIL = 9,
        // 032's e-prescription helper names OK AllGood; PatientNotSubscribed has no FM code (new).
        AllGood = OK,
        PatientNotSubscribed = 10,
        // 006's e-prescription list (EprescriptionNorwayViewModel) names OK NoErrorOccurred.
        NoErrorOccurred = OK,
        // 007's Journal: OK as CodeOk; the FM library not found has no FM code: new.
        CodeOk = OK,
        FMLibNotFound = 11,
        // 056's main window (the FM polling and inbox): OK as Success and Ok; the message service not reached has no FM
        // code: new.
        Success = OK,
        Ok = OK,
        UnableToCommunicateWithMessageService = 12
    }
}
