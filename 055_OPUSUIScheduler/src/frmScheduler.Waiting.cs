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

    }
}
