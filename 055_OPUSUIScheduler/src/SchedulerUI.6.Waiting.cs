// Left out: members that wait for what stands nowhere in the build; the project file names the reason.
// Moved unchanged from SchedulerUI.6.cs; each member with its first error:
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
		private void EditPreDef_Click(object sender, System.EventArgs e)
		{
			_objUI.OpenBookingModel(frmScheduler);
			_objUI.GetBookingModelDynamic();
			IniInsertMenu();
		}

    }
}
