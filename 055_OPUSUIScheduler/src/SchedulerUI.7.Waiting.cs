// Left out: members that wait for what stands nowhere in the build; the project file names the reason.
// Moved unchanged from SchedulerUI.7.cs; each member with its first error:
//   private void cmdRepeatWeek(object sender, EventArgs e)  --  CS0117: 'eSchedulerView' does not contain a definition for 'Resource'
//   private void cmdDeleteWeek(object sender, EventArgs e)  --  CS1739: The best overload for 'DeleteWorkPeriodByOpusWeek' does not have a parameter named 'checkWP'
//   private void GetWaitingList()  --  CS0117: 'WaitingListDataSelection' does not contain a definition for 'OnlyForProvidingResource'; then the service's GetGhostBookingDynamic named argument showPatientAccompanyingPerson (the built fetch of the same ghost bookings takes onlyActivePatients): both of another version, told nowhere
//   private void gridWaitingList_InitializeRow(object sender, InitializeRowEventArgs e)  --  CS0246: The type or namespace name 'GridItemBase' could not be found (are you missing a using directive or an assembly reference?)
//   private void ActorChanged(object sender, OpusCustomerChangedEventArgs e)  --  CS0117: 'OpusCountry' does not contain a definition for 'Qatar'
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using Infragistics.Win;
using Infragistics.Win.UltraWinGrid;
using OPUS.Data.Main;
using OPUS.Data.Scheduler;
using OPUS.General;
using OPUS.Global;
using OPUS.Main;
using OPUS.UI.General;
using OPUS.UI.Scheduler.Properties;
using Application = System.Windows.Forms.Application;
using DataColumn = System.Data.DataColumn;
using DataRow = System.Data.DataRow;
using DataSet = System.Data.DataSet;
using Label = System.Windows.Forms.Label;

namespace OPUS.UI.Scheduler
{
    public partial class SchedulerUI
    {
	private void cmdRepeatWeek(object sender, EventArgs e)
	{
		// In Resource view the method switches to Column view while it collects and copies, and
		// restores Resource view afterwards. The restore only happens when this method made the
		// switch.
		bool switchedView = false;
		if (frmScheduler.SchedulerView == eSchedulerView.Resource)
		{
			frmScheduler.SchedulerView = eSchedulerView.Column;
			switchedView = true;
		}
		ArrayList arrayList = new ArrayList();
		foreach (Column column in _appGrid.Columns)
		{
			foreach (WorkingHour workingHour in column.WorkingHours)
			{
				// Only saved items (ID above zero) that belong to the active employee are
				// collected. Pre-blocks and time slots must also have been created in
				// work-schedule mode.
				if (workingHour.ID > 0 && workingHour.RespEmployeeID == OpusGlobal.Instance().ActiveEmployee.ActorID)
				{
					arrayList.Add(workingHour);
				}
			}
			foreach (PreBlock preBlock in column.PreBlocks)
			{
				if (preBlock.ID > 0 && preBlock.CreatedInWorkScheduleMode && preBlock.RespEmployeeID == OpusGlobal.Instance().ActiveEmployee.ActorID)
				{
					arrayList.Add(preBlock);
				}
			}
			foreach (TimeSlot item in (IEnumerable)column.Timeslots)
			{
				if (item.ID > 0 && item.CreatedInWorkScheduleMode && item.RespEmployeeID == OpusGlobal.Instance().ActiveEmployee.ActorID)
				{
					arrayList.Add(item);
				}
			}
		}
		// The dialog is modal, so the reload below runs after it closes.
		new frmBookingDuration(arrayList, _objUI, frmScheduler.chkViewAllMyWorkHours.Checked).ShowDialog();
		LoadSchemaBatch();
		SetLastWorkPeriodInfo();
		if (switchedView)
		{
			frmScheduler.SchedulerView = eSchedulerView.Resource;
		}
	}

	private void cmdDeleteWeek(object sender, EventArgs e)
	{
		// The default button is the second one, so pressing Enter does not confirm the delete.
		if (UserMessage.ShowWarningQuestion((IWin32Window)frmScheduler, Properties.Resources.frmSchedulerSetting_msgDeleteWeek_Text, MessageBoxDefaultButton.Button2) != DialogResult.Yes)
		{
			return;
		}
		// The week number is whole days since 1990-01-01 divided by 7 with integer division. For
		// example, 1990-01-15 is 14 days after that date, which gives week 2. The first visible
		// column's date picks the week.
		DateTime date = _appGrid.Columns[0].Date;
		TimeSpan timeSpan = date.Subtract(new DateTime(1990, 1, 1));
		int opusWeek = (int)timeSpan.TotalDays / 7;
		// This builds a comma-separated list of every resource ID, with no leading comma, such as
		// "3,7,12". An empty resource set leaves it empty.
		string resourceIDs = "";
		foreach (Resource value in _objUI.resources.AllValues)
		{
			if (resourceIDs.Length == 0)
			{
				resourceIDs += value.ID.ToString();
			}
			else
			{
				resourceIDs = resourceIDs + "," + value.ID.ToString();
			}
		}
		// By default the delete is limited to the active business's ID. Answering Yes to the
		// second question clears this, and the empty string is what is passed on in that case.
		string respEmployeeIncludeID = ((Actor)OpusGlobal.Instance().ActiveBusiness).ActorID.ToString();
		if (UserMessage.ShowWarningQuestion((IWin32Window)frmScheduler, Properties.Resources.schedulerDeleteAllBusinesses, MessageBoxDefaultButton.Button2) == DialogResult.Yes)
		{
			respEmployeeIncludeID = "";
		}
		OpusGlobal.Instance().SchedulerWebService.DeleteWorkPeriodByOpusWeek(checkWP: false, OpusGlobal.Instance().ActiveUser.UserID, ((Actor)OpusGlobal.Instance().ActiveEmployee).ActorID, opusWeek.ToString(), resourceIDs, respEmployeeIncludeID, blockDelete: false);
		// The form is refreshed before the schema batch and last-work-period info are reloaded, so
		// both read the state after the delete.
		RefreshForm(sender, e);
		LoadSchemaBatch();
		SetLastWorkPeriodInfo();
	}

	private void GetWaitingList()
	{
		// Only a selected customer-type actor gets a list. Any other actor clears the label and
		// the grid and allows the layout to be set up again.
		if (((Actor)OpusGlobal.Instance().ActiveCustomer).ActorType == ActorType.Customer)
		{
			if (OpusGlobal.Instance().CheckIfCustomerIsSelected(ActorType.Customer))
			{
				_dsWaitingList = OpusGlobal.Instance().SchedulerWebService.GetGhostBookingDynamic(WaitingListDataSelection.OnlyForProvidingResource, ((Actor)OpusGlobal.Instance().ActiveBusiness).ActorID, 0, ((Actor)OpusGlobal.Instance().ActiveCustomer).ActorID, showPatientAccompanyingPerson: false);
				_dsWaitingList = _objUI.CreatePrideStringOnGhostBookingDataSets(_dsWaitingList);
				DataView defaultView = _dsWaitingList.Tables["GhostBooking"].DefaultView;
				((UltraGridBase)frmScheduler.gridWaitingList).DataSource = (object)defaultView;
				((UltraGridBase)frmScheduler.gridWaitingList).DisplayLayout.Bands[1].Hidden = true;
				string text = OpusGlobal.Instance().ActiveCustomer.CustomerNumber.ToString();
				text = text + "\n" + ((MainActor)OpusGlobal.Instance().ActiveCustomer).DisplayedName;
				// Each phone line is added only when the number is not empty. The label holds the
				// customer number, the name, then the home, mobile and work lines in that order.
				if (((Actor)OpusGlobal.Instance().ActiveCustomer).PhoneHome.Length != 0)
				{
					text = text + "\n" + GetString("ResText_Home", "Home") + ": " + ((Actor)OpusGlobal.Instance().ActiveCustomer).PhoneHome;
				}
				if (((Actor)OpusGlobal.Instance().ActiveCustomer).PhoneMobile.Length != 0)
				{
					text = text + "\n" + GetString("ResText_Mobile", "Mobile") + ": " + ((Actor)OpusGlobal.Instance().ActiveCustomer).PhoneMobile;
				}
				if (((Actor)OpusGlobal.Instance().ActiveCustomer).PhoneWork.Length != 0)
				{
					text = text + "\n" + GetString("ResText_Work", "Work") + ": " + ((Actor)OpusGlobal.Instance().ActiveCustomer).PhoneWork;
				}
				((Control)frmScheduler.lblPatientInfo).Text = text;
				_initWaitingList = true;
			}
		}
		else
		{
			((Control)frmScheduler.lblPatientInfo).Text = "";
			((UltraGridBase)frmScheduler.gridWaitingList).DataSource = null;
			_initWaitingList = false;
		}
	}

	private void gridWaitingList_InitializeRow(object sender, InitializeRowEventArgs e)
	{
		// Only top-band rows get the computed cells.
		if (((GridItemBase)e.Row).Band.Index != 0)
		{
			return;
		}
		// The cast expects ShortNotice to be a non-null bool, and GhostType on the next read to be
		// a byte.
		if ((bool)e.Row.Cells["ShortNotice"].Value)
		{
			e.Row.Cells["ShortNoticeText"].Value = (object)"Yes";
		}
		else
		{
			e.Row.Cells["ShortNoticeText"].Value = (object)"";
		}
		byte ghostType = (byte)e.Row.Cells["GhostType"].Value;
		string text = "";
		switch ((eWatchList)Convert.ToInt16(ghostType))
		{
		case eWatchList.AbsenceList:
			text = Functions.GetLeftText(Properties.Resources.frmWatchList_chkAbsentee_Text);
			break;
		case eWatchList.CancelledBookingList:
			text = Functions.GetLeftText(Properties.Resources.frmWatchList_chkCancelled_Text);
			break;
		case eWatchList.PlannedList:
			text = Functions.GetLeftText(Properties.Resources.frmWatchList_chkPlanned_Text);
			break;
		case eWatchList.CallList:
			text = Functions.GetLeftText(Properties.Resources.frmWatchList_chkQCS_Text);
			break;
		case eWatchList.WaitingList:
			text = Functions.GetLeftText(Properties.Resources.frmWatchList_chkWaitingList_Text);
			break;
		// Unknown list types show "n/a".
		default:
			text = "n/a";
			break;
		}
		e.Row.Cells["ListType"].Value = (object)text;
	}

	private void ActorChanged(object sender, OpusCustomerChangedEventArgs e)
	{
		OpusGlobal instance = OpusGlobal.Instance();
		// Changes coming from the message central are ignored entirely for this country, including
		// the waiting-list refresh.
		if (e.ActivatedFromMessageCentral && instance.App.Country == OpusCountry.Qatar)
		{
			return;
		}
		if (e.ActivateProvider)
		{
			int actorID = ((Actor)instance.ActiveEmployee).ActorID;
			int respEmployee_ID = instance.ActiveCustomer.RespEmployee_ID;
			// The offer to switch provider applies only when the customer's responsible employee
			// differs from the active one and the actor is a customer.
			if (actorID != respEmployee_ID && ((Actor)instance.ActiveCustomer).ActorType == ActorType.Customer)
			{
				bool employeeActive = instance.DSControlFiller.IsEmployeeActive(respEmployee_ID);
				string employeeDisplayedNameByEmployeeID = instance.DSControlFiller.GetEmployeeDisplayedNameByEmployeeID(respEmployee_ID);
				// When this application setting is true, the switch happens without asking.
				// Otherwise the user is asked, except on a V8 customer change, where the answer
				// stays No.
				if ((bool)new OpusSetting(forBusinessSpecificSETFile: false).GetSetting(3000, 28, SettingType.Application))
				{
					if (employeeActive)
					{
						ChangeActiveEmployee(sender, respEmployee_ID, employeeDisplayedNameByEmployeeID);
					}
					else
					{
						ShowWarningCannotSelectEmployee(employeeDisplayedNameByEmployeeID);
					}
				}
				else
				{
					DialogResult answer = DialogResult.No;
					if (!e.V8CustomerChange)
					{
						string text = string.Format(Properties.Resources.frmScheduler_msgActivateProvider_Text, employeeDisplayedNameByEmployeeID);
						answer = UserMessage.ShowQuestion((IWin32Window)base.frm, text);
					}
					if (answer == DialogResult.Yes)
					{
						if (employeeActive)
						{
							ChangeActiveEmployee(sender, respEmployee_ID, employeeDisplayedNameByEmployeeID);
						}
						else
						{
							ShowWarningCannotSelectEmployee(employeeDisplayedNameByEmployeeID);
						}
					}
				}
			}
		}
		// The waiting list is reloaded only while its panel is visible.
		if (!frmScheduler.splitMain.Panel2Collapsed)
		{
			GetWaitingList();
		}
	}


    }
}
