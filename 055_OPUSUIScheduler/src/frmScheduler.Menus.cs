/*
 * Event handlers for the scheduler form's menus, toolbar and grids. Most handlers pass control to
 * a worker method inside a try/catch that routes any exception to HandleError, so a failing action
 * is reported instead of escaping the WinForms event loop. Many handlers read the shared
 * _selectedTimeSlot field and cast it to Booking or WorkingHour, so that field must already hold a
 * slot of the matching kind when the menu item runs. Booking and working-hour changes are saved or
 * deleted through _objUI together with its datasets; the absent flow also calls web services to
 * clear SMS and waiting-list entries. Printing gathers report texts and booking data, then builds
 * either a mini appointment card or a recall card.
 */
using System;
using System.Windows.Forms;
using System.Collections;
using System.Collections.Generic;
using System.Data.SqlClient;
using System.Data;
using System.Linq;

using Infragistics.Win.UltraWinGrid;
using Infragistics.Win.UltraWinToolTip;

using DataDynamics.ActiveReports.Export.Excel;

using OPUS.BusinessLogic;
using OPUS.BusinessLogic.DA;
using OPUS.General;
using OPUS.Global;
using OPUS.Data.Main;
using OPUS.Main;
using OPUS.UI.General;
using OPUS.UI.Scheduler.Properties;


namespace OPUS.UI.Scheduler
{
	public partial class frmScheduler : OPUS.UI.General.frmBase
	{
		/// <summary>
		/// Deletes today's Journal rows with code 3100 for the selected booking's patient where
		/// Fakturert is 0. Any code 3100 rows the delete leaves behind make it ask the user to
		/// remove them by hand.
		/// </summary>
		private void RemoveJournalRow()
		{
			// The as-cast yields null when the selected slot is not a Booking, and the next lines
			// read objBooking.Patient directly.
			Booking objBooking = _selectedTimeSlot as Booking;

			List<SqlParameter> parameter = new List<SqlParameter>();
			parameter.Add(new SqlParameter("@PID", objBooking.Patient.ActorID));
			// The window runs from today's midnight to tomorrow's midnight. At 14:30 on a given
			// day, Start is 00:00 that day and End is 00:00 the next day. BETWEEN is inclusive, so
			// a row dated exactly at the next midnight also matches.
			parameter.Add(new SqlParameter("@Start", DateTime.Now.Date));
			parameter.Add(new SqlParameter("@End", DateTime.Now.AddDays(1).Date));

			// Both statements run as one batch. The SELECT has no Fakturert filter, so it returns
			// exactly the rows the DELETE skipped: those in the same window whose Fakturert is not
			// 0.
			string sqlUPDATE = "DELETE FROM Journal WHERE PID = @PID AND Kode = 3100 AND Fakturert = 0 AND Dato BETWEEN @Start AND @End;" +
			"SELECT * FROM Journal WHERE PID = @PID AND Kode = 3100 AND Dato BETWEEN @Start AND @End;";

			// The DELETE yields no result set, so Tables[0] holds the SELECT's rows. A count above
			// zero means rows are left that the user must handle.
			if (DatabaseFactory.ExecuteDataSet(sqlUPDATE, null, parameter).Tables[0].Rows.Count > 0)
			{
				UserMessage.ShowInformation(Properties.Resources.frmScheduler_RemoveJournalRowManual);
			}
		}


		#region Memnu funtions

		#region mnyPatientReady
		/// <summary>
		/// This handler and most below follow the same pattern: call the worker with the original
		/// sender and args, and send any exception to HandleError.
		/// </summary>
		private void mnuPatientReadyThankYouForVisiting_Click(object sender, System.EventArgs e)
		{
			try
			{
				CreateOrDeleteThankYouForVisitingSms(sender, e);
			}
			catch (Exception ex)
			{
				HandleError(ex);
			}
		}
		#endregion

		#region mnu Sales offer sms
		private void mnuSalesOfferSms_Click(object sender, System.EventArgs e)
		{
			try
			{
				SalesOfferSms(sender, e);
			}
			catch (Exception ex)
			{
				HandleError(ex);
			}
		}
		#endregion

		#region mnuMovePatient_Click
		private void mnuMovePatient_Click(object sender, System.EventArgs e)
		{
			try
			{
				MovePatient(sender, e);
			}
			catch (Exception ex)
			{
				HandleError(ex);
			}
		}
		#endregion

		#region mnuMoveClinic_Click
		private void mnuMoveClinic_Click(object sender, System.EventArgs e)
		{
			try
			{
				MoveClinic(sender, e);
			}
			catch (Exception ex)
			{
				HandleError(ex);
			}
		}
		#endregion

		#region mnuMoveAllPatient_Click
		private void mnuMoveAllPatient_Click(object sender, System.EventArgs e)
		{
			try
			{
				MoveAllPatient(sender, e);
			}
			catch (Exception ex)
			{
				HandleError(ex);
			}
		}
		#endregion

		#region mnuMoveAllClinic_Click

		private void mnuMoveAllClinic_Click(object sender, System.EventArgs e)
		{
			try
			{
				MoveAllClinic(sender, e);
			}
			catch (Exception ex)
			{
				HandleError(ex);
			}
		}
		#endregion

		#region mnuMoveIncorrect_Click
		private void mnuMoveIncorrect_Click(object sender, System.EventArgs e)
		{
			try
			{
				MoveIncorrect(sender, e);
			}
			catch (Exception ex)
			{
				HandleError(ex);
			}
		}
		#endregion

		#region mnuMoveDay_Click
		private void mnuMoveDay_Click(object sender, System.EventArgs e)
		{
			try
			{
				MoveDay(sender, e);
			}
			catch (Exception ex)
			{
				HandleError(ex);
			}
		}
		#endregion

		#region mnuPrint_Click

		#endregion

		#region mnuShowText_Click
		private void mnuShowText_Click(object sender, System.EventArgs e)
		{
			// The modal message box blocks until it is dismissed. Only then are the grid's booking
			// selection and blocking state cleared.
			UserMessage.ShowInformation(((Booking)_selectedTimeSlot).Text);
			opusAppGrid.UnSelectBooking();
			opusAppGrid.ResetBlocking();
		}
		#endregion

		#region mnuAbsent_Click
		#endregion

		#region opusAppGrid_DragOverOutside
		private void opusAppGrid_DragOverOutside(object sender, OpusAppDropEventArgs e)
		{
			try
			{
				DragOverOutside(sender, e);
			}
			catch (Exception ex)
			{
				HandleError(ex);
			}
		}
		#endregion

		#region gridWaitingList_InitializeLayout
		private void gridWaitingList_InitializeLayout(object sender, Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs e)
		{
			try
			{
				WaitingList_InitializeLayout(sender, e);
			}
			catch (Exception ex)
			{
				HandleError(ex);
			}
		}
		#endregion

		#region gridWaitingList_InitializeRow
		private void gridWaitingList_InitializeRow(object sender, Infragistics.Win.UltraWinGrid.InitializeRowEventArgs e)
		{
			try
			{
				WaitingList_InitializeRow(sender, e);
			}
			catch (Exception ex)
			{
				HandleError(ex);
			}
		}
		#endregion

		#region mnuRegisterBooking
		private void mnuRegisterBooking_Click(object sender, System.EventArgs e)
		{
			try
			{
				RegisterBooking_Click(sender, e);
			}
			catch (Exception ex)
			{
				HandleError(ex);
			}
		}

		/// <summary>
		/// Runs the same worker as mnuRegisterBooking_Click when the menu pops up, called directly
		/// without its own try/catch.
		/// </summary>
		private void mnuRegisterBooking_Popup(object sender, System.EventArgs e)
		{
			RegisterBooking_Click(sender, e);
		}
		#endregion

		#region gridWaitingList_MouseDown
		private void gridWaitingList_MouseDown(object sender, System.Windows.Forms.MouseEventArgs e)
		{
			try
			{
				WaitingList_MouseDown(sender, e);
			}
			catch (Exception ex)
			{
				HandleError(ex);
			}
		}
		#endregion

		#endregion

		#region toolStrip_ItemClicked
		public void toolStrip_ItemClicked(object sender, ToolStripItemClickedEventArgs e)
		{
			try
			{
				// FeatureStarted and FeatureEnded bracket the whole toolbar action, and the
				// clicked item's name is logged. FeatureEnded is reached only when
				// ToolBar_ButtonClick returns normally.
				PerformanceLogger.Instance.FeatureStarted("Scheduler toolbar action", "toolStrip_ItemClicked");
				PerformanceLogger.Instance.LogPerformance("Toolbar click " + e.ClickedItem.Name, "Start", "toolStrip_ItemClicked");
				ToolBar_ButtonClick(sender, e);
				PerformanceLogger.Instance.FeatureEnded("toolStrip_ItemClicked");
			}
			catch (Exception ex)
			{
				HandleError(ex);
			}
		}
		#endregion

		#region mnuDeleteWorkingHour_Click
		#endregion

		#region mnuMoveWorkingHour_Click
		private void mnuMoveWorkingHour_Click(object sender, EventArgs e)
		{
			try
			{
				MoveWorkingHour(sender, e);
			}
			catch (Exception ex)
			{
				HandleError(ex);
			}
		}
		#endregion

		#region mnuMoveDayWorkingHour_Click
		private void mnuMoveDayWorkingHour_Click(object sender, EventArgs e)
		{
			try
			{
				MoveDayWorkingHour(sender, e);
			}
			catch (Exception ex)
			{
				HandleError(ex);
			}
		}
		#endregion

		#region mnuRepeat_Click
		private void mnuRepeat_Click(object sender, EventArgs e)
		{
			try
			{
				Repeat(sender, e);
			}
			catch (Exception ex)
			{
				HandleError(ex);
			}
		}
		#endregion

		#region mnuRepeatNotWeekend_Click
		private void mnuRepeatNotWeekend_Click(object sender, EventArgs e)
		{
			try
			{
				RepeatNotWeekend(sender, e);
			}
			catch (Exception ex)
			{
				HandleError(ex);
			}
		}
		#endregion

		#region cmdRepeatWeek_Click
		private void cmdRepeatWeek_Click(object sender, System.EventArgs e)
		{
			try
			{
				RepeatWeek(sender, e);
			}
			catch (Exception ex)
			{
				HandleError(ex);
			}
		}
		#endregion

		#region cmdDeleteWeek_Click
		private void cmdDeleteWeek_Click(object sender, System.EventArgs e)
		{
			try
			{
				DeleteWeek(sender, e);
			}
			catch (Exception ex)
			{
				HandleError(ex);
			}

		}
		#endregion

		#region mnuSchemaBatchRestore
		private void mnuSchemaBatchRestore_Click(object sender, System.EventArgs e)
		{
			try
			{
				SchemaBatchRestore_Click(sender, e);
			}
			catch (Exception ex)
			{
				HandleError(ex);
			}
		}
		#endregion

		#region lstSchemaBatch_MouseDown
		private void lstSchemaBatch_MouseDown_1(object sender, System.Windows.Forms.MouseEventArgs e)
		{
			try
			{
				SchemaBatch_MouseDown(sender, e);
			}
			catch (Exception ex)
			{
				HandleError(ex);
			}
		}
		#endregion

		#region mnuWorkingHourAcceptRecall_Click
		private void mnuWorkingHourAcceptRecall_Click(object sender, System.EventArgs e)
		{
			try
			{
				// SaveWorkingHour takes a list of slots, so the single selected working hour is
				// wrapped in a one-element ArrayList.
				ArrayList toSave = new ArrayList();
				((WorkingHour)_selectedTimeSlot).AcceptRecall = !((WorkingHour)_selectedTimeSlot).AcceptRecall;
				toSave.Add(_selectedTimeSlot);
				_objUI.SaveWorkingHour(this, toSave, _objUI.dsWorkPeriod);
				// Redraws the grid so the toggled AcceptRecall flag shows on the slot after the
				// save.
				opusAppGrid.Refresh();
			}
			catch (Exception ex)
			{
				HandleError(ex);
			}
		}
		#endregion

		#region chkAcceptRecall_Click
		private void chkAcceptRecall_Click(object sender, System.EventArgs e)
		{
			try
			{
				// This sets the form-wide AcceptRecall setting in the settings group and persists
				// it at once. The per-slot flag toggled by mnuWorkingHourAcceptRecall_Click is a
				// separate value.
				_objUI.groupSettings[PlannerSettings.AcceptRecall].Value = chkAcceptRecall.Checked;
				_objUI.SaveSchedulerSettings();
			}
			catch (Exception ex)
			{
				HandleError(ex);
			}

		}
		#endregion

		#region mnuToDay_Click
		private void mnuToDay_Click(object sender, System.EventArgs e)
		{
			try
			{
				ToDay_Click(sender,e);
			}
			catch (Exception ex)
			{
				HandleError(ex);
			}
		}
		#endregion

		#region mnuProperties
		private void mnuProperties_Click(object sender, System.EventArgs e)
		{
			try
			{
				ButtonPlanner_Click(sender, e);
			}
			catch (Exception ex)
			{
				HandleError(ex);
			}
		}
		#endregion


		private void toolStripMenuItemPrint(object sender, EventArgs e)
		{
			try
			{
				MenuItemPrintScheduler(sender, e);
			}
			catch (Exception ex)
			{
				HandleError(ex);
			}
		}

		#region mnuEditPreblock_Click
		private void mnuEditPreblock_Click(object sender, EventArgs e)
		{
			try
			{
				EditPreBlock(sender, e);
			}
			catch (Exception ex)
			{
				HandleError(ex);
			}
		}
		#endregion

		#region mnuDeletePreblock_Click
		private void mnuDeletePreblock_Click(object sender, EventArgs e)
		{
			try
			{
				DeletePreBlock(sender, e);
			}
			catch (Exception ex)
			{
				HandleError(ex);
			}
		}
		#endregion

		#region mnuEditViewPreblock_Click
		private void mnuEditViewPreblock_Click(object sender, EventArgs e)
		{
			try
			{
				EditViewPreblock(sender, e);
			}
			catch (Exception ex)
			{
				HandleError(ex);
			}
		}
		#endregion


		#region opusAppGrid_MouseUpInTimeArea
		private void opusAppGrid_MouseUpInTimeArea(object sender, System.Windows.Forms.MouseEventArgs e)
		{
			try
			{
				PopupTimeMenu(sender, e);
			}
			catch (Exception ex)
			{
				HandleError(ex);
			}
		}
		#endregion

		#region opusAppGrid_NavigateOutsideOfCurrentSelection
		private void opusAppGrid_NavigateOutsideOfCurrentSelection(object sender, OpusAppNavigateEventArgs e)
		{
			// The null check avoids invoking the event when nothing has subscribed to it.
			// Otherwise the grid's navigation args are forwarded unchanged.
			if(NavigateOutsideOfCurrentSelection != null)
			{
				NavigateOutsideOfCurrentSelection(sender, e);
			}
		}
		#endregion

		#region toolstrip dynamic buttons
		private void toolStripButtonWeek_Click(object sender, EventArgs e)
        {
			// The week button reuses the 7-day button's tooltip, so week and 7-day views produce
			// the same previous/next tooltips.
			SetToolStripButtonView(toolStripButton7day.ToolTipText);
        }

		private void toolStripButton1day_Click(object sender, EventArgs e)
		{
			SetToolStripButtonView(this.toolStripButton1day.ToolTipText);
		}

		private void toolStripButton2day_Click(object sender, EventArgs e)
		{
			SetToolStripButtonView(this.toolStripButton2day.ToolTipText);
		}

		private void toolStripButton3day_Click(object sender, EventArgs e)
		{
			SetToolStripButtonView(this.toolStripButton3day.ToolTipText);
		}

		private void toolStripButton4day_Click(object sender, EventArgs e)
		{
			SetToolStripButtonView(this.toolStripButton4day.ToolTipText);
		}

		private void toolStripButton5day_Click(object sender, EventArgs e)
		{
			SetToolStripButtonView(this.toolStripButton5day.ToolTipText);
		}

		private void toolStripButton6day_Click(object sender, EventArgs e)
		{
			SetToolStripButtonView(this.toolStripButton6day.ToolTipText);
		}

		private void toolStripButton7day_Click(object sender, EventArgs e)
		{
			SetToolStripButtonView(this.toolStripButton7day.ToolTipText);
		}

		private void toolStripButton8day_Click(object sender, EventArgs e)
		{
			SetToolStripButtonView(this.toolStripButton8day.ToolTipText);
		}

		private void toolStripButton9day_Click(object sender, EventArgs e)
		{
			SetToolStripButtonView(this.toolStripButton9day.ToolTipText);
		}

		private void toolStripButton10day_Click(object sender, EventArgs e)
		{
			SetToolStripButtonView(this.toolStripButton10day.ToolTipText);
		}

		private void toolStripButton20day_Click(object sender, EventArgs e)
		{
			SetToolStripButtonView(this.toolStripButton20day.ToolTipText);
		}

		private void toolStripButton30day_Click(object sender, EventArgs e)
		{
			SetToolStripButtonView(this.toolStripButton30day.ToolTipText);
		}

		/// <summary>
		/// Rebuilds the previous/next view tooltips from the chosen view button's tooltip. When the
		/// tooltip contains _resShow followed by a space, dayCount becomes the text
		/// Functions.GetRightText returns for that prefix; otherwise dayCount stays empty.
		/// </summary>
		private void SetToolStripButtonView(string showText)
        {
			string dayCount = "";

			if (showText.IndexOf(_resShow + " ") != -1)
			{
				dayCount = Functions.GetRightText(showText, _resShow+ " ");
			}

			// dayCount is formatted into the resource template. When dayCount is empty, the
			// placeholder can leave two adjacent spaces, and Replace collapses each such pair to
			// one.
			this.toolStripButtonPrevView.ToolTipText = string.Format(Functions.GetRightText(Properties.Resources.frmScheduler_toolStripButtonPrevView_Text), dayCount).Replace("  ", " ");
			this.toolStripButtonNextView.ToolTipText = string.Format(Functions.GetRightText(Properties.Resources.frmScheduler_toolStripButtonNextView_Text), dayCount).Replace("  ", " ");
		}
		#endregion

		private void mnuDeleteWorkingHour_Click(object sender, EventArgs e)
		{
			try
			{
				// DeleteWorkingHour takes a TimeSlots collection, so the selected slot is passed
				// as a one-element collection.
				TimeSlots workingHour = new TimeSlots();
				workingHour.Add(_selectedTimeSlot);
				_objUI.DeleteWorkingHour(this, workingHour, _objUI.dsWorkPeriod, true);
			}
			catch (Exception ex)
			{
				HandleError(ex);
			}
		}

		/// <summary>
		/// Marks the selected booking as an absentee cancellation after the user confirms in
		/// frmCancelBooking. Closing the dialog with anything but OK changes nothing.
		/// </summary>
		private void mnuAbsent_Click(object sender, System.EventArgs e)
		{
			try
			{
				frmCancelBooking frm = new frmCancelBooking((Booking)_selectedTimeSlot, frmCancelBooking.eCancelBookingMode.Absentee, _objUI);
				if (frm.ShowDialog() == DialogResult.OK)
				{
					// The status is captured before it is overwritten. The later checks need it to
					// skip waiting-list steps for a booking that was already Canceled.
					eBookingStatus oldStatus = ((Booking)_selectedTimeSlot).Status;
					// state telling that the booking has status canceled
					((Booking)_selectedTimeSlot).Status = eBookingStatus.Canceled;
					((Booking)_selectedTimeSlot).QuickCallSystem = false;

					foreach (Treatment viewTreatment in ((Booking)_selectedTimeSlot).Treatments)
					{
						// The record link is copied into OldRecord_ID before being cleared.
						// Reversing these two lines would lose the link.
						viewTreatment.OldRecord_ID = viewTreatment.DentalRecord_ID;
						viewTreatment.DentalRecord_ID = null;
					}

					// Delete the SMS Associated with this appointment's booking if it is not sent.
					OpusGlobal.Instance().MainWebService.DeleteSMSByBookingIDToSource(((Booking)_selectedTimeSlot).BookingID, true);

					// Quick-call waiting-list entries are removed only when the booking was not
					// already canceled before this action.
					if (oldStatus != eBookingStatus.Canceled)
					{
						OpusGlobal.Instance().SchedulerWebService.DeleteQuickCallSystemFromWaitingListByBookingID(((Booking)_selectedTimeSlot).BookingID, false);
					}

					ArrayList listSave = new ArrayList();
					listSave.Add((Booking)_selectedTimeSlot);

					// The booking goes onto the waiting list only when SaveBooking reports success
					// and the booking was not already canceled before.
					if (_objUI.SaveBooking(this, listSave, null, false, false, false, _objUI.dsSchedulerBooking, true, true, false, false))
					{
						if (oldStatus != eBookingStatus.Canceled)
						{
							_objUI.SetToWaitingList(((Booking)_selectedTimeSlot).BookingID, eWatchList.WaitingList, false, "", _objUI.dsSchedulerBooking);
						}
					}
					// The form refreshes after any OK from the dialog, whether or not the save
					// succeeded.
					Form_Refresh(this, new EventArgs());
				}
			}
			catch (Exception ex)
			{
				HandleError(ex);
			}
		}

		/// <summary>
		/// Prints an appointment card for the selected booking. It checks address protection first,
		/// picks report header and footer texts, fetches the booking's card data, then prints the
		/// mini or full card.
		/// </summary>
		private void printBooking()
		{
			// Hent booking som skal printes
			Booking selectedBooking = (Booking)_selectedTimeSlot;

			// When AddressProtectionLogin returns false, nothing is fetched or printed. Its
			// arguments record an audit event for the code 6/7 recall print.
			if (!_objUI.AddressProtectionLogin(selectedBooking.Patient.AddressProtection, selectedBooking.Patient.ActorID, AuditTable.PatientRecall, AuditType.Event, AuditEvent.E9908_PatientRecallPrintCode6_7, "PatientID " + selectedBooking.Patient.ActorID + " recall print with code 6/7"))
				return;

			DataSet dsCompanyDS = null;
			// The first row's BusinessLicenseID in this dataset is used both to choose which text
			// set to load and to pick a row by RID below.
			DataSet bussinesDS = OpusGlobal.Instance().MainWebService.GetBusinessByID(selectedBooking.BusinessID);
			// Businesses with company-specific report texts, and the Dalnovik build for Denmark,
			// load texts for their own business license. Everyone else loads the shared set stored
			// under license 0.
			if (OpusGlobal.Instance().ActiveBusiness.UseCompanySpecificReportTexts || (((OpusGlobal.Instance().App.MinorType == MinorApplicationType.Dalnovik) &&
																											((OpusGlobal.Instance().App.Country == OpusCountry.Denmark)))))
			{
				// Loads report texts for the business's own license; the else branch loads the
				// shared set under license 0. Both pass 101 as the second argument.
				dsCompanyDS = OpusGlobal.Instance().MainWebService.GetReportTexts((int)bussinesDS.Tables[0].Rows[0]["BusinessLicenseID"], 101);
			}
			else
			{
				dsCompanyDS = OpusGlobal.Instance().MainWebService.GetReportTexts(0, 101);
			}

			DataDynamics.ActiveReports.ActiveReport report = null;

			// Takes Overskrift from the row whose RID equals the business license ID. Example:
			// with license 42 and rows for RID 0 and 42, the RID 42 row is used.
			string header = dsCompanyDS.Tables[0].AsEnumerable()
								  .Where(myRow => myRow.Field<int>("RID") == (int)bussinesDS.Tables[0].Rows[0]["BusinessLicenseID"])
								  .Select(myRow => myRow.Field<string>("Overskrift"))
								  .FirstOrDefault();
			// The fallback also applies when the matching row's Overskrift is null, not only when
			// no row matches. It uses the first row, and header stays null if the table is empty.
			if (header == null)
				header = dsCompanyDS.Tables[0].AsEnumerable()
								  .Select(myRow => myRow.Field<string>("Overskrift"))
								  .FirstOrDefault();

			// Footer selection mirrors the header selection, using the Tekst column with the same
			// RID match and first-row fallback.
			string footer = dsCompanyDS.Tables[0].AsEnumerable()
								  .Where(myRow => myRow.Field<int>("RID") == (int)bussinesDS.Tables[0].Rows[0]["BusinessLicenseID"])
								  .Select(myRow => myRow.Field<string>("Tekst"))
								  .FirstOrDefault();
			if (footer == null)
				footer = dsCompanyDS.Tables[0].AsEnumerable()
								  .Select(myRow => myRow.Field<string>("Tekst"))
								  .FirstOrDefault();

			// GetBookingsForRecallCard takes a list of IDs, so the single booking is wrapped in a
			// one-element list.
			List<long> bookingIDs = new List<long> { selectedBooking.BookingID };
			DataSet bookings = OpusGlobal.Instance().SchedulerWebService.GetBookingsForRecallCard(bookingIDs);

			// PrintUI.PrintMiniAppmtCard decides the report type: the mini appointment card when
			// true, otherwise the recall card. Both receive the same booking data and texts.
			if (PrintUI.PrintMiniAppmtCard() == true)
			{
				PerformanceLogger.Instance.LogPerformance("Prepare rapport - mini card", "Start", "printBooking");
				report = new OPUS.UI.Scheduler.Reports.rptMiniAppmtCard(bookings, header, footer);
			}
			else
			{
				PerformanceLogger.Instance.LogPerformance("Prepare rapport", "Start", "printBooking");
				report = new OPUS.UI.Scheduler.Reports.rptRecallCard(bookings, "Booking", false, false, header, footer);
			}
			// The Print start and end entries bracket only the print call, so their log timing
			// excludes report construction.
			PerformanceLogger.Instance.LogPerformance("Print", "Start", "printBooking");
			// Fremstil udskrift
			PrintUI.PrintReport(report,PrintType.AppointmentCard);
			PerformanceLogger.Instance.LogPerformance("Print", "End", "printBooking");
		}

		private void mnuPrint_Click(object sender, System.EventArgs e)
		{
			try
			{
				// Brackets the whole print action for performance logging. An early return from
				// printBooking on failed address protection still reaches FeatureEnded, while an
				// exception skips it.
				PerformanceLogger.Instance.FeatureStarted("Scheduler - print apointment note", "mnuPrint_Click");
				printBooking();
				PerformanceLogger.Instance.FeatureEnded("mnuPrint_Click");
			}
			catch (Exception ex)
			{
				HandleError(ex);
			}
		}
	}
}
