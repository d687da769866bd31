/*
 * Handles the scheduler grid's mouse, toolbar and search events: resizing checks, opening new
 * bookings or work periods, visible-day changes, planner notes, deletions and the free-time
 * search. The search flow runs DisplaySearch, which opens the search dialog or posts a search
 * message, then SearchFreeBlock, which finds a start time and a cached or newly fetched data set.
 * FreeAppmtBlockSearched then places the found block on the grid, changing the displayed dates
 * when needed, and ShowSearchFreeBookings does the same for a slot given from outside. In
 * "movement" mode the booking being moved is dropped onto the found cell through
 * DragOutsideCompleted. The methods share the grid's SearchBooking, the selected time slot and the
 * search date window fields.
 */
using System;
using System.Collections;
using System.Data;
using OPUS.BusinessLogic.EventArg.OpenView;
using System.Windows.Forms;
using Infragistics.UltraChart.Resources.Appearance;
using Infragistics.Win;
using log4net;
using OPUS.BusinessEntities.SchedulerService;
using OPUS.BusinessLogic.Common.Exceptions;
using OPUS.BusinessLogic.Coordinators;
using OPUS.Data.Main;
using OPUS.Global;
using OPUS.Main;
using OPUS.UI.General;
using OPUS.UI.Scheduler.Data_Set_Files;
using OPUS.UI.Main;
using Slot = OPUS.BusinessEntities.SchedulerService.Slot;
using Column = OPUS.UI.General.Column;
using Period = OPUS.BusinessEntities.SchedulerService.Period;
using MessageBox = System.Windows.Forms.MessageBox;
using OPUS;

namespace OPUS.UI.Scheduler
{
	public partial class SchedulerUI : BaseUI
	{
		/// <summary>
		/// Vetoes a grid resize before it starts. Bookings need write permission, must not be
		/// virtual and must have at most one period; working hours need only write permission. Any
		/// other slot type is allowed through unchanged.
		/// </summary>
		private void BeforeResizeBooking(object sender, OpusAppDragEventArgs e)
		{
			if (e.TimeSlot is Booking)
			{
				if (!OpusGlobal.Instance().Permission.HasAccess(Entity.Booking, Permission.Write))
				{
					e.Cancel = true;
					return;
				}
				Booking booking = (Booking) e.TimeSlot;

				if (booking.Virtual)
				{
					UserMessage.ShowWarning(frmScheduler, _resResizePersonalBookingError);
					e.Cancel = true;
					return;
				}

				// A booking spread over several periods is refused with a warning, because one
				// drag can only resize a single block.
				if (booking.Periods.Count > 1)
				{
					UserMessage.ShowWarning(frmScheduler, _resResizeCommonBookingError);
					e.Cancel = true;
					return;
				}
			}
			else if (e.TimeSlot is WorkingHour)
			{
				if (!OpusGlobal.Instance().Permission.HasAccess(Entity.WorkingHour, Permission.Write))
				{
					e.Cancel = true;
				}
			}
		}

		private void BookingResizing(object sender, OpusAppDragEventArgs e)
		{

		}

		private void GridSelectionChanged(object sender, OpusAppGridEventArgs e)
		{
			// Only acts when the grid asks for a new booking. In the working-hour view this
			// creates a work period if the user has write access; otherwise it opens the booking
			// form.
			if (e.OpenNewBooking)
			{
				if (frmScheduler.SchedulerView == eSchedulerView.WorkingHour)
				{
					if (OpusGlobal.Instance().Permission.HasAccess(Entity.WorkingHour, Permission.Write))
					{
						// Resource ID 0 always gets a work period without the accept-recall flag.
						// Other resources take the flag from the checkbox.
						if (e.StartCell.Resource.ID == 0)
						{
							NewWorkPeriod(false);
						}
						else
						{
							NewWorkPeriod(frmScheduler.chkAcceptRecall.Checked);
						}
					}
				}
				else
				{
					OpenNewBooking(sender);
				}
			}
		}

		private void DoubleClickInGridArea(object sender, OpusAppGridEventArgs e)
		{
			Cell cell = e.StartCell;
			// A new item is only opened when the double-click selection starts and ends on the
			// same row.
			if (e.EndCell.Row == cell.Row)
			{
				if (frmScheduler.SchedulerView == eSchedulerView.WorkingHour)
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
		/// Reads a nullable boolean column and treats DBNull as false. Any non-null value must be a
		/// bool, or the cast throws.
		/// </summary>
		private bool IsTrue(DataRow row, string columnName)
		{
			if (row.IsNull(columnName))
				return false;

			return (bool) row[columnName];
		}

		/// <summary>
		/// Virtual bookings cant be edited from the personal bookings
		/// </summary>
		private void DoubleClickVirtualBooking(object sender, OpusAppEventArgs e)
		{
			UserMessage.ShowInformation(frmScheduler, "You can not edit the text in this appointment from the personal appointmentbook!" + "\n" +
													  "Please edit the text in the appointment from its resource instead!");
		}

		/// <summary>
		/// Saves the edited booking as a one-item list, then reloads bookings so the grid shows the
		/// stored text. The wait cursor is reset afterwards.
		/// </summary>
		private void BookingTextEditCompleted(object sender, OpusAppEventArgs e)
		{
			Booking booking = (Booking) e.TimeSlot;

			Cursor.Current = Cursors.WaitCursor;
			
			ArrayList bookings = new ArrayList();
			bookings.Add(booking);
			objUI.SaveBooking(frmScheduler, bookings, null, false, false, false, _objUI.dsSchedulerBooking, true, true, false, false);
			
			PopulateBookings(true, true, false);

			Cursor.Current = Cursors.Default;
		}

		#region toolbar changing no of days

		/// <summary>
		/// Makes the clicked day-count button the only checked one, sets the number of visible
		/// days, and re-navigates to the date of the selected column. Other buttons are only
		/// unchecked when the clicked button was not already checked.
		/// </summary>
		private void ChangeNoOfDays(ToolStripButton tbButton)
		{
			ToolStripButton aTb = null;
			if (!tbButton.Checked)
			{
				foreach (ToolStripItem tButton in frmScheduler.toolStripDays.Items)
				{
					if (tButton.GetType() == typeof(ToolStripButton))
					{
						if (tButton != tbButton)
							((ToolStripButton) tButton).Checked = false;
					}
				}
				aTb = tbButton;
			}
			else
			{
				aTb = tbButton;
			}
			
			// Reset first so that only the work-week button leaves this flag set.
			_workWeek = false;

			// The chosen button is remembered only outside the working-hour view. Form_Closed
			// stores it as a setting.
			if (frmScheduler.SchedulerView != eSchedulerView.WorkingHour)
			{
				_showNoOfDaysButton = aTb.Name;
			}
			
			// A button name not listed here leaves _noOfDaysVisible at its previous value.
			switch (aTb.Name)
			{
				case "toolStripButton5day":
					_noOfDaysVisible = 5;
					break;

				case "toolStripButtonWeek":
					_workWeek = true;
					// The work-week length comes from the group setting, not a constant. A
					// non-numeric setting makes short.Parse throw.
					_noOfDaysVisible = short.Parse(objUI.groupSettings[PlannerSettings.WorkWeek].ValueToString());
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


			// Stepping one day at a time is turned off while a work week is shown.
			if (_workWeek)
			{
				frmScheduler.toolStripButtonNextDay.Enabled = false;
				frmScheduler.toolStripButtonPrevDay.Enabled = false;
			}
			else
			{
				frmScheduler.toolStripButtonNextDay.Enabled = true;
				frmScheduler.toolStripButtonPrevDay.Enabled = true;
			}

			// The grid is rebuilt only when a cell is selected. Its column date becomes the new
			// anchor, so the view keeps showing the selected day.
			if (_appGrid.SelStartCell.Initialized == true)
			{
				ChangeDate(_appGrid.Columns[_appGrid.SelStartCell.Col].Date, false, false);
				_appGrid.ResetBlocking();
				_appGrid.Refresh();
			}
		}

		#endregion

		/// <summary>
		/// Limits the grid to 600 columns, counted as visible days times resources. For example, 20
		/// days × 30 resources = 600 passes, while 10 days × 61 resources = 610 shows a warning and
		/// returns false. With no UI object or resource list it returns true.
		/// </summary>
		private bool ValidateColumnCount()
		{
			if (objUI == null || objUI.resources == null) return true;
			int noOfResources = objUI.resources.Count;
            
			if (_noOfDaysVisible * noOfResources > 600)
			{
				UserMessage.ShowWarning(Properties.Resources.frmScheduler_TotalColumnCountExceeded);
				return false;
			}
			return true;
		}

		/// <summary>
		/// Saves the grid's time range, the chosen day button, the planner and the timeline flag
		/// into group settings, then writes them. It also detaches the refresh timer handler so the
		/// closed form no longer gets ticks.
		/// </summary>
		private void Form_Closed(object sender, EventArgs e)
		{
			_objUI.groupSettings[PlannerSettings.MinimumTimeSetting].Value = _appGrid.MinRow.ToMinutes;
			_objUI.groupSettings[PlannerSettings.MaximumTimeSetting].Value = _appGrid.MaxRow.ToMinutes;
			// If no day button was chosen in this session, the stored setting is left unchanged.
			if (_showNoOfDaysButton != null)
			{
				_objUI.groupSettings[PlannerSettings.ShowNoOfDaysButton].Value = _showNoOfDaysButton;
			}

			_objUI.groupSettings[PlannerSettings.DefaultPlanner].Value = _objUI.plannerID;
			_objUI.groupSettings[PlannerSettings.DisplayTimeLine].Value = _appGrid.DisplayTimeLine;

			_objUI.SaveSchedulerSettings();

            if (timer != null)
                timer.Tick -= new EventHandler(RefreshForm);
		}

		private void Form_Activated(object sender, System.EventArgs e)
		{
			try
			{
				if (!_activatedFormFirstTime)
				{
					_activatedFormFirstTime = true;
				}
			}
			catch (Exception ex)
			{
				HandleError(ex);
			}
		}

		#region All Controls Events SchedulerUI.Controls

		/// <summary>
		/// After the booking-model editor closes, the models are reloaded and the insert menu is
		/// rebuilt so that it lists the changes.
		/// </summary>
		private void EditPreDef_Click(object sender, EventArgs e)
		{   
			_objUI.OpenBookingModel(frmScheduler);
			_objUI.GetBookingModelDynamic();

			IniInsertMenu();
		}

		/// <summary>
		/// Opens the note for the clicked column, then reloads notes for the display range widened
		/// by one month on each side. The columns are refilled and the grid is repainted.
		/// </summary>
		private void OpenPlannerNote(object sender, OpusAppMouseEventArgs e)
		{   
			_objUI.OpenPlannerNote(e.Column.PlannerNoteID, e.Column.Date, e.Column.Resource);
			_objUI.GetBookingPlannerNoteDynamic(_objUI.displayFromDate.AddMonths(-1), _objUI.displayToDate.AddMonths(1), OpusGlobal.Instance().ActiveEmployee.ActorID);
			PopulatePlannerNotes();
			
			_appGrid.Invalidate();
		}

		/// <summary>
		/// Clears every column's note, then copies each PlannerNote row onto matching columns. Rows
		/// without Resource_ID go to virtual-resource columns on the same date; other rows go to
		/// the column with the same resource and date. If several rows match one column, the last
		/// row wins, and a null Note becomes an empty string.
		/// </summary>
		private void PopulatePlannerNotes()
		{
			foreach (Column c in _appGrid.Columns)
			{
				c.PlannerNoteID = 0;
				c.PlannerNote = "";
			}

			if (objUI.dsPlannerNote != null)
			{
				foreach (DataRow row in objUI.dsPlannerNote.Tables["PlannerNote"].Rows)
				{
					foreach (Column c in _appGrid.Columns)
					{
						if (row["Resource_ID"] == DBNull.Value)
						{
							if (TimeSlots.CompareDate((DateTime) row["PlannerDate"], c.Date) && c.Resource.Virtual)
							{
								c.PlannerNoteID = (int) row["PlannerNoteID"];

								if (row["Note"] == DBNull.Value)
								{
									c.PlannerNote = "";
								}
								else
								{
									c.PlannerNote = row["Note"].ToString();
								}
							}
						}
						else
						{
							if (TimeSlots.CompareDate((DateTime) row["PlannerDate"], c.Date))
							{
								if ((int) row["Resource_ID"] == c.Resource.ID)
								{
									c.PlannerNoteID = (int) row["PlannerNoteID"];

									if (row["Note"] == DBNull.Value)
									{
										c.PlannerNote = "";
									}
									else
									{
										c.PlannerNote = row["Note"].ToString();
									}
								}
							}
						}
					}
				}
			}
		}

		/// <summary>
		/// Swaps the current and previous planner IDs, so repeated clicks toggle between the two
		/// planners. Nothing happens when there is no previous planner or it is the current one.
		/// </summary>
		private void SwitchPlanner_Click(object sender, EventArgs e)
		{
			if (_lastPlannerID != 0 && _lastPlannerID != _objUI.plannerID)
			{
				int lastID = _objUI.plannerID;
				_objUI.plannerID = _lastPlannerID;
				_lastPlannerID = lastID;
				SetPlanner();
            }
        }

        /// <summary>
        /// Starts a free-time search. In "movement" mode the selected slot is used as the booking
        /// to place and is shown as the grid's search booking. The previous search data set is
        /// disposed first, so each search fetches fresh data.
        /// </summary>
        private void DisplaySearch()
		{
			try
			{
				Booking selectedBooking = null;

				if (frmScheduler.toolStripButtonSearch.Tag == "movement")
				{
					selectedBooking = (Booking) _selectedTimeSlot;
					_appGrid.SearchBooking = selectedBooking;
				}

				if (_objUI.dsSearchAppmt != null)
				{
					_objUI.dsSearchAppmt.Dispose();
					_objUI.dsSearchAppmt = null;
				}


				// Without Ctrl the search is requested through the message broker. With Ctrl a
				// modal search dialog is opened, its handlers are attached only while it is shown,
				// and it is disposed after it closes.
				if ((ModifierKeys & Keys.Control) == 0)
				{
					OpenSearchFreeWorkPeriodsEventArgs e = new OpenSearchFreeWorkPeriodsEventArgs();
					e.objUI = _objUI;
					e.Booking = selectedBooking;
					MessageBroker.Instance().PostMessage(this, e);
				}
				else
				{
					frmSearchBooking frmSeA = new frmSearchBooking(_objUI, selectedBooking);
					frmSeA.Search += new UIScheduler.OpusSearchBookingEventHandler(SearchFreeBlock);
					frmSeA.BookSearchedTime += new frmSearchBooking.OpusBookSearchedTimeDelegate(frmSearch_BookSearchedTime);
					frmSeA.ShowDialog(base.frm);
					frmSeA.Search -= new UIScheduler.OpusSearchBookingEventHandler(SearchFreeBlock);
					frmSeA.BookSearchedTime -= new frmSearchBooking.OpusBookSearchedTimeDelegate(frmSearch_BookSearchedTime);
					frmSeA.Dispose();
				}

				// Outside movement mode the search marker is cleared once the search ends, so it
				// does not stay on the grid.
				if (frmScheduler.toolStripButtonSearch.Tag != "movement")
				{
					_appGrid.SearchBooking = null;
					_appGrid.Refresh();
				}
			}
			catch (Exception exc)
			{
				HandleError(exc);
			}
		}


		/// <summary>
		/// Shows the given slot as the grid's search booking. It scans the columns for the slot's
		/// date and, if the resource ID is positive, for the same resource; otherwise the first
		/// non-employee column with that date is used. If nothing matches but the resource does
		/// appear in the grid, it moves the view to the slot's date and tries again, up to 100
		/// times. If the resource never appears, it returns false.
		/// </summary>
		public bool ShowSearchFreeBookings(TimeSlot selectedTimeSlot, string PrideString, Guid BookingCategoryGUID)
		{
			try
			{
				bool found = false;
				bool searched = false;

				for (int foundCount = 0; !found && foundCount < 100; foundCount++)
				{
					for (int i = 0; !found && i < _appGrid.Columns.Count; i++)
					{
						if (!found)
						{
							Column c = _appGrid.Columns[i];
							if (!c.IsEmployee)
							{
								// Set for a matching resource on any date. This is what allows the
								// date change below to help.
								if (selectedTimeSlot.Resource.ID == c.Resource.ID)
								{
									searched = true;
								}

								if (TimeSlots.CompareDate(c.Date, selectedTimeSlot.Date))
								{
									if (selectedTimeSlot.Resource.ID > 0)
									{
										// A column with the right date but a different resource is
										// skipped.
										if (selectedTimeSlot.Resource.ID != c.Resource.ID)
										{
											continue;
										}

										found = true;

										selectedTimeSlot.Resource = c.Resource;
										selectedTimeSlot.Col = c.Col;
										_appGrid.SearchBooking = new Booking(selectedTimeSlot, PrideString, BookingCategoryGUID);
										_appGrid.GoToTimeSlot(selectedTimeSlot);
										_appGrid.Refresh();
										return true;
									}
									else
									{
										found = true;

										selectedTimeSlot.Resource = c.Resource;
										selectedTimeSlot.Col = c.Col;
										_appGrid.SearchBooking = new Booking(selectedTimeSlot, PrideString, BookingCategoryGUID);
										_appGrid.Refresh();
										return true;
									}
								} 
							} 
						} 
					} 

					if (!found && searched)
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

		/// <summary>
		/// Places a found free slot. In movement mode the moved booking is dropped onto it.
		/// Otherwise a booking form is opened, pre-filled with the slot, the text and the category.
		/// The form is refreshed afterwards, and the method returns false only when an exception is
		/// handled.
		/// </summary>
		public bool BookSearchFreeBookings(TimeSlot selectedTimeSlot, string PrideString, Guid BookingCategoryGUID)
		{
			try
			{
				if (frmScheduler.toolStripButtonSearch.Tag == "movement")
				{
					if (ShowSearchFreeBookings(selectedTimeSlot, PrideString, BookingCategoryGUID))
					{
                        // Converts the search booking's row start into a grid row by integer
                        // division by RowTime × 5. For example, with RowTime 2 a RowStart of 540
                        // gives row 54.
                        _appGrid._dragFromOutsideEventArgs.DroppedOnCell = _appGrid.GetCell(_appGrid.SearchBooking.Col, _appGrid.SearchBooking.RowStart / ((int)_appGrid.RowTime * 5));
                        _appGrid._dragFromOutsideEventArgs.DroppedTimeSlot.Date = DateTime.Now;
                       	// Shifts every period by the same amount so that the earliest period
                       	// starts on the drop cell and the gaps between periods stay the same. For
                       	// example, periods at 480 and 540 dropped on a cell with FiveMinRow 120
                       	// (600) move by 120, to 600 and 660.
                       	int minRowStart = int.MaxValue;
						foreach(Period period in ((Booking) _appGrid._dragFromOutsideEventArgs.DroppedTimeSlot).Periods)
							minRowStart = Math.Min(minRowStart, period.RowStart);
                        int deltaTime = _appGrid._dragFromOutsideEventArgs.DroppedOnCell.FiveMinRow * 5 - minRowStart; 
						foreach (Period period in ((Booking) _appGrid._dragFromOutsideEventArgs.DroppedTimeSlot).Periods)
						{
							period.RowStart = period.RowStart + deltaTime;
							period.RowEnd = period.RowEnd + deltaTime;
						}
                        DragOutsideCompleted(_appGrid, _appGrid._dragFromOutsideEventArgs);
                        
						return true;
					}
				}
				else
				{
					frmBooking fBo = new frmBooking(_objUI, this, selectedTimeSlot, PrideString, BookingCategoryGUID);
					fBo.ShowDialog();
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



		/// <summary>
		/// Called by the search dialog when the user books the found time. In movement mode it
		/// drops the moved booking onto the search booking's cell, shifting all periods as
		/// BookSearchFreeBookings does. Otherwise it opens a new booking.
		/// </summary>
		private bool frmSearch_BookSearchedTime(object sender)
		{
			try
			{
				if (frmScheduler.toolStripButtonSearch.Tag == "movement")
				{
					_appGrid._dragFromOutsideEventArgs.DroppedOnCell = _appGrid.GetCell(_appGrid.SearchBooking.Col, _appGrid.SearchBooking.RowStart / ((int)_appGrid.RowTime * 5));
					_appGrid._dragFromOutsideEventArgs.DroppedTimeSlot.Date = DateTime.Now;
					int minRowStart = int.MaxValue;
					foreach (Period period in ((Booking)_appGrid._dragFromOutsideEventArgs.DroppedTimeSlot).Periods)
						minRowStart = Math.Min(minRowStart, period.RowStart);
				    int deltaTime = (_appGrid._dragFromOutsideEventArgs.DroppedOnCell.FiveMinRow * 5 - minRowStart);
					foreach (Period period in ((Booking)_appGrid._dragFromOutsideEventArgs.DroppedTimeSlot).Periods)
					{
					    period.RowStart = period.RowStart + deltaTime;
					    period.RowEnd = period.RowEnd + deltaTime;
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
		/// Runs one step of the free-block search and returns whether a block was found. A
		/// LoopCounter of 0 starts a new search by clearing the search window; every call then
		/// increments the counter.
		/// </summary>
		private bool SearchFreeBlock(object sender, OpusSearchBookingEventArgs e)
		{
			if (e.LoopCounter == 0)
			{
				_searchFromDate = new DateTime();
				_searchToDate = new DateTime();
            }
			e.LoopCounter += 1;

			byte SearchForwardsOrBackwards = 0;
			SearchForwardsOrBackwards = (byte) e.SearchForward;

			DateTime MarkedStartTime = DateTime.Now;
			int MinimumDuration = (int) e.Duration;

			Booking currBooking = _appGrid.SearchBooking;
			DateTime startTime;
			DateTime endTime;

			// The start time comes from the first source available, in this order: the current
			// search booking, the grid selection, the selected slot, and finally the current time.
			if (currBooking != null)
			{
				if (SearchForwardsOrBackwards == 1)
				{
					// unlimited browse minutes: start the search at the beginning of the next day
					if (e.BrowseMinutes == int.MaxValue)
					{
						MarkedStartTime = currBooking.Date.Date.AddDays(1);
					}
					else
					{
						MarkedStartTime = currBooking.Date.AddMinutes((double) e.BrowseMinutes);
					}
				}
				else
				{
					// unlimited browse minutes: start the search at the beginning of the day
					if (e.BrowseMinutes == int.MaxValue)
					{
						MarkedStartTime = currBooking.Date.Date;
					}
					else
					{
						// Searching backwards starts BrowseMinutes before the booking's end. For
						// example, a 60-minute booking with 15 browse minutes starts 45 minutes
						// after its start.
						MarkedStartTime = currBooking.Date.AddMinutes((double) (currBooking.Duration - e.BrowseMinutes));
					}
				}
			}
			else if (_appGrid.SelEndCell.Initialized)
			{
				if (SearchForwardsOrBackwards == 1)
				{
					DateTime startCell = _appGrid.Columns[_appGrid.SelEndCell.Col].Date;
					int startHour = _appGrid.SelEndCell.Hour;
					int startMin = _appGrid.SelEndCell.Minute;

					// For a selection spanning several rows, the search starts after the end cell:
					// 5 × TimeUnit minutes are added, and any overflow carries into the hour. For
					// example, 9:55 with TimeUnit 3 becomes 70 minutes, which is 10:10.
					if (_appGrid.SelEndCell.Row != _appGrid.SelStartCell.Row)
					{
						startHour = _appGrid.SelEndCell.Hour;
						startMin = _appGrid.SelEndCell.Minute + (byte)(5 * (byte)_appGrid.SelEndCell.TimeUnit);

						while (startMin >= 60)
						{
							startMin -= 60;
							startHour++;
						}					
					}

					MarkedStartTime = new DateTime(startCell.Year, startCell.Month, startCell.Day, startHour, startMin, 0);
				}
				else
				{
					DateTime startCell = _appGrid.Columns[_appGrid.SelStartCell.Col].Date;
					MarkedStartTime = new DateTime(startCell.Year, startCell.Month, startCell.Day, _appGrid.SelStartCell.Hour, _appGrid.SelStartCell.Minute, 0);
				}				
			}
			else if (_selectedTimeSlot != null)
			{
				if (SearchForwardsOrBackwards == 1)
				{
					MarkedStartTime = _selectedTimeSlot.Date.AddMinutes((double) e.BrowseMinutes);
				}
				else
				{
					MarkedStartTime = _selectedTimeSlot.Date.AddMinutes((double) (_selectedTimeSlot.Duration - e.BrowseMinutes));
				}
			}
			else
			{
				// With nothing selected, the current time is rounded to the hour: up when going
				// forward (10:17:30 becomes 11:00) and down when going backward (10:17:30 becomes
				// 10:00).
				MarkedStartTime = DateTime.Now;
				if (SearchForwardsOrBackwards == 1)
				{
					if (MarkedStartTime.Minute != 0)
					{
						MarkedStartTime = MarkedStartTime.AddMinutes((double) -MarkedStartTime.Minute);
						MarkedStartTime = MarkedStartTime.AddHours(1);
					}

					if (MarkedStartTime.Second != 0)
					{
						MarkedStartTime = MarkedStartTime.AddSeconds((double)-MarkedStartTime.Second);
					}
				}
				else
				{
					if (MarkedStartTime.Minute != 0)
					{
						MarkedStartTime = MarkedStartTime.AddMinutes((double)-MarkedStartTime.Minute);
					}
					if (MarkedStartTime.Second != 0)
					{
						MarkedStartTime = MarkedStartTime.AddSeconds((double)-MarkedStartTime.Second);
					}

				}
			}

			//Join Start and End time with mintime and maxtime
			startTime = new DateTime(MarkedStartTime.Year, MarkedStartTime.Month,
			                         MarkedStartTime.Day, _appGrid.MinRow.Hours,
			                         _appGrid.MinRow.Minutes, 0);			
			// A maximum row of hour 24 cannot be built as a DateTime, so the day's end is set to
			// 23:59:59.
			if (_appGrid.MaxRow.Hours == 24)
			{
				endTime = new DateTime(MarkedStartTime.Year, MarkedStartTime.Month,
			                         MarkedStartTime.Day, 23,59,59);
			}
			else
			{
				endTime = new DateTime(MarkedStartTime.Year, MarkedStartTime.Month, 
			                         MarkedStartTime.Day, _appGrid.MaxRow.Hours, 
			                         _appGrid.MaxRow.Minutes, 0);
			}

			//Change Dates if nessesary.

			if (_searchFromDate == new DateTime() && _searchToDate == new DateTime())
			{
				_searchFromDate = new DateTime((int) _appGrid.Columns[0].Date.Year, (int) _appGrid.Columns[0].Date.Month, _appGrid.Columns[0].Date.Day, startTime.Hour, startTime.Minute, 0);
				_searchToDate = new DateTime((int) _appGrid.Columns[_appGrid.Columns.Count - 1].Date.Year, (int) _appGrid.Columns[_appGrid.Columns.Count - 1].Date.Month, _appGrid.Columns[_appGrid.Columns.Count - 1].Date.Day, endTime.Hour, endTime.Minute, 0);
			}
			else if (SearchForwardsOrBackwards == 1 && DateTime.Compare(MarkedStartTime, _searchToDate) > 0)
			{
				_searchFromDate = _searchFromDate.AddDays(7);
				_searchToDate = _searchToDate.AddDays(7);
			}
			else if (SearchForwardsOrBackwards == 0 && DateTime.Compare(MarkedStartTime, _searchFromDate) < 0)
			{
				_searchToDate = _searchToDate.AddDays(-7);
				_searchFromDate = _searchFromDate.AddDays(-7);
			}

            DataSet ds;
			Booking Appmt;

			// Backward searches reuse the cached data set only when the start time lies from one
			// day after the cached start up to the cached end, and the employees and resources are
			// the same. Otherwise 14 days before the start time are fetched.
			if (SearchForwardsOrBackwards == 0)
			{
				if (objUI.SearchDS != null)
				{
					if ((MarkedStartTime.Ticks >= objUI.SearchStartDate.AddDays(1).Ticks) && (MarkedStartTime.Ticks <= objUI.SearchEndDate.Ticks) && (e.Employees == objUI.SearchEmployees) && (e.Resources == objUI.SearchResources))
						ds = objUI.SearchDS;
					else
						ds = objUI.GetDataForSearchFreeBooking(MarkedStartTime.AddDays(-14), MarkedStartTime, -1, e.Employees, e.Resources);

                }
				else
				{
					ds = objUI.GetDataForSearchFreeBooking(MarkedStartTime.AddDays(-14), MarkedStartTime, -1, e.Employees, e.Resources);
				}

				Appmt = objUI.SearchFreeBlock(frmScheduler, SearchForwardsOrBackwards, objUI.SearchStartDate, MarkedStartTime, MinimumDuration, e.Employees, e.Resources, e.LoopCounter, e.Recall, e.Pride, ds, false, e.Businesses, "", "", false);
			}
			else
			{
                // Forward searches reuse the cache when the start time lies from the cached start
                // up to one day before the cached end, with the same employees and resources.
                // Otherwise 14 days after the start time are fetched.
                if (objUI.SearchDS != null)
                {
                    if ((MarkedStartTime.Ticks >= objUI.SearchStartDate.Ticks) && (MarkedStartTime.Ticks <= objUI.SearchEndDate.AddDays(-1).Ticks) && (e.Employees == objUI.SearchEmployees) && (e.Resources == objUI.SearchResources))
                        ds = objUI.SearchDS;
                    else
                        ds = objUI.GetDataForSearchFreeBooking(MarkedStartTime, MarkedStartTime.AddDays(14), -1, e.Employees, e.Resources);
                }
                else
                {
                    ds = objUI.GetDataForSearchFreeBooking(MarkedStartTime, MarkedStartTime.AddDays(14), -1, e.Employees, e.Resources);
                }           

                Appmt = objUI.SearchFreeBlock(frmScheduler, SearchForwardsOrBackwards, MarkedStartTime, objUI.SearchEndDate, MinimumDuration, e.Employees, e.Resources, e.LoopCounter, e.Recall, e.Pride, ds, false, e.Businesses, "", "", false);
			}

			// Selection and blocking are cleared whether or not a block was found.
			_appGrid.ResetBlocking(); 
			_appGrid.UnSelectBooking();  
			_appGrid.Refresh();

			if (Appmt == null)
			{
				return false;
			}
			else
			{
				return true;
			}
		}



		/// <summary>
		/// Deletes the selected booking, then clears the selection and blocking so no stale slot
		/// stays selected.
		/// </summary>
		private void DeleteBooking(object sender, EventArgs e)
		{
			objUI.DeleteBooking(frmScheduler, (Booking) _selectedTimeSlot, _objUI.dsSchedulerBooking, false);

			_selectedTimeSlot = null;
			_appGrid.UnSelectBooking();
			_appGrid.ResetBlocking();
		}

		/// <summary>
		/// Prints an absentee letter for the selected booking's date, responsible employee and
		/// patient, then clears the selection.
		/// </summary>
		private void PrintAbsentee(object sender, EventArgs e)
		{
			objUI.PrintAbsenteeLetter(_selectedTimeSlot.Date, ((Booking)_selectedTimeSlot).RespEmployeeID, ((Booking)_selectedTimeSlot).Patient.ActorID);

			_selectedTimeSlot = null;
			_appGrid.UnSelectBooking();
			_appGrid.ResetBlocking();
		}

		private void DeletePreblock_Click(object sender, EventArgs e)
		{
			objUI.DeletePreblock(frmScheduler, (PreBlock) _selectedTimeSlot);
			
			_selectedTimeSlot = null;
			_appGrid.UnSelectBooking();
			_appGrid.ResetBlocking();
		}

		/// <summary>
		/// Deleting a whole preblock series can remove slots on other days, so all bookings are
		/// reloaded afterwards.
		/// </summary>
		private void DeletePreblockSerie_Click(object sender, EventArgs e)
		{
			objUI.DeletePreblockSerie(frmScheduler, (PreBlock) _selectedTimeSlot);
			
			_selectedTimeSlot = null;
			_appGrid.UnSelectBooking();
			_appGrid.ResetBlocking();

			PopulateBookings(true, true, true);
		}


		/// <summary>
		/// Search in forwards/backwards
		/// </summary>
		private bool FreeAppmtBlockSearched(object sender, OpusSearchBookingEventArgs e)
		{
			// Places the found free booking on the grid. It looks for a column with the booking's
			// date and, if the booking has a resource, the same resource. If none is shown, the
			// displayed dates are changed and the scan is repeated, up to 100 times. Returns false
			// only when an exception is handled.
			try
			{
				Booking freeBooking = e.SearchBooking;
				bool found = false;

				for (int foundCount = 0; !found && foundCount < 100; foundCount++)
				{
					// The scan stops at 100 columns even if the grid has more.
					for (int i = 0, iCount = 0; !found && i < _appGrid.Columns.Count && iCount < 100; i++, iCount++)
					{
						if (!found)
						{
							Column c = _appGrid.Columns[i];
							if (!c.IsEmployee)
							{
								if (TimeSlots.CompareDate(c.Date, freeBooking.Date))
								{
									if (freeBooking.Resource != null)
									{
										if (freeBooking.Resource.ID == c.Resource.ID)
										{
											found = true;
											freeBooking.Resource = c.Resource;
											freeBooking.Col = c.Col;
											_appGrid.SearchBooking = freeBooking;
											_appGrid.GoToTimeSlot(freeBooking);
											_appGrid.Refresh();
										}
									}
									else
									{
										found = true;
										freeBooking.Resource = c.Resource;
										freeBooking.Col = c.Col;
										_appGrid.SearchBooking = freeBooking;
										_appGrid.Refresh();
									}
								}
							}
						}
					}

					// When the date is inside the displayed range but no column has the resource,
					// the user is told the resource name and time instead, and the loop ends.
					if (!found)
					{
						if (e.SearchForward == 1 && (DateTime.Compare(freeBooking.Date, _appGrid.Dates[_appGrid.Dates.Count - 1].Date) < 0))
						{
							string rName = "";
							DataRow[] foundRows = OpusGlobal.Instance().SchedulerWebService.GetEmployeeResourceList().Tables["EmployeeResourceList"].Select("Resource_ID = " + freeBooking.Resource.ID.ToString());
							if (foundRows.Length > 0)
							{
								rName = foundRows[0]["ResourceName"].ToString();
							}
							UserMessage.ShowInformation(string.Format(Properties.Resources.frmScheduler_FoundFreeTime, rName, freeBooking.Date));
							break;
						}
						else if (e.SearchForward == 0 && (DateTime.Compare(freeBooking.Date, _appGrid.Dates[0].Date) > 0))
						{
							string rName = "";
							DataRow[] foundRows = OpusGlobal.Instance().SchedulerWebService.GetEmployeeResourceList().Tables["lnkEmployeeResource"].Select("Resource_ID = " + freeBooking.Resource.ID.ToString());
							if (foundRows.Length > 0)
							{
								rName = foundRows[0]["ResourceName"].ToString();
							}
							UserMessage.ShowInformation(string.Format(Properties.Resources.frmScheduler_FoundFreeTime, rName, freeBooking.Date));
							break;
						}

						DateTime dispFirst = _appGrid.Dates[0].Date;
						DateTime dispStart = new DateTime(dispFirst.Year, dispFirst.Month, dispFirst.Day, _appGrid.MinRow.Hours, _appGrid.MinRow.Minutes, 0);
						DateTime dispLast = _appGrid.Dates[_appGrid.Dates.Count - 1].Date;
						DateTime dispEnd;
						if (_appGrid.MaxRow.Hours == 24)
						{
							dispEnd = new DateTime(dispLast.Year, dispLast.Month, dispLast.Day, 23, 59, 59);
						}
						else
						{
							dispEnd = new DateTime(dispLast.Year, dispLast.Month, dispLast.Day, _appGrid.MaxRow.Hours, _appGrid.MaxRow.Minutes, 0);
						}

						// A date before the first displayed start (backward) or after the last
						// displayed end (forward) moves the view to that date. The found booking
						// is then set back as the search marker, and the next pass scans the new
						// columns.
						if (e.SearchForward == 0 && DateTime.Compare(freeBooking.Date, dispStart) < 0)
						{
							Booking tempB = _appGrid.SearchBooking;
							tempB = freeBooking;
							ChangeDate(freeBooking.Date, true, false);
							_appGrid.SearchBooking = tempB;
						}
						else if (e.SearchForward == 1 && DateTime.Compare(freeBooking.Date, dispEnd) > 0)
						{
							Booking tempB = _appGrid.SearchBooking;
							tempB = freeBooking;
							ChangeDate(freeBooking.Date, false, false);
							_appGrid.SearchBooking = tempB;
						}
						else
						{
							// Within the displayed range but still unmatched: from the scheduler
							// form the search continues with another SearchFreeBlock step, and
							// stops with a message once LoopCounter reaches 50. From other forms
							// the message is shown at once.
							found = true;

							Form f = (Form) sender;
							if (f == frmScheduler)
							{
                                if (e.LoopCounter >= 50)
                                {
                                    UserMessage.ShowInformation(f, Properties.Resources.frmScheduler_msgFindMatch);
                                    break;
                                }
                                _appGrid.SearchBooking = freeBooking;
								SearchFreeBlock(sender, e);
							}
							else
							{
								UserMessage.ShowInformation(f, Properties.Resources.frmScheduler_msgFindMatch);
							}
						}
					}
				}
				return true;
			}
			catch (Exception exc)
			{
				HandleError(exc);
				return false;
			}
		}

		#endregion
    }
    
}
