// Members moved unchanged out of frmScheduler pieces: each waits for what its first error names (see the project file).
using System.Drawing;
using System.Windows.Forms;
using Infragistics.Win.UltraWinGrid;
using OPUS.BusinessLogic;
using OPUS.Data;
using OPUS.Data.Main;
using OPUS.Global;
using OPUS.Main;
using OPUS.UI.General;
using OPUS.UI.Scheduler.Properties;
using DA = OPUS.BusinessLogic.DA;
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data.SqlClient;

namespace OPUS.UI.Scheduler
{
	public partial class frmScheduler : frmBase
    {
		/// <summary>
		/// mnuPatientArrived_Click
		/// </summary>
		/// <param name="sender"></param>
		/// <param name="e"></param>
		private void mnuPatientArrived_Click(object sender, System.EventArgs e)
		{
			try
			{
			    // A booking whose patient ActorID is 0 has no patient attached. Nothing is changed
			    // or saved for it.
			    if (((Booking) _selectedTimeSlot).Patient.ActorID != 0)
			    {
				    // check if the patient have already a finished journal :
				    if(HasPatientJournalFinised())
				    {
					    UserMessage.ShowInformation(Properties.Resources.frmScheduler_PatientHasJournalFinished);
				    }
				    else if(((Booking)_selectedTimeSlot).Status == eBookingStatus.Absentee)
				    {
					    // Yes marks the patient arrived and removes the journal row. No marks
					    // arrived and keeps the row. Abort leaves without changing or saving
					    // anything.
					    DialogResult res = UserMessage.ShowQuestionCancel(Properties.Resources.frmSceduler_RemoveJornalRowWhenArrivedAfterAbsentee);
					    if(res == DialogResult.Abort)
						    return;
					    ((Booking)_selectedTimeSlot).Status = eBookingStatus.Active;
					    ((Booking)_selectedTimeSlot).PatientHasArrived = System.DateTime.Now;
					    if(res == DialogResult.Yes)
					    {
						    // the patient pushed the Yes - button -> delete the journal row :
						    this.RemoveJournalRow();
					    }
					    // Placeholder (ghost) bookings for this booking are deleted in the
					    // database before the booking itself is saved.
					    RemoveGhostBooking();
				    }
				    else
				    {
					    // The default DateTime means "not arrived". The menu toggles: a booking
					    // not yet arrived gets the current time, and an arrived one goes back to
					    // the default value.
					    if(((Booking)_selectedTimeSlot).PatientHasArrived == new System.DateTime())
					    {
						    // Prepare the message
						    string messageBody = "Your patient has arrived !!";
						    OpusMessengerObject messengerObject = new OpusMessengerObject(((Booking)_selectedTimeSlot).RespEmployeeID,
							    ParticipantType.Employee, string.Empty, OpusGlobal.Instance().ActiveEmployee.ActorID,
							    ParticipantType.Employee, OpusGlobal.Instance().ActiveEmployee.DisplayedName,
							    MessageType.Patient, MessageSubType.PatientArrived, messageBody);
						    messengerObject.MessageActorID = ((Booking)(_selectedTimeSlot)).Patient.ActorID;

						    ((Booking)_selectedTimeSlot).PatientHasArrived = System.DateTime.Now;
					    }
					    else
					    {
						    ((Booking)_selectedTimeSlot).PatientHasArrived = new System.DateTime();
					    }
				    }

				    // save the arrived patient
				    ArrayList removedPeriodIds = new ArrayList();
				    // The selected booking is the only entry in the list given to SaveBooking.
				    removedPeriodIds.Add(_selectedTimeSlot);
				    _objUI.SaveBooking(this, removedPeriodIds, null, false, false, true, _objUI.dsSchedulerBooking, true, true, false,false);
				    // The grid is redrawn so the new arrival state shows at once.
				    this.opusAppGrid.Refresh();      
			    }
			}
			catch(Exception exc)
			{
				base.HandleError(exc);
			}
		}

        private void btnPublishToWeb_Click(object sender, EventArgs e)
        {
            try
            {
                frmSchedulerPublishToWeb publishToWeb = new frmSchedulerPublishToWeb();
                publishToWeb.ShowDialog();
            }
            catch(Exception ex)
            {
                HandleError(ex);
            }
        }

		private void mnuDeleteWorkingHour_Click(object sender, EventArgs e)
		{
			try
			{
				// DeleteWorkingHour takes a collection, so the single selected slot is wrapped in
				// a one-item TimeSlots.
				TimeSlots workingHour = new TimeSlots();
				workingHour.Add(_selectedTimeSlot);
				_objUI.DeleteWorkingHour(this, workingHour, _objUI.dsWorkPeriod, true);
			}
			catch (Exception ex)
			{
				HandleError(ex);
			}
		}

		private void mnuAbsent_Click(object sender, System.EventArgs e)
		{
			try
			{
				// Nothing changes unless the user confirms the cancel dialog with OK.
				frmCancelBooking frm = new frmCancelBooking((Booking)_selectedTimeSlot, frmCancelBooking.eCancelBookingMode.Absentee, _objUI);
				if (frm.ShowDialog() == DialogResult.OK)
				{
					// The status is read before it is overwritten. The checks below rely on it to
					// tell a fresh cancellation from one that was already cancelled.
					eBookingStatus oldStatus = ((Booking)_selectedTimeSlot).Status;
					// state telling that the booking has status canceled
					((Booking)_selectedTimeSlot).Status = eBookingStatus.Canceled;
					((Booking)_selectedTimeSlot).QuickCallSystem = false;

					// Each treatment keeps its dental record link in OldRecord_ID and has the live
					// link cleared, so the cancelled booking no longer points at the record.
					foreach (Treatment viewTreatment in ((Booking)_selectedTimeSlot).Treatments)
					{
						viewTreatment.OldRecord_ID = viewTreatment.DentalRecord_ID;
						viewTreatment.DentalRecord_ID = null;
					}

					// Delete the SMS Associated with this appointment's booking if it is not sent.
					OpusGlobal.Instance().MainWebService.DeleteSMSByBookingIDToSource(((Booking)_selectedTimeSlot).BookingID, true);

					// The waiting list cleanup and the re-listing below run only on the first
					// cancellation. Cancelling an already cancelled booking does not touch the
					// waiting list again.
					if (oldStatus != eBookingStatus.Canceled)
					{
						OpusGlobal.Instance().SchedulerWebService.DeleteQuickCallSystemFromWaitingListByBookingID(((Booking)_selectedTimeSlot).BookingID, false);
					}

					ArrayList listSave = new ArrayList();
					listSave.Add((Booking)_selectedTimeSlot);

					// The booking goes back onto the waiting list only when the save reports
					// success.
					if (_objUI.SaveBooking(this, listSave, null, false, false, false, _objUI.dsSchedulerBooking, true, true, false, false))
					{
						if (oldStatus != eBookingStatus.Canceled)
						{
							_objUI.SetToWaitingList(((Booking)_selectedTimeSlot).BookingID, eWatchList.WaitingList, false, "", _objUI.dsSchedulerBooking);
						}
					}
					// Refreshes even when the save fails, so the grid shows what is actually
					// stored.
					Form_Refresh(this, new EventArgs());
				}
			}
			catch (Exception ex)
			{
				HandleError(ex);
			}
		}

		private void printBooking()
		{
			// Hent booking som skal printes
			Booking selectedBooking = (Booking)_selectedTimeSlot;

			// Stops before any texts are loaded or anything is printed when the address protection
			// login is refused. The audit text records the patient ID.
			if (!_objUI.AddressProtectionLogin(selectedBooking.Patient.AddressProtection, selectedBooking.Patient.ActorID, AuditTable.PatientRecall, AuditType.Event, AuditEvent.E9908_PatientRecallPrintCode6_7, "PatientID " + selectedBooking.Patient.ActorID + " recall print with code 6/7"))
				return;

			DataSet dsCompanyDS = null;
			DataSet bussinesDS = OpusGlobal.Instance().MainWebService.GetBusinessByID(selectedBooking.BusinessID);
			// Businesses with company-specific report texts, and the Dalnovik build for Denmark,
			// load texts for their own business license. Everyone else loads the shared set stored
			// under license 0.
			if (OpusGlobal.Instance().ActiveBusiness.UseCompanySpecificReportTexts || (((OpusGlobal.Instance().App.MinorType == MinorApplicationType.Dalnovik) &&
																											((OpusGlobal.Instance().App.Country == OpusCountry.DK)))))
			{
				dsCompanyDS = OpusGlobal.Instance().MainWebService.GetReportTexts((int)bussinesDS.Tables[0].Rows[0]["BusinessLicenseID"], 101);
			}
			else
			{
				dsCompanyDS = OpusGlobal.Instance().MainWebService.GetReportTexts(0, 101);
			}

			DataDynamics.ActiveReports.ActiveReport report = null;

			// Prefers the row whose RID equals this business's license ID. If no row matches, the
			// fallback below takes the first row of whatever set was loaded.
			string header = dsCompanyDS.Tables[0].AsEnumerable()
								  .Where(myRow => myRow.Field<int>("RID") == (int)bussinesDS.Tables[0].Rows[0]["BusinessLicenseID"])
								  .Select(myRow => myRow.Field<string>("Overskrift"))
								  .FirstOrDefault();
			// A null here means no row matched the license, or the matching row has a null
			// heading. The fallback can still give null when the table is empty.
			if (header == null)
				header = dsCompanyDS.Tables[0].AsEnumerable()
								  .Select(myRow => myRow.Field<string>("Overskrift"))
								  .FirstOrDefault();

			// Chosen the same way as the header, but from the Tekst column.
			string footer = dsCompanyDS.Tables[0].AsEnumerable()
								  .Where(myRow => myRow.Field<int>("RID") == (int)bussinesDS.Tables[0].Rows[0]["BusinessLicenseID"])
								  .Select(myRow => myRow.Field<string>("Tekst"))
								  .FirstOrDefault();
			if (footer == null)
				footer = dsCompanyDS.Tables[0].AsEnumerable()
								  .Select(myRow => myRow.Field<string>("Tekst"))
								  .FirstOrDefault();

			// The recall card query takes a list, so the single selected booking is wrapped in a
			// one-element list.
			List<long> bookingIDs = new List<long> { selectedBooking.BookingID };
			DataSet bookings = OpusGlobal.Instance().SchedulerWebService.GetBookingsForRecallCard(bookingIDs);

			// The mini appointment card and the full recall card get the same booking data, header
			// and footer. The print setting decides which layout is built.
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
			PerformanceLogger.Instance.LogPerformance("Print", "Start", "printBooking");
			// Fremstil udskrift
			PrintUI.PrintReport(report,PrintType.AppointmentCard);
			PerformanceLogger.Instance.LogPerformance("Print", "End", "printBooking");
		}

		private void mnuPrint_Click(object sender, System.EventArgs e)
		{
			try
			{
				// Each feature start is paired with FeatureEnded after the print completes.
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
