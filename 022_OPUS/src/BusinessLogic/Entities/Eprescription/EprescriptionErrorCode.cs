// Written from its callers: the members are those the code uses; the numbering follows first use.
namespace OPUS.BusinessLogic.Entities.Eprescription
{
    public enum EprescriptionErrorCode
    {
        NONE = 0,
        USER_NOT_AUTHORIZED = 1
    }
}
