// The members are those the code uses; the numbering follows first use.
namespace OPUS.BusinessLogic.Enums
{
    public enum EeaValidationError
    {
        None = 0,
        NationRequired = 1,
        DocumentTypeRequired = 2,
        DocumentTypeNotOffered = 3,
        ValidToBeforeValidFrom = 4,
        IssueDateInFuture = 5
    }
}
