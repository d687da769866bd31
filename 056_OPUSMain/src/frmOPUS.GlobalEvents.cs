/*
 * Handlers in this part of the main form respond to events raised by the shared OpusGlobal object
 * and keep the form's buttons, menus and selectors in step with the active customer, business,
 * user and employee. Refresh events for the active patient or customer each call a matching Set
 * method, which reads flags and dates from _objGlobal.ActiveCustomer and then shows, hides,
 * colours or relabels one button. Request-style handlers return a value to the raiser: they
 * forward their event arguments to other form methods and, if those throw, report through
 * HandleError and return a fallback of null, false, true, 0, Cancel or the caller's own table. The
 * Update...Date handlers write a date through MainWebService and, for the active patient, copy it
 * into the cached PatientHandler data before asking OpusGlobal to refresh that date. Password and
 * login handlers open dialogs or run UIMain password checks and turn the outcome into a bool.
 */
using System;
using System.IO.Ports;
using System.ComponentModel;
using System.Data;
using System.Drawing.Text;
using System.Collections.Generic;
using System.Windows.Forms;
using System.Drawing;

using OPUS.General;
using OPUS.Data.Main;
using OPUS.Data.Dental;
using OPUS.UI.General;
using OPUS.UI.Main;
using OPUS.UI.Dental;
using OPUS.Global;
using OPUS.Original;
using Rallavik.KRR;

using Infragistics.Win;
using Infragistics.Win.UltraWinGrid;
using UltraWinGrid = Infragistics.Win.UltraWinGrid;

using OPUS.UI.Scheduler;
using Rallavik.BusinessLogic;

using OPUS.Main.Properties;

using Rallavik.EPrescription.Finnish;
using Resources = OPUS.Main.Properties.Resources;

#pragma warning disable 0162

namespace OPUS.Main
{
    public sealed partial class frmOPUS : frmBase
    {
        



        /// <summary>
        /// Colours _cmdPayment by the active customer's billing flags: red for an invoice with a
        /// reminder, blue for an invoice without a reminder, and black when there is no invoice or
        /// ActorID is 0. HasReminder is read only when HasInvoice is true, so a reminder without an
        /// invoice still gives black. If anything throws, HandleError reports it and the previous
        /// colour stays.
        /// </summary>
        private void SetCustomerHasInvoice()
        {
            try
            {
                if (_objGlobal.ActiveCustomer.ActorID != 0)
                {
                    if (_objGlobal.ActiveCustomer.HasInvoice)
                    {
                        if (_objGlobal.ActiveCustomer.HasReminder)
                        {
                            this._cmdPayment.ForeColor = Color.Red;
                        }
                        else
                        {
                            this._cmdPayment.ForeColor = Color.Blue;
                        }
                    }
                    else
                    {
                        this._cmdPayment.ForeColor = Color.Black;
                    }
                }
                else
                {
                    this._cmdPayment.ForeColor = Color.Black;
                }
            }
            catch (Exception e)
            {
                this.HandleError(e);
            }
        }

        /// <summary>
        /// Resets the colour to black first, so a customer change that no longer qualifies drops
        /// the blue. The &amp;&amp; chain matters because the cast to Patient is reached only after
        /// ActorType is checked, so a non-patient customer can't cause an InvalidCastException.
        /// This method has no try/catch, so its exceptions reach whoever called it.
        /// </summary>
        private void SetAppointments()
        {
            _cmdAppointments.ForeColor = Color.Black;

            if (_objGlobal.ActiveCustomer.ActorID != 0 
                && _objGlobal.ActiveCustomer.ActorType == ActorType.Patient
                && ((Patient)_objGlobal.ActiveCustomer).HasAppointment)
            {
                _cmdAppointments.ForeColor = Color.Blue;
            }
        }

        private void SetExaminationDate()
        {
            try
            {
                // Hiding first means the button stays hidden for non-patients, for patients
                // without an examination date, and when the code below throws.
                cmdNBExamination.Visible = false;
                if (_objGlobal.ActiveCustomer.ActorType == ActorType.Patient)
                {
                    if (((Patient)_objGlobal.ActiveCustomer).HasExaminationDate)
                    {
                        cmdNBExamination.Visible = true;
                        // The label is the resource prefix followed by the date in the current
                        // culture's short date format.
                        cmdNBExamination.Text = Properties.Resources.OPUS_cmdNBExamination_Text +
                            ((Patient)_objGlobal.ActiveCustomer).ExaminationDate.ToShortDateString();
                    }
                }
            }
            catch (Exception e)
            {
                this.HandleError(e);
            }
        }

        private void SetSMSMenus()
        {
                        
        } 
        
        /// <summary>
        /// Uses the same hide-then-show pattern as SetExaminationDate, except the label prefix
        /// depends on the active employee. OPUS_cmdNBBW_2_Text is used when
        /// ActiveEmployeeHandler.Orthodontist is true, and OPUS_cmdNBBW_1_Text otherwise; either
        /// prefix is followed by BWDate as a short date.
        /// </summary>
        private void SetBWDate()
        {
            try
            {
                cmdNBBW.Visible = false;
                if (_objGlobal.ActiveCustomer.ActorType == ActorType.Patient)
                {
                    if (((Patient)_objGlobal.ActiveCustomer).HasBWDate)
                    {
                        this.cmdNBBW.Visible = true;
                        if (!_objGlobal.ActiveEmployeeHandler.Orthodontist)
                        {
                            this.cmdNBBW.Text = Properties.Resources.OPUS_cmdNBBW_1_Text +
                                ((Patient)_objGlobal.ActiveCustomer).BWDate.ToShortDateString();
                        }
                        else
                        {
                            this.cmdNBBW.Text = Properties.Resources.OPUS_cmdNBBW_2_Text +
                                ((Patient)_objGlobal.ActiveCustomer).BWDate.ToShortDateString();
                        }
                        
                    }
                }                
            }
            catch (Exception e)
            {
                this.HandleError(e);
            }        
        }        
        
        /// <summary>
        /// Uses the same hide-then-show pattern as SetExaminationDate: cmdNBOPG appears only for a
        /// patient whose HasOPGDate is set, labelled with its resource prefix and OPGDate.
        /// </summary>
        private void SetOPGDate()
        {
            try
            {
                cmdNBOPG.Visible = false;
                if (_objGlobal.ActiveCustomer.ActorType == ActorType.Patient)
                {
                    if (((Patient)_objGlobal.ActiveCustomer).HasOPGDate)
                    {
                        cmdNBOPG.Visible = true;
                        cmdNBOPG.Text = Properties.Resources.OPUS_cmdNBOPG_Text +
                            ((Patient)_objGlobal.ActiveCustomer).OPGDate.ToShortDateString();
                    }
                }
            }
            catch (Exception e)
            {
                this.HandleError(e);
            }        
        }

        /// <summary>
        /// Uses the same hide-then-show pattern for cmdNBXRay, driven by HasXRayDate and labelled
        /// with XRayDate as a short date.
        /// </summary>
        private void SetXRayDate()
        {
            try
            {
                cmdNBXRay.Visible = false;
                if (_objGlobal.ActiveCustomer.ActorType == ActorType.Patient)
                {
                    if (((Patient)_objGlobal.ActiveCustomer).HasXRayDate)
                    {
                        cmdNBXRay.Visible = true;
                        cmdNBXRay.Text = Properties.Resources.OPUS_cmdNBXRay_Text +
                            ((Patient)_objGlobal.ActiveCustomer).XRayDate.ToShortDateString();
                    }
                }
            }
            catch (Exception e)
            {
                this.HandleError(e);
            }
        }

        
        /// <summary>
        /// Each of these refresh handlers only reruns the matching Set method, so the button is
        /// rebuilt from whatever OpusGlobal holds for the active customer at that moment.
        /// </summary>
        private void OpusGlobal_PatientAppointmentsRefreshed(object sender, System.EventArgs e)
        {
            SetAppointments();            
        }

        private void OpusGlobal_CustomerHasInvoiceRefreshed(object sender, System.EventArgs e)
        {
            SetCustomerHasInvoice();
        }


        private void OpusGlobal_PatientExaminationDateRefreshed(object sender, System.EventArgs e)
        {
            SetExaminationDate();
        }

        private void OpusGlobal_PatientBWDateRefreshed(object sender, System.EventArgs e)
        {
            SetBWDate();
        }

        private void OpusGlobal_PatientOPGDateRefreshed(object sender, System.EventArgs e)
        {
            SetOPGDate();
        }

        private void OpusGlobal_PatientXRayDateRefreshed(object sender, System.EventArgs e)
        {
            SetXRayDate();
        }


        private void OpusGlobal_OfficesRefreshed(object sender, System.EventArgs e)
        {
        }



        private void OpusGlobal_TeamsRefreshed(object sender, System.EventArgs e)
        {
        }

        private void OpusGlobal_EnterprisesRefreshed(object sender, System.EventArgs e)
        {
        }



        private void OpusGlobal_ActiveEnterpriseRefreshed(object sender, System.EventArgs e)
        {
        }



        private void OpusGlobal_ActiveTeamRefreshed(object sender, System.EventArgs e)
        {
        }



        private void OpusGlobal_ActiveRoomRefreshed(object sender, System.EventArgs e)
        {
        }

        private void OpusGlobal_ActiveComputerRefreshed(object sender, System.EventArgs e)
        {
        }

        /// <summary>
        /// Saves the examination date through MainWebService, passing setDateToNull so the service
        /// can clear the date instead of storing examinationDate. If the patient is the active
        /// customer, the cached PatientHandler data gets the same change and OpusGlobal is asked to
        /// refresh the examination date. If the service call or the local update throws,
        /// HandleError reports it and the method returns false.
        /// </summary>
        private bool OpusGlobal_UpdatePatientExaminationDate(int patientID, DateTime examinationDate, bool setDateToNull)
        {
            try
            {
                bool bRetVal = OpusGlobal.Instance().MainWebService.UpdateExaminationDate(
                    patientID, examinationDate, setDateToNull);

                // Only the active customer has a cached handler to keep in step; for any other
                // patient ID, only the service call happens. The cast assumes the active customer
                // handler is a PatientHandler whenever the IDs match.
                if (patientID == OpusGlobal.Instance().ActiveCustomer.ActorID)
                {
                    if (setDateToNull)
                        ((PatientHandler)OpusGlobal.Instance().ActiveCustomerHandler).Data.ExaminationDate = new DateTime();
                    else
                        ((PatientHandler)OpusGlobal.Instance().ActiveCustomerHandler).Data.ExaminationDate = examinationDate;

                    OpusGlobal.Instance().RefreshPatientExaminationDate(null);
                }

                // Returns the service's own result; the cached copy above is set whichever value
                // that result has.
                return bRetVal;
            }
            catch (Exception err)
            {
                this.HandleError(err);
                return false;
            }
        }

        /// <summary>
        /// Follows the same flow as OpusGlobal_UpdatePatientExaminationDate, but for BWDate: it
        /// calls the service's UpdateBWDate, mirrors the value for the active patient, then calls
        /// RefreshPatientBWDate.
        /// </summary>
        private bool OpusGlobal_UpdatePatientBWDate(int patientID, DateTime bwDate, bool setDateToNull)
        {
            try
            {
                bool bRetVal = OpusGlobal.Instance().MainWebService.UpdateBWDate(patientID, bwDate, setDateToNull);

                if (patientID == OpusGlobal.Instance().ActiveCustomer.ActorID)
                {
                    if (setDateToNull)
                        ((PatientHandler)OpusGlobal.Instance().ActiveCustomerHandler).Data.BWDate = new DateTime();
                    else
                        ((PatientHandler)OpusGlobal.Instance().ActiveCustomerHandler).Data.BWDate = bwDate;

                    OpusGlobal.Instance().RefreshPatientBWDate(null);
                }

                return bRetVal;
            }
            catch (Exception err)
            {
                this.HandleError(err);
                return false;
            }
        }

        /// <summary>
        /// Follows the same flow as OpusGlobal_UpdatePatientExaminationDate for OPGDate, using
        /// UpdateOPGDate and then RefreshPatientOPGDate for the active patient.
        /// </summary>
        private bool OpusGlobal_UpdatePatientOPGDate(int patientID, DateTime opgDate, bool setDateToNull)
        {
            try
            {
                bool bRetVal = OpusGlobal.Instance().MainWebService.UpdateOPGDate(patientID, opgDate, setDateToNull);

                if (patientID == OpusGlobal.Instance().ActiveCustomer.ActorID)
                {
                    if (setDateToNull)
                        ((PatientHandler)OpusGlobal.Instance().ActiveCustomerHandler).Data.OPGDate = new DateTime();
                    else
                        ((PatientHandler)OpusGlobal.Instance().ActiveCustomerHandler).Data.OPGDate = opgDate;

                    OpusGlobal.Instance().RefreshPatientOPGDate(null);
                }

                return bRetVal;
            }
            catch (Exception err)
            {
                this.HandleError(err);
                return false;
            }
        }

        /// <summary>
        /// Follows the same flow as OpusGlobal_UpdatePatientExaminationDate for XRayDate, using
        /// UpdateXRayDate and then RefreshPatienXRayDate for the active patient.
        /// </summary>
        private bool OpusGlobal_UpdatePatientXRayDate(int patientID, DateTime xrayDate, bool setDateToNull)
        {
            try
            {
                bool bRetVal = OpusGlobal.Instance().MainWebService.UpdateXRayDate(patientID, xrayDate, setDateToNull);

                if (patientID == OpusGlobal.Instance().ActiveCustomer.ActorID)
                {
                    if (setDateToNull)
                        ((PatientHandler)OpusGlobal.Instance().ActiveCustomerHandler).Data.XRayDate = new DateTime();
                    else
                        ((PatientHandler)OpusGlobal.Instance().ActiveCustomerHandler).Data.XRayDate = xrayDate;

                    OpusGlobal.Instance().RefreshPatienXRayDate(null);
                }

                return bRetVal;
            }
            catch (Exception err)
            {
                this.HandleError(err);
                return false;
            }
        }









    

                

















        private void OpusGlobal_OpenSePaymentSpecification(object sender, int SeFKResponseMessageID)
        {
            //Please dont remove. The event for this method is already attached in code.
        }


        /// <summary>
        /// Opens frmLogin in emergency mode with respEmployee_ID attached and returns true only
        /// when the dialog ends with OK. Any other result, including closing the window, returns
        /// false. The form is disposed straight after ShowDialog because a form shown modally is
        /// not disposed automatically when it closes. There is no try/catch here, so exceptions
        /// from the login form reach the raiser.
        /// </summary>
        private bool OpusGlobal_EmergencyLogin(int respEmployee_ID)
        {
            bool bRetVal = false;

            frmLogin objForm = new frmLogin(false, "", "", "", "", "", "", false, false, false);
            objForm.emergencyLogin = true;///login window has been opened in a state of emergency login
            objForm.EmergencyLogin_respEmployee_ID = respEmployee_ID;///holding the employee id of supporting login user. this is used
            //while verifying the password for emergency login

            DialogResult res = objForm.ShowDialog(this);
            objForm.Dispose();

            if (res == DialogResult.OK)
            {
                bRetVal = true;
            }
            else
            {
                bRetVal = false;
            }

            return bRetVal;
        }

        /// <summary>
        /// Asks for a reason in frmEmergencyLoginReason for the given customer handler. On OK it
        /// stores that reason with Service.UpdateJournalAlert together with the four IDs passed in,
        /// then returns true. Cancel returns false without writing anything, and an exception from
        /// the dialog or the service returns false after HandleError.
        /// </summary>
        private bool OpusGlobal_EmergencyLoginReason(int LID, int PID, int BID, int RID, OPUS.Global.CustomerHandler customerHandler)
        {
            bool bRetVal = false;
            try
            {
                frmEmergencyLoginReason objForm = new frmEmergencyLoginReason(customerHandler);
                objForm.ShowDialog();


                if (objForm.DialogResult == DialogResult.OK)
                {
                    new OPUS.Original.Service().UpdateJournalAlert(LID, PID, BID, RID, objForm.Reason);
                    bRetVal = true;
                }
            }
            catch (Exception err)
            {
                this.HandleError(err);
                bRetVal = false;
            }


            return bRetVal;
        }

        /// <summary>
        /// Hands one record to a new UIDental and returns the DataSet it produces; on an exception
        /// it returns null after HandleError.
        /// </summary>
        private DataSet InsertDentalRecord(object sender, OpusRecordEventArgs e)
        {
            try
            {
                UIDental ui = new UIDental();
                return ui.InsertRecord(e.ObjRecord);
            }
            catch (Exception err)
            {
                this.HandleError(err);
                return null;
            }
        }

        /// <summary>
        /// This is the batch form of InsertDentalRecord: it returns the count from
        /// UIDental.InsertRecords, and 0 is also the result after an exception has been reported.
        /// </summary>
        private int InsertDentalRecords(object sender, OpusRecordEventArgs e)
        {
            try
            {
                UIDental ui = new UIDental();
                return ui.InsertRecords(e.ObjRecords);
            }
            catch (Exception err)
            {
                this.HandleError(err);
                return 0;
            }
        }


        /// <summary>
        /// Runs UIMain.CheckPassword with OpusPWType.Employee for the given employee ID. A false
        /// result covers both a failed check and an exception reported through HandleError.
        /// </summary>
        private bool OpusGlobal_CheckEmployeePassword(int employeeID)
        {
            bool bRetVal = false;
            try
            {
                UIMain ui = new UIMain();

                bRetVal = ui.CheckPassword(OpusPWType.Employee, employeeID);
            }
            catch (Exception err)
            {
                this.HandleError(err);
                bRetVal = false;
            }

            return bRetVal;
        }

        /// <summary>
        /// Works like the employee check, but uses OpusPWType.Business with the business ID.
        /// </summary>
        private bool OpusGlobal_CheckBusinessPassword(int businessID)
        {
            bool bRetVal = false;
            try
            {
                UIMain ui = new UIMain();

                bRetVal = ui.CheckPassword(OpusPWType.Business, businessID);
                
            }
            catch (Exception err)
            {
                this.HandleError(err);
                bRetVal = false;
            }

            return bRetVal;
        }

        /// <summary>
        /// Unpacks the six search arguments for OpenSearch and returns its result. There is no
        /// try/catch, so exceptions reach the raiser.
        /// </summary>
        private CustomerSearchResult OpusGlobal_OpenSearch(object sender, OpusSearchEventArgs e)
        {
            return this.OpenSearch(e.TypeOfActor, e.ActivateMode, e.ChangeSearch, e.SearchField, e.SearchTerm, e.SearchType);
        }    

        private void OpusGlobal_OpenCustomerFormByID(object sender, OpusActorEventArgs e)
        {
            try
            {      
                // Passes all six actor arguments straight to OpenCustomerFormByID; exceptions go
                // to HandleError instead of back to the raiser.
                OpenCustomerFormByID(e.ActorID, e.TypeOfActor, e.ActivationMode, e.SetCustomerNo, e.BusinessID, e.EmployeeID);        
            }
            catch (Exception err)
            {
                this.HandleError(err);
            }
        }

        private void OpusGlobal_OpenSEPaymentSpecification(object sender,
            OPUS.General.EventWithIntegerEventArgs e)
        {
            try
            {
                // The three integers from EventWithIntegerEventArgs are passed in order; the
                // handler below reaches the GUID overload of OpenSEPaymentSpecification instead.
                this.OpenSEPaymentSpecification(e.IntegerArgument1, e.IntegerArgument2, e.IntegerArgument3);
            }
            catch (Exception err)
            {
                this.HandleError(err);
            }
        }

        private void OpusGlobal_OpenSEPaymentSpecificationByGUID(object sender,
            OPUS.General.EventWithGUIDEventArgs e)
        {

            try
            {
                this.OpenSEPaymentSpecification(e.GUIDArgument1);
            }
            catch (Exception err)
            {
                this.HandleError(err);
            }
        }

        private void OpusGlobal_OpenSEFKPatient(object sender, OPUS.Global.OpusFormEventArgs e)
        {
            try
            {
                // Forwards sender and the form args unchanged to OpenFKPatient.
                this.OpenFKPatient(sender, e);
            }
            catch (Exception err)
            {
                this.HandleError(err);
            }
        }        

        private void OpusGlobal_OpenEmployeeArchive(object sender, KeyEventArgs e)
        {
            // The key data in KeyEventArgs is not used, and there is no try/catch around
            // OpenEmployeeArchive.
            this.OpenEmployeeArchive();
        }

        private object OpusGlobal_CreateBooking(object sender, OpusCreateBookingEventArgs e)
        {
            try
            {
                // Copies every booking field from the args into CreateBooking and casts e.Resource
                // to Resource. A failing cast is caught like any other exception and makes the
                // method return null after HandleError.
                return this.CreateBooking(
                    e.ParentForm,
                    e.Patient,
                    e.RecallGUID,
                    e.BookingDate,
                    e.BookingCategoryGUID,
                    e.Hour,
                    e.Minute,
                    e.Duration,
                    e.Description,
                    (Resource)e.Resource,
                    e.PersonalBooking,
                    e.DrBookingModel
                    );
            }
            catch (Exception err)
            {
                this.HandleError(err);
                return null;
            }        
        }

        /// <summary>
        /// Opens booking form
        /// </summary>
        /// <returns></returns>
        private DataSet OpusGlobal_OpenBookRecall(object sender, OpusBookRecallFormEventArgs e)
        {
            try
            {
                // Forwards the booking window, the DataSet and the three recall options to
                // OpenBookRecall and returns its DataSet, or null after HandleError.
                return this.OpenBookRecall(e.ParentForm, e.DtmBookFrom, e.DtmBookTo, e.DS, e.RecallOtherEmployee, e.OverrideBookingModel, e.SendToUnverifiedGuardians);
            }
            catch (Exception err)
            {
                this.HandleError(err);
                return null;
            }        
        }

        private void OpusGlobal_OpenArchiveList(object sender, EventArgs e)
        {
            // Opens the archive list with both flags false, without a try/catch.
            this.OpenArchiveList(false, false);
        }

        /// <summary>
        /// Builds the recall label from the scheduler service's recall rows for the active patient.
        /// Each row adds "R", then the employee number and "/" (or " - /" when Employee_ID is
        /// DBNull), then NextRecall formatted MM.yy, and rows are joined with "-". For example, a
        /// row for employee number 12 followed by a row with no employee gives "R12/MM.yy-R -
        /// /MM.yy". When the first RecallSetting row has SelfCaller set, the patient-call resource
        /// text and a space go in front.
        /// </summary>
        private void SetRecall()
        {
            try
            {
                // cmdNBRecall is cleared and hidden first, so it only shows when the active patient
                // has recall text.
                cmdNBRecall.Text = "";
                cmdNBRecall.Visible = false;
                if (_objGlobal.ActiveCustomer.ActorType == ActorType.Patient)
                {
                    string strRecall = "";
                    string strBusinessMark = "";

                    DataSet ds = OpusGlobal.Instance().SchedulerWebService.GetRecallByPatientID(((Patient)_objGlobal.ActiveCustomer).ActorID);
                    // The data set is expected to contain both a "Recall" and a "RecallSetting"
                    // table. If either is missing, the exception goes to HandleError and the
                    // button stays hidden.
                    if (ds.Tables["Recall"].Rows.Count != 0)
                    {
                        // Row values are read with hard casts: Employee_ID to int, NextRecall to
                        // DateTime and SelfCaller to bool. A DBNull in NextRecall or SelfCaller
                        // therefore throws, and the button stays hidden because it was cleared
                        // above.
                        foreach (DataRow drResptRow in ds.Tables["Recall"].Rows)
                        {
                            if (strRecall.Length != 0)
                            {
                                strRecall = strRecall + "-";
                            }

                            if (drResptRow["Employee_ID"] == DBNull.Value)
                            {
                                strBusinessMark = " - /";
                            }
                            else
                            {
                                // GetEmployeeNoByActorID turns the row's employee actor ID into
                                // the employee number shown on the label.
                                strBusinessMark = OpusGlobal.Instance().DSControlFiller.GetEmployeeNoByActorID((int)drResptRow["Employee_ID"]);
                                strBusinessMark = strBusinessMark + "/";
                            }
                            strRecall = strRecall + "R" + strBusinessMark + (((DateTime)drResptRow["NextRecall"]).ToString("MM.yy"));
                        }
                    }

                    if (ds.Tables["RecallSetting"].Rows.Count != 0)
                    {
                        if ((bool)ds.Tables["RecallSetting"].Rows[0]["SelfCaller"])
                        {
                            // With SelfCaller set but no recall rows, the text becomes the prefix
                            // plus a trailing space. That text is not empty, so the button is
                            // still shown.
                            strRecall = Properties.Resources.frmArchiveList_chkPatientCall_Text + " " + strRecall;
                        }
                    }

                    if (strRecall.Length != 0)
                    {
                        this.cmdNBRecall.Text = strRecall;
                        this.cmdNBRecall.Visible = true;
                    }
                }
            }
            catch (Exception e)
            {
                this.HandleError(e);
            }        
        }

        private void OpusGlobal_PatientRecallRefreshed(object sender, System.EventArgs e)
        {
            SetRecall();
        }

        private DialogResult OpusGlobal_OpenTVR2008(object sender, OpusTVR2008EventArgs e)
        {
            try
            {
                // If OpenTVR2008 throws, Cancel is returned to the raiser as the dialog result.
                return this.OpenTVR2008(sender, e);
            }
            catch (Exception err)
            {
                this.HandleError(err);
                return DialogResult.Cancel;
            }
        }

        private void OpusGlobal_ActiveUserRefreshed(object sender, System.EventArgs e)
        {
            try
            {
                // The three refresh handlers here each wrap a single Refresh...Data call, so an
                // exception goes to HandleError rather than back to OpusGlobal.
                RefreshActiveUserData();
            }
            catch (Exception err)
            {
                this.HandleError(err);
            }
        }

        private void OpusGlobal_ActiveBusinessRefreshed(object sender, System.EventArgs e)
        {
            try
            {
                RefreshActiveBusinessData();                
            }
            catch (Exception err)
            {
                this.HandleError(err);
            }
        }

        private void OpusGlobal_ActiveOfficeRefreshed(object sender, System.EventArgs e)
        {
            try
            {
                RefreshActiveOfficeData();
            }
            catch (Exception err)
            {
                this.HandleError(err);
            }
        }

        private void OpusGlobal_ActiveBusinessChanged(object sender, System.EventArgs e)
        {
            // Rebuilds everything tied to the active business in this order: header, business
            // selector, SMS menus and dynamic permissions, then the invoice flag, economy button
            // and payment terminal menu.
            try {
                // Update application header
                SetAppHeader();

                ResetBusinessSelector(false);

                this.SetSMSMenus();
                
                // Update dynamic permissions
                this.UpdateDynamicPermissions();

                if (_objGlobal.ActiveCustomer.ActorID != 0)
                {
                    // The invoice flag is re-read from the handler before the payment button is
                    // recoloured, and only when a customer is loaded (ActorID not 0).
                    _objGlobal.ActiveCustomerHandler.RefreshHasInvoice();
                    this.SetCustomerHasInvoice();
                }

                // GetUsingOfSIEXML is called on every business change but only used when
                // EconomyType is SIE5_UsingSIE5Only. In that case the economy button's text and
                // tooltip switch between the two resource labels; for other economy types the
                // label is left as it was.
                bool UsingOfSIEXML = this.ClassicServiceObject.GetUsingOfSIEXML();
                if (_objGlobal.App.EconomyType == EconomyType.SIE5_UsingSIE5Only)
                    if (UsingOfSIEXML)
                    {
                        this._cmdEconomy.Text = Properties.Resources.OPUS_cmdOpusEconomy_Text;
                        this.toolTip.SetToolTip(this._cmdEconomy, Properties.Resources.OPUS_cmdOpusEconomy_Text);
                    }
                    else
                    {
                        this._cmdEconomy.Text = Properties.Resources.OPUS_cmdEconomy_Text;
                        this.toolTip.SetToolTip(this._cmdEconomy, Properties.Resources.OPUS_cmdEconomy_Text);
                    }

                // The payment terminal menu is shown or hidden by the new business's
                // PayTerminalLicense on every change.
                this.mnuPaymentTerminal.Visible = OpusGlobal.Instance().ActiveBusinessHandler.PayTerminalLicense;

            }
            catch (Exception err) {
                this.HandleError(err);
            }
        }

        private void OpusGlobal_BusinessesRefreshed(object sender, System.EventArgs e)
        {
            try
            {
                // Refills the business selector when the business list changes, with errors
                // reported through HandleError.
                this.FillBusinessSelector();
            }
            catch (Exception err)
            {
                this.HandleError(err);
            }
        }

        private void OpusGlobal_EmployeesRefreshed(object sender, System.EventArgs e)
        {
            try
            {
                // Refills the employee selector when the employee list changes.
                this.RefillEmployeeSelector();
            }
            catch (Exception err)
            {
                this.HandleError(err);
            }
        }

        /// <summary>
        /// Runs the password check for the logged-in user with OpusPWType.ActiveEmployee and
        /// returns false on an exception. OpusGlobal_AddressProtectionLogin uses it as its final
        /// step.
        /// </summary>
        private bool OpusGlobal_CheckActiveUserPassword()
        {
            bool bRetVal = false;
            try
            {
                UIMain ui = new UIMain();

                bRetVal = ui.CheckPassword(OpusPWType.ActiveEmployee);
            }
            catch (Exception err)
            {
                this.HandleError(err);
                bRetVal = false;
            }

            return bRetVal;
        }

        /// <summary>
        /// Decides whether the user may open the address-protected patient actorID. Without the
        /// permission it writes an assertion audit record, shows a warning and returns false. With
        /// the permission, the user must answer Yes to the warning question and then pass the
        /// active-user password check; No or a failed check returns false. There is no try/catch,
        /// so exceptions reach the raiser.
        /// </summary>
        private bool OpusGlobal_AddressProtectionLogin(int actorID)
        {
            OpusGlobal og = OpusGlobal.Instance();

            //The user will have to verify his/her password for log in address protected patient. Checking his/her permission also.
            if (og.Permission.HasAccess(Entity.AddressProtectionLog, Permission.LogInAddressProtectedPatient) == false)
            {
                // The audit entry records the active employee, the active business and the
                // patient's actor ID, with zeros and AuditTable.NotSet for the unused fields. Its
                // message embeds the ID, so actorID 42 gives "PatientID 42 attempt to open with
                // code 6/7 without access".
                og.AuditAddRecord(null, new OpusAuditEventArgs(
                    og.ActiveEmployee.ActorID,
                    og.ActiveBusiness.ActorID,
                    actorID, AuditTable.NotSet, 0, 0, AuditType.Insert,
                    AuditEvent.AttemptWrongAdrProtLvl6Or7Pat, AuditSeverity.Assertion,
                    "PatientID " + actorID.ToString() + " attempt to open with code 6/7 without access"));

                UserMessage.ShowWarning(Resources.OpusGlobal_MissingPermissionForAddressProtectionLogin);

                return false;
            }

            if (UserMessage.ShowWarningQuestion(this, Resources.OpusGlobal_AddressProtectionLogin) == DialogResult.Yes)
            {
                return OpusGlobal_CheckActiveUserPassword();
            }
            else
            {
                return false;
            }
        }

        private void OpusGlobal_OpenSeTVR2008List(object sender, OpenTVR008ListEventArgs e)
        {
            try
            {
                // Forwards the list arguments to OpenTVR2008List, with errors reported through
                // HandleError.
                this.OpenTVR2008List(e);
            }
            catch (Exception err)
            {
                this.HandleError(err);
            }        
        }

        private void OpusGlobal_CheckNecessaryFKParameters(object sender, System.EventArgs e)
        {
            try
            {
                // Forwards sender and args to CheckNecessaryFKParameters; exceptions are reported
                // and not returned.
                this.CheckNecessaryFKParameters(sender, e);
            }
            catch (Exception err)
            {
                this.HandleError(err);
            }
        }

        private void OpusGlobal_ActiveUserChanged(object sender, System.EventArgs e)
        {            
            // Reloads user data first, then the header, team footer and customer menu. This does
            // more than OpusGlobal_ActiveUserRefreshed, which only reruns RefreshActiveUserData.
            try {
                RefreshActiveUserData();    
            
                // Update application header
                SetAppHeader();

                this.SetTeamFooter();

                // Update menu
                this.RefreshCustomerMenu();
            }
            catch (Exception err) {
                this.HandleError(err); 
            }
        }

        /// <summary>
        /// First, if a Finnish e-prescription controller exists and is logged in, it is asked to
        /// check for updates. Then, when the event carries OpusCustomerChangedEventArgs, only the
        /// changed part is redrawn: NewCustomer reloads all customer data, HasInvoice recolours the
        /// payment button and HasWaitingList rebuilds the status button. Any other change type does
        /// nothing after the e-prescription check, while plain EventArgs are treated like a new
        /// customer.
        /// </summary>
        private void OpusGlobal_ActivePatientRefreshed(object sender, System.EventArgs e)
        {
            try
            {
                // update finnish eprescription patient medication history
                if (this._finnishEPrescriptionController != null && this._finnishEPrescriptionController.IsLoggedIn)
                {
                    this._finnishEPrescriptionController.CheckForUpdates();
                }

                if (e is OpusCustomerChangedEventArgs)
                {
                    OpusCustomerChangedEventArgs myArgs = (OpusCustomerChangedEventArgs)e;
                    switch (myArgs.CustomerChangedType)
                    {
                        // Completely new customer
                        case enumCustomerChangedType.NewCustomer:
                            this.RefreshActiveCustomerData(false, false);
                            break;

                        case enumCustomerChangedType.HasInvoice:
                            SetCustomerHasInvoice();
                            break;

                        case enumCustomerChangedType.HasWaitingList:
                            SetCustomerStatus();
                            break;
                    }
                }
                else
                {
                    this.RefreshActiveCustomerData(false, false);
                }
            }
            catch (Exception err)
            {
                this.HandleError(err);
            }
        }

        private void RefreshActiveEmployeeData()
        {            
            // Employee data refresh here consists only of toggling the economy button.
            ToggleEconomyButton();
        }

        private void OpusGlobal_ActiveEmployeeRefreshed(object sender, System.EventArgs e)
        {
            // The flag is set before the try, so it is true even when the refresh itself throws.
            _activeEmployeeWasRefreshed = true;
            try
            {
                RefreshActiveEmployeeData();
            }
            catch (Exception err)
            {
                HandleError(err);
            }
        }

        /// <summary>
        /// Picks one status label for the active patient by priority: quit comes first, then moved,
        /// then the combined ortho and watch-list text. Quit and moved show a resource label with
        /// the matching registration date in the tooltip. Non-patients leave the button hidden, and
        /// there is no try/catch.
        /// </summary>
        private void SetCustomerStatus()
        {
            cmdNBStatus.Text = "";
            cmdNBStatus.Visible = false;

            if (_objGlobal.ActiveCustomer.ActorType == ActorType.Patient)
            {
                Patient patient = (Patient)_objGlobal.ActiveCustomer;
                if (patient.HasQuitted)
                {
                    this.cmdNBStatus.Visible = true;
                    this.cmdNBStatus.Text = Properties.Resources.OPUS_cmdNBStatus_1_Text;
                    this.toolTip.SetToolTip(this.cmdNBStatus, patient.RegQuitted.ToShortDateString());
                }
                else if (patient.HasMoved)
                {
                    this.cmdNBStatus.Visible = true;
                    this.cmdNBStatus.Text = Properties.Resources.OPUS_cmdNBStatus_2_Text1;
                    this.toolTip.SetToolTip(this.cmdNBStatus, patient.RegMoved.ToShortDateString());
                }
                else
                {
                    // " R " marks OrthoRetention and " A " marks OrthoActive. Each list that
                    // applies then adds a space, the left text from Functions.GetLeftText and
                    // another space, and the whole list part is prefixed by ResText_WatchListShort
                    // and ":". For example, OrthoActive with a waiting list and a cancelled list
                    // gives " A " + prefix + ":" + " <waiting> " + " <cancelled> ".
                    string statusText = "";
                    if (patient.OrthoRetention)
                    {
                        statusText = " R ";
                    }
                    if (patient.OrthoActive)
                    {
                        statusText += " A ";
                    }

                    //Waiting List, Absentee List, Cancelled List, QC List
                    string waitingListText = "";
                    if (patient.HasWaitingList)
                    {
                        waitingListText = waitingListText + " " + Functions.GetLeftText(Properties.Resources.frmOpus_chkWaitingList_Text) + " ";
                    }
                    if (patient.HasAbsenteeList)
                    {
                        waitingListText = waitingListText + " " + Functions.GetLeftText(Properties.Resources.frmOpus_chkAbsentee_Text) + " ";
                    }
                    if (patient.HasCancelledList)
                    {
                        waitingListText = waitingListText + " " + Functions.GetLeftText(Properties.Resources.frmOpus_chkCancelled_Text) + " ";
                    }
                    if (patient.HasQSList)
                    {
                        waitingListText = waitingListText + " " + Functions.GetLeftText(Properties.Resources.frmOpus_chkQCS_Text) + " ";
                    }
                    if (waitingListText.Length != 0)
                        waitingListText = Properties.Resources.ResText_WatchListShort + ":" + waitingListText;

                    statusText = statusText + waitingListText;

                    //Treatment done
                    if (OpusGlobal.Instance().App.Country == OpusCountry.Sweden 
                        && OpusGlobal.Instance().App.MajorType == MajorApplicationType.PasPodc 
                        && OpusGlobal.Instance().App.MinorType == MinorApplicationType.BaseDental
                        && patient.TreatmentDone)
                    {
                        statusText = " F ";
                    }

                    if (statusText != "")
                    {
                        this.cmdNBStatus.Visible = true;
                        this.cmdNBStatus.Text = statusText;
                    }
                    else
                    {
                        this.cmdNBStatus.Visible = false;
                    }
                }
            }
        }

        private void OpusGlobal_CustomerHasWaitingList(object sender, EventArgs e)
        {
            // Rebuilds the status button when the waiting-list flag changes.
            SetCustomerStatus();
        }

        private void OpusGlobal_OpenWaitingListPatient(object sender, OpusFormEventArgs e)
        {
            try
            {
                // Passes DisplayDialog straight to OpenWaitingList.
                OpenWaitingList(e.DisplayDialog);
            }
            catch (Exception err)
            {
                this.HandleError(err);
            }        
        }

        /// <summary>
        /// Start checking for user inactivity inside Opus.Main
        /// - Get settings
        /// - Add MessageFilter if settings say so        
        /// </summary>
        private static void StartUserInactivityCheck()
        {
            // Reads both inactivity settings through a new OpusSetting. The GetSetting results are
            // unboxed with hard casts, so a missing or differently typed value throws here.
            // Calling this again adds another filter.
            OpusSetting settings = new OpusSetting(false);
                        
            // For example, 15 minutes becomes 15 * 60 * 1000 = 900000 ms. The int product
            // overflows for values above 35791 minutes.
            int inactivityTime = (int)settings.GetSetting(9000, (byte)OtherSettings.InactiveUserExpiresMinutes, SettingType.Application);
            bool doCheckForInactivity =  (bool)settings.GetSetting(9000, (byte)OtherSettings.UseInactiveUserExpires, SettingType.Application);
              
            if (doCheckForInactivity) 
                // Inactivity is given in minutes, but the check is done in milliseconds, so have to convert inactivityTime to milliseconds 
                Application.AddMessageFilter(new UserInactiveMessageFilter(inactivityTime * 60 * 1000)); 
        }

        private NatRegSearchResult OpusGlobal_OpenNatRegSearch(object sender, OpusSearchEventArgs e)
        {
            // Only TypeOfActor, ActivateMode and ChangeSearch are forwarded; the search field,
            // term and type in the args are not used. There is no try/catch.
            return this.OpenNatRegSearch(e.TypeOfActor, e.ActivateMode, e.ChangeSearch);
        }


        /// <summary>
        /// Check if window exists and wants to prevent opening of windows 
        /// ex: Conv. in conditions, Encounter in declaration.
        /// </summary>
        private bool OpusGlobal_CheckOpenWindow(object sender, OpusWindowEventArgs e)
        {
            try
            {
                // Forwards the GUID, the integer and the window type to CheckOpenWindow. On an
                // exception the fallback is true, unlike the false or null fallbacks of the other
                // handlers here.
                return this.CheckOpenWindow(e.guidArgument, e.intArgument, e.windowType);
            }
            catch (Exception err)
            {
                this.HandleError(err);
                return true;
            }
        }

        private System.Data.DataTable OpusGlobal_OpenSeTVR2008ToothPosition(object sender, OpusSeTVR2008ToothPositionEventArgs e)
        {
            try
            {
                // On failure, the caller's own table e.Dt is returned instead of a new result.
                return this.OpenSeTVR2008ToothPosition(sender, e);
            }
            catch (Exception err)
            {
                this.HandleError(err);
                return e.Dt;
            }        
        }

        private OpusDialogResult OpusGlobal_OpenSeDentalCareContract(object sender)
        {
            try
            {
                // On failure the result is an OpusDialogResult carrying Cancel and -1.
                return this.OpenSeDentalCareContract(sender);
            }
            catch (Exception err)
            {
                this.HandleError(err);
                return new OpusDialogResult(DialogResult.Cancel, -1);
            }
        }

        private void OpusGlobal_OpenSeTVR2008Conditions(object sender, OpusSeTVR2008ConditionsEventArgs e)
        {
            try
            {
                // The conditions, certificate list and certificate handlers each forward sender
                // and args and report exceptions without returning anything.
                this.OpenSeTVR2008Conditions(sender, e);
            }
            catch (Exception err)
            {
                this.HandleError(err);
            }        
        }

        private void OpusGlobal_OpenCertificateList(object sender, EventArgs e)
        {
            try
            {
                this.OpenCertificateList(sender, e);
            }
            catch (Exception err)
            {
                this.HandleError(err);
            }        
        }

        private void OpusGlobal_OpenCertificate(object sender, EventArgs e)
        {
            try
            {
                this.OpenCertificate(sender, e);
            }
            catch (Exception err)
            {
                this.HandleError(err);
            }
        }



        private object OpusGlobal_ValidateRequest(object sender, OpusTVR2008ValidateRequestEventArgs e)
        {
            try
            {
                // Returns whatever ValidateRequest produces, or null after HandleError.
                return this.ValidateRequest(sender, e);
            }
            catch (Exception err)
            {
                this.HandleError(err);
                return null;
            }
        }


    }
}
