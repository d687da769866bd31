/*
 * Scheduler grid actions for the current cell selection or the selected time slot: creating
 * bookings, preblocks and working periods, opening and repeating existing ones, picking the active
 * planner, and sending email or SMS messages to the booked patient. Creation handlers read the
 * selection from _appGrid, build entities per selected column and pass them to objUI for dialogs
 * and saving. Each creation handler clears the selection and blocking afterwards, and reloads the
 * grid through PopulateBookings only when something may have been saved. The message handlers
 * first pass the patient's address protection check through _objUI.AddressProtectionLogin and stop
 * if it is refused.
 */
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
	public partial class SchedulerUI : BaseUI
	{
		#region Event





		/// <summary>
		/// Repeats the booking under the context menu; _selectedTimeSlot must hold a Booking or the
		/// cast throws.
		/// </summary>
		private void RepeatBooking(object sender, EventArgs e)
		{
			objUI.RepeatBooking(this.frmScheduler, _objUI, (Booking)_selectedTimeSlot);
		}






		#endregion Event

		private void OpenBooking(object sender, EventArgs e)
		{
			// Passes the grid's working hours along with the booking so the dialog can relate it
			// to the resource's working periods.
			objUI.OpenBooking(this.frmScheduler, (Booking)_selectedTimeSlot, _appGrid.WorkingHours);
		}

		private void mnuSendEmailReminder_Click(object sender, EventArgs e)
		{
			Booking booking = (Booking)_selectedTimeSlot;
			// The patient's email data is fetched before the protection check, so the lookup runs
			// even when the check later refuses.
			var emails = OpusGlobal.Instance().MainWebService.GetPatientDynamicByID(PatientDataSelection.OnlyPatientEmail, booking.Patient.ActorID);

			//Log changing and show address protection
			if (!_objUI.AddressProtectionLogin(booking.Patient.AddressProtection, booking.Patient.ActorID, AuditTable.Patient, AuditType.Read, AuditEvent.OpusSchedulerProtectedAddress, "PatientID " + booking.Patient.ActorID + " email send with code 6/7"))
				return;

			// The mail form receives the email data by reference together with the booking ID.
			new frmSendMail(ref emails, "Patient", "Email", booking.BookingID).ShowDialog();
		}

		/// <summary>
		/// Creates one booking per selected column, starting at the selection's top row and using
		/// the given duration, category and model instead of the selection height, then opens them
		/// together in one new-booking dialog.
		/// </summary>
		private void NewBooking(object sender, EventArgs e, string bookingCategoryGUID, int duration, string description, bool personalBooking, DataRow drBookingModel, bool tagAutoInvoice)
		{
			if (_appGrid.SelStartCell.Initialized)
			{
				ArrayList bookings = new ArrayList();
				bool oneDay = true;
				// When the selection spans several columns, virtual resources are skipped; a
				// single-column selection is always used, even on a virtual resource.
				if (_appGrid.SelStartCell.Col != _appGrid.SelEndCell.Col)
					oneDay = false;
				for (int j = _appGrid.SelStartCell.Col; j <= _appGrid.SelEndCell.Col; j++)
				{
					if (oneDay || !_appGrid.Columns[j].Resource.Virtual)
					{
						Cell start = _appGrid.GetCell(j, _appGrid.SelStartCell.Row);
						// Columns dated before today are refused with a message and skipped; the
						// other columns still get bookings.
						if (DateTime.Compare(_appGrid.Columns[start.Col].Date.Date, DateTime.Today.Date) < 0)
						{
							UserMessage.ShowInformation(frmScheduler, Properties.Resources.frmScheduler_NewBookingPassedDate);
						}
						else
						{
							// When the active customer is not a patient, the booking gets a new
							// empty Patient.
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
				// Selection and blocking are cleared in every outcome; the grid is reloaded only
				// when the dialog was not cancelled.
				if (bookings.Count != 0)
				{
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

		/// <summary>
		/// Selects the stored planner in the toolbar combo, falling back to the first entry, then
		/// shows it; _loadingData stays true until ShowPlanner has run.
		/// </summary>
		private void SetPlanner()
		{
			_loadingData = true;

			if (frmScheduler.toolStripComboPlanner.Items.Count != 0)
			{
				// Linear search for the combo item whose ID matches _objUI.plannerID; the first
				// match wins.
				for (int i = 0; i < frmScheduler.toolStripComboPlanner.Items.Count; i++)
				{
					if (((CboItemOpus)frmScheduler.toolStripComboPlanner.Items[i]).ID == _objUI.plannerID)
					{
						frmScheduler.toolStripComboPlanner.SelectedIndex = i;
						break;
					}
				}
				// No match: the first planner is taken, the previous ID is kept in _lastPlannerID,
				// and Planner_Changed is called so the object reflects the new planner.
				if (frmScheduler.toolStripComboPlanner.SelectedIndex == -1)
				{
					frmScheduler.toolStripComboPlanner.SelectedIndex = 0;
					_lastPlannerID = _objUI.plannerID;
					CboItemOpus cio = (CboItemOpus)frmScheduler.toolStripComboPlanner.Items[0];
					_objUI.plannerID = cio.ID;
					_objUI.Planner_Changed();
				}
			}
			ShowPlanner(null, EventArgs.Empty);
			_loadingData = false;
		}

		/// <summary>
		/// Creates a preblock from a single-column selection using the given preblock model;
		/// selections spanning several columns do nothing. Any exception goes to HandleError.
		/// </summary>
		private void NewPreblock(object sender, EventArgs e, DataRow drPreblockModel)
		{
			try
			{
				if (_appGrid.SelStartCell.Initialized)
				{
					if (_appGrid.SelStartCell.Col == _appGrid.SelEndCell.Col)
					{
						// With start and end column equal, this loop body runs once for that
						// column; the continue after auto-division also ends it.
						for (int i = _appGrid.SelStartCell.Col; i == _appGrid.SelEndCell.Col; i++)
						{
							// Duration covers the last selected row too: with 15-minute rows, a
							// selection from 9:00 to the 9:45 row gives 45 + 15 = 60 minutes.
							int duration = _appGrid.SelEndCell.Time.ToMinutes - _appGrid.SelStartCell.Time.ToMinutes + (5 * (byte)_appGrid.RowTime);

							OpusSetting settings = new OpusSetting(false);
							OpusGlobal global = OpusGlobal.Instance();
							// The user setting is stored as text and parsed with bool.Parse, which
							// throws on anything but true or false; the exception ends up in
							// HandleError.
							bool isPreblockAutoDivision = bool.Parse(settings.GetSetting((int)eFeatures.DayCard, (byte)Settings.PreblockAutoDivision, global.ActiveEmployee.ActorID, SettingType.UserSetting).ToString());
							OpusBuild build = global.App.Build;

							// Auto-division applies only to preblock type value 7, with the user
							// setting on and a Scandinavia or Customized build; every other case
							// creates one preblock over the whole selection.
							if (int.Parse((drPreblockModel["PreblockType"].ToString())) == 7 && isPreblockAutoDivision && (build == OpusBuild.Scandinavia || build == OpusBuild.Customized))
							{
								int duration2 = duration;
								// The split length comes from a separate user setting and replaces
								// the selected duration as the length of each piece.
								duration2 = int.Parse(settings.GetSetting((int)eFeatures.DayCard, (byte)Settings.DurationSplitPreblock, global.ActiveEmployee.ActorID, SettingType.UserSetting).ToString());
								// Integer division drops the remainder: 100 minutes split by 30
								// gives 3 preblocks covering 90 minutes; a selection shorter than
								// the split length still yields one full-length preblock.
								int numberOfPreblocks = duration / duration2;

								if (numberOfPreblocks == 0)
									numberOfPreblocks = 1;

								int toMin = _appGrid.SelStartCell.Minute;
								int toHour = _appGrid.SelStartCell.Hour;

								for (int j = 0; j < numberOfPreblocks; j++)
								{
									// The final flag passed to CreatePreblock is true only in the
									// work schedule view; that is the sole difference between the
									// two calls.
									if (frmScheduler.SchedulerView == OPUS.Main.eSchedulerView.WorkSchedule)
									{
										this.objUI.CreatePreblock(frmScheduler, _appGrid.Columns[_appGrid.SelStartCell.Col].Date, toHour, toMin, duration2, _appGrid.Columns[_appGrid.SelStartCell.Col].Resource, drPreblockModel, true, _appGrid.WorkingHours);
									}
									else
									{
										this.objUI.CreatePreblock(frmScheduler, _appGrid.Columns[_appGrid.SelStartCell.Col].Date, toHour, toMin, duration2, _appGrid.Columns[_appGrid.SelStartCell.Col].Resource, drPreblockModel, false, _appGrid.WorkingHours);
									}

									// Moves the start forward by one piece: from 9:40 with
									// 30-minute pieces, 70 minutes becomes 10:10; the minute
									// overflow is reduced by a single 60.
									if ((toMin + duration2) >= 60)
									{
										toMin = (toMin + duration2) - 60;
										toHour++;
									}
									else
									{
										toMin = toMin + duration2;
									}
								}
								continue;
							}


							if (frmScheduler.SchedulerView == OPUS.Main.eSchedulerView.WorkSchedule)
							{
								this.objUI.CreatePreblock(frmScheduler, _appGrid.Columns[_appGrid.SelStartCell.Col].Date, _appGrid.SelStartCell.Hour, _appGrid.SelStartCell.Minute, duration, _appGrid.Columns[_appGrid.SelStartCell.Col].Resource, drPreblockModel, true, _appGrid.WorkingHours);
							}
							else
							{
								this.objUI.CreatePreblock(frmScheduler, _appGrid.Columns[_appGrid.SelStartCell.Col].Date, _appGrid.SelStartCell.Hour, _appGrid.SelStartCell.Minute, duration, _appGrid.Columns[_appGrid.SelStartCell.Col].Resource, drPreblockModel, false, _appGrid.WorkingHours);
							}
						}

						// The grid is reset and reloaded after creation in both the divided and
						// the single-preblock case.
						_appGrid.UnSelectBooking();
						_appGrid.ResetBlocking();

						PopulateBookings(true, true, false);
					}
				}
				else
				{
					UserMessage.ShowInformation(frmScheduler, Properties.Resources.frmScheduler_markAppointment);
				}
			}
			catch (Exception ex)
			{
				HandleError(ex);
			}
		}

		/// <summary>
		/// Loads the planner list and fills the combo; with at least one planner the choice goes
		/// through SetPlanner, otherwise planner settings are initialised and the grid is built
		/// directly.
		/// </summary>
		internal void IniPlanners()
		{
			_objUI.GetPlannerDynamic();
			IniCboPlanner();

			if (frmScheduler.toolStripComboPlanner.Items.Count != 0)
			{
				SetPlanner();
			}
			else
			{
				IniPlannerSettings(frmScheduler, new EventArgs());
				PopulateGrid(true, true, false);
			}
		}

		/// <summary>
		/// Records working periods for the active employee over the selected cells, one per column,
		/// replacing any of their overlapping periods on that column and keeping the parts that lie
		/// outside the selection.
		/// </summary>
		private void NewWorkPeriod(bool acceptRecall)
		{
			if (_appGrid.SelStartCell.Initialized)
			{
				Cursor.Current = Cursors.WaitCursor;
				int colStart = _appGrid.SelStartCell.Col;
				int colEnd = _appGrid.SelEndCell.Col;
				int rowStart = _appGrid.SelStartCell.Row;
				int rowEnd = _appGrid.SelEndCell.Row;

				for (int j = colStart; j <= colEnd; j++)
				{
					// The search window is one row above and two rows below the selection, so the
					// overlap lookup also finds periods that only touch it.
					Cell startRowCell = _appGrid.GetCell(j, rowStart - 1);
					Cell endRowCell = _appGrid.GetCell(j, rowEnd + 2);

					// Refuses a column whose resource has a nonzero ID and ResourceType 1 but no
					// link to the active employee in the employee-resource list; break also skips
					// all later columns, though earlier columns are already saved.
					if (OpusGlobal.Instance().SchedulerWebService.GetEmployeeResourceList().Tables["EmployeeResourceList"].Select("Resource_ID = " + startRowCell.Resource.ID.ToString() + " AND Employee_ID = " + OpusGlobal.Instance().ActiveEmployee.ActorID.ToString()).Length == 0 && (startRowCell.Resource.ID != 0 && startRowCell.Resource.ResourceType == 1))
					{
						UserMessage.ShowWarning(string.Format(_resNotValidResourceForEmployee, startRowCell.Resource.Name));
						break;
					}
					else
					{
						Time startTime = _appGrid.GetCell(j, rowStart).Time;
						Time endTime = _appGrid.GetCell(j, rowEnd).Time;

						ArrayList workingHours = new ArrayList();

						Cell c2 = _appGrid.GetCell(j, rowStart);

						// Same inclusive-row arithmetic as for bookings: end row time minus start
						// row time plus one row.
						int durarion = endTime.ToMinutes - startTime.ToMinutes + (5 * (byte)_appGrid.RowTime);

						string _employeeNo = "";
						string displayedName = "";
						Color forecolour = System.Drawing.Color.Black;
						Color colour = this.objUI.defaultColour;

						// Fore and back colours are filled from the employee's colour settings,
						// starting from black and objUI's default colour.
						OpusGlobal.Instance().SetColorOnEmployee(OpusGlobal.Instance().ActiveEmployee.ActorID, ref forecolour, ref colour);

						OPUS.Data.Main.DSControlFiller.EmployeeRow activeEmployee = OpusGlobal.Instance().DSControlFiller.Employee.FindByActorID(OpusGlobal.Instance().ActiveEmployee.ActorID);
						if (activeEmployee != null)
						{
							_employeeNo = activeEmployee.EmployeeNo;
							displayedName = activeEmployee.DisplayedName;
						}

						Resource resource = _appGrid.Columns[c2.Col].Resource;
						int ID = -1;
						int respEmpID = OpusGlobal.Instance().ActiveEmployee.ActorID;
						DateTime createDateTime = DateTime.Now;
						bool recall = acceptRecall;
						bool locked = false;
						int creator = 0;
						int bookingID = 0;
						eWorkingHourStatus status = eWorkingHourStatus.Pending;
						int statusBusinessID = 0;

						// ID -1 marks the new period; the split pieces below use -2 and -3.
						WorkingHour w = new WorkingHour(resource, ID, respEmpID, createDateTime, recall, locked, creator, bookingID, status, statusBusinessID, new DateTime(c2.Date.Year, c2.Date.Month, c2.Date.Day, startTime.Hours, startTime.Minutes, 0), durarion, System.Drawing.Color.Aquamarine, colour, _employeeNo, displayedName);

						w.Text = "[" + OpusGlobal.Instance().ActiveEmployee.DisplayedEmployeeNo + "]";
						w.Colour = colour;
						// The new period gets the active business only when the employee is not
						// flagged WorkPeriodNoBusiness; the split pieces always get it.
						if (!OpusGlobal.Instance().ActiveEmployee.WorkPeriodNoBusiness)
						{
							w.BusinessID = OpusGlobal.Instance().ActiveBusiness.ActorID;
						}

						if (w != null)
						{
							workingHours.Add(w);
						}

						TimeSlots s = _appGrid.GetTimeSlotsInSelection(startRowCell, endRowCell);
						TimeSlots tsToDelete = new TimeSlots();

						if (s.Count != 0)
						{
							foreach (TimeSlot t in s)
							{
								// Only periods of the active employee are replaced; other
								// employees' periods in the window stay untouched.
								if (((WorkingHour)t).RespEmployeeID == OpusGlobal.Instance().ActiveEmployee.ActorID)
								{
									// Leading remainder: an existing 8:00–12:00 period with a
									// 10:00 selection start keeps 8:00–10:00 as a new 120-minute
									// period.
									if (t.StartTime < startTime)
									{
										Resource resource2 = _appGrid.Columns[c2.Col].Resource;
										int ID2 = -2;
										int respEmpID2 = OpusGlobal.Instance().ActiveEmployee.ActorID;
										DateTime createDateTime2 = DateTime.Now;
										bool recall2 = ((WorkingHour)t).AcceptRecall;
										bool locked2 = ((WorkingHour)t).Locked;
										int creator2 = 0;
										int bookingID2 = 0;
										eWorkingHourStatus status2 = eWorkingHourStatus.Pending;
										int statusBusinessID2 = 0;


										WorkingHour w4 = new WorkingHour(resource2, ID2, respEmpID2, createDateTime2, recall2, locked2, creator2, bookingID2, status2, statusBusinessID2, new DateTime(t.Date.Year, t.Date.Month, t.Date.Day, t.StartHour, t.StartMinute, 0), startTime.ToMinutes - t.StartTime.ToMinutes, System.Drawing.Color.Aquamarine, colour, _employeeNo, displayedName);
										w4.Text = "[" + OpusGlobal.Instance().ActiveEmployee.DisplayedEmployeeNo + "]";
										w4.Colour = colour;
										w4.BusinessID = OpusGlobal.Instance().ActiveBusiness.ActorID;

										if (w4 != null)
										{
											workingHours.Add(w4);
										}
									}
									// Trailing remainder starts at the new period's end: selecting
									// 10:00–10:45 with 15-minute rows inside 8:00–12:00 gives a
									// piece at 11:00 of 720 − (645 + 15) = 60 minutes.
									if (t.EndTime > endTime)
									{
										Resource resource2 = _appGrid.Columns[c2.Col].Resource;
										int ID2 = -3;
										int respEmpID2 = OpusGlobal.Instance().ActiveEmployee.ActorID;
										DateTime createDateTime2 = DateTime.Now;
										bool recall2 = ((WorkingHour)t).AcceptRecall;
										bool locked2 = ((WorkingHour)t).Locked;
										int creator2 = 0;
										int bookingID2 = 0;
										eWorkingHourStatus status2 = eWorkingHourStatus.Pending;
										int statusBusinessID2 = 0;


										WorkingHour w3 = new WorkingHour(resource2, ID2, respEmpID2, createDateTime2, recall2, locked2, creator2, bookingID2, status2, statusBusinessID2, new DateTime(t.Date.Year, t.Date.Month, t.Date.Day, startTime.Hours, startTime.Minutes, 0).AddMinutes(durarion), t.EndTime.ToMinutes - (endTime.ToMinutes + (5 * (byte)_appGrid.RowTime)), System.Drawing.Color.Aquamarine, colour, _employeeNo, displayedName);
										w3.Text = "[" + OpusGlobal.Instance().ActiveEmployee.DisplayedEmployeeNo + "]";
										w3.Colour = colour;
										w3.BusinessID = OpusGlobal.Instance().ActiveBusiness.ActorID;

										if (w3 != null)
										{
											workingHours.Add(w3);
										}
									}
									// The whole existing period is deleted, so the new period and
									// the remainders together take its place.
									tsToDelete.Add((TimeSlot)t.Clone());
								}
							}
						}
						if (tsToDelete.Count != 0)
						{
							// Deletion runs before saving, so the replaced periods are removed
							// before the new and split ones are stored in the same work-period
							// data set.
							this.objUI.DeleteWorkingHour(this.frmScheduler, tsToDelete, this.objUI.dsWorkPeriod, false);
						}
						this.objUI.SaveWorkingHour(this.frmScheduler, workingHours, this.objUI.dsWorkPeriod);
					}
				}
				_appGrid.UnSelectBooking();
				_appGrid.ResetBlocking();

				PopulateBookings(true, true, false);
				Cursor.Current = Cursors.Default;
			}
			else
			{
				UserMessage.ShowInformation(frmScheduler, Properties.Resources.frmScheduler_markWorkingHour);
			}
		}

		/// <summary>
		/// Builds one unsent SMS of type AppInvoiceReminder for the selected booking, shows it in
		/// the SMS window and stores it if the user changed it and confirmed.
		/// </summary>
		private void mnuSendSMS_Click(object sender, EventArgs e)
		{
			try
			{
				SMS objSMS = new SMS();

				// Stops quietly when no SMS setup exists or the service state check for the active
				// business fails.
				if (objSMS.TestSMS() == SMS_State.NotExist)
					return;

				if (!objSMS.IsServiceStateOK(OpusGlobal.Instance().ActiveBusiness.ActorID, true))
					return;

				Booking booking = (Booking)_selectedTimeSlot;
				//Log changing and show address protection

				if (!_objUI.AddressProtectionLogin(booking.Patient.AddressProtection, booking.Patient.ActorID, AuditTable.Actor, AuditType.Read, AuditEvent.OpusSchedulerProtectedAddress, "PatientID " + booking.Patient.ActorID + " SMS send with code 6/7"))
					return;

				ArrayList smsList = new ArrayList(1);
				// The data set fetched for booking ID -1 is only used as the target of UpdateSMS
				// below.
				var tmpSMSDataSet = objSMS.GetSMSByBookingID(-1);
				DataSMS sms = objSMS.SetupSMS(SMS_Type.AppInvoiceReminder, booking.Patient.ActorID, booking.RespEmployeeID, booking.BusinessID, booking.Date, booking.EndDate, 0, 0);

				// SetupSMS returns null when no message text is available; the user gets an error
				// and nothing is shown.
				if (sms == null)
				{
					UserMessage.ShowError(OPUS.UI.Main.Properties.Resources.ResText_NoSMSTexts);
					return;
				}


				// The message starts clean, so it is only written if the user edits it in the
				// window.
				sms.SMSDirty = false;
				sms.SMSBookingID = booking.BookingID;
				sms.SMSStatus = SMS_Status.Unsent;
				

				smsList.Add(sms);

				SendSMSResult dialogResult = OpusGlobal.Instance().OpenSMSWindow(sender, new OpusSMSFormEventArgs(smsList, true));

				// Only messages the window marked dirty are stored, and only after OK; the flag is
				// cleared after each update.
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

		/// <summary>
		/// Shows the booking's stored SMS messages of four types for editing; confirmed changes are
		/// deleted or saved and the form refreshed.
		/// </summary>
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

			// Patients with customer number 0 get no SMS window at all.
			if (booking.Patient.CustomerNumber != 0)
			{
				smsData = objSMS.GetSMSByBookingID(booking.BookingID);
				var smsTypesList = new List<SMS_Type>()
				{
						OPUS.Main.SMS_Type.AppInvoiceReminder, OPUS.Main.SMS_Type.NoPreference, OPUS.Main.SMS_Type.AppReminder, OPUS.Main.SMS_Type.AppointmentExtraInfo
				};

				// Converts only the stored messages of the listed types for this booking into the
				// editable list.
				sms = objSMS.ConvertSMSDataSetToArrayList(smsData, booking.BookingID, smsTypesList);

				OpusSMSFormEventArgs smsArgs = new OpusSMSFormEventArgs(sms, booking.BookingID, booking.Patient.ActorID, booking.RespEmployeeID, booking.BusinessID, booking.Date, booking.EndDate, true);
				SendSMSResult dialogResult = OpusGlobal.Instance().OpenSMSWindow(sender, smsArgs);

				if (sms.Count > 0 && dialogResult.dialogResult == DialogResult.OK)
				{
					foreach (DataSMS t in sms)
						if (t != null && t.SMSDirty)
						{
							// A message marked for deletion is removed only if it already has a
							// stored ID; otherwise it is updated against a structure-only copy of
							// the loaded data set.
							if (t.Delete && t.SMSID > 0)
								objSMS.DeleteSMS(t.SMSID, t.SMSCustomer_ID);
							else
							{
								objSMS.UpdateSMS(smsData.Clone(), t);
								t.SMSDirty = false;
							}
						}

					// The form is refreshed only after OK with a non-empty list.
					RefreshForm(sender, e);
				}
			}
		}

		private void RepeatPreBlock(object sender, EventArgs e)
		{
			objUI.RepeatPreBlock(this.frmScheduler, _objUI, (PreBlock)_selectedTimeSlot);
		}

		/// <summary>
		/// Opens the new-booking dialog for the grid selection or, without one, the cell range of
		/// the search booking; returns true only when the dialog was not cancelled.
		/// </summary>
		private bool OpenNewBooking(object sender)
		{
			bool returnValue = false;

			OpusGlobal global = OpusGlobal.Instance();
			// Deceased patients cannot be booked; the warning text receives a line break as its
			// format argument.
			if (OpusGlobal.Instance().ActiveCustomer is Patient && ((Patient)global.ActiveCustomer).HasDeceased)
			{
				UserMessage.ShowWarning(
					string.Format(Properties.Resources.PatientIsDeceased_CantCreateBooking, Environment.NewLine));
				return false;
			}

			// Non-short-circuit or: both operands are always evaluated, and either one is enough
			// to continue.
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
					// Converts the search booking's minute offsets to rows by dividing by minutes
					// per row; with 15-minute rows, 540 gives row 36, and the end offset minus one
					// row gives the last covered row.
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
						// Start of the current week, counting Sunday as day 0: on a Wednesday
						// dayDiff is −3.
						int dayDiff = 0 - (int)DateTime.Today.DayOfWeek;
						last = curr.AddDays(dayDiff);
						// Today or later is allowed in any view; in the work schedule view earlier
						// dates back to that Sunday are allowed too, and older columns are skipped
						// with a message.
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

						// The resource-employee check applies only to non-virtual resources of a
						// type other than 2 when automatic employee assignment is off; answering
						// No stops all remaining columns.
						if (!c.Resource.Virtual && !_objUI.groupSettings[PlannerSettings.AutomaticAssignEmployeeResource].ValueToBool() && c.Resource.ResourceType != 2)
						{
							if (OpusGlobal.Instance().SchedulerWebService.GetEmployeeResourceList().Tables["EmployeeResourceList"].Select("Resource_ID = " + c.Resource.ID.ToString() + " AND Employee_ID = " + OpusGlobal.Instance().ActiveEmployee.ActorID.ToString()).Length == 0 && UserMessage.ShowWarningQuestion(string.Format(_resNotValidResourceForEmployee, c.Resource.Name) + "\n" + GetString("ResText_MsgContinue", "Do you want to continue?", false)) == DialogResult.No)
							{
								break;
							}
						}

						bool createBooking = true;
						if (!_objUI.groupSettings[PlannerSettings.AutomaticAssignEmployeeResource].ValueToBool())
						{
							// Looks for a working period on the same date and resource name that
							// covers the start or end time and belongs to another nonzero
							// business; answering Yes keeps going, No cancels this and all later
							// columns.
							foreach (WorkingHour w in _appGrid.WorkingHours)
							{
								if (w.Date.Date == col.Date.Date && w.Resource.Name == col.Resource.Name && col.Resource.ID != 0)
								{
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

						// In the work schedule view the booking is always created as an employee
						// booking, whatever the column type.
						bool isEmployee = col.IsEmployee;
						if (this.frmScheduler.SchedulerView == OPUS.Main.eSchedulerView.WorkSchedule)
						{
							isEmployee = true;
						}


						int duration = end.Time.ToMinutes - c.Time.ToMinutes + (5 * (byte)_appGrid.RowTime);
						Patient customer = new Patient();
						if (OpusGlobal.Instance().ActiveCustomer.ActorType == ActorType.Patient)
						{
							customer = (Patient)OpusGlobal.Instance().ActiveCustomer;
						}

						Booking booking;

						if (sender is frmSearchBooking)
						{
							// From the search form, duration and start time come from the form and
							// the search booking rather than from the selected cells.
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

						// The booking is dereferenced here only when it is not null.
						if (booking != null && this.frmScheduler.SchedulerView == OPUS.Main.eSchedulerView.WorkSchedule)
						{
							booking.CreatedInWorkScheduleMode = true;
						}
						else if (booking != null)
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
					// If no customer is active yet, the user must pick one; cancelling returns
					// false without opening the dialog.
					if ((int)OpusGlobal.Instance().ActiveCustomer.ActorType == (int)ActorType.All)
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
						// Keeps one character per time unit of the entered text: with a time unit
						// of 3, "XXXYYY" becomes "XY".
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

						// After a successful save, any remittance of each booked customer dated on
						// or before the booking is set to Resolved; failures only show a warning
						// and do not change the result.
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
