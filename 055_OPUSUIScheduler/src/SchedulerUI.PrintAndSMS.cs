/*
 * Part of the scheduler form's controller that handles printing, SMS handling for the selected
 * booking, turning waiting-list entries into new bookings, recreating schema batches, switching
 * views, loading translated texts and the refresh timer. PrintScheduler routes each print menu
 * item to one of three print routines. Each routine renders the appointment grid, or data from the
 * scheduler web service, into a report. The two right-click handlers show a context menu, pump
 * messages with Application.DoEvents, and then read the menu index field. The SMS methods act on
 * the booking held in _selectedTimeSlot, which the waiting-list handler also sets before it calls
 * MoveAppmnt.
 */
using System;
using System.Data;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Drawing.Printing;
using System.Windows.Forms;
using Infragistics.Win;
using Infragistics.Win.UltraWinChart;
using Infragistics.Win.UltraWinGrid;
using log4net;
using OPUS.Data.Main;
using OPUS.Data.Scheduler;
using OPUS.General;
using OPUS.Global;
using OPUS.Main;
using OPUS.UI.General;
using OPUS.UI.Main;
using OPUS.UI.Scheduler.Reports;
using OPUS.UI.Scheduler.Properties;

namespace OPUS.UI.Scheduler {
	public partial class SchedulerUI : BaseUI {

		/// <summary>
		/// Shows a message that the requested employee could not be selected because no working hours was found for the day
		/// </summary>
		/// <param name="employeeName">Name of employee that could not be selected</param>
		private void ShowWarningCannotSelectEmployee(string employeeName) {
			// The resource text is used as a format string, with employeeName as its first
			// argument.
			string msg = string.Format(_resSelectEmployeeFailed, employeeName);
			UserMessage.ShowWarning(base.frm, msg);
		}




		

		#region Menu contexts ( routines )
		#endregion



		private void EditViewPreblock_Click(object sender, System.EventArgs e) {
		}

		/// <summary>
		/// Sets local variables depending on chosen language
		/// </summary>
		private void Translate() {
			// Any exception is only traced, so the fields after the failing resource keep their
			// earlier values.
			try {
				_resRowHeight = Properties.Resources.ResText_RowHeight;
                _resMinutesPerRow = Properties.Resources.ResText_MinutesPerRow.ToLower();
				_resStartTime = Properties.Resources.ResText_StartTime;
				_resEndTime = Properties.Resources.ResText_EndTime;

                // The resource texts hold a literal backslash followed by n; replacing it gives a
                // real line break, so "A\nB" shows on two lines.
                _resNotValidResourceForEmployee = Properties.Resources.SchedulerUI_resNotValidResourceForEmployee.Replace("\\n", "\n");

                _resCopyPersonalWorkingHourError = Properties.Resources.frmScheduler_resCopyPersonalWorkingHourError.Replace("\\n", "\n");
                _resCopyBookingPersonalError = Properties.Resources.frmScheduler_resCopyBookingPersonalError.Replace("\\n", "\n");

				_resMovePersonalBookingError = Properties.Resources.frmScheduler_resMovePersonalBookingError.Replace("\\n", "\n");
				_resMoveDeletedBookingError = Properties.Resources.frmScheduler_resMoveDeletedBookingError.Replace("\\n", "\n");
                _resResizePersonalBookingError = Properties.Resources.frmScheduler_resResizePersonalBookingError.Replace("\\n", "\n");
                _resResizeCommonBookingError = Properties.Resources.frmScheduler_resResizeCommonBookingError.Replace("\\n", "\n");
                _resResizePersonalWorkingHourError = Properties.Resources.frmScheduler_resResizePersonalWorkingHourError.Replace("\\n", "\n");

                _resSelectEmployeeFailed = Properties.Resources.SchedulerUI_resSelectEmployeeFailed;
			}
			catch (Exception Ex) {
				System.Diagnostics.Trace.WriteLine("Exception: " + Ex.Message);

			}
		}

		#region Refresh timer
		#endregion

		private void RefreshFormTimer()
        {
			// Detaching the handler from the previous timer stops it from calling RefreshForm
			// alongside the new one.
			if(timer != null) {
                timer.Tick -= this.RefreshForm;
			}
			int intervall = (int)_objUI.groupSettings[PlannerSettings.ActivityResetTimeOut].Value;
			timer = new System.Windows.Forms.Timer();
			// The interval in milliseconds is the setting times 100000; for example, a setting of
			// 3 gives 300000 ms, which is five minutes.
			this.timer.Interval = intervall * 100000;
			timer.Enabled = true;
            this.timer.Tick += this.RefreshForm;
		}

		private void lstSchemaBatch_MouseDown(object sender, System.Windows.Forms.MouseEventArgs e) {
			if (e.Button == MouseButtons.Right) {

                // The index is reset before the menu opens, so a choice left over from an earlier
                // menu is not acted on.
                _menuSBIndex = 0;

				frmScheduler.cmnuSchemaBatch.Show(frmScheduler.lstSchemaBatch, new Point(e.X, e.Y));
				//Wait for the user's choice of context menu
				Application.DoEvents();

				// Index 1 is the recreate-working-hours choice; any other value leaves the list
				// untouched.
				if (_menuSBIndex == 1) {
					int index = frmScheduler.lstSchemaBatch.IndexFromPoint(e.X, e.Y);
					// A click below the last item gives a negative index, and then nothing is
					// done.
					if (index < 0) {
						return;
					}
					CboItemOpus cboItem = (CboItemOpus)frmScheduler.lstSchemaBatch.Items[index];

					if (UserMessage.ShowQuestion(frmScheduler, Properties.Resources.ResText_ReCreateWorkinghours + cboItem.DisplayedName + "?") == DialogResult.Yes) {

						// Gets the batch's deleted work periods so that the weeks they cover can
						// be cleared before the batch is rebuilt.
						DataSet dsWP = OpusGlobal.Instance().SchedulerWebService.GetDeletedWorkPeriodBySchemaBatchID(cboItem.ID);
						
						string strWeeks = "";
						int iComp = 0;

						DataView dv = dsWP.Tables["WorkPeriod"].DefaultView;
						dv.Sort = "PeriodStart ASC";
						foreach (DataRow dr in dv.Table.Rows) {
							DateTime dt = (DateTime)(dr["PeriodStart"]);
							TimeSpan ts = dt.Subtract(new DateTime(1990, 1, 1));
							// The week number counts whole days since 1 January 1990, divided by
							// 7; for example, a PeriodStart 15 days after that date gives week 2.
							int iWeek = (int)ts.TotalDays / 7;

							// A week number is appended only when it differs from the previous
							// row's week, so consecutive periods in the same week give one entry,
							// such as "2, 5".
							if (iComp != iWeek) {
								if (strWeeks.Length == 0) {
									strWeeks = iWeek.ToString();
								} else {
									strWeeks = strWeeks + ", " + iWeek.ToString();
								}
							}

							iComp = iWeek;
						}

						string strResource = "";
						// Builds a comma-separated list of the IDs of all loaded resources, for
						// example "3,7,12".
						foreach (Resource r in _objUI.resources.AllValues) {
							if (strResource.Length == 0) {
								strResource += r.ID.ToString();
							} else {
								strResource = strResource + "," + r.ID.ToString();
							}
						}

						// Deletes the work periods for those weeks and resources first, then
						// recreates the batch, so the recreated hours do not sit on top of the
						// existing ones.
						OpusGlobal.Instance().SchedulerWebService.DeleteWorkPeriodByOpusWeek(true, OpusGlobal.Instance().ActiveUser.UserID, OpusGlobal.Instance().ActiveEmployee.ActorID, strWeeks, strResource, "", false);
						OpusGlobal.Instance().SchedulerWebService.RecreateSchemaBatch(cboItem.ID);

						UserMessage.ShowInformation(frmScheduler, Properties.Resources.ResText_WorkinghoursCreated);
						
						//Reload data
                        PopulateBookings(true, true, false);

						// After the bookings are reloaded, the batch list and the last work period
						// info are refreshed so they show the recreated batch.
						LoadSchemaBatch();

						SetLastWorkPeriodInfo();
					}
				}
			}
		}

		private static string GetPatientOrGuardiansMobile(Booking booking) {
			SMS sms = new SMS(OpusGlobal.Instance().ActiveBusiness.ActorID);
            // The SMS setup is built for the booking with the SMS types used for new bookings;
            // only the first resulting data object is used to look up a number.
            System.Collections.ArrayList dataObjects = sms.SetupSMSBooking(booking.BookingID, booking.Patient.ActorID, booking.RespEmployeeID, booking.BusinessID, booking.Date, booking.EndDate, decimal.Zero, GetSmsTypesInNewBookings());
			if (dataObjects.Count > 0) {
				return sms.GetPatientOrGuardiansMobileNo((DataSMS)dataObjects[0]);
			}
			// When the setup yields no data objects, an empty string is returned instead of a
			// number.
			return "";
		}

		private void printSelectedView() {
			Image img = _appGrid.GetImageForPrint(ePrintOptions.PrintCurrentView);

			if (img != null) {
				// The grid image is copied into a new Bitmap, which is passed by reference to the
				// report.
				Bitmap bmap = new Bitmap(img);
				PrintUI.PrintReport(new rptSelectedViewImage(ref bmap), PrintType.PrintAll);
			}
		}

		private void printSelectedDay() {
			// The non-short-circuit | evaluates both conditions; either a started selection cell
			// or at least one selected time slot allows printing.
			if (_appGrid.SelStartCell.Initialized | _appGrid.SelectedTimeSlots.Count > 0) {
				string strHeader = "";
				DateTime selectedDate = DateTime.MinValue;
                // Selected time slots take priority over the start cell for choosing the printed
                // date and header.
                if (_appGrid.SelectedTimeSlots.Count > 0) {
                    strHeader = _appGrid.SelectedTimeSlots[0].Date.ToShortDateString();
                    selectedDate = _appGrid.SelectedTimeSlots[0].Date;
                }
                else if (_appGrid.SelStartCell.Date == DateTime.MinValue)
                {
				    if(_appGrid.SelectedTimeSlots.Count > 0)
                    {
                        strHeader = _appGrid.SelectedTimeSlots[0].Date.ToShortDateString();
                        selectedDate = _appGrid.SelectedTimeSlots[0].Date;
                    }
                }
                else
                {
                    strHeader = _appGrid.SelStartCell.Date.ToShortDateString();
                    selectedDate = _appGrid.SelStartCell.Date;
                }


				Image img = _appGrid.GetImageForPrint(ePrintOptions.PrintSelectedDay);
				string epn = "";

				// Planner notes are loaded first so that each column's PlannerNote is current
				// before the notes for the chosen date are collected.
				PopulatePlannerNotes();
				foreach (Column c in _appGrid.Columns) {
					// Only columns on the printed date contribute; each adds a line "Header:
					// note", and columns with an empty note are skipped.
					if (c.Date.Date == selectedDate.Date) {
						if (c.PlannerNote != "") {
							epn = epn + c.Header + ": " + c.PlannerNote + Environment.NewLine;
						}
					}
				}
				// The notes heading is added only when at least one note was found, so a day
				// without notes prints no notes section.
				if (epn.Length > 0) {
					epn = Properties.Resources.frmWatchList_gridNotes + Environment.NewLine + epn;
				}

				if (img != null) {
					Bitmap bmap = new Bitmap(img);
					PrintUI.PrintReport(new rptSelectedDayImage(ref bmap, strHeader, epn), PrintType.PrintAll);
				}
			} else {
                UserMessage.ShowInformation(Properties.Resources.UIScheduler_WarnNoDayMarked);
			}
		}

		private void printFromTo() {
			string resourceConcatString = "";

			bool forPlannerPrint = false;

			DateTime fromDate = DateTime.Now;
			DateTime toDate = DateTime.Now;

			frmGetFromToPrint frmGFT = new frmGetFromToPrint(ref _objUI);
			if (frmGFT.showDialog(ref fromDate, ref toDate, ref resourceConcatString, ref forPlannerPrint) == DialogResult.OK) {
				// An empty or blank resource selection from the dialog ends the print without
				// querying the service.
				if (resourceConcatString.Trim() == "") {
					return;
				}

				string waitinglist = _objUI.GetResourceConcatString();
				string markedOrNotMarked = _objUI.GetResourceConcatString();
				// The waiting-list argument is also the form's resource concat string, so it holds
				// the same resources as the current view.
				DataSet resultDS = OpusGlobal.Instance().SchedulerWebService.GetBookingForPrint(BookingDataSelection.CustomerProperties | BookingDataSelection.Period, fromDate, toDate, resourceConcatString, waitinglist, false);

				//Get pride symbol
				foreach (DataRow dr in resultDS.Tables["Period"].Rows) {
					// Each Period row is joined to its booking row through the relation named
					// "Period"; the symbols are collected on that parent row.
					DataRow parentDR = dr.GetParentRow("Period");

					string sPride = "";
					// A parent that already has a Pride value gets a space before the new entry,
					// so several periods on one booking are separated by spaces.
					if (parentDR["Pride"] != System.DBNull.Value) {
						sPride = " ";
					}
					// A missing Pride is treated as ePride.None, which matches no case, so the
					// entry is only the duration.
					switch (dr["Pride"] == System.DBNull.Value ? ePride.None : (ePride)Convert.ToInt32(dr["Pride"])) {
						case ePride.Dentist: {
								sPride += "/";
								break;
							}
						case ePride.Free1: {
								sPride += ((char)8226).ToString();
								break;
							}
						case ePride.Free2: {
								sPride += "+";
								break;
							}
						case ePride.Provider1: {
								sPride += "*";
								break;
							}
						case ePride.Provider2: {
								sPride += "?";
								break;
							}
					}
					// Each entry is the symbol followed by the period duration; for example, a
					// Dentist period of 30 gives "/30", and a second Free2 period of 15 makes the
					// parent "/30 +15".
					sPride += dr["PeriodDuration"].ToString();
					// The += operator on the object cell concatenates strings; a DBNull cell
					// converts to an empty string, so the first entry is stored as it is.
					parentDR["Pride"] += sPride;
				}

				// Commits the edited Pride values so the dataset reaches the report with no
				// pending row changes.
				resultDS.AcceptChanges();

				PrintUI.PrintReport(new OPUS.UI.Scheduler.Reports.rptPatientsFromTo(ref resultDS, fromDate, toDate, forPlannerPrint), PrintType.PrintAll);
			}
		}

		public void SetView(Object sender, EventArgs e) {

			// Work hours view: the extra controls are shown and the grid is forced to a week, and
			// it is repopulated only when the week button was not already checked.
			if (frmScheduler.SchedulerView == eSchedulerView.WorkHours) {
				//Set 'Show Work Hours' -view
				HideControls(false);

				//Change to weekly view
				if (frmScheduler.toolStripButtonWeek.Checked == false) {
					ChangeNoOfDays(frmScheduler.toolStripButtonWeek);
					PopulateGrid(false, false, false);
				}
			} else if (frmScheduler.SchedulerView == eSchedulerView.ScheduleBookings) {
				// On a view switch after the first activation, the cached work periods are dropped
				// and working hours are rebuilt from null data before the grid is repopulated.
				if (_activatedFormFirstTime) {
					objUI.dsWorkPeriod = null;
					_appGrid.WorkingHours = objUI.ConvertDataToWorkingHours(objUI.dsWorkPeriod, _appGrid.Columns, true, true, eWorkingHourStatus.Schedule, frmScheduler);
					PopulateGrid(false, false, false);
				}
			} else {
				// For the bookings view, the remembered day-count button is checked again and
				// applied, and the work-hour controls are hidden.
				foreach (ToolStripItem item in frmScheduler.toolStripDays.Items) {
					if ((item.Name != null) && (item.Name.Equals(this._showNoOfDaysButton))) {
                        ((ToolStripButton)item).Checked = true;
						ChangeNoOfDays((ToolStripButton)item);
					}
				}
				HideControls(true);

				if (_activatedFormFirstTime) {
					objUI.dsWorkPeriod = null;
					_appGrid.WorkingHours = objUI.ConvertDataToWorkingHours(objUI.dsWorkPeriod, _appGrid.Columns, true, true, eWorkingHourStatus.Schedule, frmScheduler);
					PopulateGrid(false, false, false);
				}
			}

			// Each view sets the kind of time slots the grid holds: working hours, schedule
			// bookings, or ordinary bookings for any other view.
			if (frmScheduler.SchedulerView == eSchedulerView.WorkHours) {
				_appGrid.TimeSlotsContains = eBookingsType.WorkingHour;
			} else if (frmScheduler.SchedulerView == eSchedulerView.ScheduleBookings) {
				_appGrid.TimeSlotsContains = eBookingsType.ScheduleBookings;
			} else {
				_appGrid.TimeSlotsContains = eBookingsType.Booking;
			}
		}

		private void PrintScheduler(Object sender, System.EventArgs e) {
			// Dispatches on which menu item raised the event; any other sender prints nothing.
			if (sender.Equals(frmScheduler.toolStripMenuItemPrintSelectedDay)) {
				//Print Selected Day
				printSelectedDay();
			} else if (sender.Equals(frmScheduler.toolStripMenuItemPrintView)) {
				//Print Current View
				printSelectedView();
			} else if (sender.Equals(frmScheduler.toolStripMenuItemPrintFromTo)) {
				//Print Patients
				printFromTo();
			}
		}

		private void EditPreBlock_Click(object sender, System.EventArgs e) {
			// The preblock model is reloaded after the editor is closed, and the insert menu is
			// rebuilt from that model afterwards, so the menu shows the edited preblocks.
			objUI.OpenPreblock(frmScheduler);
			objUI.GetPreblockModelDynamic();
			IniInsertMenuPreblock();
		}

		private void gridWaitingList_MouseDown(object sender, MouseEventArgs e) {

			UltraGrid grid = sender as UltraGrid;
			// Uses the element the mouse last entered to find the grid row under the cursor,
			// climbing to a RowUIElement ancestor when a cell or other child was hit.
			Infragistics.Win.UIElement elementEntered = grid.DisplayLayout.UIElement.LastElementEntered;

			RowUIElement rowElement = null;
			if (elementEntered != null) {
				if (elementEntered is RowUIElement) {
					rowElement = (RowUIElement)elementEntered;
				} else {
					rowElement = (RowUIElement)elementEntered.GetAncestor(typeof(RowUIElement));
				}
			}

			if (rowElement == null) {
                return; 
			}

			UltraGridRow row = (UltraGridRow)rowElement.GetContext(typeof(UltraGridRow));
			if (row == null) {
				return ;
			}

			Point p = grid.PointToClient(Control.MousePosition);
			// Clicks on an adjustable element such as a resize handle are ignored, so dragging
			// does not open the menu.
			if( elementEntered.AdjustableElementFromPoint(p) != null ) {
				//Either a) the element is a column header element, or b) the element is an area where the grid is configured not to show a
				// summary, or c) the element is the resize area drag handle
				return;
			}

			if( e.Button == MouseButtons.Right ) {

                // Reset before the menu opens so that only a choice made in this menu is acted on
                // after DoEvents.
                _menuWLIndex = 0;

				frmScheduler.cmnuWaitingList.Show(frmScheduler.gridWaitingList, new Point(p.X + frmScheduler.gridWaitingList.Left, p.Y + frmScheduler.gridWaitingList.Top));
				
				//Wait for the user's choice of context menu
				System.Windows.Forms.Application.DoEvents();
				
				// Index 1 is the new-booking choice; the ghost booking ID is kept in
				// _ghostBookingID and its full record is fetched from the service.
				if (_menuWLIndex == 1) {
					//New Booking was selected
					this._ghostBookingID = (int)(row.Cells["GhostBookingID"].Value);
					DataSet dsWL = OpusGlobal.Instance().SchedulerWebService.GetGhostBookingByID((int)(row.Cells["GhostBookingID"].Value));

					if (dsWL != null && dsWL.Tables["GhostBooking"].Rows.Count != 0) {
						DataRow drWL = dsWL.Tables["GhostBooking"].Rows[0];

						eWatchList type = (eWatchList)(Convert.ToInt16(drWL["GhostType"]));
						// Only waiting-list entries ask for confirmation first; tobecalled and sos
						// entries go straight to booking creation.
						if (type == eWatchList.waitinglist) {
							string msg = String.Format("{0}\n{1}\n\n{2}", Properties.Resources.frmWatchList_MsgNewAppointment, Properties.Resources.frmWatchList_MsgWhenSaving, OPUS.UI.General.Properties.Resources.ResText_MsgContinue);
							if (UserMessage.ShowQuestion(base.frm, msg) == DialogResult.No) {
								return;
							}
						}

						string caption = objUI.GetBookingCaption((Patient)OpusGlobal.Instance().ActiveCustomer, OpusGlobal.Instance().ActiveEmployee.DisplayedEmployeeNo.ToString(), 0);

						//Check employee ColourOnEmployee, default is black
						Color colBook = Color.Black;
						Color defaultColour = objUI.defaultColour;

						// colBook and defaultColour are passed by reference and may be replaced
						// with the active employee's colours; only defaultColour is passed on to
						// the booking.
						OpusGlobal.Instance().SetColorOnEmployee(OpusGlobal.Instance().ActiveEmployee.ActorID, ref colBook, ref defaultColour);

                        Booking book;
                        // When this setting is on, the booking uses the waiting-list entry's
                        // responsible employee and business, and takes the EmployeeNo from that
                        // employee's active row, or the active employee's number when no active
                        // row matches.
                        if (_objUI.groupSettings[PlannerSettings.CreateBookingOnEmployeeWithNextPartsId].ValueToBool()) {
						    #region Set RespEmployeeID to the next part of the contact id on booking
							DataRow[] employees = OpusGlobal.Instance().DSControlFiller.Employee.Select(String.Format("ActorID = {0} and Active = 1", drWL["RespEmployee_ID"]));

							string employeeNo = (OpusGlobal.Instance().ActiveEmployee).EmployeeNo;
							if (employees.Length > 0) {
								employeeNo = ((DSControlFiller.EmployeeRow)employees[0]).EmployeeNo;
							}

                            book = new Booking(null, (Patient)OpusGlobal.Instance().ActiveCustomer, -1, (int)drWL["RespEmployee_ID"], (int)drWL["Business_ID"], DateTime.Now.Hour, DateTime.Now.Minute, (int)drWL["Duration"], "", "", caption, drWL["Description"].ToString(), defaultColour, (bool)drWL["Busy"], employeeNo);
                            book.Date = DateTime.Today;

							#endregion Set RespEmployeeID to the next part of the contact id on booking
						} else {
							//Set RespEmployeeID to the selected employee
                            book = new Booking(null, (Patient)OpusGlobal.Instance().ActiveCustomer, -1, OpusGlobal.Instance().ActiveEmployee.ActorID, OpusGlobal.Instance().ActiveBusiness.ActorID, DateTime.Now.Hour, DateTime.Now.Minute, (int)drWL["Duration"], "", "", caption, drWL["Description"].ToString(), defaultColour, (bool)drWL["Busy"], OpusGlobal.Instance().ActiveEmployee.EmployeeNo);
                            book.Date = DateTime.Today;
						}

						// Copies the waiting-list type onto the booking status; any other type
						// leaves the status as the constructor set it.
						switch (type) {
								case eWatchList.waitinglist: {
										book.Status = eBookingStatus.waitinglist;
										break;
									}
								case eWatchList.tobecalled: {
										book.Status = eBookingStatus.tobecalled;
										break;
									}
								case eWatchList.sos: {
										book.Status = eBookingStatus.sos;
										break;
									}
								default: {
										break;
									}
							}

						book.RegByUserID = OpusGlobal.Instance().ActiveUser.UserID;
						// A placeholder resource with ID -1 that is not virtual; the real resource
						// is set when the booking is placed.
						book.Resource = new Resource(-1, "", "", "", "");

                        book.Resource.Virtual = false;

						if (drWL["BookingOriginalID"] != System.DBNull.Value) {
							book.OriginalBookingID = (int)drWL["BookingOriginalID"];
						}

						book.AllDayEvent = (bool)drWL["AllDayEvent"];

						if (drWL["BookingCategory_GUID"] != System.DBNull.Value) {
							book.BookingCategoryGUID = drWL["BookingCategory_GUID"].ToString();
						}

						if (drWL["BookingCode"] != System.DBNull.Value) {
							book.BookingCode = Convert.ToInt32(drWL["BookingCode"]);
						}

						book.IsRecurring = (bool)drWL["IsRecurring"];

						book.Private = (bool)drWL["Private"];

						// An unnamed column for the booking's date, so the booking has a column
						// before it is moved onto the grid.
						book.Column = new Column("", book.Date, false, false);

						DataView dv = dsWL.Tables["Period"].DefaultView;
						dv.Sort = "PeriodStart";

						// Period start times are rebuilt from the booking's own start, not from
						// the stored PeriodStart; only the sort order of the stored rows is kept.
						DateTime periodStart = new DateTime(book.Date.Year, book.Date.Month, book.Date.Day, book.StartHour, book.StartMinute, 0);

						foreach (DataRow dr in dv.ToTable().Rows) {
							System.Drawing.Color pColour = objUI.defaultColour;

							ePride pride = ePride.None;
							if (dr["Colour"] != System.DBNull.Value) {
								pColour = System.Drawing.Color.FromArgb((int)(dr["Colour"]));
							}

							if (dr["Pride"] != System.DBNull.Value) {
								pride = (ePride)(Convert.ToInt32(dr["Pride"]));
							}

							// Periods with no employee and a Free1 or Free2 pride get the fixed
							// pride colour, which replaces any stored colour.
							if (dr["Employee_ID"] == System.DBNull.Value) {
								if (pride == ePride.Free1) {
									pColour = OPUSColours.PrideColourFree1;
								} else if (pride == ePride.Free2) {
									pColour = OPUSColours.PrideColourFree2;
								}
							}

							Period period = new Period((int)dr["PeriodID"], book, periodStart.Hour, periodStart.Minute, (int)(dr["PeriodDuration"]), ePosition.pos1, "", pColour, pride);
							// A missing employee is stored as 0 on the period.
							if (dr["Employee_ID"] == System.DBNull.Value) {
								period.EmployeeID = 0;
							} else {
								period.EmployeeID = (int)(dr["Employee_ID"]);
							}

							book.Periods.Add(period);

							// Periods are laid end to end in PeriodStart order. For
							// example, a 10:00 start with durations 15 and 30 gives periods at
							// 10:00 and 10:15, ending at 10:45.
							periodStart = periodStart.AddMinutes(period.Duration);
						}

						Color treatmentColor = Color.White;
						decimal cost = 0;

						// Each treatment row becomes a Treatment, and its Amount is added to the
						// booking cost; a missing Amount counts as 0.
						foreach (DataRow dr in dsWL.Tables["lnkBookingTreatment"].Rows) {
							decimal dcAmount = 0;

							string sText = "";
							string sName = "";
							bool bMain = false;

							if (dr["Amount"] != System.DBNull.Value) {
								dcAmount = (decimal)(dr["Amount"]);
							}

							if (dr["Text"] != System.DBNull.Value) {
								sText = dr["Text"].ToString();
							}

							if (dr["Name"] != System.DBNull.Value) {
								sName = dr["Name"].ToString();
							}

							if (dr["IsMain"] != System.DBNull.Value) {
								bMain = (bool)dr["IsMain"];
								// Only main treatments with a scheduler colour set the booking
								// colour; if several qualify, the last row wins, and with none it
								// stays white.
								if (bMain && (dr["ColourInScheduler"] != System.DBNull.Value)) {
									treatmentColor = Color.FromArgb((int)dr["ColourInScheduler"]);
								}
							}

                            Treatment treatment = new Treatment(-1, dr["Treatment_GUID"].ToString(), sText, sName, dcAmount, bMain, (int)dr["ItemCodeGroup_ID"]);
							if (dr["PriceRateType"] != System.DBNull.Value) {
                                treatment.PriceRateType = (ePriceRate)(Convert.ToInt32(dr["PriceRateType"]));
							}
							if (dr["PriceList_GUID"] != System.DBNull.Value) {
                                treatment.PriceList_GUID = dr["PriceList_GUID"].ToString();
							}
							if (dr["InsurancePriceList_GUID"] != System.DBNull.Value) {
                                treatment.InsurancePriceList_GUID = dr["InsurancePriceList_GUID"].ToString();
							}
							if (dr["DentalRecord_ID"] != System.DBNull.Value) {
                                treatment.DentalRecord_ID = (int?)dr["DentalRecord_ID"];
							}
							if (dr["OldRecord_ID"] != System.DBNull.Value) {
                                treatment.OldRecord_ID = (int?)dr["OldRecord_ID"];
							}

							book.Treatments.Add(treatment);

							cost += dcAmount;
						}

						book.Cost = cost;
						book.TreatmentColor = treatmentColor;

						// The new booking becomes the selected time slot, which MoveAppmnt works
						// on, so the user goes on to place it in the grid.
						this._selectedTimeSlot = book;
						
						if (book.Patient.SMS) {
							// Patients who accept SMS get SMS code 4 on the new booking.
							book.SMS = 4;
						}

						MoveAppmnt(false);
					}
				}
			}
		}

		private void CreateOrDeleteThankYouForVisitingSms(object sender, EventArgs e) {
			Booking book = (Booking)_selectedTimeSlot;

			// Bookings without a patient, whose ActorID is 0, are ignored.
			if (book.Patient.ActorID != 0) {
				if (book.ThankYouForVisitingSms) {
					DataSet ds = OpusGlobal.Instance().MainWebService.GetSMSByBookingID(book.BookingID, SMS_Type.ThankYouForVisiting);
							
					int totalNumSmsBookingsToProcess = ds.Tables[0].Rows.Count;
					if (totalNumSmsBookingsToProcess > 0) {
						// Only SMS rows with status 0, 1 or 32 are deleted; rows with any other
						// status are left in place.
						DataRow[] drSMSs = ds.Tables[0].Select("Status IN (0, 1, 32)"); //Stored, To be sent or Exported

						if (drSMSs.Length != 0) {
							SMS sms = new SMS();
							foreach (DataRow drSMS in drSMSs) {
								sms.DeleteSMS((int)drSMS["SMSID"], OPUS.General.Functions.NotDBNullInt(drSMS["Customer_ID"]));
							}
						}

						// The flag is cleared only when every thank-you SMS was deletable. On a
						// partial delete the same message is shown, but the flag stays set because
						// some SMS remain.
						if (drSMSs.Length == 0) {
							UserMessage.ShowInformation(this.frmScheduler, Properties.Resources.frmScheduler_msgNoThankYouSmsCanBeRemoved);
						} else if (drSMSs.Length == totalNumSmsBookingsToProcess) {
							UserMessage.ShowInformation(this.frmScheduler, Properties.Resources.frmScheduler_msgThankYouSmsHasBeenRemoved);
							book.ThankYouForVisitingSms = false;
						} else {
							UserMessage.ShowInformation(frmScheduler, Properties.Resources.frmScheduler_msgThankYouSmsHasBeenRemoved);
						}
					} else {
						// With no thank-you SMS stored, the flag is simply cleared without a
						// message.
						book.ThankYouForVisitingSms = false;
					}
				} else {
					CreateThankYouForVisitingSms();
				}
			}
		}

        private void CreateThankYouForVisitingSms() {
            SMS sms = new SMS();

            // Nothing is set up when the SMS service has not been tested or is not in a working
            // state for the active business.
            if (sms.TestSMS() == SMS_State.Untestet || !sms.IsServiceStateOK(OpusGlobal.Instance().ActiveBusiness.ActorID, true)) {
                UserMessage.ShowError(this.frmScheduler, Properties.Resources.frmScheduler_msgSmsServiceNotDefinedOrErrorState);
                return;
            }

            // Loads the dataset for booking ID -1; UpdateSMS then writes the new SMS into it.
            DataSet dsSMS = sms.GetSMSByBookingID(-1);
            Booking book = (Booking) _selectedTimeSlot;

            DateTime now = DateTime.Now;
            DateTime startDate;
            DateTime endDate;
            decimal offsetDays;

            // set times so that the SMS is sent as soon as possible
            if (now > book.EndDate) {
                startDate = now;
                endDate = now;
                offsetDays = new decimal(1, 0, 0, false, 2);
            } else {
                startDate = book.Date;
                endDate = book.EndDate;
                offsetDays = new decimal(0);
            }

            // The booking's resource ID is passed to the setup, so the resource can affect which
            // SMS text is chosen.
            DataSMS data = sms.SetupSMS(SMS_Type.ThankYouForVisiting, book.Patient.ActorID, book.RespEmployeeID, book.BusinessID, startDate, endDate, offsetDays, book.Resource.ID);

			if (data == null) {
				UserMessage.ShowError(Main.Properties.Resources.ResText_NoSMSTexts);
				return;
			}

            // A setup with no receivers means the patient has no mobile number, so nothing is
            // saved.
            if (string.IsNullOrWhiteSpace(data.SMSReceivers)) {
                UserMessage.ShowWarning(Properties.Resources.SchedulerUI_PatientMissingMobileNumber);
                return;
            }

            // The SMS is linked to the booking and marked as to be sent before it is saved; only
            // then is the booking flagged as having a thank-you SMS.
            data.SMSDirty = false;
            data.SMSBookingID = book.BookingID;
            data.SMSStatus = SMS_Status.SMSTobeSent;
            sms.UpdateSMS(dsSMS, data);
            book.ThankYouForVisitingSms = true;
        }

		private void CreateBookingConfirmationSms() {
			SMS sms = new SMS();

            // The same service check as for thank-you SMS; a failure stops before any SMS is
            // built.
            if (sms.TestSMS() == SMS_State.Untestet || !sms.IsServiceStateOK(OpusGlobal.Instance().ActiveBusiness.ActorID, true)) {
                UserMessage.ShowError(this.frmScheduler, Properties.Resources.frmScheduler_msgSmsServiceNotDefinedOrErrorState);
                return;
            }

			DataSet dsSMS = sms.GetSMSByBookingID(-1);
			Booking book = (Booking)_selectedTimeSlot;

            DateTime now = DateTime.Now;
            DateTime startDate;
            DateTime endDate;
            decimal offsetDays;

            // set times so that the SMS is sent as soon as possible
            if (now > book.EndDate) {
                startDate = now;
                endDate = now;
                offsetDays = new decimal(1, 0, 0, false, 2);
            } else {
                startDate = book.Date;
                endDate = book.EndDate;
                offsetDays = new decimal(0);
            }

            //Setup SMSs
            DataSMS dataObject = sms.SetupSMS(SMS_Type.BookingConfirmationBySMS, book.Patient.ActorID, book.RespEmployeeID, book.BusinessID, startDate, endDate, offsetDays, 0);

			if (dataObject == null) {
				UserMessage.ShowError(Main.Properties.Resources.ResText_NoSMSTexts);
				return;
			}

            // Booking ID and status are set on the template before it is copied, so every copy to
            // the patient and guardians carries them.
            dataObject.SMSDirty = false;
            dataObject.SMSBookingID = book.BookingID;
            dataObject.SMSStatus = SMS_Status.SMSTobeSent;
            
            //Copy SMSs to guardians
            System.Collections.Generic.List<DataSMS> filledSMSs = sms.CopySMSToPatientAndGuardians(dataObject, false, false, true);
			// Each filled copy is saved separately into the same dataset; an empty list saves
			// nothing, but the booking is still flagged afterwards.
			foreach(DataSMS currentDataObject in filledSMSs) {
				//Save SMSs
                sms.UpdateSMS(dsSMS, currentDataObject);
			}
            book.ThankYouForVisitingSms = true;
		}
	}
}
