// Left out: members that wait for what stands nowhere in the build; the project file names the reason.
// Moved unchanged from SchedulerUI.4.cs; each member with its first error:
//   private void mnuSendSMS_Click(object sender, EventArgs e)  --  CS0117: 'SMS_State' does not contain a definition for 'NotExist'
//   private void mnuSendSMSReminder_Click(object sender, EventArgs e)  --  CS0117: 'SMS_State' does not contain a definition for 'NotExist'
//   private void RepeatPreBlock(object sender, EventArgs e)  --  CS1061: 'UIScheduler' does not contain a definition for 'RepeatPreBlock' and no accessible extension method 'RepeatPreBlock' accepting a first argument of type 'UIScheduler' could be found (are you missing a using directive or an assembly reference?)
//   private bool OpenNewBooking(object sender)  --  CS0117: 'PlannerSettings' does not contain a definition for 'AutomaticAssignEmployeeResource' (no seed or SQL of 070 gives it, and 022's GroupSetting.CheckPlannerSetting admits only the seeded settings: a new number would throw on every booking); then GetWaitingList. Its remittance step builds: BookingFacade is 022's class Facade (Facade.Remittance, the RemittanceController), RemittanceStatusEnum.Resolved new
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
// 022 writes RemittanceStatusEnum in OPUS.BusinessLogic: using BookingEnums = OPUS.BusinessLogic.Enums;
using BookingEnums = OPUS.BusinessLogic;
using BookingFacade = OPUS.BusinessLogic.Facade;

namespace OPUS.UI.Scheduler
{
    public partial class SchedulerUI
    {
		private void mnuSendSMS_Click(object sender, EventArgs e)
		{
			try
			{
				SMS objSMS = new SMS();

				if (objSMS.TestSMS() == SMS_State.NotExist)
					return;

				if (!objSMS.IsServiceStateOK(OpusGlobal.Instance().ActiveBusiness.ActorID, true))
					return;

				Booking booking = (Booking)_selectedTimeSlot;
				//Log changing and show address protection

				if (!_objUI.AddressProtectionLogin(booking.Patient.AddressProtection, booking.Patient.ActorID, AuditTable.Actor, AuditType.Read, AuditEvent.OpusSchedulerProtectedAddress, "PatientID " + booking.Patient.ActorID + " SMS send with code 6/7"))
					return;

				ArrayList smsList = new ArrayList(1);
				// An empty dataset shape fetched with booking ID -1. UpdateSMS needs it later to
				// save any SMS the user edits in the dialog.
				var tmpSMSDataSet = objSMS.GetSMSByBookingID(-1);
				DataSMS sms = objSMS.SetupSMS(SMS_Type.AppInvoiceReminder, booking.Patient.ActorID, booking.RespEmployeeID, booking.BusinessID, booking.Date, booking.EndDate, 0, 0);

				if (sms == null)
				{
					UserMessage.ShowError(OPUS.UI.Main.Properties.Resources.ResText_NoSMSTexts);
					return;
				}


				// The new SMS starts clean and unsent. Only entries that the dialog marks dirty
				// are saved afterwards.
				sms.SMSDirty = false;
				sms.SMSBookingID = booking.BookingID;
				sms.SMSStatus = SMS_Status.Unsent;
				

				smsList.Add(sms);

				SendSMSResult dialogResult = OpusGlobal.Instance().OpenSMSWindow(sender, new OpusSMSFormEventArgs(smsList, true));

				if (dialogResult.smsList.Count > 0 && dialogResult.dialogResult == DialogResult.OK)
				{
					foreach (DataSMS smstmp in dialogResult.smsList)
					{
						if (smstmp.SMSDirty)
						{
							objSMS.UpdateSMS(tmpSMSDataSet, smstmp);
							smstmp.SMSDirty = false;
						}
					}
				}
			}
			catch (Exception ex)
			{
				HandleError(ex);
			}
		}

		private void mnuSendSMSReminder_Click(object sender, EventArgs e)
		{
			SMS objSMS = new SMS();

			if (objSMS.TestSMS() == SMS_State.NotExist)
				return;

			Booking booking = (Booking)_selectedTimeSlot;

			//Log changing and show address protection
			if (!_objUI.AddressProtectionLogin(booking.Patient.AddressProtection, booking.Patient.ActorID, AuditTable.Actor, AuditType.Read, AuditEvent.OpusSchedulerProtectedAddress, "PatientID " + booking.Patient.ActorID + " SMS reminder with code 6/7"))
				return;

			DataSet smsData = null;
			var sms = new ArrayList();

			// Reminders are only handled for patients with a customer number. Otherwise nothing
			// happens, not even the dialog.
			if (booking.Patient.CustomerNumber != 0)
			{
				smsData = objSMS.GetSMSByBookingID(booking.BookingID);
				var smsTypesList = new List<SMS_Type>()
				{
						OPUS.Main.SMS_Type.AppInvoiceReminder, OPUS.Main.SMS_Type.NoPreference, OPUS.Main.SMS_Type.AppReminder, OPUS.Main.SMS_Type.AppointmentExtraInfo
				};

				sms = objSMS.ConvertSMSDataSetToArrayList(smsData, booking.BookingID, smsTypesList);

				OpusSMSFormEventArgs smsArgs = new OpusSMSFormEventArgs(sms, booking.BookingID, booking.Patient.ActorID, booking.RespEmployeeID, booking.BusinessID, booking.Date, booking.EndDate, true);
				SendSMSResult dialogResult = OpusGlobal.Instance().OpenSMSWindow(sender, smsArgs);

				if (sms.Count > 0 && dialogResult.dialogResult == DialogResult.OK)
				{
					foreach (DataSMS t in sms)
						if (t != null && t.SMSDirty)
						{
							// Entries flagged for deletion are removed only if they already exist
							// in storage (SMSID > 0). Unsaved deleted entries are simply dropped.
							if (t.Delete && t.SMSID > 0)
								objSMS.DeleteSMS(t.SMSID, t.SMSCustomer_ID);
							else
							{
								// Each update gets a fresh empty copy of the loaded dataset's
								// structure, so earlier updates do not accumulate in it.
								objSMS.UpdateSMS((DataSet)smsData.Clone(), t);
								t.SMSDirty = false;
							}
						}

					RefreshForm(sender, e);
				}
			}
		}

		private void RepeatPreBlock(object sender, EventArgs e)
		{
			objUI.RepeatPreBlock(this.frmScheduler, _objUI, (PreBlock)_selectedTimeSlot);
		}

		private bool OpenNewBooking(object sender)
		{
			bool returnValue = false;

			OpusGlobal global = OpusGlobal.Instance();
			if (OpusGlobal.Instance().ActiveCustomer is Patient && ((Patient)global.ActiveCustomer).HasDeceased)
			{
				UserMessage.ShowWarning(
					string.Format(Properties.Resources.PatientIsDeceased_CantCreateBooking, Environment.NewLine));
				return false;
			}

			// Non-short-circuit OR. Either a grid selection or a search result allows a booking,
			// and the selection takes priority.
			if (_appGrid.SelStartCell.Initialized | _appGrid.SearchBooking != null)
			{
				Cursor.Current = Cursors.WaitCursor;
				Cell start, end;
				ArrayList bookings = new ArrayList();
				if (_appGrid.SelStartCell.Initialized)
				{
					start = _appGrid.SelStartCell;
					end = _appGrid.SelEndCell;
				}
				else
				{
					// Search results hold start and end in minutes. Dividing by the row width
					// (RowTime * 5) converts them to row indexes, and the end is exclusive, hence
					// the - 1.
					start = _appGrid.GetCell(_appGrid.SearchBooking.Col, _appGrid.SearchBooking.RowStart / ((int)_appGrid.RowTime * 5));
					end = _appGrid.GetCell(_appGrid.SearchBooking.Col, _appGrid.SearchBooking.RowEnd / ((int)_appGrid.RowTime * 5) - 1);
				}
				bool oneDay = true;
				if (start.Col != end.Col)
					oneDay = false;

				for (int j = start.Col; j <= end.Col; j++)
				{
					if (oneDay || !_appGrid.Columns[j].Resource.Virtual)
					{
						Cell c = _appGrid.GetCell(j, start.Row);

						Column col = _appGrid.Columns[c.Col];
						DateTime last = new DateTime();
						DateTime curr = DateTime.Today;
						// last is the most recent Sunday, today included. In WorkSchedule view,
						// dates back to that Sunday are accepted. Other views accept only today
						// and later.
						int dayDiff = 0 - (int)DateTime.Today.DayOfWeek;
						last = curr.AddDays(dayDiff);
						if (DateTime.Compare(col.Date.Date, DateTime.Today.Date) >= 0 || this.frmScheduler.SchedulerView == OPUS.Main.eSchedulerView.WorkSchedule)
						{
							if (DateTime.Compare(col.Date.Date, last.Date) >= 0 || this.frmScheduler.SchedulerView != OPUS.Main.eSchedulerView.WorkSchedule)
							{
							}
							else
							{
								UserMessage.ShowInformation(frmScheduler, Properties.Resources.frmScheduler_NewBookingPassedDate);
								continue;
							}
						}
						else
						{
							UserMessage.ShowInformation(frmScheduler, Properties.Resources.frmScheduler_NewBookingPassedDate);
							continue;
						}

						if (!c.Resource.Virtual && !_objUI.groupSettings[PlannerSettings.AutomaticAssignEmployeeResource].ValueToBool() && c.Resource.ResourceType != 2)
						{
							// Only for real resources that are not of type 2, and when the
							// automatic employee resource setting is off. The user may continue
							// after the warning, but answering No stops the whole loop.
							if (OpusGlobal.Instance().SchedulerWebService.GetEmployeeResourceList().Tables["EmployeeResourceList"].Select("Resource_ID = " + c.Resource.ID.ToString() + " AND Employee_ID = " + OpusGlobal.Instance().ActiveEmployee.ActorID.ToString()).Length == 0 && UserMessage.ShowWarningQuestion(string.Format(_resNotValidResourceForEmployee, c.Resource.Name) + "\n" + GetString("ResText_MsgContinue", "Do you want to continue?", false)) == DialogResult.No)
							{
								break;
							}
						}

						bool createBooking = true;
						if (!_objUI.groupSettings[PlannerSettings.AutomaticAssignEmployeeResource].ValueToBool())
						{
							foreach (WorkingHour w in _appGrid.WorkingHours)
							{
								if (w.Date.Date == col.Date.Date && w.Resource.Name == col.Resource.Name && col.Resource.ID != 0)
								{
									// Checks whether the booking's first or last row falls inside
									// a working period of another business (0 means none).
									// Declining stops all further bookings.
									if ((w.StartTime <= c.Time && w.EndTime >= c.Time) || (w.StartTime <= end.Time && w.EndTime >= end.Time))
									{
										if (w.BusinessID != OpusGlobal.Instance().ActiveBusiness.ActorID && w.BusinessID != 0)
										{
											if (UserMessage.ShowQuestion(Properties.Resources.frmSchedulerBookingOnOtherBusiness) != DialogResult.No)
												break;
											else
											{
												createBooking = false;
												break;
											}
										}
									}
								}
							}
						}

						if (!createBooking)
						{
							break;
						}

						bool isEmployee = col.IsEmployee;
						if (this.frmScheduler.SchedulerView == OPUS.Main.eSchedulerView.WorkSchedule)
						{
							isEmployee = true;
						}


						int duration = end.Time.ToMinutes - c.Time.ToMinutes + (5 * (byte)_appGrid.RowTime);
						Patient customer = new Patient();
						if (((Customer)OpusGlobal.Instance().ActiveCustomer).ActorType == ActorType.Patient)
						{
							customer = (Patient)OpusGlobal.Instance().ActiveCustomer;
						}

						Booking booking;

						if (sender is frmSearchBooking)
						{
							// A search booking uses the minutes chosen in the search form and the
							// search start time instead of the grid rows.
							duration = int.Parse(((frmSearchBooking)sender).cboMinutes.SelectedText);
							booking = objUI.CreateBooking(this.frmScheduler, customer, "", _appGrid.Columns[c.Col].Date,
								"", _appGrid.SearchBooking.StartHour, _appGrid.SearchBooking.StartMinute, duration, "",
								_appGrid.Columns[c.Col].Resource, isEmployee, null);
						}
						else
						{
							booking = objUI.CreateBooking(this.frmScheduler, customer, "", _appGrid.Columns[c.Col].Date,
								"", c.Hour, c.Minute, duration, "", _appGrid.Columns[c.Col].Resource, isEmployee, null);
						}

						// The booking is dereferenced here before the null check that follows.
						if (this.frmScheduler.SchedulerView == OPUS.Main.eSchedulerView.WorkSchedule)
						{
							booking.CreatedInWorkScheduleMode = true;
						}
						else
						{
							booking.CreatedInWorkScheduleMode = false;
						}

						if (booking != null)
						{
							bookings.Add(booking);
						}
					}
				}
				if (bookings.Count != 0)
				{
					// If no patient is active yet, the user must pick one. Cancelling aborts
					// without creating anything.
					if ((int)((Customer)OpusGlobal.Instance().ActiveCustomer).ActorType == (int)ActorType.All)
					{
						UserMessage.ShowWarning(General.Properties.Resources.ResText_ChoosePatient);
						if (OpusGlobal.Instance().ActivateCustomer(this).DialogResult != DialogResult.OK)
						{
							return false;
						}
					}

					string prideRegistration = "";
					if (sender is frmSearchBooking)
					{
						// massage the pride number to new format

						int timeUnit = (byte)_objUI.timeUnit;
						string originalPrideNumber = ((frmSearchBooking)sender).txtPride.Text;
						// Keeps one character out of every timeUnit characters. For example, with
						// timeUnit 2, "aabbcc" becomes "abc".
						for (int i = 0; i < originalPrideNumber.Length; i += timeUnit)
						{
							prideRegistration += originalPrideNumber.Substring(i, 1);
						}
					}
					if (objUI.OpenNewBooking(true, this.frmScheduler, bookings, prideRegistration, _appGrid.WorkingHours, false) != DialogResult.Cancel)
					{
						_appGrid.UnSelectBooking();
						_appGrid.ResetBlocking();
						PopulateBookings(true, true, false);
						if (!this.frmScheduler.splitMain.Panel2Collapsed)
						{
							GetWaitingList();
						}

						// Failures here only produce a warning. The bookings have already been
						// saved.
						try
						{
							foreach (Booking booking in bookings)
							{
								BookingEntities.Remittance remittance = BookingFacade.Remittance.GetRemittanceByCustomerID(booking.Patient.ActorID);
								if (remittance != null) //We need to update the status on any existing remmitance for the customer
								{
									//Only update if it is before the appointment
									if(booking.Date >= remittance.MessageDate)
										BookingFacade.Remittance.SetRemittanceStatus(BookingEnums.RemittanceStatusEnum.Resolved, remittance.MessageGUID);
								}
							}
						}
						catch(Exception ex)
						{
							UserMessage.ShowWarning(ex.Message); //Non crucial, simply change status code on existing remittance
						}

						returnValue = true;
					}
				}
				Cursor.Current = Cursors.Default;
			}
			else
			{
				UserMessage.ShowInformation(frmScheduler, Properties.Resources.frmScheduler_markAppointment);
			}

			return returnValue;
		}

    }
}
