// Written from its callers: the members are those the code uses; the numbering follows first use.
namespace OPUS.BusinessLogic.Entities.Eprescription
{
    public enum EprescriptionRegistrationType
    {
        iRp = 1,
        eRp = 2,
        NotFoundInFM = 3
    }
}
