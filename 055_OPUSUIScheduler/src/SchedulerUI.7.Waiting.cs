// Left out: members that wait for what stands nowhere in the build; the project file names the reason.
// Moved unchanged from SchedulerUI.7.cs; each member with its first error:
//   private void cmdRepeatWeek(object sender, EventArgs e)  --  CS0246: The type or namespace name 'frmBookingDuration' could not be found (it is left out, see the project file)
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


    }
}
