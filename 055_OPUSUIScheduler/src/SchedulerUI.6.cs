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
                // Virtual (personal) bookings are copies, so they are resized from their
                // resource's own book.
                if (booking.Virtual)
                {
                    //Not allowed to resize personal bookings
                    UserMessage.ShowWarning(frmScheduler, _resResizePersonalBookingError);
                    e.Cancel = true;
                    return;
                }
				// A booking with several periods spans more than one place and can't be resized as
				// a single block.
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
			// A DBNull value counts as false.
			if(row.IsNull(columnName))
				return false;
			return (bool)row[columnName];
		}

		private void DoubleClickVirtualBooking(object sender, OpusAppEventArgs e)
		{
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
			if( objUI == null || objUI.resources == null )
				return true;
			int resourceCount = objUI.resources.Count;
			
			// The grid is limited to 600 columns in total (days times resources). Example: 10 days
			// with 61 resources is 610, which is rejected.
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
			// All notes are cleared first so that deleted notes don't linger on their columns.
			foreach(Column column in _appGrid.Columns)
			{
				column.PlannerNoteID = 0;
				column.PlannerNote = "";
			}
			if(objUI.dsPlannerNote != null)
			{
				foreach(DataRow row in objUI.dsPlannerNote.Tables["PlannerNote"].Rows)
				{
					foreach(Column column in _appGrid.Columns)
					{
						// A note without a resource belongs to the virtual (personal) columns for
						// that date.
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
			// The visible hour range, the day choice, the planner and the timeline flag are stored
			// before closing so the next session opens the same way.
			_objUI.groupSettings[PlannerSettings.MinRow].Value = _appGrid.MinRow.ToMinutes;
			_objUI.groupSettings[PlannerSettings.MaxRow].Value = _appGrid.MaxRow.ToMinutes;

			if (_showNoOfDaysButton != null)
			{
				_objUI.groupSettings[PlannerSettings.DefaultDays].Value = _showNoOfDaysButton;
			}

			_objUI.groupSettings[PlannerSettings.LastUsedPlanner].Value = _objUI.plannerID;

			_objUI.groupSettings[PlannerSettings.DisplayTimeLine].Value = _appGrid.DisplayTimeLine;
			
			_objUI.SaveSchedulerSettings();

			if (timer != null)
			{
				// Unhooks the refresh timer so it doesn't tick against a closed form.
				timer.Tick -= new EventHandler(RefreshForm);
			}
		}

		public bool ShowSearchFreeBookings(TimeSlot selectedTimeSlot, string PrideString, Guid BookingCategoryGUID)
		{
			try
			{
				bool found = false;
				bool _moveableDateFound = false;
				// Each outer pass checks the visible columns and, if the resource exists in view
				// but not on that date, moves the view to the date and tries again. The 100 passes
				// bound the loop if the date never shows up.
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
							_moveableDateFound = true;
						}
						if (TimeSlots.CompareDate(column.Date, selectedTimeSlot.Date))
						{
							// A positive resource ID needs a column of that same resource and
							// scrolls to the slot. Zero or a negative ID accepts the first
							// non-employee column on that date.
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
							found = true;
							selectedTimeSlot.Resource = column.Resource;
							selectedTimeSlot.Col = column.Col;
							_appGrid.SearchBooking = new Booking(selectedTimeSlot, PrideString, BookingCategoryGUID);
							_appGrid.Refresh();
							return true;
						}
					}
					// The view is only moved when the slot's resource appears among the visible
					// columns; otherwise the search gives up at once instead of paging the view.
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
            // The resource week view doesn't record its day choice, so the number of days saved on
            // close stays the one chosen in another view.
            if(frmScheduler.SchedulerView != eSchedulerView.ResourceWeekView)
            {
                _showNoOfDaysButton = tb.Name;
            }
            switch(tb.Name)
			{
				case "toolStripButton5day":
					_noOfDaysVisible = 5;
					break;
				case "toolStripButtonWeek":
					_workWeek = true;
                    // The work week length comes from group settings; Int16.Parse throws if the
                    // setting isn't numeric.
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
			// A work week is tied to its week, so stepping one day back or forward is disabled.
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
			// The new day count is applied only when there is a selected start cell; the view
			// reloads from that cell's date.
			if(_appGrid.SelStartCell.Initialized)
			{
				ChangeDate(_appGrid.Columns[_appGrid.SelStartCell.Col].Date,false,false);
				_appGrid.ResetBlocking();
				_appGrid.Refresh();
			}
		}

		private void OpenPlannerNote(object sender,OpusAppMouseEventArgs e)
		{
			_objUI.OpenPlannerNote(e.Column.PlannerNoteID,e.Column.Date,e.Column.Resource);
			// Reloads notes for one month on each side of the displayed range, matching what the
			// view may show.
			_objUI.GetBookingPlannerNoteDynamic(_objUI.displayFromDate.AddMonths(-1),_objUI.displayToDate.AddMonths(1),OpusGlobal.Instance().ActiveEmployee.ActorID);
			PopulatePlannerNotes();
			_appGrid.Invalidate();
		}

		private void BookingTextEditCompleted(object sender, OpusAppEventArgs e)
		{
			Booking booking = (Booking)e.TimeSlot;
			Cursor.Current = Cursors.WaitCursor;
			ArrayList al = new ArrayList();
			al.Add(booking);

			// Saves only this booking, then reloads the bookings so the grid shows the stored
			// text.
			objUI.SaveBooking(frmScheduler, al, null, false, false, false, _objUI.dsSchedulerBooking, true, true, false, false); 
		
			PopulateBookings(true,true,false);
			Cursor.Current = Cursors.Default;
		}

		private void DeleteBooking(object sender, System.EventArgs e)
		{
			// After deleting, the selection and blocking are cleared so no menu acts on the
			// removed slot.
			objUI.DeleteBooking(frmScheduler, (Booking)_selectedTimeSlot, _objUI.dsSchedulerBooking, false);
			_selectedTimeSlot = null;
			_appGrid.UnSelectBooking();
			_appGrid.ResetBlocking();
		}

		private void SwitchPlanner_Click(object sender, System.EventArgs e)
		{
			// Swaps the current and previous planner so a repeated click toggles between them. A
			// zero ID means no previous planner exists.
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
			// Removing a whole series touches many dates, so the bookings are reloaded.
			PopulateBookings(true,true,true);
		}
	}
}
