using System;

namespace OPUS.Main
{
    /// <summary>
    /// None at 0 is the unset mode.
    /// </summary>
    [Serializable]
    public enum eWaitingListMode
    {
        None = 0,
        List = 1,
        SelectList = 2,
        // 055's frmWatchList: the view that selects patients from the list (its Select patients button shows), and
        // the plain list view (the button hides).
        prbSelectCustomersView = SelectList,
        prbWaitingListView = List,
        // 055's frmBooking opens a list to pick entries into the booking, which UIScheduler.OpenListWaitingList opens as
        // a dialog: the view that selects patients (its Select patients button hands the chosen rows to the booking).
        Booking = SelectList,
        Dialog = SelectList
    }
}
