// Left out: members that wait for what stands nowhere in the build; the project file names the reason.
// Moved unchanged from SchedulerUI.8.cs; each member with its first error:
//   private void gridWaitingList_MouseDown(object sender, MouseEventArgs e) {  --  CS0117: 'eWatchList' does not contain a definition for 'waitinglist'
//   private void CreateOrDeleteThankYouForVisitingSms(object sender, EventArgs e) {  --  CS0103: The name 'CreateThankYouForVisitingSms' does not exist in the current context
//   private void CreateThankYouForVisitingSms() {  --  CS0117: 'SMS_State' does not contain a definition for 'Untestet'
//   private void CreateBookingConfirmationSms() {  --  CS0117: 'SMS_State' does not contain a definition for 'Untestet'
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

namespace OPUS.UI.Scheduler
{
    public partial class SchedulerUI
    {
		/// <summary>
		/// Opens a context menu over a waiting-list row and, when New Booking is chosen, rebuilds
		/// the stored waiting-list entry as a new booking that the user then places with
		/// MoveAppmnt. Clicks outside a row, and clicks on resize handles or headers, do nothing.
		/// </summary>
		private void gridWaitingList_MouseDown(object sender, MouseEventArgs e) {

			UltraGrid grid = sender as UltraGrid;
			Infragistics.Win.UIElement elementEntered = grid.DisplayLayout.UIElement.LastElementEntered;

			RowUIElement rowElement = null;
			if (elementEntered != null) {
				if (elementEntered is RowUIElement) {
					rowElement = (RowUIElement)elementEntered;
				} else {
					// The entered element may be a cell or another child of the row, so the row is
					// found through its ancestors. It stays null when the click was outside any
					// row.
					rowElement = (RowUIElement)elementEntered.GetAncestor(typeof(RowUIElement));
				}
			}

			if (rowElement == null) {
                return; 
			}

			UltraGridRow row = (UltraGridRow)rowElement.GetContext(typeof(UltraGridRow));
			if (row == null) {
				return ;
			}

			Point p = grid.PointToClient(Control.MousePosition);
			if( elementEntered.AdjustableElementFromPoint(p) != null ) {
				//Either a) the element is a column header element, or b) the element is an area where the grid is configured not to show a
				// summary, or c) the element is the resize area drag handle
				return;
			}

			if( e.Button == MouseButtons.Right ) {

                // The menu handlers set this index. Resetting it first means a menu dismissed
                // without a choice leaves 0, and nothing happens.
                _menuWLIndex = 0;

				frmScheduler.cmnuWaitingList.Show(frmScheduler.gridWaitingList, new Point(p.X + frmScheduler.gridWaitingList.Left, p.Y + frmScheduler.gridWaitingList.Top));
				
				//Wait for the user's choice of context menu
				System.Windows.Forms.Application.DoEvents();
				
				// Index 1 is the New Booking entry. It is only read after DoEvents has let the
				// menu handler run.
				if (_menuWLIndex == 1) {
					//New Booking was selected
					this._ghostBookingID = (int)(row.Cells["GhostBookingID"].Value);
					DataSet dsWL = OpusGlobal.Instance().SchedulerWebService.GetGhostBookingByID((int)(row.Cells["GhostBookingID"].Value));

					// An unknown id or an empty GhostBooking table ends the action silently.
					if (dsWL != null && dsWL.Tables["GhostBooking"].Rows.Count != 0) {
						DataRow drWL = dsWL.Tables["GhostBooking"].Rows[0];

						eWatchList type = (eWatchList)(Convert.ToInt16(drWL["GhostType"]));
						if (type == eWatchList.waitinglist) {
							// Only true waiting-list entries ask for confirmation. To-be-called
							// and SOS entries go straight to the new booking.
							string msg = String.Format("{0}\n{1}\n\n{2}", Properties.Resources.frmWatchList_MsgNewAppointment, Properties.Resources.frmWatchList_MsgWhenSaving, OPUS.UI.General.Properties.Resources.ResText_MsgContinue);
							if (UserMessage.ShowQuestion(base.frm, msg) == DialogResult.No) {
								return;
							}
						}

						string caption = objUI.GetBookingCaption((Patient)OpusGlobal.Instance().ActiveCustomer, OpusGlobal.Instance().ActiveEmployee.DisplayedEmployeeNo.ToString(), 0);

						//Check employee ColourOnEmployee, default is black
						Color colBook = Color.Black;
						Color defaultColour = objUI.defaultColour;

						OpusGlobal.Instance().SetColorOnEmployee(OpusGlobal.Instance().ActiveEmployee.ActorID, ref colBook, ref defaultColour);

                        Booking book;
                        // With this setting on, the booking goes to the responsible employee and
                        // business stored on the entry. Otherwise it goes to the active employee
                        // and business.
                        if (_objUI.groupSettings[PlannerSettings.CreateBookingOnEmployeeWithNextPartsId].ValueToBool()) {
						    #region Set RespEmployeeID to the next part of the contact id on booking
							// Only an active employee row supplies the employee number. With no
							// match, the active employee's number is used, while RespEmployee_ID
							// from the entry is still passed as the actor.
							DataRow[] employees = OpusGlobal.Instance().DSControlFiller.Employee.Select(String.Format("ActorID = {0} and Active = 1", drWL["RespEmployee_ID"]));

							string employeeNo = (OpusGlobal.Instance().ActiveEmployee).EmployeeNo;
							if (employees.Length > 0) {
								employeeNo = ((DSControlFiller.EmployeeRow)employees[0]).EmployeeNo;
							}

                            // The start is the current clock time on today's date. It is a
                            // placeholder until the user drops the booking with MoveAppmnt.
                            book = new Booking(null, (Patient)OpusGlobal.Instance().ActiveCustomer, -1, (int)drWL["RespEmployee_ID"], (int)drWL["Business_ID"], DateTime.Now.Hour, DateTime.Now.Minute, (int)drWL["Duration"], "", "", caption, drWL["Description"].ToString(), defaultColour, (bool)drWL["Busy"], employeeNo);
                            book.Date = DateTime.Today;

							#endregion Set RespEmployeeID to the next part of the contact id on booking
						} else {
							//Set RespEmployeeID to the selected employee
                            book = new Booking(null, (Patient)OpusGlobal.Instance().ActiveCustomer, -1, OpusGlobal.Instance().ActiveEmployee.ActorID, OpusGlobal.Instance().ActiveBusiness.ActorID, DateTime.Now.Hour, DateTime.Now.Minute, (int)drWL["Duration"], "", "", caption, drWL["Description"].ToString(), defaultColour, (bool)drWL["Busy"], OpusGlobal.Instance().ActiveEmployee.EmployeeNo);
                            book.Date = DateTime.Today;
						}

						// Other entry types leave the status that the Booking constructor set.
						switch (type) {
								case eWatchList.waitinglist: {
										book.Status = eBookingStatus.waitinglist;
										break;
									}
								case eWatchList.tobecalled: {
										book.Status = eBookingStatus.tobecalled;
										break;
									}
								case eWatchList.sos: {
										book.Status = eBookingStatus.sos;
										break;
									}
								default: {
										break;
									}
							}

						book.RegByUserID = OpusGlobal.Instance().ActiveUser.UserID;
						// A new unsaved resource with id -1 and no real resource bound.
						book.Resource = new Resource(-1, "", "", "", "");

                        book.Resource.Virtual = false;

						if (drWL["BookingOriginalID"] != System.DBNull.Value) {
							// The column holds an int, so it is unboxed as int before widening to
							// long. A direct cast to long would throw.
							book.OriginalBookingID = (long)(int)drWL["BookingOriginalID"];
						}

						book.AllDayEvent = (bool)drWL["AllDayEvent"];

						if (drWL["BookingCategory_GUID"] != System.DBNull.Value) {
							book.BookingCategoryGUID = drWL["BookingCategory_GUID"].ToString();
						}

						if (drWL["BookingCode"] != System.DBNull.Value) {
							book.BookingCode = Convert.ToInt32(drWL["BookingCode"]);
						}

						book.IsRecurring = (bool)drWL["IsRecurring"];

						book.Private = (bool)drWL["Private"];

						book.Column = new Column("", book.Date, false, false);

						DataView dv = dsWL.Tables["Period"].DefaultView;
						dv.Sort = "PeriodStart";

						// The first period starts at the booking start. Each later period starts
						// where the previous one ended.
						DateTime periodStart = new DateTime(book.Date.Year, book.Date.Month, book.Date.Day, book.StartHour, book.StartMinute, 0);

						foreach (DataRow dr in dv.Table.Rows) {
							System.Drawing.Color pColour = objUI.defaultColour;

							ePride pride = ePride.None;
							if (dr["Colour"] != System.DBNull.Value) {
								pColour = System.Drawing.Color.FromArgb((int)(dr["Colour"]));
							}

							if (dr["Pride"] != System.DBNull.Value) {
								pride = (ePride)(Convert.ToInt32(dr["Pride"]));
							}

							// Only periods without an employee get the fixed Free1 and Free2
							// colours. These override any stored colour.
							if (dr["Employee_ID"] == System.DBNull.Value) {
								if (pride == ePride.Free1) {
									pColour = OPUSColours.PrideColourFree1;
								} else if (pride == ePride.Free2) {
									pColour = OPUSColours.PrideColourFree2;
								}
							}

							Period period = new Period((int)dr["PeriodID"], book, periodStart.Hour, periodStart.Minute, (int)(dr["PeriodDuration"]), OPUS.Main.ePosition.pos1, "", pColour, pride);
							if (dr["Employee_ID"] == System.DBNull.Value) {
								period.EmployeeID = 0;
							} else {
								period.EmployeeID = (int)(dr["Employee_ID"]);
							}

							book.Periods.Add(period);

							// Periods are laid end to end in the row order of the table. For
							// example, a 10:00 start with durations 15 and 30 gives periods at
							// 10:00 and 10:15, ending at 10:45.
							periodStart = periodStart.AddMinutes(period.Duration);
						}

						Color treatmentColor = Color.White;
						decimal cost = 0;

						// Cost is the sum of all treatment amounts, with a null amount counting as
						// 0. The scheduler colour comes from a main treatment that has a colour
						// set. If several qualify, the last one wins; if none does, it stays
						// white.
						foreach (DataRow dr in dsWL.Tables["lnkBookingTreatment"].Rows) {
							decimal dcAmount = 0;

							string sText = "";
							string sName = "";
							bool bMain = false;

							if (dr["Amount"] != System.DBNull.Value) {
								dcAmount = (decimal)(dr["Amount"]);
							}

							if (dr["Text"] != System.DBNull.Value) {
								sText = dr["Text"].ToString();
							}

							if (dr["Name"] != System.DBNull.Value) {
								sName = dr["Name"].ToString();
							}

							if (dr["IsMain"] != System.DBNull.Value) {
								bMain = (bool)dr["IsMain"];
								if (bMain && (dr["ColourInScheduler"] != System.DBNull.Value)) {
									treatmentColor = Color.FromArgb((int)dr["ColourInScheduler"]);
								}
							}

                            Treatment treatment = new Treatment(-1, dr["Treatment_GUID"].ToString(), sText, sName, dcAmount, bMain, (int)dr["ItemCodeGroup_ID"]);
							if (dr["PriceRateType"] != System.DBNull.Value) {
                                treatment.PriceRateType = (ePriceRate)(Convert.ToInt32(dr["PriceRateType"]));
							}
							if (dr["PriceList_GUID"] != System.DBNull.Value) {
                                treatment.PriceList_GUID = dr["PriceList_GUID"].ToString();
							}
							if (dr["InsurancePriceList_GUID"] != System.DBNull.Value) {
                                treatment.InsurancePriceList_GUID = dr["InsurancePriceList_GUID"].ToString();
							}
							if (dr["DentalRecord_ID"] != System.DBNull.Value) {
                                treatment.DentalRecord_ID = (int?)dr["DentalRecord_ID"];
							}
							if (dr["OldRecord_ID"] != System.DBNull.Value) {
                                treatment.OldRecord_ID = (int?)dr["OldRecord_ID"];
							}

							book.Treatments.Add(treatment);

							cost += dcAmount;
						}

						book.Cost = cost;
						book.TreatmentColor = treatmentColor;

						// The built booking becomes the selected slot, because MoveAppmnt works on
						// _selectedTimeSlot.
						this._selectedTimeSlot = book;
						
						if (((PatientBase)book.Patient).SMS) {
							book.SMS = 4;
						}

						MoveAppmnt(false);
					}
				}
			}
		}

		/// <summary>
		/// Toggles the thank-you message for the selected booking. Bookings without a patient
		/// (ActorID 0) are ignored.
		/// </summary>
		private void CreateOrDeleteThankYouForVisitingSms(object sender, EventArgs e) {
			Booking book = (Booking)_selectedTimeSlot;

			if (book.Patient.ActorID != 0) {
				if (book.ThankYouForVisitingSms) {
					DataSet ds = OpusGlobal.Instance().MainWebService.GetSMSByBookingID(book.BookingID, SMS_Type.ThankYouForVisiting);
							
					int totalNumSmsBookingsToProcess = ds.Tables[0].Rows.Count;
					if (totalNumSmsBookingsToProcess > 0) {
						// Only messages in these statuses can be deleted. The flag is cleared only
						// when every message found was deletable. With none found, the flag is
						// cleared without a message.
						DataRow[] drSMSs = ds.Tables[0].Select("Status IN (0, 1, 32)"); //Stored, To be sent or Exported

						if (drSMSs.Length != 0) {
							SMS sms = new SMS();
							foreach (DataRow drSMS in drSMSs) {
								sms.DeleteSMS((int)drSMS["SMSID"], OPUS.General.Functions.NotDBNullInt(drSMS["Customer_ID"]));
							}
						}

						if (drSMSs.Length == 0) {
							UserMessage.ShowInformation(this.frmScheduler, Properties.Resources.frmScheduler_msgNoThankYouSmsCanBeRemoved);
						} else if (drSMSs.Length == totalNumSmsBookingsToProcess) {
							UserMessage.ShowInformation(this.frmScheduler, Properties.Resources.frmScheduler_msgThankYouSmsHasBeenRemoved);
							book.ThankYouForVisitingSms = false;
						} else {
							UserMessage.ShowInformation(frmScheduler, Properties.Resources.frmScheduler_msgThankYouSmsHasBeenRemoved);
						}
					} else {
						book.ThankYouForVisitingSms = false;
					}
				} else {
					CreateThankYouForVisitingSms();
				}
			}
		}

        private void CreateThankYouForVisitingSms() {
            SMS sms = new SMS();

            // Nothing is created while the message service is untested or reports a bad state for
            // the active business.
            if (sms.TestSMS() == SMS_State.Untestet || !sms.IsServiceStateOK(OpusGlobal.Instance().ActiveBusiness.ActorID, true)) {
                UserMessage.ShowError(this.frmScheduler, Properties.Resources.frmScheduler_msgSmsServiceNotDefinedOrErrorState);
                return;
            }

            // Id -1 yields the empty dataset that new messages are saved into.
            DataSet dsSMS = sms.GetSMSByBookingID(-1);
            Booking book = (Booking) _selectedTimeSlot;

            DateTime now = DateTime.Now;
            DateTime startDate;
            DateTime endDate;
            decimal offsetDays;

            // set times so that the SMS is sent as soon as possible
            if (now > book.EndDate) {
                startDate = now;
                endDate = now;
                offsetDays = new decimal(1, 0, 0, false, 2);
            } else {
                startDate = book.Date;
                endDate = book.EndDate;
                offsetDays = new decimal(0);
            }

            DataSMS data = sms.SetupSMS(SMS_Type.ThankYouForVisiting, book.Patient.ActorID, book.RespEmployeeID, book.BusinessID, startDate, endDate, offsetDays, book.Resource.ID);

			if (data == null) {
				UserMessage.ShowError(Main.Properties.Resources.ResText_NoSMSTexts);
				return;
			}

            // A message without a receiver number is not saved and the flag stays unset.
            if (string.IsNullOrWhiteSpace(data.SMSReceivers)) {
                UserMessage.ShowWarning(Properties.Resources.SchedulerUI_PatientMissingMobileNumber);
                return;
            }

            data.SMSDirty = false;
            data.SMSBookingID = book.BookingID;
            data.SMSStatus = SMS_Status.SMSTobeSent;
            sms.UpdateSMS(dsSMS, data);
            book.ThankYouForVisitingSms = true;
        }

		private void CreateBookingConfirmationSms() {
			SMS sms = new SMS();

            if (sms.TestSMS() == SMS_State.Untestet || !sms.IsServiceStateOK(OpusGlobal.Instance().ActiveBusiness.ActorID, true)) {
                UserMessage.ShowError(this.frmScheduler, Properties.Resources.frmScheduler_msgSmsServiceNotDefinedOrErrorState);
                return;
            }

			DataSet dsSMS = sms.GetSMSByBookingID(-1);
			Booking book = (Booking)_selectedTimeSlot;

            DateTime now = DateTime.Now;
            DateTime startDate;
            DateTime endDate;
            decimal offsetDays;

            // set times so that the SMS is sent as soon as possible
            if (now > book.EndDate) {
                startDate = now;
                endDate = now;
                offsetDays = new decimal(1, 0, 0, false, 2);
            } else {
                startDate = book.Date;
                endDate = book.EndDate;
                offsetDays = new decimal(0);
            }

            //Setup SMSs
            DataSMS dataObject = sms.SetupSMS(SMS_Type.BookingConfirmationBySMS, book.Patient.ActorID, book.RespEmployeeID, book.BusinessID, startDate, endDate, offsetDays, 0);

			if (dataObject == null) {
				UserMessage.ShowError(Main.Properties.Resources.ResText_NoSMSTexts);
				return;
			}

            dataObject.SMSDirty = false;
            dataObject.SMSBookingID = book.BookingID;
            dataObject.SMSStatus = SMS_Status.SMSTobeSent;
            
            //Copy SMSs to guardians
            DataSMS[] filledSMSs = sms.CopySMSToPatientAndGuardians(dataObject, false, false, true);
			foreach(DataSMS currentDataObject in filledSMSs) {
				//Save SMSs
                sms.UpdateSMS(dsSMS, currentDataObject);
			}
            // This sets the thank-you flag, not a separate confirmation flag.
            book.ThankYouForVisitingSms = true;
		}

    }
}
