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

		private void SetPlanner()
		{
			// The _loadingData flag stays set while the selection changes, and is cleared after
			// ShowPlanner.
			_loadingData = true;

			if (frmScheduler.toolStripComboPlanner.Items.Count != 0)
			{
				for (int i = 0; i < frmScheduler.toolStripComboPlanner.Items.Count; i++)
				{
					// Selects the combo entry that matches the current planner ID.
					if (((CboItemOpus)frmScheduler.toolStripComboPlanner.Items[i]).ID == _objUI.plannerID)
					{
						frmScheduler.toolStripComboPlanner.SelectedIndex = i;
						break;
					}
				}
				// If no entry matches, the first planner is chosen and its ID is recorded. The
				// previous ID is kept in _lastPlannerID.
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

		private void NewPreblock(object sender, EventArgs e, DataRow drPreblockModel)
		{
			try
			{
				if (_appGrid.SelStartCell.Initialized)
				{
					if (_appGrid.SelStartCell.Col == _appGrid.SelEndCell.Col)
					{
						// Runs at most once: the selection is confined to a single column, so the
						// loop body executes for that column only.
						for (int i = _appGrid.SelStartCell.Col; i == _appGrid.SelEndCell.Col; i++)
						{
							// The end cell's own row is counted, so one row width (5 * RowTime
							// minutes) is added. For example, with 10-minute rows, a selection
							// from 09:00 to 09:50 gives 50 + 10 = 60 minutes.
							int duration = _appGrid.SelEndCell.Time.ToMinutes - _appGrid.SelStartCell.Time.ToMinutes + (5 * (byte)_appGrid.RowTime);

							OpusSetting settings = new OpusSetting(false);
							OpusGlobal global = OpusGlobal.Instance();
							bool isPreblockAutoDivision = bool.Parse(settings.GetSetting((int)eFeatures.DayCard, (byte)Settings.PreblockAutoDivision, global.ActiveEmployee.ActorID, SettingType.UserSetting).ToString());
							OpusBuild build = global.App.Build;

							// Type 7 preblocks are split into equal parts only when the user
							// setting is on and the build is Scandinavia or Customized. Every
							// other case creates one preblock for the whole selection.
							if (int.Parse((drPreblockModel["PreblockType"].ToString())) == 7 && isPreblockAutoDivision && (build == OpusBuild.Scandinavia || build == OpusBuild.Customized))
							{
								int duration2 = duration;
								duration2 = int.Parse(settings.GetSetting((int)eFeatures.DayCard, (byte)Settings.DurationSplitPreblock, global.ActiveEmployee.ActorID, SettingType.UserSetting).ToString());
								// Integer division drops any remainder. For example, a 70-minute
								// selection with a 30-minute split gives two 30-minute preblocks,
								// and the last 10 minutes are not covered. A selection shorter
								// than one part still produces one full-length part.
								int numberOfPreblocks = duration / duration2;

								if (numberOfPreblocks == 0)
									numberOfPreblocks = 1;

								int toMin = _appGrid.SelStartCell.Minute;
								int toHour = _appGrid.SelStartCell.Hour;

								for (int j = 0; j < numberOfPreblocks; j++)
								{
									if (frmScheduler.SchedulerView == OPUS.Main.eSchedulerView.WorkSchedule)
									{
										this.objUI.CreatePreblock(frmScheduler, _appGrid.Columns[_appGrid.SelStartCell.Col].Date, toHour, toMin, duration2, _appGrid.Columns[_appGrid.SelStartCell.Col].Resource, drPreblockModel, true, _appGrid.WorkingHours);
									}
									else
									{
										this.objUI.CreatePreblock(frmScheduler, _appGrid.Columns[_appGrid.SelStartCell.Col].Date, toHour, toMin, duration2, _appGrid.Columns[_appGrid.SelStartCell.Col].Resource, drPreblockModel, false, _appGrid.WorkingHours);
									}

									// Moves the start of the next part forward by one part length
									// and carries into the hour. For example, 09:45 plus 30
									// minutes gives toMin 15 and toHour 10. Only one carry is
									// applied per step.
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
								// Skips the single whole-selection preblock below, because the
								// split parts already cover the selection.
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
	}
}
