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
// stands nowhere: using OPUS.Data.Main.Printer;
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
			// Resource texts contain the two characters backslash and n, and these are turned into
			// real line breaks. Any failure is only traced, so later fields keep their previous
			// values.
			try {
				_resRowHeight = Properties.Resources.ResText_RowHeight;
                _resMinutesPerRow = Properties.Resources.ResText_MinutesPerRow.ToLower();
				_resStartTime = Properties.Resources.ResText_StartTime;
				_resEndTime = Properties.Resources.ResText_EndTime;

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
			if(timer != null) {
                timer.Tick -= this.RefreshForm;
			}
			// The setting is multiplied by 100000 ms, so a value of 3 gives a 300000 ms, or
			// five-minute, refresh interval. The handler is removed from the old timer before a
			// new one is created, so each call leaves only one subscription.
			int intervall = (int)_objUI.groupSettings[PlannerSettings.ActivityResetTimeOut].Value;
			timer = new System.Windows.Forms.Timer();
			this.timer.Interval = intervall * 100000;
			timer.Enabled = true;
            this.timer.Tick += this.RefreshForm;
		}

		/// <summary>
		/// When the first menu entry is chosen, recreates the deleted working hours of the schedule
		/// batch under the cursor. Existing work periods in the affected weeks are deleted for all
		/// loaded resources first.
		/// </summary>
		private void lstSchemaBatch_MouseDown(object sender, System.Windows.Forms.MouseEventArgs e) {
			if (e.Button == MouseButtons.Right) {

                _menuSBIndex = 0;

				frmScheduler.cmnuSchemaBatch.Show(frmScheduler.lstSchemaBatch, new Point(e.X, e.Y));
				//Wait for the user's choice of context menu
				Application.DoEvents();

				if (_menuSBIndex == 1) {
					// The item is taken from the click position. A click below the last item gives
					// -1 and ends the action.
					int index = frmScheduler.lstSchemaBatch.IndexFromPoint(e.X, e.Y);
					if (index < 0) {
						return;
					}
					CboItemOpus cboItem = (CboItemOpus)frmScheduler.lstSchemaBatch.Items[index];

					if (UserMessage.ShowQuestion(frmScheduler, Properties.Resources.ResText_ReCreateWorkinghours + cboItem.DisplayedName + "?") == DialogResult.Yes) {

						DataSet dsWP = OpusGlobal.Instance().SchedulerWebService.GetDeletedWorkPeriodBySchemaBatchID(cboItem.ID);
						
						string strWeeks = "";
						int iComp = 0;

						DataView dv = dsWP.Tables["WorkPeriod"].DefaultView;
						dv.Sort = "PeriodStart ASC";
						foreach (DataRow dr in dv.Table.Rows) {
							DateTime dt = (DateTime)(dr["PeriodStart"]);
							// A week number is the count of whole weeks since 1 January 1990. For
							// example, 1 January 2000 is 3652 days later, which is week 521.
							TimeSpan ts = dt.Subtract(new DateTime(1990, 1, 1));
							int iWeek = (int)ts.TotalDays / 7;

							// Rows in the same week as the previous row add nothing. A
							// comma-separated list of week numbers results.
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
						// The resource list covers every resource loaded in the planner, not only
						// those of the batch.
						foreach (Resource r in _objUI.resources.AllValues) {
							if (strResource.Length == 0) {
								strResource += r.ID.ToString();
							} else {
								strResource = strResource + "," + r.ID.ToString();
							}
						}

						// Deleting the weeks first and then recreating the batch keeps the
						// recreated hours from being stacked on existing ones in the same weeks.
						OpusGlobal.Instance().SchedulerWebService.DeleteWorkPeriodByOpusWeek(true, OpusGlobal.Instance().ActiveUser.UserID, OpusGlobal.Instance().ActiveEmployee.ActorID, strWeeks, strResource, "", false);
						OpusGlobal.Instance().SchedulerWebService.RecreateSchemaBatch(cboItem.ID);

						UserMessage.ShowInformation(frmScheduler, Properties.Resources.ResText_WorkinghoursCreated);
						
						//Reload data
                        PopulateBookings(true, true, false);

						LoadSchemaBatch();

						SetLastWorkPeriodInfo();
					}
				}
			}
		}

		private static string GetPatientOrGuardiansMobile(Booking booking) {
			SMS sms = new SMS(OpusGlobal.Instance().ActiveBusiness.ActorID);
            // Only the first prepared message is used to look up the number. With none prepared,
            // an empty string is returned.
            System.Collections.ArrayList dataObjects = sms.SetupSMSBooking(booking.BookingID, booking.Patient.ActorID, booking.RespEmployeeID, booking.BusinessID, booking.Date, booking.EndDate, decimal.Zero, GetSmsTypesInNewBookings());
			if (dataObjects.Count > 0) {
				return sms.GetPatientOrGuardiansMobileNo((DataSMS)dataObjects[0]);
			}
			return "";
		}

		private void printSelectedView() {
			Image img = _appGrid.GetImageForPrint(ePrintOptions.PrintCurrentView);

			if (img != null) {
				Bitmap bmap = new Bitmap(img);
				PrintUI.PrintReport(new rptSelectedViewImage(ref bmap), PrintType.PrintAll);
			}
		}

		private void printSelectedDay() {
			// Printing needs either a started cell selection or at least one selected time slot.
			if (_appGrid.SelStartCell.Initialized | _appGrid.SelectedTimeSlots.Count > 0) {
				string strHeader = "";
				DateTime selectedDate = DateTime.MinValue;
                // Selected time slots take precedence over the start cell for the printed date and
                // header.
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

				// Notes are refreshed first so that the note header printed for each column of the
				// chosen date is current.
				PopulatePlannerNotes();
				foreach (Column c in _appGrid.Columns) {
					if (c.Date.Date == selectedDate.Date) {
						if (c.PlannerNote != "") {
							epn = epn + c.Header + ": " + c.PlannerNote + Environment.NewLine;
						}
					}
				}
				if (epn.Length > 0) {
					epn = Properties.Resources.frmWatchList_gridNotes + Environment.NewLine + epn;
				}

				// The report receives its own Bitmap copy of the grid image. A null image prints
				// nothing and gives no message.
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
				// If no resource was chosen in the dialog, nothing is printed.
				if (resourceConcatString.Trim() == "") {
					return;
				}

				string waitinglist = _objUI.GetResourceConcatString();
				string markedOrNotMarked = _objUI.GetResourceConcatString();
				DataSet resultDS = OpusGlobal.Instance().SchedulerWebService.GetBookingForPrint(BookingDataSelection.CustomerProperties | BookingDataSelection.Period, fromDate, toDate, resourceConcatString, waitinglist, false);

				//Get pride symbol
				foreach (DataRow dr in resultDS.Tables["Period"].Rows) {
					// Each period row adds a pride symbol and its duration to the Pride column of
					// its parent row. The parent value grows with every period it owns.
					DataRow parentDR = dr.GetParentRow("Period");

					string sPride = "";
					// A space separates the new text from any existing parent value. The symbol
					// always follows the duration text. For example, a Free2 period of 30 minutes
					// appends " +30".
					if (parentDR["Pride"] != System.DBNull.Value) {
						sPride = " ";
					}
					switch ((ePride)Convert.ToInt32(dr["Pride"])) {
						case ePride.Dentist: {
								sPride += "/";
								break;
							}
						case ePride.Free1: {
								// Character 8226 is the bullet character.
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
					sPride += dr["PeriodDuration"].ToString();
					parentDR["Pride"] += sPride;
				}

				// The added text is only used for the report, so it is committed locally and never
				// sent back.
				resultDS.AcceptChanges();

				PrintUI.PrintReport(new OPUS.UI.Scheduler.Reports.rptPatientsFromTo(ref resultDS, fromDate, toDate, forPlannerPrint), PrintType.PrintAll);
			}
		}

		public void SetView(Object sender, EventArgs e) {

			// Switches between the working-hours, schedule-bookings and normal booking views. The
			// time-slot content type is set last to match the view that was chosen.
			if (frmScheduler.SchedulerView == eSchedulerView.WorkHours) {
				//Set 'Show Work Hours' -view
				HideControls(false);

				//Change to weekly view
				if (frmScheduler.toolStripButtonWeek.Checked == false) {
					// The work-hours view always shows a full week, so the grid is repopulated
					// only when the week button was not already checked.
					ChangeNoOfDays((ToolStripButton)frmScheduler.toolStripButtonWeek);
					PopulateGrid(false, false, false);
				}
			} else if (frmScheduler.SchedulerView == eSchedulerView.ScheduleBookings) {
				if (_activatedFormFirstTime) {
					// After the first activation, the cached work periods are cleared so the
					// working hours are rebuilt from fresh data for the new view.
					objUI.dsWorkPeriod = null;
					_appGrid.WorkingHours = objUI.ConvertDataToWorkingHours(objUI.dsWorkPeriod, _appGrid.Columns, true, true, eWorkingHourStatus.Schedule, frmScheduler);
					PopulateGrid(false, false, false);
				}
			} else {
				foreach (ToolStripItem item in frmScheduler.toolStripDays.Items) {
					// Restores the day-count button stored in _showNoOfDaysButton when returning
					// to the booking view.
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

			if (frmScheduler.SchedulerView == eSchedulerView.WorkHours) {
				_appGrid.TimeSlotsContains = eBookingsType.WorkingHour;
			} else if (frmScheduler.SchedulerView == eSchedulerView.ScheduleBookings) {
				_appGrid.TimeSlotsContains = eBookingsType.ScheduleBookings;
			} else {
				_appGrid.TimeSlotsContains = eBookingsType.Booking;
			}
		}

		private void PrintScheduler(Object sender, System.EventArgs e) {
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
			objUI.OpenPreblock(frmScheduler);
			objUI.GetPreblockModelDynamic();
			IniInsertMenuPreblock();
		}
	}
}
