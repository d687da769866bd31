using System;
using System.Data;
using System.Drawing;
using System.Collections;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;

using OPUS.BusinessLogic;
using OPUS.Data.Main;
using OPUS.Global;
using OPUS.Main;
using OPUS.UI.General;
using OPUS.UI.Main;
// stands nowhere: using OPUS.UI.Main.CollectionClasses;
using OPUS.UI.Scheduler.Properties;

using Infragistics.Win;
using Infragistics.Win.UltraWinGrid;
using Infragistics.Win.UltraWinEditors;

using BookingEntities = OPUS.BusinessLogic.Entities;
using BookingEnums = OPUS.BusinessLogic.Enums;
using BookingFacade = OPUS.BusinessLogic.Facade;

namespace OPUS.UI.Scheduler
{
	public partial class SchedulerUI : BaseUI
	{
		#region Event





		private void RepeatBooking(object sender, EventArgs e)
		{
			objUI.RepeatBooking(this.frmScheduler, _objUI, (Booking)_selectedTimeSlot);
		}






		#endregion Event

		private void OpenBooking(object sender, EventArgs e)
		{
			objUI.OpenBooking(this.frmScheduler, (Booking)_selectedTimeSlot, _appGrid.WorkingHours);
		}

		private void mnuSendEmailReminder_Click(object sender, EventArgs e)
		{
			Booking booking = (Booking)_selectedTimeSlot;
			// The e-mail lookup runs before the address protection check. It is passed by ref, so
			// the mail dialog may change it.
			var emails = OpusGlobal.Instance().MainWebService.GetPatientDynamicByID(PatientDataSelection.OnlyPatientEmail, booking.Patient.ActorID);

			//Log changing and show address protection
			if (!_objUI.AddressProtectionLogin(booking.Patient.AddressProtection, booking.Patient.ActorID, AuditTable.Patient, AuditType.Read, AuditEvent.OpusSchedulerProtectedAddress, "PatientID " + booking.Patient.ActorID + " email send with code 6/7"))
				return;

			new frmSendMail(ref emails, "Patient", "Email", booking.BookingID).ShowDialog();
		}

		private void NewBooking(object sender, EventArgs e, string bookingCategoryGUID, int duration, string description, bool personalBooking, DataRow drBookingModel, bool tagAutoInvoice)
		{
			if (_appGrid.SelStartCell.Initialized)
			{
				ArrayList bookings = new ArrayList();
				bool oneDay = true;
				// If the selection spans several columns, virtual resource columns are skipped. A
				// single-column selection is always used, even if that column is virtual.
				if (_appGrid.SelStartCell.Col != _appGrid.SelEndCell.Col)
					oneDay = false;
				for (int j = _appGrid.SelStartCell.Col; j <= _appGrid.SelEndCell.Col; j++)
				{
					if (oneDay || !_appGrid.Columns[j].Resource.Virtual)
					{
						Cell start = _appGrid.GetCell(j, _appGrid.SelStartCell.Row);
						// Past days are reported and skipped one column at a time. Any later
						// columns in the selection still get bookings.
						if (DateTime.Compare(_appGrid.Columns[start.Col].Date.Date, DateTime.Today.Date) < 0)
						{
							UserMessage.ShowInformation(frmScheduler, Properties.Resources.frmScheduler_NewBookingPassedDate);
						}
						else
						{
							// An empty Patient is used unless the active customer is a patient.
							Patient customer = new Patient();
							if (OpusGlobal.Instance().ActiveCustomer.ActorType == ActorType.Patient)
							{
								customer = (Patient)OpusGlobal.Instance().ActiveCustomer;
							}

							Booking booking = objUI.CreateBooking(this.frmScheduler, customer, "", _appGrid.Columns[start.Col].Date, bookingCategoryGUID, start.Hour, start.Minute, duration, description, _appGrid.Columns[start.Col].Resource, personalBooking, drBookingModel);
							bookings.Add(booking);
						}
					}
				}
				if (bookings.Count != 0)
				{
					// The selection and blocking are cleared whatever the user chooses. The
					// bookings are reloaded only when the dialog is not cancelled.
					if (objUI.OpenNewBooking(false, this.frmScheduler, bookings, "", _appGrid.WorkingHours, tagAutoInvoice) != DialogResult.Cancel)
					{
						_appGrid.UnSelectBooking();
						_appGrid.ResetBlocking();
						PopulateBookings(true, true, false);
					}
					else
					{
						_appGrid.UnSelectBooking();
						_appGrid.ResetBlocking();
					}
				}
				else
				{
					_appGrid.UnSelectBooking();
					_appGrid.ResetBlocking();
				}
			}
			else
			{
				UserMessage.ShowInformation(frmScheduler, Properties.Resources.frmScheduler_markAppointment);
			}
		}
	}
}
