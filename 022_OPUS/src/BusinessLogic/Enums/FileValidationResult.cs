// For 006 FKFileManagement, FileCreatorValidationConverter: the result of checking a file sent to Försäkringskassan,
// stored in SeClaimMessageFileItems.ErrorCode. FALTEXT is 104 (the caller says so); the codes of its failure test run in
// the same order beside it (100 to 110); the other members are numbered by first use.
namespace OPUS.BusinessLogic.Enums
{
    public enum FileValidationResult
    {
        OK = 0,
        SUCCES = 1,
        WARNING = 2,
        ÖVERFÖRT = 3,
        TVÅ = 100,
        ÄRENDE_I_FEL_STATUS = 101,
        FEL_TEXT_URVAL = 102,
        FEL_TOM = 103,
        FALTEXT = 104,
        FEL_ARBETSGIVARINTYG_DELVIS = 105,
        FEL_ARBETSGIVARINTYG_HELT = 106,
        ARBETSGIVARINTYG_CHECKSUMMA_OK = 107,
        FELAKTIG_CHECKSUMMA = 108,
        TIMEOUT = 109,
        FUBAR = 110
    }
}
