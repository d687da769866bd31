/*
 * Handles the scheduler grid's events and its free-time search. Grid events first pass permission
 * checks and then open new bookings or working periods, delete or print the selected slot, and map
 * planner notes onto the grid's columns. Closing the form saves the view settings. In the search,
 * DisplaySearch either posts a broker message or opens a modal dialog. That dialog's Search event
 * runs SearchFreeBlock, which works out a start time, shifts a 7-day search window, and reuses or
 * fetches 14 days of data before calling objUI.SearchFreeBlock. When toolStripButtonSearch.Tag
 * equals "movement", a found slot is booked by moving the selected booking there as a
 * drag-from-outside drop. Shared state includes _selectedTimeSlot, _appGrid.SearchBooking, and
 * _searchFromDate/_searchToDate.
 */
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
	public partial class SchedulerUI : BaseUI
	{
		#region **** Event handlers for grid events
		/// <summary>
		/// Cancels a resize when the user lacks Change permission for the slot's entity. A failed
		/// permission check cancels without any message. A booking is also refused, with a warning,
		/// when it is virtual or has more than one period. Any other slot type passes through
		/// without changes.
		/// </summary>
		private void BeforeResizeBooking(object sender,OpusAppDragEventArgs e)
		{
			if(e.TimeSlot is Booking)
			{
				//Check user acccess
				if(!OpusGlobal.Instance().Permission.HasAccess(Entity.Appointment, Permission.Change))
				{
					e.Cancel = true;
					return;
				}
				Booking booking = (Booking)e.TimeSlot;
                if (booking.Virtual)
                {
                    //Not allowed to resize personal bookings
                    UserMessage.ShowWarning(frmScheduler, _resResizePersonalBookingError);
                    e.Cancel = true;
                    return;
                }
				if (booking.Periods.Count > 1)
				{
					//Not allowed to resize junctions
					UserMessage.ShowWarning(frmScheduler, _resResizeCommonBookingError);
					e.Cancel = true;
					return;
				}
			}
			else if(e.TimeSlot is WorkingHour)
			{
				//Check user acccess
				if(!OpusGlobal.Instance().Permission.HasAccess(Entity.WorkingTime, Permission.Change))
				{
					e.Cancel = true;
					return;
				}
			}
		}
		private void BookingResizing(object sender,OpusAppDragEventArgs e)
		{
		}



		/// <summary>
		/// Eg to check on DataRow column, handles the case where the column is null
		/// </summary>
		private bool IsTrue(DataRow row,string columnName)
		{
			// A non-null value must be a boxed bool, or the cast throws InvalidCastException.
			if(row.IsNull(columnName))
				return false;
			return (bool)row[columnName];
		}

		private void DoubleClickVirtualBooking(object sender, OpusAppEventArgs e)
		{
            // Only shows information; the virtual booking is not opened or changed.
            UserMessage.ShowInformation(frmScheduler, "You can not edit the text in this appointment from the personal appointmentbook!\nPlease edit the text in the appointment from its resource instead!");
		}

		#endregion

		#region **** Event handlers for form events

		/// <summary>
		/// Checks if the new column count is too much for the grid and shows a warning in that case.
		/// </summary>
		/// <returns></returns>
		private bool ValidateColumnCount()
		{
			// With no UI data or resource list there is nothing to count, so the change is
			// allowed.
			if( objUI == null || objUI.resources == null )
				return true;
			int resourceCount = objUI.resources.Count;
			
			// The grid's total column count is days times resources. For example, 30 days × 20
			// resources = 600 passes, but 30 × 21 = 630 shows the warning and returns false.
			if (_noOfDaysVisible * resourceCount > 600)
			{
				UserMessage.ShowWarning(Properties.Resources.frmScheduler_TotalColumnCountExceeded);
				return false;
			}
			return true;
		}


		private void Form_Activated(object sender, System.EventArgs e)
		{
			try
			{		
				_activatedFormFirstTime = true;
			}
			catch(Exception ex)
			{
				HandleError(ex);
			}
		}



		private void PopulatePlannerNotes()
		{
			// Every column is cleared first, so a column with no matching note row ends up with ID
			// 0 and an empty note.
			foreach(Column column in _appGrid.Columns)
			{
				column.PlannerNoteID = 0;
				column.PlannerNote = "";
			}
			if(objUI.dsPlannerNote != null)
			{
				// Each note row is tested against every column, and a later matching row
				// overwrites an earlier one on the same column. A row with no Resource_ID belongs
				// to virtual-resource columns on the same date. Any other row needs both the date
				// and the resource ID to match. A DBNull Note becomes an empty string.
				foreach(DataRow row in objUI.dsPlannerNote.Tables["PlannerNote"].Rows)
				{
					foreach(Column column in _appGrid.Columns)
					{
						if(row["Resource_ID"] == System.DBNull.Value)
						{
							if(TimeSlots.CompareDate((System.DateTime)row["PlannerDate"],column.Date) &&
								column.Resource.Virtual)
							{
								column.PlannerNoteID = (int)row["PlannerNoteID"];
								if(row["Note"] == System.DBNull.Value)
									column.PlannerNote = "";
								else
									column.PlannerNote = row["Note"].ToString();
							}
						}
						else if(TimeSlots.CompareDate((System.DateTime)row["PlannerDate"],column.Date) &&
							(int)row["Resource_ID"] == column.Resource.ID)
						{
							column.PlannerNoteID = (int)row["PlannerNoteID"];
							if(row["Note"] == System.DBNull.Value)
								column.PlannerNote = "";
							else
								column.PlannerNote = row["Note"].ToString();
						}
					}
				}
			}
		}

		#endregion

		#region **** Event handlers for menu/button events




		#endregion
		#region **** Event handlers for popup menu events





		#endregion

		private void Form_Closed(object sender, System.EventArgs e)
		{
			// Row limits are stored in minutes, taken from ToMinutes.
			_objUI.groupSettings[PlannerSettings.MinRow].Value = _appGrid.MinRow.ToMinutes;
			_objUI.groupSettings[PlannerSettings.MaxRow].Value = _appGrid.MaxRow.ToMinutes;

			if (_showNoOfDaysButton != null)
			{
				// _showNoOfDaysButton holds the Name of a day-count toolbar button (set in
				// ChangeNoOfDays), so this setting stores a button name, not a number. It is
				// written only when a button was chosen.
				_objUI.groupSettings[PlannerSettings.DefaultDays].Value = _showNoOfDaysButton;
			}

			_objUI.groupSettings[PlannerSettings.LastUsedPlanner].Value = _objUI.plannerID;

			_objUI.groupSettings[PlannerSettings.DisplayTimeLine].Value = _appGrid.DisplayTimeLine;
			
			_objUI.SaveSchedulerSettings();

			if (timer != null)
			{
				// Detaches RefreshForm from the timer so later ticks no longer refresh this form.
				timer.Tick -= new EventHandler(RefreshForm);
			}
		}

		/// <summary>
		/// Scans the visible columns for one on selectedTimeSlot's date. When the slot has a
		/// positive resource ID, the column's resource must match, and the grid scrolls to it.
		/// Otherwise the first non-employee column on that date is taken. On a match, a search
		/// booking built from the slot, PrideString and the category is placed on the grid, and the
		/// method returns true. If nothing matches but the slot's resource appears in the current
		/// view, the view moves to the slot's date and the scan repeats, up to 100 rounds.
		/// Exceptions go to HandleError and return false.
		/// </summary>
		public bool ShowSearchFreeBookings(TimeSlot selectedTimeSlot, string PrideString, Guid BookingCategoryGUID)
		{
			try
			{
				bool found = false;
				bool _moveableDateFound = false;
				for (int counter = 0; !found && counter < 100; counter++)
				{		
					for (int i = 0; !found && i < _appGrid.Columns.Count; i++)
					{
						if (found)
						{
							break;
						}

						Column column = _appGrid.Columns[i];
						if (column.IsEmployee)
						{
							continue;
						}
						if (selectedTimeSlot.Resource.ID == column.Resource.ID)
						{
							// This records that the resource is visible in the current view on any
							// date. It is the only condition that allows shifting the view and
							// retrying.
							_moveableDateFound = true;
						}
						if (TimeSlots.CompareDate(column.Date, selectedTimeSlot.Date))
						{
							if (selectedTimeSlot.Resource.ID > 0)
							{
								if (selectedTimeSlot.Resource.ID != column.Resource.ID)
								{
									continue;
								}
								found = true;
								selectedTimeSlot.Resource = column.Resource;
								selectedTimeSlot.Col = column.Col;
								_appGrid.SearchBooking = new Booking(selectedTimeSlot, PrideString, BookingCategoryGUID);
								_appGrid.GoToTimeSlot(selectedTimeSlot);
								_appGrid.Refresh();
								return true;
							}
							// A resource ID of 0 or below accepts any resource column on that
							// date, without calling GoToTimeSlot.
							found = true;
							selectedTimeSlot.Resource = column.Resource;
							selectedTimeSlot.Col = column.Col;
							_appGrid.SearchBooking = new Booking(selectedTimeSlot, PrideString, BookingCategoryGUID);
							_appGrid.Refresh();
							return true;
						}
					}
					// Gives up at once when the resource never appeared in the view. This avoids
					// moving the view when no column could ever match.
					if (!found & _moveableDateFound)
					{
						ChangeDate(selectedTimeSlot.Date, false, false);
					}
					else
					{
						return false;
					}
				}
				return false;
			}
			catch (Exception ex)
			{
				HandleError(ex);
				return false;
			}
		}

		private void ChangeNoOfDays(ToolStripButton tbButton)
		{
			ToolStripButton tb = null;
			// Works like a radio group: the other ToolStripButtons in toolStripDays are unchecked.
			// Clicking the already checked button just applies its day count again. The exact type
			// check means subclasses of ToolStripButton are left checked.
			if(tbButton.Checked == false)//Change
			{
				//Uncheck the others
				foreach (ToolStripItem item in frmScheduler.toolStripDays.Items)
				{
					if (item.GetType() == typeof(System.Windows.Forms.ToolStripButton) && item != tbButton)
					{
						((System.Windows.Forms.ToolStripButton)item).Checked = false;
					}
				}
				tb = tbButton;
			}
			else//Don't allow user to unclick currently selected day choice, just open it again
			{
				tb = tbButton;
			}
			_workWeek = false;
            // In ResourceWeekView the choice is not remembered, so Form_Closed saves the last
            // button chosen in another view.
            if(frmScheduler.SchedulerView != eSchedulerView.ResourceWeekView)
            {
                _showNoOfDaysButton = tb.Name;
            }
            // Button names map to visible day counts, and an unknown name leaves _noOfDaysVisible
            // unchanged. The week button reads the count from the WorkWeekDefaultDays setting
            // through Int16.Parse, which throws FormatException on a non-numeric value.
            switch(tb.Name)
			{
				case "toolStripButton5day":
					_noOfDaysVisible = 5;
					break;
				case "toolStripButtonWeek":
					_workWeek = true;
                    _noOfDaysVisible = Int16.Parse(objUI.groupSettings[PlannerSettings.WorkWeekDefaultDays].ValueToString());
					break;
				case "toolStripButton7day":
					_noOfDaysVisible = 7;
					break;
				case "toolStripButton1day":
					_noOfDaysVisible = 1;
					break;
				case "toolStripButton2day":
					_noOfDaysVisible = 2;
					break;
				case "toolStripButton3day":
					_noOfDaysVisible = 3;
					break;
				case "toolStripButton4day":
					_noOfDaysVisible = 4;
					break;
				case "toolStripButton6day":
					_noOfDaysVisible = 6;
					break;
				case "toolStripButton8day":
					_noOfDaysVisible = 8;
					break;
				case "toolStripButton9day":
					_noOfDaysVisible = 9;
					break;
				case "toolStripButton10day":
					_noOfDaysVisible = 10;
					break;
				case "toolStripButton20day":
					_noOfDaysVisible = 20;
					break;
				case "toolStripButton30day":
					_noOfDaysVisible = 30;
					break;
			}
			// In work-week mode, stepping a single day forward or back is disabled.
			if(_workWeek)
			{
				frmScheduler.toolStripButtonNextDay.Enabled = false;
				frmScheduler.toolStripButtonPrevDay.Enabled = false;
			}
			else
			{
				frmScheduler.toolStripButtonNextDay.Enabled = true;
				frmScheduler.toolStripButtonPrevDay.Enabled = true;
			}
			// The view is rebuilt only when a selection exists, starting from the date of the
			// column under the selection start. With no initialized selection, only the stored day
			// count changes here.
			if(_appGrid.SelStartCell.Initialized)
			{
				ChangeDate(_appGrid.Columns[_appGrid.SelStartCell.Col].Date,false,false);
				_appGrid.ResetBlocking();
				_appGrid.Refresh();
			}
		}

		private void OpenPlannerNote(object sender,OpusAppMouseEventArgs e)
		{
			// The notes are reloaded for the display range widened by one month on each side, for
			// the active employee. This happens before PopulatePlannerNotes so that a note just
			// created or edited shows with its new ID and text.
			_objUI.OpenPlannerNote(e.Column.PlannerNoteID,e.Column.Date,e.Column.Resource);
			_objUI.GetBookingPlannerNoteDynamic(_objUI.displayFromDate.AddMonths(-1),_objUI.displayToDate.AddMonths(1),OpusGlobal.Instance().ActiveEmployee.ActorID);
			PopulatePlannerNotes();
			_appGrid.Invalidate();
		}

		private void BookingTextEditCompleted(object sender, OpusAppEventArgs e)
		{
			Booking booking = (Booking)e.TimeSlot;
			Cursor.Current = Cursors.WaitCursor;
			// SaveBooking takes a list, so the single edited booking is wrapped in an ArrayList.
			// The wait cursor covers both the save and the reload of bookings.
			ArrayList al = new ArrayList();
			al.Add(booking);

			objUI.SaveBooking(frmScheduler, al, null, false, false, false, _objUI.dsSchedulerBooking, true, true, false, false); 
		
			PopulateBookings(true,true,false);
			Cursor.Current = Cursors.Default;
		}

		private void DeleteBooking(object sender, System.EventArgs e)
		{
			// Casts _selectedTimeSlot to Booking. Afterwards the selection and blocking are
			// cleared so no stale reference to the deleted booking remains on the grid.
			objUI.DeleteBooking(frmScheduler, (Booking)_selectedTimeSlot, _objUI.dsSchedulerBooking, false);
			_selectedTimeSlot = null;
			_appGrid.UnSelectBooking();
			_appGrid.ResetBlocking();
		}

		private void SwitchPlanner_Click(object sender, System.EventArgs e)
		{
			// Swaps the current and last planner IDs, so repeated clicks toggle between two
			// planners. For example, current 5 and last 8 become current 8 and last 5. A last ID
			// of 0, or one equal to the current planner, does nothing.
			if(_lastPlannerID != 0 && _lastPlannerID != _objUI.plannerID)
			{
				int oldPlanner = _objUI.plannerID;
				_objUI.plannerID = _lastPlannerID;
				_lastPlannerID = oldPlanner;
				SetPlanner();
			}
		}

		private void DeletePreblock_Click(object sender, System.EventArgs e)
		{
			objUI.DeletePreblock(frmScheduler, (PreBlock)_selectedTimeSlot);
			_selectedTimeSlot = null;
			_appGrid.UnSelectBooking();
			_appGrid.ResetBlocking();
		}

		private void DeletePreblockSerie_Click(object sender, System.EventArgs e)
		{
			objUI.DeletePreblockSerie(frmScheduler, (PreBlock)_selectedTimeSlot);
			_selectedTimeSlot = null;
			_appGrid.UnSelectBooking();
			_appGrid.ResetBlocking();
			// Unlike single deletions, removing a series repopulates all bookings, because many
			// slots can change at once.
			PopulateBookings(true,true,true);
		}

		private void GridSelectionChanged(object sender,OpusAppGridEventArgs e)
		{
			// Acts only when the grid asks for a new booking. In ResourceWeekView it opens a
			// working period, returning silently without WorkingTime Change permission. The
			// virtual calendar (resource ID 0) always passes false for the recall checkbox.
			if(e.OpenNewBooking)
			{

				if(frmScheduler.SchedulerView == eSchedulerView.ResourceWeekView) //Schemalagd personals tid
					//Open new working period
				{
					//Check user acccess
					if(!OpusGlobal.Instance().Permission.HasAccess(Entity.WorkingTime, Permission.Change))
						return;
					if(e.StartCell.Resource.ID == 0) //virtual calendar
					{
						NewWorkPeriod(false);
					}
					else
					{
						NewWorkPeriod(frmScheduler.chkAcceptRecall.Checked);
					}
				}
				else
				{
					OpenNewBooking(sender);
				}
			}
		}

		private void DoubleClickInGridArea(object sender,OpusAppGridEventArgs e)
		{
            // Ignored for users with an anonymized timebook. Only a selection whose start and end
            // cells share one row opens a working period or a booking.
            if (OpusGlobal.Instance().ActiveUser.AnonymizedTimebook) return;
			Cell startCell = e.StartCell;
			if(e.EndCell.Row == startCell.Row)
			{
				if(frmScheduler.SchedulerView == eSchedulerView.ResourceWeekView)//Schemalagd personals tid
					//Open new working period
				{
					NewWorkPeriod(frmScheduler.chkAcceptRecall.Checked);
				}
				else
				{
					OpenNewBooking(sender);
				}
			}
		}

		/// <summary>
		/// In movement mode, ShowSearchFreeBookings finds a slot, and the dragged booking is then
		/// dropped there through DragOutsideCompleted. In other modes a modal frmBooking opens
		/// instead. When ShowSearchFreeBookings returns false, control falls through to RefreshForm
		/// and true is returned. Only an exception returns false.
		/// </summary>
		public bool BookSearchFreeBookings(TimeSlot selectedTimeSlot, string PrideString, Guid BookingCategoryGUID)
		{
			try
			{
				if (frmScheduler.toolStripButtonSearch.Tag == "movement")
				{
					if (ShowSearchFreeBookings(selectedTimeSlot, PrideString, BookingCategoryGUID) == true)
					{
						// The target row is the search booking's RowStart divided by RowTime (cast
						// to int) times 5. For example, if RowTime is 3, then RowStart 540 / 15 =
						// row 36.
						_appGrid._dragFromOutsideEventArgs.DroppedOnCell = _appGrid.GetCell(_appGrid.SearchBooking.Col, _appGrid.SearchBooking.RowStart / ((int)_appGrid.RowTime * 5));
						_appGrid._dragFromOutsideEventArgs.DroppedTimeSlot.Date = DateTime.Now;

						int firstPeriodRowStart = Int32.MaxValue;
						foreach (Period p in ((Booking)_appGrid._dragFromOutsideEventArgs.DroppedTimeSlot).Periods)
						{
							// Get first period's row start
							firstPeriodRowStart = Math.Min(firstPeriodRowStart, p.RowStart);
						}
						// FiveMinRow * 5 puts the target cell in RowStart's units. The offset is
						// measured from the earliest period. For example, a cell at FiveMinRow 108
						// gives 540; with a first period at 480 the offset is 60, so a 480–510
						// period becomes 540–570 and the gaps between periods are kept.
						int timeOffset = (_appGrid._dragFromOutsideEventArgs.DroppedOnCell.FiveMinRow * 5) - firstPeriodRowStart;

						// Adjust the start and end of the periods so that the dropped booking don't drop on the 
						// position taken by the original booking
						foreach (Period p in ((Booking)_appGrid._dragFromOutsideEventArgs.DroppedTimeSlot).Periods)
						{
							// Move all periods the same amount of time
							p.RowStart = p.RowStart + timeOffset;
							p.RowEnd = p.RowEnd + timeOffset;
						}
						DragOutsideCompleted(_appGrid, _appGrid._dragFromOutsideEventArgs);
						return true;
					}
				}
				else
				{
					frmBooking f = new frmBooking(_objUI, this, selectedTimeSlot, PrideString, BookingCategoryGUID);
					f.ShowDialog();
				}
			}
			catch (Exception ex)
			{
				HandleError(ex);
				return false;
			}
			RefreshForm(this, new EventArgs());
			return true;
		}

		private bool frmSearch_BookSearchedTime(object sender)
		{
			try
			{
				// Same drop sequence as BookSearchFreeBookings, but it relies on
				// _appGrid.SearchBooking already being set by an earlier search. Outside movement
				// mode, the result of OpenNewBooking is returned.
				if (frmScheduler.toolStripButtonSearch.Tag == "movement")
				{
					_appGrid._dragFromOutsideEventArgs.DroppedOnCell = _appGrid.GetCell(_appGrid.SearchBooking.Col, _appGrid.SearchBooking.RowStart / ((int)_appGrid.RowTime * 5));
					_appGrid._dragFromOutsideEventArgs.DroppedTimeSlot.Date = DateTime.Now;

					int firstPeriodRowStart = Int32.MaxValue;
					foreach (Period p in ((Booking)_appGrid._dragFromOutsideEventArgs.DroppedTimeSlot).Periods)
					{
						// Get first period's row start
						firstPeriodRowStart = Math.Min(firstPeriodRowStart, p.RowStart);
					}
					int timeOffset = (_appGrid._dragFromOutsideEventArgs.DroppedOnCell.FiveMinRow * 5) - firstPeriodRowStart;

					// Adjust the start and end of the periods so that the dropped booking don't drop on the 
					// position taken by the original booking
					foreach (Period p in ((Booking)_appGrid._dragFromOutsideEventArgs.DroppedTimeSlot).Periods)
					{
						// Move all periods the same amount of time
						p.RowStart = p.RowStart + timeOffset;
						p.RowEnd = p.RowEnd + timeOffset;
					}
					DragOutsideCompleted(_appGrid, _appGrid._dragFromOutsideEventArgs);
					return true;
				}
				else
				{
					return OpenNewBooking(sender);
				}
			}
			catch (Exception ex)
			{
				HandleError(ex);
				return false;
			}
		}

		/// <summary>
		/// eg. when the user entered search criterias and clicked on the forward or backward button
		/// </summary>
		private bool SearchFreeBlock(object sender, OpusSearchBookingEventArgs e)
		{
			// LoopCounter 0 marks a new search. The window dates are reset to default(DateTime) so
			// they are rebuilt from the visible columns further down. The counter is incremented
			// on every call and passed on to objUI.SearchFreeBlock.
			if (e.LoopCounter == 0)
			{
				_searchFromDate = new DateTime();
				_searchToDate = new DateTime();
			}
			e.LoopCounter++;

		
			//e1481 Search forward=0- backward, =1 forward
			byte searchFW = 0;
			searchFW = e.SearchForward;

			// The start point is taken in this order: the current search booking, then the grid
			// selection, then the selected time slot, and finally the current time.
			DateTime searchDate = DateTime.Now;
			int duration = e.Duration;

			// If a search booking is set, search from that booking
			Booking searchBooking = _appGrid.SearchBooking;
			if (searchBooking != null)
			{
				if (searchFW == 1)
				{
					// Move search starting point
					if(e.BrowseMinutes == Int32.MaxValue)
						searchDate = searchBooking.Date.Date.AddDays(1);
					else
						searchDate = searchBooking.Date.AddMinutes(e.BrowseMinutes);
				}
				else
				{
					if(e.BrowseMinutes == Int32.MaxValue)
						searchDate = searchBooking.Date.Date;
					else
						searchDate = searchBooking.Date.AddMinutes(searchBooking.Duration - e.BrowseMinutes);
				}

			}
			else if (_appGrid.SelEndCell.Initialized)
			{
				if (searchFW == 1)
				{
					DateTime cellDate = _appGrid.Columns[_appGrid.SelEndCell.Col].Date;
					byte hour =  (byte)_appGrid.SelEndCell.Hour;
					byte minute = (byte)_appGrid.SelEndCell.Minute;
					// A multi-row selection starts the forward search just after the end cell. For
					// example, an end cell at 9:45 with TimeUnit 3 gives 45 + 15 = 60, which
					// carries to 10:00. A single-row selection starts at the end cell's own time.
					if(_appGrid.SelEndCell.Row != _appGrid.SelStartCell.Row)
					{
						hour = (byte)(_appGrid.SelEndCell.Hour);
						minute = (byte)(_appGrid.SelEndCell.Minute + (byte)(5 * (byte)_appGrid.SelEndCell.TimeUnit));
						while(minute >= 60)
						{
							hour++;
							minute -= 60;
						}
					}

					searchDate = new DateTime(cellDate.Year, cellDate.Month, cellDate.Day, hour,minute, 0);
				}
				else //Backwords search
				{
					DateTime cellDate = _appGrid.Columns[_appGrid.SelStartCell.Col].Date;
					searchDate = new DateTime(cellDate.Year, cellDate.Month, cellDate.Day, _appGrid.SelStartCell.Hour, _appGrid.SelStartCell.Minute, 0);
				}
			}
			else if (_selectedTimeSlot != null)
			{
				// Move search starting point
				if (searchFW == 1)
				{
					searchDate = _selectedTimeSlot.Date.AddMinutes(e.BrowseMinutes);
				}
				else
				{
					searchDate = _selectedTimeSlot.Date.AddMinutes(_selectedTimeSlot.Duration - e.BrowseMinutes);
				}
			}
			else //Remove seconds for the current time when searching free time
			{
				// Forward rounds up to the next full hour and backward truncates to the current
				// hour, with seconds removed in both cases. For example, 14:23:40 becomes 15:00
				// going forward and 14:00 going backward.
				searchDate = DateTime.Now;
				if (searchFW == 1)
				{
					if (searchDate.Minute != 0)
					{
						searchDate = searchDate.AddMinutes(-searchDate.Minute);
						searchDate = searchDate.AddHours(1);
					}
					if (searchDate.Second != 0)
					{
						searchDate = searchDate.AddSeconds(-searchDate.Second);
					}
				}
				else
				{
					if (searchDate.Minute != 0)
					{
						searchDate = searchDate.AddMinutes(-searchDate.Minute);
					}
					if (searchDate.Second != 0)
					{
						searchDate = searchDate.AddSeconds(-searchDate.Second);
					}
				}
			}

			// Do search
			DateTime maxTime = new DateTime(searchDate.Year, searchDate.Month, searchDate.Day,
				_appGrid.MinRow.Hours, _appGrid.MinRow.Minutes, 0);
			// maxTime is searchDate's day at the grid's MinRow, and minTime is the same day at
			// MaxRow. Hour 24 is out of range for the DateTime constructor, so 23:59:59 stands in
			// for it.
			DateTime minTime;
			if (_appGrid.MaxRow.Hours == 24)
			{
				minTime = new DateTime(searchDate.Year, searchDate.Month, searchDate.Day, 23, 59, 59);
			}
			else
			{
				minTime = new DateTime(searchDate.Year, searchDate.Month, searchDate.Day,
					_appGrid.MaxRow.Hours, _appGrid.MaxRow.Minutes, 0);
			}
	
			// A fresh window runs from the first column's date at maxTime's time to the last
			// column's date at minTime's time. Afterwards, once searchDate passes the window edge
			// in the search direction, the window moves by 7 days. Only one step is taken per
			// call; for example, Mon 08:00–Fri 17:00 becomes the next Mon–Fri.
			if (_searchFromDate == new DateTime() && _searchToDate == new DateTime())
			{
                _searchFromDate = new DateTime(_appGrid.Columns[0].Date.Year, _appGrid.Columns[0].Date.Month, _appGrid.Columns[0].Date.Day,
					maxTime.Hour, maxTime.Minute, 0);
                _searchToDate = new DateTime(_appGrid.Columns[_appGrid.Columns.Count - 1].Date.Year, _appGrid.Columns[_appGrid.Columns.Count - 1].Date.Month, _appGrid.Columns[_appGrid.Columns.Count - 1].Date.Day,
					minTime.Hour, minTime.Minute, 0);
			}
			else
			{
				if (searchFW == 1 && DateTime.Compare(searchDate, _searchToDate) > 0)
				{
					_searchFromDate = _searchFromDate.AddDays(7);
					_searchToDate = _searchToDate.AddDays(7);
				}
				if (searchFW == 0 && DateTime.Compare(searchDate, _searchFromDate) < 0)
				{
					_searchToDate = _searchToDate.AddDays(-7);
					_searchFromDate = _searchFromDate.AddDays(-7);
				}
			}


			DataSet dsFreeSearch;
			Booking foundBooking;
			if (searchFW == 0)
			{
				// Cached data is reused only when the employee and resource selections match, and
				// searchDate lies at least a day inside the cached range on the side the search
				// moves toward. Otherwise 14 days next to searchDate are fetched. The search
				// bounds are then taken from objUI.SearchStartDate (backward) or
				// objUI.SearchEndDate (forward).
				if (objUI.SearchDS != null)
				{
					if (searchDate.Ticks >= objUI.SearchStartDate.AddDays(1).Ticks && searchDate.Ticks <= objUI.SearchEndDate.Ticks && e.Employees == objUI.SearchEmployees && e.Resources == objUI.SearchResources)
					{
						dsFreeSearch = objUI.SearchDS;
					}
					else
					{
						dsFreeSearch = objUI.GetDataForSearchFreeBooking(searchDate.AddDays(-14), searchDate, -1, e.Employees, e.Resources);
					}
				}
				else
				{
					// With no cache, a backward search fetches the 14 days before searchDate.
					dsFreeSearch = objUI.GetDataForSearchFreeBooking(searchDate.AddDays(-14), searchDate, -1, e.Employees, e.Resources);
				}
				foundBooking = objUI.SearchFreeBlock(frmScheduler, searchFW, objUI.SearchStartDate, searchDate, duration, e.Employees, e.Resources, e.LoopCounter, e.Recall, e.Pride, dsFreeSearch, false, e.Businesses, "", "",false);
			}
			else
			{
				if (objUI.SearchDS != null)
				{
					if (searchDate.Ticks >= objUI.SearchStartDate.Ticks && searchDate.Ticks <= objUI.SearchEndDate.AddDays(-1).Ticks && e.Employees == objUI.SearchEmployees && e.Resources == objUI.SearchResources)
					{
						dsFreeSearch = objUI.SearchDS;
					}
					else
					{
						// With no usable cache, a forward search fetches the 14 days from
						// searchDate onward.
						dsFreeSearch = objUI.GetDataForSearchFreeBooking(searchDate, searchDate.AddDays(14), -1, e.Employees, e.Resources);
					}
				}
				else
				{
					dsFreeSearch = objUI.GetDataForSearchFreeBooking(searchDate, searchDate.AddDays(14), -1, e.Employees, e.Resources);
				}
				foundBooking = objUI.SearchFreeBlock(frmScheduler, searchFW, searchDate, objUI.SearchEndDate, duration, e.Employees, e.Resources, e.LoopCounter, e.Recall, e.Pride, dsFreeSearch, false, e.Businesses, "", "", false);
			}
			// The selection and blocking are cleared before returning. The result is true only
			// when objUI.SearchFreeBlock returned a booking.
			_appGrid.ResetBlocking();
			_appGrid.UnSelectBooking();
			_appGrid.Refresh();
			if (foundBooking == null)
			{
				return false;
			}

			return true;
		}

		private void DisplaySearch()
		{
			try
			{
				Booking movementBooking = null;
				// In movement mode the selected slot is the booking to move, and it is shown as
				// the search marker. The cast throws if the selection is not a Booking.
				if (frmScheduler.toolStripButtonSearch.Tag == "movement")
				{
					movementBooking = (Booking)_selectedTimeSlot;
                    _appGrid.SearchBooking = movementBooking;
				}			
				// Any earlier search dataset is disposed before a new search starts.
				if (_objUI.dsSearchAppmt != null)
				{
					_objUI.dsSearchAppmt.Dispose();
					_objUI.dsSearchAppmt = null;
				}

				//Show Simple
				if ((Control.ModifierKeys & Keys.Control) == 0)
				{
					var e = new OpenSearchFreeWorkPeriodsEventArgs();
					e.objUI = _objUI;
					e.Booking = movementBooking;
					MessageBroker.Instance().PostMessage(this, e);
				}
				else //Show extended
				{
					frmSearchBooking searchBooking = new frmSearchBooking(_objUI, movementBooking);
					searchBooking.Search += new OPUS.UI.Scheduler.UIScheduler.OpusSearchBookingEventHandler(SearchFreeBlock);
					searchBooking.BookSearchedTime +=new frmSearchBooking.OpusBookSearchedTimeDelegate(frmSearch_BookSearchedTime);
					searchBooking.ShowDialog(base.frm);
					// Removing a fresh delegate instance works because delegate removal matches on
					// target and method. The handlers are detached and the dialog disposed once
					// ShowDialog returns.
					searchBooking.Search -= new UIScheduler.OpusSearchBookingEventHandler(SearchFreeBlock);
					searchBooking.BookSearchedTime -= new frmSearchBooking.OpusBookSearchedTimeDelegate(frmSearch_BookSearchedTime);
					searchBooking.Dispose();
				}

				// Outside movement mode, the search marker is cleared after the dialog closes or
				// the message is posted.
				if (frmScheduler.toolStripButtonSearch.Tag != "movement")
				{
					_appGrid.SearchBooking = null;
					_appGrid.Refresh();
				}
			}
			catch (Exception ex)
			{
				this.HandleError(ex);
			}
		}

		/// <summary>
		/// Places a found booking on the grid in a column on its date, requiring a resource match
		/// when the booking has a resource. Without a match, the outcome depends on the date. A
		/// date inside the visible range shows the resource name and date, then stops. A date
		/// beyond the visible edge moves the view there and retries, up to 100 rounds. Otherwise
		/// the search either continues or ends with a message.
		/// </summary>
		private bool FreeAppmtBlockSearched(object sender, OpusSearchBookingEventArgs e)
		{

			try
			{
				Booking foundBooking = e.SearchBooking;
				bool found = false;	
				for (int counter = 0; !found && counter < 100; counter++)
				{		
					// j caps the inner scan at 100 columns even when the grid has more.
					for (int i = 0, j = 0; !found && i < _appGrid.Columns.Count && j < 100; i++, j++)
					{
						if (found)
						{
							break;
						}

						Column column = _appGrid.Columns[i];
						if (column.IsEmployee)
						{
							continue;
						}

						if (!TimeSlots.CompareDate(column.Date, foundBooking.Date))
						{
							continue;
						}
						if (foundBooking.Resource != null)
						{
							if(foundBooking.Resource.ID != column.Resource.ID)
								continue;
							found = true;
							foundBooking.Resource = column.Resource;
							foundBooking.Col = column.Col;
							_appGrid.SearchBooking = foundBooking;
							_appGrid.GoToTimeSlot(foundBooking);
							_appGrid.Refresh();
							break;
						}
						found = true;
						foundBooking.Resource = column.Resource;
						foundBooking.Col = column.Col;
						_appGrid.SearchBooking = foundBooking;
						_appGrid.Refresh();
					}
					if (!found)
					{
						if (e.SearchForward == 1 && DateTime.Compare(foundBooking.Date, _appGrid.Dates[_appGrid.Dates.Count - 1].Date) < 0)
						{
							string lastResource = "";
							// The resource name is looked up by Resource_ID in the
							// employee-resource list and stays empty when no row matches.
							DataRow[] rows = OpusGlobal.Instance().SchedulerWebService.GetEmployeeResourceList().Tables["EmployeeResourceList"].Select("Resource_ID = " + foundBooking.Resource.ID);
							if (rows.Length != 0)
								lastResource = rows[0]["ResourceName"].ToString();
							UserMessage.ShowInformation(String.Format(Properties.Resources.frmScheduler_FoundFreeTime, lastResource, foundBooking.Date));
							break;
						}
						if (e.SearchForward == 0 && DateTime.Compare(foundBooking.Date, _appGrid.Dates[0].Date) > 0)
						{
							string lastResource = "";
							DataRow[] rows = OpusGlobal.Instance().SchedulerWebService.GetEmployeeResourceList().Tables["lnkEmployeeResource"].Select("Resource_ID = " + foundBooking.Resource.ID);
							if (rows.Length != 0)
								lastResource = rows[0]["ResourceName"].ToString();
							UserMessage.ShowInformation(String.Format(Properties.Resources.frmScheduler_FoundFreeTime, lastResource, foundBooking.Date));
							break;
						}
						DateTime maxTime = new DateTime(_appGrid.Dates[0].Date.Year, _appGrid.Dates[0].Date.Month, _appGrid.Dates[0].Date.Day,
							_appGrid.MinRow.Hours, _appGrid.MinRow.Minutes, 0);
						DateTime minTime;
						if (_appGrid.MaxRow.Hours == 24)
						{
							minTime = new DateTime(_appGrid.Dates[_appGrid.Dates.Count - 1].Date.Year, _appGrid.Dates[_appGrid.Dates.Count - 1].Date.Month, _appGrid.Dates[_appGrid.Dates.Count - 1].Date.Day, 23, 59, 59);
						}
						else
						{
							minTime = new DateTime(_appGrid.Dates[_appGrid.Dates.Count - 1].Date.Year, _appGrid.Dates[_appGrid.Dates.Count - 1].Date.Month, _appGrid.Dates[_appGrid.Dates.Count - 1].Date.Day,
								_appGrid.MaxRow.Hours, _appGrid.MaxRow.Minutes, 0);
						}
						if (e.SearchForward == 0 && DateTime.Compare(foundBooking.Date, maxTime) < 0)
						{
							// tempSB is overwritten with foundBooking before use, so after
							// ChangeDate, SearchBooking becomes foundBooking.
							Booking tempSB = _appGrid.SearchBooking;
							tempSB = foundBooking;
							ChangeDate(foundBooking.Date, true, false);
							_appGrid.SearchBooking = tempSB;
						}
						else if (e.SearchForward == 1 && DateTime.Compare(foundBooking.Date, minTime) > 0)
						{
							Booking tempSB = _appGrid.SearchBooking;
							tempSB = foundBooking;
							ChangeDate(foundBooking.Date, false, false);
							_appGrid.SearchBooking = tempSB;
						}
						else
						{
							found = true;
							// The sender must be a Form, or the cast throws and HandleError takes
							// over.
							Form parentForm = (Form)sender;
							if (parentForm == frmScheduler)
							{
								// After 50 or more rounds the search stops with a message instead
								// of continuing.
								if (e.LoopCounter >= 50)//Stop searching because it probably already has found all open books
								{
									UserMessage.ShowInformation(parentForm, Properties.Resources.frmScheduler_msgFindMatch);
									break;
								}
								_appGrid.SearchBooking = foundBooking;
								// The search continues from foundBooking by calling
								// SearchFreeBlock again with the same arguments; that call
								// increments LoopCounter.
								SearchFreeBlock(sender, e);
							}
							else
							{
								// A sender other than the scheduler form only gets the match
								// message.
								UserMessage.ShowInformation(parentForm, Properties.Resources.frmScheduler_msgFindMatch);
							}
						}
					}
				}
				return true;
			}
			catch (Exception ex)
			{
				HandleError(ex);
				return false;
			}
		}

		private void PrintAbsentee(object sender, System.EventArgs e)
		{
			// The selected slot must be a Booking. The letter uses its date, its responsible
			// employee and its patient's actor ID, and the selection is cleared afterwards.
			objUI.PrintAbsenteeLetter(_selectedTimeSlot.Date,_selectedTimeSlot.RespEmployeeID, ((Booking)_selectedTimeSlot).Patient.ActorID);
			_selectedTimeSlot = null;
			_appGrid.UnSelectBooking();
			_appGrid.ResetBlocking();
		}

		private void EditPreDef_Click(object sender, System.EventArgs e)
		{
			// After the booking model editor closes, the models are reloaded and the insert menu
			// is rebuilt, so edits show up in the menu.
			_objUI.OpenBookingModel(frmScheduler);
			_objUI.GetBookingModelDynamic();
			IniInsertMenu();
		}
	}
}
