// For 018's frmSubscription2008List.fillFormData, which lists these two of a care contract's statuses and reads the
// list no further: no SQL or seed data gives their numbers, so they are new, in order of use.
namespace OPUS.BusinessLogic.Enums
{
    public enum Status
    {
        NotAnswered = 0,
        CancelNotAnswered = 1
    }
}
