// Left out: members that wait for what stands nowhere in the build; the project file names the reason.
// Moved unchanged from SchedulerUI.6.cs; each member with its first error:
//   private void PrintAbsentee(object sender, System.EventArgs e)  --  CS1061: 'UIScheduler' does not contain a definition for 'PrintAbsenteeLetter' and no accessible extension method 'PrintAbsenteeLetter' accepting a first argument of type 'UIScheduler' could be found (are you missing a using directive or an assembly reference?)
//   private void EditPreDef_Click(object sender, System.EventArgs e)  --  CS1061: 'UIScheduler' does not contain a definition for 'OpenBookingModel' and no accessible extension method 'OpenBookingModel' accepting a first argument of type 'UIScheduler' could be found
using System;
using System.Data;
using System.Windows.Forms;
using System.Collections;
using Infragistics.Win.UltraWinGrid;
using Infragistics.Win;
using OPUS.Global;
using OPUS.Main;
using OPUS.Data.Main;
using OPUS.BusinessLogic.EventArg.OpenView;
using OPUS.UI.General;
using OPUS.BusinessLogic.Coordinators;

namespace OPUS.UI.Scheduler
{
    public partial class SchedulerUI
    {
		private void PrintAbsentee(object sender, System.EventArgs e)
		{
			objUI.PrintAbsenteeLetter(_selectedTimeSlot.Date,_selectedTimeSlot.RespEmployeeID, ((Booking)_selectedTimeSlot).Patient.ActorID);
			_selectedTimeSlot = null;
			_appGrid.UnSelectBooking();
			_appGrid.ResetBlocking();
		}

		private void EditPreDef_Click(object sender, System.EventArgs e)
		{
			_objUI.OpenBookingModel(frmScheduler);
			_objUI.GetBookingModelDynamic();
			IniInsertMenu();
		}

    }
}
