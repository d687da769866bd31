// The members are those the code uses; the numbering follows first use.
namespace OPUS.Data.Main
{
    public enum TreatmentListSelection
    {
        All = 1,
        Enterprise = 2,
        Business = 3,
        Employee = 4,
        // 067's LoadComboBox (quick-plan lists): Active_for_employee/_business are this fetcher's Employee/Business
        // selections under another name (same actors passed, same owners matched); Active and Active_for_office have no
        // branch here (no SQL or seed gives them): new numbers, the office selection gets the unowned lists only.
        Active_for_employee = Employee,
        Active_for_business = Business,
        Active = 5,
        Active_for_office = 6,
        // 032's CustomerUI (a county's treatment-list combos) asks for the lists assigned to the customer; the fetcher
        // has no branch for it (no SQL or seed gives it): new number, so it gets the unowned lists only.
        AssignedToActor = 7,
        // 032's frmAddToTreatmentLists ("my" lists) passes the active employee and its business, as the Employee
        // selection reads them: the same selection under another name.
        My = Employee,
        // 032's BusinessUI: the lists of the business and of its enterprise, as the Business selection gives them.
        ActorAndEnterprise = Business
    }
}
