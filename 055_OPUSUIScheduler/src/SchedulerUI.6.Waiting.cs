// Left out: members that wait for what stands nowhere in the build; the project file names the reason.
// Moved unchanged from SchedulerUI.6.cs; each member with its first error:
//   private void GridSelectionChanged(object sender,OpusAppGridEventArgs e)  --  CS0103: The name 'OpenNewBooking' does not exist in the current context
//   private void DoubleClickInGridArea(object sender,OpusAppGridEventArgs e)  --  CS0103: The name 'OpenNewBooking' does not exist in the current context
//   public bool BookSearchFreeBookings(TimeSlot selectedTimeSlot, string PrideString, Guid Boo  --  CS0019: Operator '*' cannot be applied to operands of type 'eTimeUnit' and 'int'
//   private bool frmSearch_BookSearchedTime(object sender)  --  CS0019: Operator '*' cannot be applied to operands of type 'eTimeUnit' and 'int'
//   private bool SearchFreeBlock(object sender, OpusSearchBookingEventArgs e)  --  CS0266: Cannot implicitly convert type 'int' to 'byte'. An explicit conversion exists (are you missing a cast?)
//   private void PrintAbsentee(object sender, System.EventArgs e)  --  CS1061: 'UIScheduler' does not contain a definition for 'PrintAbsenteeLetter' and no accessible extension method 'PrintAbsenteeLetter' accepting a first argument of type 'UIScheduler' could be found (are you missing a using directive or an assembly reference?)
//   private void EditPreDef_Click(object sender, System.EventArgs e)  --  CS1061: 'UIScheduler' does not contain a definition for 'OpenBookingModel' and no accessible extension method 'OpenBookingModel' accepting a first argument of type 'UIScheduler' could be found
//   private void DisplaySearch()  --  CS0103: The name 'SearchFreeBlock' does not exist in the current context
//   private bool FreeAppmtBlockSearched(object sender, OpusSearchBookingEventArgs e)  --  CS0103: The name 'SearchFreeBlock' does not exist in the current context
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
		private void GridSelectionChanged(object sender,OpusAppGridEventArgs e)
		{
			if(e.OpenNewBooking)
			{

				if(frmScheduler.SchedulerView == eSchedulerView.ResourceWeekView) //Schemalagd personals tid
					//Open new working period
				{
					//Check user acccess
					if(!OpusGlobal.Instance().Permission.HasAccess(Entity.WorkingTime, Permission.Change))
						return;
					// Resource ID 0 is the virtual calendar, and working periods created there
					// never accept recalls.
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
            // Users with an anonymized timebook can't create anything by double-click.
            if (OpusGlobal.Instance().ActiveUser.AnonymizedTimebook) return;
			Cell startCell = e.StartCell;
			// Only a selection within a single row opens a new booking or working period.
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

		public bool BookSearchFreeBookings(TimeSlot selectedTimeSlot, string PrideString, Guid BookingCategoryGUID)
		{
			try
			{
				if (frmScheduler.toolStripButtonSearch.Tag == "movement")
				{
					if (ShowSearchFreeBookings(selectedTimeSlot, PrideString, BookingCategoryGUID) == true)
					{
						// Divides the search booking's RowStart by RowTime * 5 to get a grid row.
						// Example: RowStart 480 with RowTime 2 gives row 48.
						_appGrid._dragFromOutsideEventArgs.DroppedOnCell = _appGrid.GetCell(_appGrid.SearchBooking.Col, _appGrid.SearchBooking.RowStart / (_appGrid.RowTime * 5));
						_appGrid._dragFromOutsideEventArgs.DroppedTimeSlot.Date = DateTime.Now;

						// Starts at Int32.MaxValue so the first period always wins the Math.Min;
						// if there are no periods the offset would be computed from MaxValue.
						int firstPeriodRowStart = Int32.MaxValue;
						foreach (Period p in ((Booking)_appGrid._dragFromOutsideEventArgs.DroppedTimeSlot).Periods)
						{
							// Get first period's row start
							firstPeriodRowStart = Math.Min(firstPeriodRowStart, p.RowStart);
						}
						// FiveMinRow * 5 is the target start on the same scale as Period.RowStart.
						// Subtracting the earliest period start gives one offset, so a
						// multi-period booking keeps its internal spacing. Example: FiveMinRow 100
						// targets 500; an earliest start of 480 gives an offset of 20.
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
				if (frmScheduler.toolStripButtonSearch.Tag == "movement")
				{
					// Same relocation as in BookSearchFreeBookings: the dragged booking is moved
					// onto the search booking's cell and then completed as a drop from outside the
					// grid.
					_appGrid._dragFromOutsideEventArgs.DroppedOnCell = _appGrid.GetCell(_appGrid.SearchBooking.Col, _appGrid.SearchBooking.RowStart / (_appGrid.RowTime * 5));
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
			// A LoopCounter of 0 marks a new search, so the remembered search window is reset to
			// DateTime's default value. That default is used below as the "not yet set" marker.
			if (e.LoopCounter == 0)
			{
				_searchFromDate = new DateTime();
				_searchToDate = new DateTime();
			}
			e.LoopCounter++;

		
			//e1481 Search forward=0- backward, =1 forward
			byte searchFW = 0;
			searchFW = e.SearchForward;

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
					byte hour =  _appGrid.SelEndCell.Hour;
					byte minute = _appGrid.SelEndCell.Minute;
					if(_appGrid.SelEndCell.Row != _appGrid.SelStartCell.Row)
					{
						hour = (_appGrid.SelEndCell.Hour);
						// When the selection spans rows, forward search starts after the end cell,
						// so its TimeUnit length (counted in 5-minute steps) is added. The while
						// loop carries overflow into the hour. Example: 10:55 plus 10 minutes
						// becomes 11:05.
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
				searchDate = DateTime.Now;
				if (searchFW == 1)
				{
					// Forward search from now rounds up to the next whole hour, e.g. 10:23:40
					// becomes 11:00:00. Backward search truncates to the current hour instead.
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
	
			// The first call spans the first to the last visible column dates within day hours.
			// Later calls shift the window by a week whenever searchDate passes its edge in the
			// search direction.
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
				if (objUI.SearchDS != null)
				{
					// The cached SearchDS is reused only when searchDate lies inside the cached
					// range, with a one-day margin on the search side, and the employee and
					// resource filters compare equal. Otherwise 14 days are fetched in the search
					// direction.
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
					// With no cache, even a backward search fetches the 14 days after searchDate,
					// not before it.
					dsFreeSearch = objUI.GetDataForSearchFreeBooking(searchDate, searchDate.AddDays(14), -1, e.Employees, e.Resources);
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
						dsFreeSearch = objUI.GetDataForSearchFreeBooking(searchDate, searchDate.AddDays(14), -1, e.Employees, e.Resources);
					}
				}
				else
				{
					dsFreeSearch = objUI.GetDataForSearchFreeBooking(searchDate, searchDate.AddDays(14), -1, e.Employees, e.Resources);
				}
				foundBooking = objUI.SearchFreeBlock(frmScheduler, searchFW, searchDate, objUI.SearchEndDate, duration, e.Employees, e.Resources, e.LoopCounter, e.Recall, e.Pride, dsFreeSearch, false, e.Businesses, "", "", false);
			}
			_appGrid.ResetBlocking();
			_appGrid.UnSelectBooking();
			_appGrid.Refresh();
			if (foundBooking == null)
			{
				return false;
			}

			return true;
		}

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

		private void DisplaySearch()
		{
			try
			{
				Booking movementBooking = null;
				if (frmScheduler.toolStripButtonSearch.Tag == "movement")
				{
					movementBooking = (Booking)_selectedTimeSlot;
                    _appGrid.SearchBooking = movementBooking;
				}			
				if (_objUI.dsSearchAppmt != null)
				{
					// Cached search results are dropped so each search starts with fresh data.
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
					// The handlers are detached before Dispose so the dialog holds no references
					// back to this UI.
					searchBooking.Search -= new UIScheduler.OpusSearchBookingEventHandler(SearchFreeBlock);
					searchBooking.BookSearchedTime -= new frmSearchBooking.OpusBookSearchedTimeDelegate(frmSearch_BookSearchedTime);
					searchBooking.Dispose();
				}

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

		private bool FreeAppmtBlockSearched(object sender, OpusSearchBookingEventArgs e)
		{

			try
			{
				Booking foundBooking = e.SearchBooking;
				bool found = false;	
				// The outer loop allows up to 100 view changes, and j caps the column scan at 100
				// per pass, so a wide grid only checks its first 100 columns.
				for (int counter = 0; !found && counter < 100; counter++)
				{		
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
						// A result that falls inside the visible date range but matches no column
						// (for example a resource not shown) is reported by message rather than
						// navigated to.
						if (e.SearchForward == 1 && DateTime.Compare(foundBooking.Date, _appGrid.Dates[_appGrid.Dates.Count - 1].Date) < 0)
						{
							string lastResource = "";
							DataRow[] rows = OpusGlobal.Instance().SchedulerWebService.GetEmployeeResourceList().Tables["EmployeeResourceList"].Select("Resource_ID = " + foundBooking.Resource.ID);
							if (rows.Length != 0)
								lastResource = rows[0]["ResourceName"].ToString();
							UserMessage.ShowInformation(String.Format(Properties.Resources.frmScheduler_FoundFreeTime, lastResource, foundBooking.Date));
							break;
						}
						if (e.SearchForward == 0 && DateTime.Compare(foundBooking.Date, _appGrid.Dates[0].Date) > 0)
						{
							string lastResource = "";
							// The backward branch reads table "lnkEmployeeResource" while the
							// forward branch reads "EmployeeResourceList"; each depends on the web
							// service returning that table name.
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
						// When the result lies before the first visible day start or after the
						// last visible day end, the view is moved to its date and the search
						// marker is restored after ChangeDate, which may reset it.
						if (e.SearchForward == 0 && DateTime.Compare(foundBooking.Date, maxTime) < 0)
						{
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
							Form parentForm = (Form)sender;
							if (parentForm == frmScheduler)
							{
								// Recursion into SearchFreeBlock happens only from the scheduler
								// form, and LoopCounter (incremented on each call) stops it at 50
								// iterations.
								if (e.LoopCounter >= 50)//Stop searching because it probably already has found all open books
								{
									UserMessage.ShowInformation(parentForm, Properties.Resources.frmScheduler_msgFindMatch);
									break;
								}
								_appGrid.SearchBooking = foundBooking;
								SearchFreeBlock(sender, e);
							}
							else
							{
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

    }
}
