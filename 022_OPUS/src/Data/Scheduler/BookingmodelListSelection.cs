// The members are those the code uses; the numbering follows first use.
namespace OPUS.Data.Scheduler
{
    public enum BookingmodelListSelection
    {
        Employee = 1,
        Business = 2,
        Enterprise = 3,
        // 067's LoadComboBox (quick-plan lists): Active_for_employee/_business are this fetcher's Employee/Business
        // selections under another name (same actors passed, same owners matched); Active and Active_for_office have no
        // branch here (no SQL or seed gives them): new numbers, the office selection gets the unowned lists only.
        Active_for_employee = Employee,
        Active_for_business = Business,
        Active = 4,
        Active_for_office = 5,
        // 032's BusinessUI asks for the lists of the business card's actor: the Business selection.
        ActorList = Business
    }
}
