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
	}
}
