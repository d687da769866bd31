/*
 * Handles moving bookings and working hours in the appointment grid, and fills the waiting-list
 * grid for the active customer. The Move* menu handlers set the shared moving flags, then call
 * MoveAppmnt or start the grid's drag-from-outside directly; they show the cancel-movement button
 * and tag the search button with "movement". CancelMovement undoes all of this: it removes the
 * move-all overlays and message filter, stops the drag, and clears the flags. For the waiting
 * list, GetWaitingList binds ghost-booking data and sets _initWaitingList, which
 * gridWaitingList_InitializeLayout checks before configuring columns.
 * gridWaitingList_InitializeRow fills the two display columns that the layout adds. ActorChanged
 * can switch the active employee and then reloads the list.
 */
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

namespace OPUS.UI.Scheduler;

public partial class SchedulerUI : BaseUI
{


	/// <summary>
	/// Only a right-button release opens the grid popup menu; other buttons are ignored here.
	/// </summary>
	private void MouseUpInGridArea(object sender, OpusAppMouseEventArgs e)
	{
		if (e.Button == MouseButtons.Right)
		{
			PopupGridMenu(sender, e);
		}
	}

	/// <summary>
	/// Resets all four moving flags and the waiting-list entry being booked so the next move starts without
	/// leftover state from this one.
	/// </summary>
	private void CancelMovement()
	{
		// Removes the message filter and overlay forms first, so none of them outlive the movement
		// they served.
		HideMoveAllOverlay();
		frmScheduler.opusAppGrid.CancelDragFromOutside();
		_ghostBookingID = 0;
		_moveAll = false;
		_movingPatient = false;
		_movingClinic = false;
		_movingIncorrect = false;
		_appGrid.UnSelectBooking();
		_appGrid.ResetBlocking();
		frmScheduler.toolStripButtonCancelMovement.Visible = false;
		frmScheduler.toolStripButtonSearch.Tag = "";
        _appGrid.Refresh();
	}

    /// <summary>
    /// Returns true as soon as one working hour in the column has the given responsible employee; a
    /// column with no working hours returns false.
    /// </summary>
    private static bool ColumnHasEmployee(Column col, int respEmployeeID)
    {
        foreach (WorkingHour workingHour in col.WorkingHours)
        {
            if (workingHour.RespEmployeeID == respEmployeeID)
            {
                return true;
            }
        }

        return false;
    }

    /// <summary>
    /// The set collapses duplicates, so a resource shown in several columns, for example one per
    /// day, appears once; columns without a resource are skipped.
    /// </summary>
    private HashSet<int> GetVisibleResourceIDs()
    {
        return new HashSet<int>(_appGrid.Columns.Cast<Column>()
            .Where(c => c.Resource != null)
            .Select(c => c.Resource!.ID));
    }

    private bool IsMultiProviderView()
    {
        // Maps resource ID to its primary owner; resources missing from this map are ignored below
        // rather than counted as a different owner.
        var map = _objUI.ResourcePrimaryOwnerByID;
        int firstOwner = -1;
        foreach (Column col in _appGrid.Columns)
        {
            if (col.Resource == null || col.Resource.ID <= 0) continue;
            if (!map.TryGetValue(col.Resource.ID, out int owner)) continue;
            // The first mapped resource fixes the reference owner; -1 only marks that none has
            // been seen yet.
            if (firstOwner < 0) { firstOwner = owner; continue; }
            // Owners 5, 5, 8 return true at the third column, while owners 5, 5, 5 fall through to
            // false.
            if (owner != firstOwner) return true;
        }
        return false;
    }

	/// <summary>
	/// Determines which grid Column the mouse is over by screen X position.
	/// </summary>
	private Column? GetDragColumn(System.Drawing.Point screenPt)
	{
		// Only the X coordinate is tested, so the vertical position within the grid does not
		// affect which column is returned.
		System.Drawing.Point clientPt = _appGrid.PointToClient(screenPt);
		for (int i = 0; i < _appGrid.Columns.Count; i++)
		{
			System.Drawing.Rectangle rect = _appGrid.Columns[i].Rect;
			// The right edge is excluded, so a point on a shared boundary belongs to the column
			// that starts there; a point left or right of every column gives null.
			if (clientPt.X >= rect.X && clientPt.X < rect.X + rect.Width)
			{
				return _appGrid.Columns[i];
			}
		}
		return null;
	}

	private void HideMoveAllOverlay()
	{
		// Each field is nulled after release, so a second call, or a call when no move-all drag is
		// running, does nothing.
		if (_moveAllDragFilter != null)
		{
			Application.RemoveMessageFilter((IMessageFilter)(object)_moveAllDragFilter);
			_moveAllDragFilter = null;
		}
		if (_moveAllOverlay != null)
		{
			_moveAllOverlay.Close();
            _moveAllOverlay.Dispose();
			_moveAllOverlay = null;
		}
		if (_dropBlockOverlay != null)
		{
			_dropBlockOverlay.Close();
            _dropBlockOverlay.Dispose();
			_dropBlockOverlay = null;
		}
	}










	private void ShowSameDayWarningIfNeeded(Booking? booking)
	{
		// Bookings without a patient, or whose patient has actor ID 0, never trigger the warning.
		if (booking == null || booking.Patient == null || booking.Patient.ActorID == 0)
		{
			return;
		}

		// Passes the patient, the booking's date and the booking's own ID to fetch other bookings
		// on that day.
		var sameDayBookings = objUI.GetSameDayBookings(booking.Patient.ActorID, booking.Date, booking.BookingID);
		if (sameDayBookings.Count == 0)
		{
			return;
		}

		var times = new List<string>();
		foreach (var existing in sameDayBookings)
		{
			// Pads hour and minute to two digits, so a booking at 9:05 shows as "09:05" and two
			// bookings read "09:05, 14:30".
			times.Add($"{existing.StartHour:D2}:{existing.StartMinute:D2}");
		}

		var message = string.Format(Properties.Resources.frmScheduler_SameDayWarning, string.Join(", ", times));
		UserMessage.ShowWarning(this.frmScheduler, message);
	}





	private void gridWaitingList_InitializeLayout(object sender, InitializeLayoutEventArgs e)
	{
		// Skips all configuration once _initWaitingList is set; GetWaitingList sets that flag only
		// after assigning the data source and clears it when no customer is shown.
		if (_initWaitingList)
		{
			return;
		}
		e.Layout.Override.AllowUpdate = DefaultableBoolean.False;
		e.Layout.Override.CellClickAction = CellClickAction.RowSelect;
		e.Layout.AutoFitStyle = AutoFitStyle.ExtendLastColumn;
		e.Layout.Override.RowSizing = RowSizing.AutoFree;
		e.Layout.Override.HeaderClickAction = HeaderClickAction.SortMulti;
		// Hides every column in every band first, so only the columns explicitly unhidden below
		// are displayed.
		foreach (UltraGridBand band in frmScheduler.gridWaitingList.DisplayLayout.Bands)
		{
			foreach (UltraGridColumn column in band.Columns)
			{
				column.Hidden = true;
			}
		}
		e.Layout.Bands[0].Columns["RegDate"].Format = "d";
		// ListType and ShortNoticeText are display columns added to the layout;
		// gridWaitingList_InitializeRow fills their values for each row.
		e.Layout.Bands[0].Columns.Add("ListType", "");
		e.Layout.Bands[0].Columns["ListType"].DataType = typeof(string);
		e.Layout.Bands[0].Columns.Add("ShortNoticeText", "");
		e.Layout.Bands[0].Columns["ShortNoticeText"].DataType = typeof(string);
		e.Layout.Bands[0].Columns["ListType"].Hidden = false;
		e.Layout.Bands[0].Columns["RegDate"].Hidden = false;
		e.Layout.Bands[0].Columns["EmpRegDisplayedName"].Hidden = false;
		e.Layout.Bands[0].Columns["EmpDisplayedName"].Hidden = false;
		e.Layout.Bands[0].Columns["Duration"].Hidden = false;
		e.Layout.Bands[0].Columns["Description"].Hidden = false;
		e.Layout.Bands[0].Columns["Notes"].Hidden = false;
		e.Layout.Bands[0].Columns["ShortNoticeText"].Hidden = false;
		e.Layout.Bands[0].Columns["Priority"].Hidden = false;
		e.Layout.Bands[0].Columns["Pride"].Hidden = false;
		e.Layout.Bands[0].Columns["ListType"].Header.VisiblePosition = 0;
		e.Layout.Bands[0].Columns["RegDate"].Header.VisiblePosition = 1;
		e.Layout.Bands[0].Columns["EmpRegDisplayedName"].Header.VisiblePosition = 2;
		e.Layout.Bands[0].Columns["EmpDisplayedName"].Header.VisiblePosition = 3;
		e.Layout.Bands[0].Columns["Priority"].Header.VisiblePosition = 4;
		e.Layout.Bands[0].Columns["ShortNoticeText"].Header.VisiblePosition = 5;
		e.Layout.Bands[0].Columns["Duration"].Header.VisiblePosition = 6;
		e.Layout.Bands[0].Columns["Description"].Header.VisiblePosition = 7;
		e.Layout.Bands[0].Columns["Notes"].Header.VisiblePosition = 8;
		e.Layout.Bands[0].Columns["Actor_ID"].Header.VisiblePosition = 9;
		e.Layout.Bands[0].Columns["WaitinglistCategoryName"].Header.VisiblePosition = 10;
		e.Layout.Bands[0].Columns["Difficulty"].Header.VisiblePosition = 11;
		e.Layout.Bands[0].Columns["Pride"].Header.VisiblePosition = 13;
		e.Layout.Bands[0].Columns["RegDate"].CellMultiLine = DefaultableBoolean.True;
		e.Layout.Bands[0].Columns["EmpRegDisplayedName"].CellMultiLine = DefaultableBoolean.True;
		e.Layout.Bands[0].Columns["EmpDisplayedName"].CellMultiLine = DefaultableBoolean.True;
		e.Layout.Bands[0].Columns["Priority"].CellMultiLine = DefaultableBoolean.True;
		e.Layout.Bands[0].Columns["ShortNoticeText"].CellMultiLine = DefaultableBoolean.True;
		e.Layout.Bands[0].Columns["Duration"].CellMultiLine = DefaultableBoolean.True;
		e.Layout.Bands[0].Columns["Description"].CellMultiLine = DefaultableBoolean.True;
		e.Layout.Bands[0].Columns["Notes"].CellMultiLine = DefaultableBoolean.True;
		// Widths are applied before captions; ColResize itself returns early when the grid has no
		// data source.
		ColResize();
		e.Layout.Bands[0].Columns["ListType"].Header.Caption = Properties.Resources.frmWatchList_gridType;
		e.Layout.Bands[0].Columns["RegDate"].Header.Caption = GetString("ResText_Date", "Datum");
		e.Layout.Bands[0].Columns["EmpRegDisplayedName"].Header.Caption = Properties.Resources.frmWatchList_gridAssigned;
		e.Layout.Bands[0].Columns["EmpDisplayedName"].Header.Caption = Properties.Resources.frmWatchList_gridAppointmentTo;
		e.Layout.Bands[0].Columns["Priority"].Header.Caption = Properties.Resources.frmWatchList_gridPriority;
		e.Layout.Bands[0].Columns["ShortNoticeText"].Header.Caption = Properties.Resources.frmWatchList_gridShortNotice;
		e.Layout.Bands[0].Columns["Duration"].Header.Caption = GetString("ResText_MinutesShort", "Min");
		e.Layout.Bands[0].Columns["Description"].Header.Caption = Properties.Resources.frmBooking_lblBookingText_Text;
		e.Layout.Bands[0].Columns["Notes"].Header.Caption = Properties.Resources.frmWatchList_gridNotes;
		e.Layout.Bands[0].Columns["Difficulty"].Header.Caption = Properties.Resources.frmBooking_lblDifficulty_Text;
		e.Layout.Bands[0].Columns["WaitinglistCategoryName"].Header.Caption = Properties.Resources.frmBooking_lblWaitinglistCategory_Text;
		// With column sizing turned off, the fixed widths set in ColResize stay as set.
		e.Layout.Override.AllowColSizing = AllowColSizing.None;
		e.Layout.MaxRowScrollRegions = 1;
		e.Layout.ViewStyle = ViewStyle.SingleBand;
	}

	/// <summary>
	/// Sets fixed pixel widths for the waiting-list columns by name, so each of these columns must
	/// exist in band 0 of the bound data.
	/// </summary>
	private void ColResize()
	{
		UltraGrid gridWaitingList = frmScheduler.gridWaitingList;
		if (gridWaitingList.DataSource == null)
		{
			return;
		}
		gridWaitingList.DisplayLayout.Bands[0].Columns["ListType"].Width = 25;
		gridWaitingList.DisplayLayout.Bands[0].Columns["RegDate"].Width = 65;
		gridWaitingList.DisplayLayout.Bands[0].Columns["Priority"].Width = 50;
		gridWaitingList.DisplayLayout.Bands[0].Columns["ShortNoticeText"].Width = 25;
		gridWaitingList.DisplayLayout.Bands[0].Columns["Duration"].Width = 40;
		gridWaitingList.DisplayLayout.Bands[0].Columns["EmpRegDisplayedName"].Width = 200;
		gridWaitingList.DisplayLayout.Bands[0].Columns["EmpDisplayedName"].Width = 200;
		gridWaitingList.DisplayLayout.Bands[0].Columns["Description"].Width = 250;
		gridWaitingList.DisplayLayout.Bands[0].Columns["Notes"].Width = 50;
		gridWaitingList.DisplayLayout.Bands[0].Columns["WaitinglistCategoryName"].Width = 200;
		gridWaitingList.DisplayLayout.Bands[0].Columns["Difficulty"].Width = 100;
		gridWaitingList.DisplayLayout.Bands[0].Columns["Pride"].Width = 100;
	}




	private void ChangeActiveEmployee(object sender, int activeCustomersEmployeeID, string employeeName)
	{
		// The global switch reports whether the employee could be activated; only a refusal
		// produces the warning.
		if (!OpusGlobal.Instance().ChangeActiveEmployee(sender, activeCustomersEmployeeID))
		{
			ShowWarningCannotSelectEmployee(employeeName);
		}
	}

	private void FindBooking(object sender, OpusFindBookingEventArgs e)
	{
		try
		{
			Booking booking = e.Booking;
			bool found = false;
			bool dateChanged = false;
			// At most two passes: the current view is searched first, and if that fails the grid
			// is moved to the booking's date and searched once more.
			while (!found)
			{
				for (int i = 0; !found && i < _appGrid.Columns.Count; i++)
				{
					Column column = _appGrid.Columns[i];
					// Only non-employee columns showing the booking's date are candidates.
					if (!found && !column.IsEmployee && TimeSlots.CompareDate(column.Date, booking.Date))
					{
						if (booking.Resource != null)
						{
							// A booking with a resource must match the column's resource ID;
							// without a resource the first column on that date is taken.
							if (booking.Resource.ID == column.Resource.ID)
							{
								found = true;
								// Attaching the column's resource, index and column to the booking
								// lets the grid draw it as the single selected time slot.
								booking.Resource = column.Resource;
								booking.Col = column.Col;
								booking.Column = column;
								_appGrid.SelectedTimeSlots.Clear();
								_appGrid.SelectedTimeSlots.Add(booking);
                                _appGrid.Refresh();
							}
						}
						else
						{
							found = true;
							booking.Resource = column.Resource;
							booking.Col = column.Col;
							booking.Column = column;
							_appGrid.SelectedTimeSlots.Clear();
							_appGrid.SelectedTimeSlots.Add(booking);
                            _appGrid.Refresh();
						}
					}
				}
				if (!found)
				{
					// The date was already changed once and the booking still was not found, so
					// the user is told and the loop ends.
					if (dateChanged && !found)
					{
						UserMessage.ShowInformation((Form)sender, "The searched appointment can not be shown in current view of the appointmentbook!");
						break;
					}
					else
					{
						// Moves the grid to the booking's date; the next pass searches the
						// reloaded columns.
						ChangeDate(booking.Date, false, true);
						dateChanged = true;
					}
				}
			}
		}
		catch (Exception ex)
		{
			HandleError(ex);
		}
	}

	private void OpenEmpDay(object sender, EventArgs e)
	{
        // Positions the scheduler form at the top, 205 pixels from the left, before the employee
        // day view is opened.
        frmScheduler.Top = 0;
        frmScheduler.Left = 205;
		objUI.OpenEmployeeDay(frmScheduler);
	}

	private void MoveWorkingHour(object sender, EventArgs e)
	{
		frmScheduler.toolStripButtonCancelMovement.Visible = true;
		frmScheduler.toolStripButtonSearch.Tag = "movement";
		// The drag carries the selected working hour with its column; moveAllDay false moves only
		// this one entry.
		_appGrid.ActivateDragFromOutside((WorkingHour)(object)_selectedTimeSlot, _selectedTimeSlot.Column, moveAllDay: false);
	}

	private void MovePatient(object sender, EventArgs e)
	{
		// The flag records what kind of move this is for the drop that follows; CancelMovement
		// clears it again.
		_movingPatient = true;
		MoveAppmnt(isAllDay: false);
	}

	private void MoveIncorrect(object sender, EventArgs e)
	{
		_movingIncorrect = true;
		MoveAppmnt(isAllDay: false);
	}

	private void MoveDayWorkingHour(object sender, EventArgs e)
	{
		frmScheduler.toolStripButtonCancelMovement.Visible = true;
		frmScheduler.toolStripButtonSearch.Tag = "movement";
		// Same as MoveWorkingHour, but moveAllDay true asks the grid to move the whole day.
		_appGrid.ActivateDragFromOutside((WorkingHour)(object)_selectedTimeSlot, _selectedTimeSlot.Column, moveAllDay: true);
	}

	private void MoveDay(object sender, EventArgs e)
	{
		// Sets no moving flag, unlike the patient, clinic and incorrect moves.
		MoveAppmnt(isAllDay: true);
	}

	private void MoveClinic(object sender, EventArgs e)
	{
		_movingClinic = true;
		MoveAppmnt(isAllDay: false);
	}

	/// <summary>
	/// Shared start of every booking move: warns about other same-day bookings, shows the cancel
	/// button, marks the search button and hands the selected booking to the grid's drag.
	/// </summary>
	private void MoveAppmnt(bool isAllDay)
	{
		// The warning is shown before the whole-day question, so it appears even if the user then
		// declines the move.
		ShowSameDayWarningIfNeeded((Booking?)_selectedTimeSlot);
		if (!isAllDay)
		{
			frmScheduler.toolStripButtonCancelMovement.Visible = true;
			frmScheduler.toolStripButtonSearch.Tag = "movement";
			_appGrid.ActivateDragFromOutside((Booking)_selectedTimeSlot, ((Booking)_selectedTimeSlot).Column, moveAllDay: false);
			return;
		}
		// A whole-day move starts only after the user confirms; answering anything but Yes leaves
		// no drag running and the button hidden.
		if (UserMessage.ShowQuestion(Properties.Resources.frmScheduler_MoveWholeDay) == DialogResult.Yes)
		{
			frmScheduler.toolStripButtonCancelMovement.Visible = true;
			frmScheduler.toolStripButtonSearch.Tag = "movement";
			_appGrid.ActivateDragFromOutside((Booking)_selectedTimeSlot, ((Booking)_selectedTimeSlot).Column, moveAllDay: true);
		}
	}

	private void RepeatNotWeekend(object sender, EventArgs e)
	{
		// Wraps the single selected working hour in a list; Repeat does the same and differs only
		// in the repeat mode passed.
		ArrayList arrayList = new ArrayList();
		arrayList.Add((WorkingHour)(object)_selectedTimeSlot);
		_objUI.CopyWorkingHour(frmScheduler, _objUI.dsWorkPeriod, eRepeatWorkingHours.RepeatOneWeekNotWithinWeekend, arrayList);
	}

	private void Repeat(object sender, EventArgs e)
	{
		ArrayList arrayList = new ArrayList();
		arrayList.Add((WorkingHour)(object)_selectedTimeSlot);
		_objUI.CopyWorkingHour(frmScheduler, _objUI.dsWorkPeriod, eRepeatWorkingHours.RepeatOneWeek, arrayList);
	}

	private void MoveAllPatient(object sender, EventArgs e)
	{
		_moveAll = true;
		_movingPatient = true;
		MoveAppmnt(isAllDay: false);
		// The overlay is shown after the drag has started; CancelMovement hides it and clears
		// _moveAll.
		ShowMoveAllOverlay();
	}

	private void MoveAllClinic(object sender, EventArgs e)
	{
		_moveAll = true;
		_movingClinic = true;
		MoveAppmnt(isAllDay: false);
		ShowMoveAllOverlay();
	}

	private void cmdDeleteWeek(object sender, EventArgs e)
	{
		if (UserMessage.ShowWarningQuestion(frmScheduler, Properties.Resources.frmSchedulerSetting_msgDeleteWeek_Text, MessageBoxDefaultButton.Button2) != DialogResult.Yes)
		{
			return;
		}
		// The week is taken from the first grid column's date.
		DateTime date = _appGrid.Columns[0].Date;
		TimeSpan timeSpan = date.Subtract(new DateTime(1990, 1, 1));
		// Whole days since 1 January 1990 are cast to int, then divided by 7 with integer
		// division: 15 January 1990 is 14 days in, giving week 2.
		int opusWeek = (int)timeSpan.TotalDays / 7;
		string resourceIDs = "";
		foreach (Resource value in _objUI.resources.AllValues)
		{
			// Builds a comma-separated list of all resource IDs, for example "3,7,9", with no
			// leading comma.
			if (resourceIDs.Length == 0)
			{
				resourceIDs += value.ID.ToString();
			}
			else
			{
				resourceIDs = resourceIDs + "," + value.ID.ToString();
			}
		}
		string respEmployeeIncludeID = OpusGlobal.Instance().ActiveBusiness.ActorID.ToString();
		if (UserMessage.ShowWarningQuestion(frmScheduler, Properties.Resources.schedulerDeleteAllBusinesses, MessageBoxDefaultButton.Button2) == DialogResult.Yes)
		{
			// Answering Yes to the second question replaces the active business ID with an empty
			// string.
			respEmployeeIncludeID = "";
		}
		OpusGlobal.Instance().SchedulerWebService.DeleteWorkPeriodByOpusWeek(false, OpusGlobal.Instance().ActiveUser.UserID, OpusGlobal.Instance().ActiveEmployee.ActorID, opusWeek.ToString(), resourceIDs, respEmployeeIncludeID, false);
		// After deletion the form, schema batch and last work period info are reloaded so the grid
		// shows the changed week.
		RefreshForm(sender, e);
		LoadSchemaBatch();
		SetLastWorkPeriodInfo();
	}

	private void GetWaitingList()
	{
		// Only a customer-type actor gets a waiting list; any other active actor clears the label
		// and grid in the else branch.
		if (OpusGlobal.Instance().ActiveCustomer.ActorType == ActorType.Customer)
		{
			// When a customer type is active but this check fails, neither branch runs and the
			// grid keeps its previous contents.
			if (OpusGlobal.Instance().CheckIfCustomerIsSelected(ActorType.Customer))
			{
				_dsWaitingList = OpusGlobal.Instance().SchedulerWebService.GetGhostBookingDynamic(WaitingListDataSelection.OnlyForProvidingResource, OpusGlobal.Instance().ActiveBusiness.ActorID, 0, OpusGlobal.Instance().ActiveCustomer.ActorID, showPatientAccompanyingPerson: false);
				// Adds the pride text to the ghost-booking data before it is bound.
				_dsWaitingList = _objUI.CreatePrideStringOnGhostBookingDataSets(_dsWaitingList);
				DataView defaultView = _dsWaitingList.Tables["GhostBooking"].DefaultView;
                frmScheduler.gridWaitingList.DataSource = defaultView;
                // Hides the child band so the grid shows a flat list of ghost bookings.
                frmScheduler.gridWaitingList.DisplayLayout.Bands[1].Hidden = true;
				// The label shows customer number and name, then one line per phone number that is
				// not empty, each prefixed by its localized kind.
				string text = OpusGlobal.Instance().ActiveCustomer.CustomerNumber.ToString();
				text = text + "\n" + OpusGlobal.Instance().ActiveCustomer.DisplayedName;
				if (OpusGlobal.Instance().ActiveCustomer.PhoneHome.Length != 0)
				{
					text = text + "\n" + GetString("ResText_Home", "Home") + ": " + OpusGlobal.Instance().ActiveCustomer.PhoneHome;
				}
				if (OpusGlobal.Instance().ActiveCustomer.PhoneMobile.Length != 0)
				{
					text = text + "\n" + GetString("ResText_Mobile", "Mobile") + ": " + OpusGlobal.Instance().ActiveCustomer.PhoneMobile;
				}
				if (OpusGlobal.Instance().ActiveCustomer.PhoneWork.Length != 0)
				{
					text = text + "\n" + GetString("ResText_Work", "Work") + ": " + OpusGlobal.Instance().ActiveCustomer.PhoneWork;
				}
                frmScheduler.lblPatientInfo.Text = text;
				_initWaitingList = true;
			}
		}
		else
		{
            frmScheduler.lblPatientInfo.Text = "";
            frmScheduler.gridWaitingList.DataSource = null;
			_initWaitingList = false;
		}
	}

	private void gridWaitingList_InitializeRow(object sender, InitializeRowEventArgs e)
	{
		// Only top-level rows carry the ShortNotice and GhostType cells read below.
		if (e.Row.Band.Index != 0)
		{
			return;
		}
		// Turns the boolean ShortNotice cell into "Yes" or an empty string for the added
		// ShortNoticeText column.
		if ((bool)e.Row.Cells["ShortNotice"].Value)
		{
			e.Row.Cells["ShortNoticeText"].Value = "Yes";
		}
		else
		{
			e.Row.Cells["ShortNoticeText"].Value = "";
		}
		// The GhostType cell holds a byte, widened and cast to eWatchList to choose the list-type
		// label.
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
		default:
			// Any ghost type not listed above is labelled "n/a".
			text = "n/a";
			break;
		}
		e.Row.Cells["ListType"].Value = text;
	}

	private void ActorChanged(object sender, OpusCustomerChangedEventArgs e)
	{
		OpusGlobal instance = OpusGlobal.Instance();
		// Changes raised from the message central are ignored entirely when the application
		// country is Qatar, including the waiting-list reload.
		if (e.ActivatedFromMessageCentral && instance.App.Country == OpusCountry.Qatar)
		{
			return;
		}
		if (e.ActivateProvider)
		{
			int actorID = instance.ActiveEmployee.ActorID;
			int respEmployee_ID = instance.ActiveCustomer.RespEmployee_ID;
			// Offers a provider switch only when the customer's responsible employee differs from
			// the active employee and the actor is a customer.
			if (actorID != respEmployee_ID && instance.ActiveCustomer.ActorType == ActorType.Customer)
			{
				bool employeeActive = instance.DSControlFiller.IsEmployeeActive(respEmployee_ID);
				string employeeDisplayedNameByEmployeeID = instance.DSControlFiller.GetEmployeeDisplayedNameByEmployeeID(respEmployee_ID);
				// With the automatic-activation setting on, the switch happens without asking, or
				// a warning appears if that employee is not active.
				if ((bool)new OpusSetting().GetSetting((int)SettingGroup.Scheduler, (byte)PlannerSettings.AutomaticallyActivate, SettingType.Application))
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
					// For a V8 customer change no question is asked, so the answer stays No and no
					// switch happens.
					if (!e.V8CustomerChange)
					{
						string text = string.Format(Properties.Resources.frmScheduler_msgActivateProvider_Text, employeeDisplayedNameByEmployeeID);
						answer = UserMessage.ShowQuestion(frm, text);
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

	private void cmdRepeatWeek(object sender, EventArgs e)
	{
		bool switchedView = false;
		// Resource view is switched to column view while items are collected, and restored at the
		// end.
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
				// Only saved entries (ID above 0) belonging to the active employee are collected;
				// pre-blocks and timeslots must also have been created in work-schedule mode.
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
		// The dialog is modal, so the schema and period info below are reloaded only after it
		// closes.
		new frmBookingDuration(arrayList, _objUI, frmScheduler.chkViewAllMyWorkHours.Checked).ShowDialog();
		LoadSchemaBatch();
		SetLastWorkPeriodInfo();
		if (switchedView)
		{
			frmScheduler.SchedulerView = eSchedulerView.Resource;
		}
	}
}
