// 055's OPUS.UI.Scheduler.UIScheduler: the appointment book's facade and the members that use it.
using System;
using System.ComponentModel;
using System.Runtime.InteropServices;
using System.Threading;
using System.Windows.Forms;
using OPUS.BusinessLogic.Controllers;
using Rallavik.DentalInfoIntegration.Server;
using Rallavik.EPrescription.Finnish;
using OPUS.Original;
using OPUS.UI.General;

namespace OPUS.Main
{
	public sealed partial class frmOPUS : OPUS.UI.General.frmBase
    {
		OPUS.UI.Scheduler.UIScheduler								_objUIScheduler;

		// Used by menu handlers, bookings, recalls: the appointment book's facade kept in
		// _objUIScheduler, made on first use over this window's client area.
		internal OPUS.UI.Scheduler.UIScheduler ObjUIScheduler
		{
			get
			{
				if (_objUIScheduler == null)
					_objUIScheduler = new OPUS.UI.Scheduler.UIScheduler(this.ClientRectangle);
				return _objUIScheduler;
			}
		}

		// The Appointment Book menu (mnuAppointmentBook1_Click) and the other menus call OpenScheduler(view, false). It opens the book of the facade
		// (UIScheduler.GetSchedulerForm, sized to this window's client area) as a child window; the flag is the form's
		// IsStartedFromElderix. The book opens in its own view, and is switched only to another one.
		private void OpenScheduler(eSchedulerView schedulerView, bool isStartedFromElderix)
		{
			Refresh();
			OPUS.UI.Scheduler.frmScheduler frm = (OPUS.UI.Scheduler.frmScheduler)ObjUIScheduler.GetSchedulerForm(this.ClientSize);
			frm.IsStartedFromElderix = isStartedFromElderix;
			OpenForm(frm, true);
			if (frm.SchedulerView != schedulerView)
				frm.SchedulerView = schedulerView;
		}

		// Used by the statistics menus and Elderix's run function: 055's statistics screens
		// opened as child windows; isStartedFromElderix tells the form that Elderix started it.
		private void OpenAppointmentStatistics(bool isStartedFromElderix)
		{
			try
			{
				var newForm = (OPUS.UI.Scheduler.frmAppointmentStatistics)this.ObjUIScheduler.GetAppointmentStatistics();
				newForm.IsStartedFromElderix = isStartedFromElderix;
				this.OpenForm(newForm, false, false, true);
			}
			catch (Exception ex)
			{
				HandleError(ex);
			}
		}

		// The designer wires it to the Resources menu item: 055's resource screen as a dialog.
		private void mnuResources_Click(object sender, EventArgs e)
		{
			try
			{
				this.ObjUIScheduler.OpenResourceDialog();
			}
			catch (Exception ex)
			{
				HandleError(ex);
			}
		}

		private void OpenWaitingListStatistics(bool isStartedFromElderix)
		{
			try
			{
				this.OpenForm(this.ObjUIScheduler.GetWaitingListStatisticsForm(isStartedFromElderix), false, false, true);
			}
			catch (Exception ex)
			{
				HandleError(ex);
			}
		}
    }
}
