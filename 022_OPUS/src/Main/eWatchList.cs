using System;

namespace OPUS.Main
{ 
	/// <summary>
	/// All is plain value 6, not a union of other members' bits.
	/// </summary>
	[Serializable]     
	public enum eWatchList
	{ 		
		None = 0,
		WaitingList = 1,
		Absentee = 2,
		Cancelled = 3,
		PlannedTreatment = 4,
		QuickCallSystem = 5,
		All = 6,
		// 055's frmWatchList names the lists under the short names of another version: the quick call system,
		// the cancelled list, the waiting list, and (Waitinglist_ALL, every box checked) all lists.
		QCS = QuickCallSystem,
		Canceled = Cancelled,
		Waitinglist = WaitingList,
		Waitinglist_ALL = All,
		// 056's Reports menu names the absentee and cancelled lists as another version did.
		AbsenteeAppmnts = Absentee,
		CancelledAppmnts = Cancelled,
		// 055's frmBooking opens the lists by these names: the quick-call list, the absentees (not arrived);
		// no other code numbers the control list: new, the next unused number.
		QuickCall = QuickCallSystem,
		NotArrivedPatient = Absentee,
		Control = 7,
		// 055's UIScheduler.SetToWaitingList names the quick-call list QuickRecall; its TimeWatch and OpenHealth lists
		// stand in no other file and no caller passes them: new, the next unused numbers.
		QuickRecall = QuickCallSystem,
		TimeWatch = 8, // new
		OpenHealth = 9, // new
        // 055's UIScheduler.DeleteBooking puts a booking the clinic cancelled back on the waiting list (to ask the
        // patient for a new time).
        WAITING_RESURVEYQUESTION_CLINICCANCELLED = WaitingList,
        // 055's SchedulerUI (the book's waiting-list panel and its New Booking menu) names the lists after another
        // version: the absentee, cancelled, planned-treatment and call (quick call) lists, the waiting list and the
        // to-be-called list (the quick call list); no other code numbers its emergency (sos) list: new, the next unused number.
        AbsenceList = Absentee,
        CancelledBookingList = Cancelled,
        PlannedList = PlannedTreatment,
        CallList = QuickCallSystem,
        waitinglist = WaitingList,
        tobecalled = QuickCallSystem,
        sos = 10 // new
    };
}
