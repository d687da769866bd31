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
	}
}
