/*
 * Connects global application events to this main form, runs patient locking and unlocking, and
 * rebuilds the patient header whenever the active customer is refreshed. Each OpusGlobal_ handler
 * forwards its event arguments to a form method inside a try block. On failure it passes the
 * exception to HandleError and returns a fallback value such as null, Cancel, an empty list,
 * false, true or the incoming table, so the raiser still gets a result. Locking and unlocking both
 * end in HandleLockPatient, which writes the flag through the main web service, refreshes the
 * active customer and dental forms, and adds an audit record. RefreshActiveCustomerData reads the
 * global active customer, builds the label text and shows indicator buttons. It then either raises
 * alerts at once when a Journal child is open or sets the _dentalRecordWaiting* flags, while the
 * *ExecutedForActivePatient flags hold back alerts that have already run.
 */
#region Using directives

using System;
using System.Collections.Generic;
using System.Data;
using System.Drawing;
using System.Text;
using System.Windows.Forms;
using Infragistics.Win;
using Microsoft.Win32;
using Rallavik.BusinessLogic.DataSource;
using Rallavik.BusinessLogic.Mappers;
using Rallavik.DentalInfoIntegration.Server.API;
using Rallavik.ERecept;
using Opus.Hic.Data.KRR;
using Rallavik.UI.Dental;
using OPUS.UI.Main;
using OPUS.BusinessLogic;
using OPUS.BusinessLogic.AuditTrail;
using OPUS.BusinessLogic.ClinicalServices;
using OPUS.BusinessLogic.Controllers;
using OPUS.BusinessLogic.Controllers.Exports;
using OPUS.BusinessLogic.Coordinators;
using OPUS.BusinessLogic.Coordinators.JournalEntry;
using OPUS.BusinessLogic.DataSource;
using OPUS.BusinessLogic.Entities;
using OPUS.BusinessLogic.Enums;
using OPUS.BusinessLogic.EventArg.BookByProcesses;
using OPUS.BusinessLogic.EventArg.NewActor;
using OPUS.BusinessLogic.EventArg.OpenView;
using OPUS.BusinessLogic.EventArg.Seecure.Payment;
using OPUS.BusinessLogic.Exports;
using OPUS.BusinessLogic.Exports.Line;
using OPUS.BusinessLogic.Helpers;
using OPUS.BusinessLogic.Interfaces;
using OPUS.Data;
using OPUS.Data.Main;
using OPUS.Global;
using OPUS.Global.ExportControl.Exports.AutoExport;
using OPUS.Original;
using OPUS.UI.Dental.FileManagement;
using OPUS.UI.General;
using OPUS.UI.Main.Customer.CustomerNumberChange;
using OPUS.UI.Scheduler;
using GalbemexLink.ERemiss;
using Functions = OPUS.General.Functions;
using Resources = OPUS.Main.Properties.Resources;
using UI = OPUS.UI.General;

#endregion

namespace OPUS.Main
{
    #region Using directives

    using System;
    using System.Collections.Generic;
    using System.Data;
    using System.Text;
    using System.Drawing;
    using System.Management;
    using System.Windows.Forms;
    using System.Drawing.Text;
    using System.Drawing.Drawing2D;
    using OPUS.General;
    using OPUS.UI.Scheduler;
    using OPUS.Global;
    using OPUS.UI.Dental;
    using OPUS.UI.General;
    using OPUS.BusinessLogic.Strings;
    using OPUS.BusinessLogic.Controllers.Exports;
    using OPUS.Data;
    using OPUS.Original;

    using Rallavik.BusinessLogic.DataSource;
    using OPUS.BusinessLogic.Mappers;
    using OPUS.BusinessLogic.DataSource;
    using Rallavik.UI.Dental;
    using OPUS.UI.Main;
    using Infragistics.Win;
    using Microsoft.Win32;
    using OPUS.BusinessLogic.Controllers;
    using OPUS.BusinessLogic.Coordinators;
    using OPUS.BusinessLogic.Entities;
    using OPUS.BusinessLogic.Enums;
    using OPUS.BusinessLogic.EventArg.BookByProcesses;
    using OPUS.BusinessLogic.EventArg.NewActor;
    using OPUS.BusinessLogic.EventArg.OpenView;
    using OPUS.BusinessLogic.Helpers;
    using OPUS.BusinessLogic.Interfaces;
    using OPUS.BusinessLogic.AuditTrail;
    using OPUS.Data.Main;
    using OPUS.Global.ExportControl.Exports.AutoExport;
    using OPUS.UI.Dental.FileManagement;
    using OPUS.UI.Main.Customer.CustomerNumberChange;
    using Rallavik.DentalInfoIntegration.Server.API;
    using Rallavik.ERecept;
    using GalbemexLink.ERemiss;
    using OPUS.BusinessLogic.ClinicalServices;
    using Opus.Hic.Data.KRR;
    using OPUS.BusinessLogic.EventArg.Seecure.Payment;
    using OPUS.BusinessLogic.Exports;
    using OPUS.BusinessLogic.Exports.Line;
    using Functions = OPUS.General.Functions;
    using Resources = OPUS.Main.Properties.Resources;
    using UI = OPUS.UI.General;
    #endregion

    public sealed partial class frmOPUS
    {
        #region Events

        /// <summary>
        /// Unpacks every booking field from the event arguments and casts the untyped Resource to
        /// Resource before calling CreateBooking; when anything throws, the error is reported and
        /// null is returned, so a null result is what the raiser sees for a failed booking.
        /// </summary>
        private object OpusGlobal_CreateBooking(object sender, OpusCreateBookingEventArgs e)
        {
            try
            {
                return CreateBooking(e.ParentForm, e.Patient, e.RecallGUID, e.BookingDate, e.BookingCategoryGUID, e.Hour, e.Minute, e.Duration, e.Description, (Resource)e.Resource, e.PersonalBooking, e.DrBookingModel);
            }
            catch (Exception exception)
            {
                this.HandleError(exception);
                return null;
            }
        }

        /// <summary>
        /// Passes the original sender and arguments straight through, so OpenCertificate sees the
        /// same event source as this handler.
        /// </summary>
        private void OpusGlobal_OpenCertificate(object sender, EventArgs e)
        {
            try
            {
                this.OpenCertificate(sender, e);
            }
            catch (Exception exception)
            {
                this.HandleError(exception);
            }
        }

        /// <summary>
        /// Same forwarding pattern as the certificate handler; any exception stops here after being
        /// reported.
        /// </summary>
        private void OpusGlobal_OpenCertificateList(object sender, EventArgs e)
        {
            try
            {
                this.OpenCertificateList(sender, e);
            }
            catch (Exception exception)
            {
                this.HandleError(exception);
            }
        }

        /// <summary>
        /// Forwards the typed conditions arguments unchanged to OpenSeTVR2008Conditions.
        /// </summary>
        private void OpusGlobal_OpenSeTVR2008Conditions(object sender, OpusSeTVR2008ConditionsEventArgs e)
        {
            try
            {
                this.OpenSeTVR2008Conditions(sender, e);
            }
            catch (Exception exception)
            {
                this.HandleError(exception);
            }
        }

        /// <summary>
        /// Only the event arguments are forwarded; the sender is dropped for OpenTVR2008List.
        /// </summary>
        private void OpusGlobal_OpenSeTVR2008List(object sender, OpenTVR008ListEventArgs e)
        {
            try
            {
                OpenTVR2008List(e);
            }
            catch (Exception exception)
            {
                this.HandleError(exception);
            }
        }

        /// <summary>
        /// The handler must return a table, so on failure it hands back e.Dt, the table that
        /// arrived with the event, instead of null; the caller keeps working with its own data.
        /// </summary>
        private DataTable OpusGlobal_OpenSeTVR2008ToothPosition(object sender, OpusSeTVR2008ToothPositionEventArgs e)
        {
            try
            {
                return this.OpenSeTVR2008ToothPosition(sender, e);
            }
            catch (Exception exception)
            {
                this.HandleError(exception);
                return e.Dt;
            }
        }

        /// <summary>
        /// On failure the result is a Cancel dialog result paired with -1, giving the caller a
        /// cancelled outcome instead of an exception.
        /// </summary>
        private OpusDialogResult OpusGlobal_OpenSeDentalCareContract(object sender)
        {
            try
            {
                return this.OpenSeDentalCareContract(sender);
            }
            catch (Exception exception)
            {
                this.HandleError(exception);
                return new OpusDialogResult(DialogResult.Cancel, -1);
            }
        }

        /// <summary>
        /// Forwards to CheckNecessaryFKParameters; failures are reported and otherwise ignored, so
        /// the raiser continues as if the check had finished.
        /// </summary>
        private void OpusGlobal_CheckNecessaryFKParameters(object sender, EventArgs e)
        {
            try
            {
                this.CheckNecessaryFKParameters(sender, e);
            }
            catch (Exception exception)
            {
                this.HandleError(exception);
            }
        }

        /// <summary>
        /// The validation result is untyped; a failed validation call is reported and yields null.
        /// </summary>
        private object OpusGlobal_ValidateRequest(object sender, OpusTVR2008ValidateRequestEventArgs e)
        {
            try
            {
                return this.ValidateRequest(sender, e);
            }
            catch (Exception exception)
            {
                this.HandleError(exception);
                return null;
            }
        }

        /// <summary>
        /// The three integer slots of the generic integer event arguments are passed in order to
        /// the three-argument OpenSEPaymentSpecification overload.
        /// </summary>
        private void OpusGlobal_OpenSEPaymentSpecification(object sender, EventWithIntegerEventArgs e)
        {
            try
            {
                this.OpenSEPaymentSpecification(e.IntegerArgument1, e.IntegerArgument2, e.IntegerArgument3);
            }
            catch (Exception exception)
            {
                this.HandleError(exception);
            }
        }

        /// <summary>
        /// Uses the GUID overload of OpenSEPaymentSpecification with the first GUID slot of the
        /// event arguments.
        /// </summary>
        private void OpusGlobal_OpenSEPaymentSpecificationByGUID(object sender, EventWithGUIDEventArgs e)
        {
            try
            {
                this.OpenSEPaymentSpecification(e.GUIDArgument1);
            }
            catch (Exception exception)
            {
                this.HandleError(exception);
            }
        }

        /// <summary>
        /// Unlike the lock handlers, this one falls back to true when an exception occurs, and the
        /// caller cannot tell that fallback apart from a genuine true answer.
        /// </summary>
        private bool OpusGlobal_CheckOpenWindow(object sender, OpusWindowEventArgs e)
        {
            try
            {
                return this.CheckOpenWindow(e.guidArgument, e.intArgument, e.windowType);
            }
            catch (Exception exception)
            {
                this.HandleError(exception);
                return true;
            }
        }

        /// <summary>
        /// Any failure while opening the window is reported and answered with DialogResult.Cancel.
        /// </summary>
        private DialogResult OpusGlobal_OpenTVR2008(object sender, OpusTVR2008EventArgs e)
        {
            try
            {
                return this.OpenTVR2008(sender, e);
            }
            catch (Exception exception)
            {
                this.HandleError(exception);
                return DialogResult.Cancel;
            }
        }

        private void OpusGlobal_OpenSePaymentSpecification(object sender, int SeFKResponseMessageID)
        {
        }

        /// <summary>
        /// The event is forwarded to OpenFKPatient with its sender and form arguments intact.
        /// </summary>
        private void OpusGlobal_OpenSEFKPatient(object sender, OpusFormEventArgs e)
        {
            try
            {
                this.OpenFKPatient(sender, e);
            }
            catch (Exception exception)
            {
                this.HandleError(exception);
            }
        }

        /// <summary>
        /// The overload is picked by BookingID: a nonzero ID passes booking, customer, employee,
        /// business and activity times, while an ID of 0 passes only the SMS data and the
        /// service-check flag, e.g. BookingID 0 leads to OpenSMS(e.DataSMS, e.CheckSMSService).
        /// </summary>
        private SendSMSResult OpusGlobal_OpenSMS(object sender, OpusSMSFormEventArgs e)
        {
            try
            {
                if (e.BookingID != 0)
                {
                    return OpenSMS(e.DataSMS, e.BookingID, e.CustomerID, e.EmployeeID, e.BusinessID, e.ActivityStart, e.ActivityEnd, e.CheckSMSService);
                }
                return OpenSMS(e.DataSMS, e.CheckSMSService);
            }
            catch (Exception exception)
            {
                this.HandleError(exception);
                // The fallback result sets only dialogResult to Cancel; its other members keep
                // their defaults.
                return new SendSMSResult { dialogResult = DialogResult.Cancel };
            }
        }

        /// <summary>
        /// The event arguments are not used; OpenInfoChannel takes no parameters.
        /// </summary>
        private void OpusGlobal_OpenInfoChannel(object sender, EventArgs e)
        {
            try
            {
                this.OpenInfoChannel();
            }
            catch (Exception exception)
            {
                this.HandleError(exception);
            }
        }

        /// <summary>
        /// The form arguments are ignored, and OpenHealth always works on whatever patient is
        /// active.
        /// </summary>
        private void OpusGlobal_OpenHealth(object sender, OpusFormEventArgs e)
        {
            try
            {
                this.OpenHealth();
            }
            catch (Exception exception)
            {
                this.HandleError(exception);
            }
        }

        /// <summary>
        /// Always opens the scheduler in day view with false as the second argument, whatever the
        /// event carries.
        /// </summary>
        private void OpusGlobal_OpenScheduler(object sender, EventArgs e)
        {
            try
            {
                this.OpenScheduler(eSchedulerView.Day, false);
            }
            catch (Exception exception)
            {
                this.HandleError(exception);
            }
        }

        /// <summary>
        /// A failed recall update is reported and then the empty string after the try block is
        /// returned, so callers get "" rather than null.
        /// </summary>
        private string OpusGlobal_OpenRecallUpdate(object sender, OpusRecallEventArgs e)
        {
            try
            {
                return this.OpenRecallUpdate(e._patientID, e._bookingDate);
            }
            catch (Exception exception)
            {
                this.HandleError(exception);
            }

            return "";
        }

        /// <summary>
        /// Returns whatever OpenFileManagement returns for the ID, or Cancel when it throws.
        /// </summary>
        private DialogResult OpusGlobal_OpenFileManagement(long ID)
        {
            try
            {
                return OpenFileManagement(ID);
            }
            catch (Exception exception)
            {
                this.HandleError(exception);
                return DialogResult.Cancel;
            }
        }

        /// <summary>
        /// A new file-management form is created and asked to show the given file in
        /// file-management mode; OK is returned as soon as ShowFile returns without throwing.
        /// </summary>
        private DialogResult OpusGlobal_OpenFileManagementSpecificFile(FileData fileData)
        {
            try
            {
                IFileViewer f = new frmFileManagement();
                f.ShowFile(fileData, FileViewModeEnum.FileManagemnt);
                return DialogResult.OK;
            }
            catch (Exception e)
            {
                this.HandleError(e);
                return DialogResult.Cancel;
            }
        }

        /// <summary>
        /// On failure an empty list is returned, so callers can iterate the result without a null
        /// check.
        /// </summary>
        private List<Guid> OpusGlobal_AddFileManagement(List<Guid> Files)
        {
            try
            {
                return AddFileManagement(Files);
            }
            catch (Exception exception)
            {
                this.HandleError(exception);
                return new List<Guid>();
            }
        }

        /// <summary>
        /// Locks the active customer only after several gates: missing lock permission returns
        /// false without a message, an already locked customer shows a notice, then the user must
        /// confirm and the lock dialog must end with OK. Only then does HandleLockPatient run, and
        /// its web-service result becomes the return value.
        /// </summary>
        private bool OpusGlobal_LockPatient()
        {
            try
            {
                if (!OpusGlobal.Instance().Permission.HasAccess(Entity.OPUS, Permission.PermissionOPUSLockPatient))
                {
                    return false;
                }

                if (OpusGlobal.Instance().ActiveCustomer.Locked)
                {
                    UserMessage.ShowInformation("This patient is already locked.");
                    return false;
                }

                // The actor ID is read before any dialog opens, and this same ID is later passed
                // to both the lock dialog and HandleLockPatient.
                int actorId = OpusGlobal.Instance().ActiveCustomer.ActorID;

                // The confirmation text is filled with the customer number and the first and last
                // names, read by casting the active customer to MainActor.
                if (UserMessage.ShowWarningQuestion(string.Format(
                        Properties.Resources.frmOpus_LockPatientDentalRecord,
                        OpusGlobal.Instance().ActiveCustomer.CustomerNumber,
                        ((MainActor) OpusGlobal.Instance().ActiveCustomer).FirstName,
                        ((MainActor) OpusGlobal.Instance().ActiveCustomer).LastName
                    )) == DialogResult.Yes)
                {
                    // true tells the dialog that this is a lock and not an unlock; centring on the
                    // parent keeps it over the main form.
                    frmActivateCustomerLock lockDialog = new frmActivateCustomerLock(actorId, true)
                        { StartPosition = FormStartPosition.CenterParent };
                    var result = lockDialog.ShowDialog();

                    if (result == DialogResult.OK)
                    {
                        return HandleLockPatient(true, actorId);
                    }
                }

                return false;
            }
            catch (Exception exception)
            {
                this.HandleError(exception);
                return false;
            }
        }

        /// <summary>
        /// Loads the customer for the given ID through a new CustomerHandler instead of reading
        /// OpusGlobal's ActiveCustomer, and returns number, names and lock state through out
        /// parameters; the unlock flow calls it before and again after Logout.
        /// </summary>
        private void GetPatientInfoForUnLock(int patientId, out int customerNumber, out string firstName,
            out string lastName, out bool locked)
        {
            var customerHandler = new CustomerHandler(patientId);

            var customer = customerHandler.Data;

            firstName = ((MainActor)customer).FirstName;
            lastName = ((MainActor)customer).LastName;
            customerNumber = customer.CustomerNumber;
            locked = customer.Locked;
        }

        /// <summary>
        /// The already-unlocked check reads ActiveCustomer, while the names and lock state come
        /// from patientId. After the first confirmation the method calls Logout and re-checks the
        /// lock permission, so the rest of the flow runs under whoever holds the session after that
        /// call. It returns true only when the final dialog gives OK and the web-service update
        /// succeeds.
        /// </summary>
        private bool OpusGlobal_UnLockPatient(int patientId)
        {
            try
            {
                if (!OpusGlobal.Instance().ActiveCustomer.Locked)
                {
                    UserMessage.ShowInformation("This patient is already unlocked.");
                    return false;
                }

                int customerNumber;
                string firstName;
                string lastName;
                bool locked;
                // First read, used only to fill the informational confirmation question.
                GetPatientInfoForUnLock(patientId, out customerNumber, out firstName, out lastName, out locked);

                if (UserMessage.ShowWarningQuestion(string.Format(
                        Properties.Resources.frmOpus_LockPatientDentalRecordInformation,
                        customerNumber,
                        firstName,
                        lastName
                    )) == DialogResult.Yes)
                {
                    // Logout runs before the permission check, so the HasAccess call below is
                    // evaluated after it.
                    Logout(false, true, false);

                    if (OpusGlobal.Instance().Permission.HasAccess(Entity.OPUS, Permission.PermissionOPUSLockPatient))
                    {
                        // Reads the patient again after Logout; if the record is no longer locked,
                        // the method returns false without showing any dialog.
                        GetPatientInfoForUnLock(patientId, out customerNumber, out firstName, out lastName,
                            out locked);
                        if (!locked)
                        {
                            return false;
                        }

                        // The second question uses the unlock-specific resource text with the
                        // re-read number and names.
                        if (UserMessage.ShowWarningQuestion(string.Format(
                                Properties.Resources.frmOpus_UnLockPatientDentalRecord,
                                customerNumber,
                                firstName,
                                lastName
                            )) == DialogResult.Yes)
                        {
                            // false puts the lock dialog in unlock mode for the same patientId.
                            frmActivateCustomerLock lockDialog =
                                new frmActivateCustomerLock(patientId, false)
                                    { StartPosition = FormStartPosition.CenterParent };
                            var result = lockDialog.ShowDialog();

                            if (result == DialogResult.OK)
                            {
                                return HandleLockPatient(false, patientId);
                            }
                        }
                        else
                        {
                            // Declining the unlock question deselects the patient instead of
                            // leaving the locked record active.
                            DeselectPatient();
                        }
                    }
                    else
                    {
                        // Without lock permission after Logout, an error is shown and the
                        // application is closed and reset with true.
                        UserMessage.ShowError(Properties.Resources.frmOpus_LockPatientNoAccess);
                        CloseAndResetOpus(true);
                    }
                }
                else
                {
                    // Declining the first informational question also deselects the patient.
                    DeselectPatient();
                }

                return false;
            }
            catch (Exception exception)
            {
                this.HandleError(exception);
                return false;
            }
        }

        /// <summary>
        /// Deselects the patient
        /// </summary>
        public void DeselectPatient()
        {
            // Restores the default label text and a blue, bold, non-struck style first, then
            // clears customer data only when ClearActiveCustomer reports true.
            lblPatient.Text = Properties.Resources.OPUS_lblPatient_Text;
            SetPatientLabelStyle(lblPatient, Color.Blue, false);

            if (ClearActiveCustomer())
            {
                this.ClearCustomerData();
            }
        }

        /// <summary>
        /// Sends the new lock state to the main web service and does all follow-up work only when
        /// that call returns true. The active customer is refreshed, dental forms are refreshed and
        /// an audit record is added, and the web-service result is returned unchanged. For example,
        /// user 12 unlocking patient 345 logs DentalRecordUnlocked with the text "LoginID 12
        /// Unlocked PatientID 345".
        /// </summary>
        private bool HandleLockPatient(bool locked, int patientId)
        {
            OpusGlobal globalInstance = OpusGlobal.Instance();
            bool result = globalInstance.MainWebService.UpdateCustomerLocked(patientId, locked);
            if (result)
            {
                // Refresh the ActiveCustomer to get the current data on whether they are locked or not.
                globalInstance.RefreshActiveCustomer(this);

                // This is required in order for the lock functionality to work similarly when quickly switching between different patients.
                globalInstance.DoRefreshDentalForms(this, false, false);

                // Log the event in the audit trail
                AuditEvent auditEvent = AuditEvent.DentalRecordLocked;
                // Defaults describe a lock and are replaced below when locked is false.
                string text = "Locked";
                if (!locked)
                {
                    auditEvent = AuditEvent.DentalRecordUnlocked;
                    text = "Unlocked";
                }

                // The record is written with null as sender, the active employee, business and
                // patient IDs, the General table, Insert type and Notification severity.
                globalInstance.AuditAddRecord(null, new OpusAuditEventArgs(globalInstance.ActiveEmployee.ActorID,
                    globalInstance.ActiveBusiness.ActorID, patientId, AuditTable.General, 0, 0,
                    AuditType.Insert, auditEvent, AuditSeverity.Notification,
                    "LoginID " + globalInstance.ActiveUser.UserID.ToString() + " " + text + " PatientID " +
                    patientId.ToString(), false));
            }

            return result;
        }

        /// <summary>
        /// Forwards to OpenPrivotReport; exceptions are reported and swallowed.
        /// </summary>
        private void OpusGlobal_OpenPivotReport(object sender, EventArgs e)
        {
            try
            {
                this.OpenPrivotReport();
            }
            catch (Exception exception)
            {
                this.HandleError(exception);
            }
        }

        /// <summary>
        /// Rather than opening a form here, the request is posted through the MessageBroker
        /// singleton with this form as sender.
        /// </summary>
        private void OpusGlobal_OpenAddEmployeeWindow(object sender, EventArgs e)
        {
            try
            {
                MessageBroker.Instance().PostMessage(this, new OpenALVENIANewEmployeeEventArgs());
            }
            catch (Exception exception)
            {
                this.HandleError(exception);
            }
        }

        /// <summary>
        /// The integer list from the event is handed unchanged to OpenTreatmentPlan.
        /// </summary>
        private void OpusGlobal_OpenTreatmentPlan(List<int> ints)
        {
            try
            {
                this.OpenTreatmentPlan(ints);
            }
            catch (Exception exception)
            {
                this.HandleError(exception);
            }
        }

        #endregion Events

        private void ChangeActiveCustomer()
        {
        }

        /// <summary>
        /// Sets the label styles 
        /// </summary>
        /// <param name="label">Label</param>
        /// <param name="color">Text color of label</param>
        /// <param name="strikeout">True if the text should be bold and strikethrough (as if it had quit)</param>
        private static void SetPatientLabelStyle(Label label, Color color, bool strikeout = false)
        {
            // A new Font is built from the label's current family and size, so only the style
            // changes. Bold is always set and Strikeout is added when requested; for example,
            // strikeout true gives Bold | Strikeout.
            label.ForeColor = color;
            FontStyle fontStyle = strikeout ? FontStyle.Bold | FontStyle.Strikeout : FontStyle.Bold;
            label.Font = new Font(label.Font.FontFamily, label.Font.Size, fontStyle);
        }

        /// <summary>
        /// Rebuilds the patient header and indicator buttons from _objGlobal.ActiveCustomer.
        /// v8CustomerChange true skips the health, provider, X-ray and patient-class alerts.
        /// activeCustomerChanged true skips the Norway SFM refresh and is passed on to CreateTeeth.
        /// Patient-only steps run only when ActorType is Patient, and SetCustomerHasInvoice always
        /// runs last.
        /// </summary>
        private void RefreshActiveCustomerData(bool v8CustomerChange = false, bool activeCustomerChanged = false)
        {
            Customer activeCustomer = _objGlobal.ActiveCustomer;

            // Set patient name label

            string label_text = null;
            // A customer number of 0 takes the else branch, which shows the default label text and
            // builds none of the details.
            if (activeCustomer.CustomerNumber != 0)
            {
                // The text starts as the customer number followed by the displayed name; patients
                // also get their displayed personal number appended.
                string text = activeCustomer.CustomerNumber.ToString();
                text += " " + ((MainActor)activeCustomer).DisplayedName;

                // Patient specific data only
                if (activeCustomer.ActorType == ActorType.Patient)
                {
                    // Personal number

                    text += " " + ((MainActor)activeCustomer).DisplayedPersonalNo;

                    Patient patient = (Patient)activeCustomer;

                    // Each style call replaces the previous one, so the last matching rule wins:
                    // blue or red by Protected, then orange (255,153,0) for address protection,
                    // then black struck-out for a patient who has quit. A protected patient with
                    // address protection who has quit ends up black and struck out.
                    if (!patient.Protected)
                    {
                        SetPatientLabelStyle(lblPatient, Color.Blue);
                    }
                    else
                    {
                        SetPatientLabelStyle(lblPatient, Color.Red);
                    }
                    
                    if (AddressProtection.HasAddressProtection(patient.AddressProtection))
                    {
                        SetPatientLabelStyle(lblPatient, Color.FromArgb(255, 153, 0));
                    }

                    if (patient.HasQuitted)
                    {
                        SetPatientLabelStyle(lblPatient, Color.Black, true);
                    }
                    // The guardian access check gets the active customer from
                    // OpusGlobal.Instance() as a Patient.
                    Patient guardianPatient = OpusGlobal.Instance().ActiveCustomer as Patient;
                    CheckForGuardianAccessUpdate(guardianPatient);

                }
                else
                {
                    SetPatientLabelStyle(lblPatient, Color.Blue);
                }
                // When this boolean setting is true, a general private practitioner application
                // appends an age group and any other application appends the age; a calculated
                // value of -1 is shown as "--", giving for example the suffix "  Age: --".
                if ((bool)_objGlobal.Setting.GetSetting(9000, (byte)1))
                {
                    if (_objGlobal.App.MajorType == MajorApplicationType.GeneralPrivatPractitioner)
                    {
                        int ageGroup = -1;
                        ageGroup = OPUS.General.Functions.CalculateAgeGroup(activeCustomer.BirthDate);
                        string displayedAgeGroup = "";
                        if (ageGroup != -1)
                        {
                            displayedAgeGroup = ageGroup.ToString();
                        }
                        else
                        {
                            displayedAgeGroup = "--";
                        }
                        text += String.Format("  {0}: {1}", UI.Properties.Resources.ResText_AgeGroup, displayedAgeGroup);
                    }
                    else
                    {
                        int age = -1;
                        age = OPUS.General.Functions.CalculateAge(activeCustomer.BirthDate);
                        string displayedAge = "";
                        if (age != -1)
                        {
                            displayedAge = age.ToString();
                        }
                        else
                        {
                            displayedAge = "--";
                        }
                        text += String.Format("  {0}: {1}", UI.Properties.Resources.ResText_Age, displayedAge);
                    }

                }
                // label_text keeps the text as it stands before the phone number is appended, so
                // it can serve later as a shorter fallback when the full label is too wide.
                label_text = text;
                // Phone number , if not less space use

                text += _objGlobal.ActiveCustomerHandler.DisplayedPhoneInCustomerList;

                // The label first gets the full text, including the phone number.
                lblPatient.Text = text;
            }
            else
            {
                SetPatientLabelStyle(lblPatient, Color.Blue);

                lblPatient.Text = Properties.Resources.OPUS_lblPatient_Text;
            }

            // Clear previous data such as appointment buttons

            ClearCustomerData();

            // When HaveNBActor is true, the notice is made visible and the patient button's
            // tooltip shows the customer's notes.
            if (activeCustomer.HaveNBActor)
            {
                NBActorVisible = true;
                toolTip.SetToolTip(_cmdPatient, activeCustomer.Notes);
            }

            if (activeCustomer.ActorType == ActorType.Patient)
            {
                // In Norway, SFM registrations are refreshed here only when activeCustomerChanged
                // is false.
                if (_objGlobal.App.Country == OpusCountry.Norway)
                {
                    // Update SFM Norway registrations for patient
                    if (!activeCustomerChanged)
                    {
                        SFMRefresh();
                    }
                }

                // The indicator buttons below are only ever set visible here; each one appears
                // when its patient flag is true, and the deceased button's tooltip shows
                // RegDeceased as text.
                Patient patient = (Patient)_objGlobal.ActiveCustomer;
                if (patient.NBHealth)
                {
                    NBHealthVisible = true;
                }
                if (patient.AnaesthesiaWanted)
                {
                    cmdNBAnaesthesiaWanted.Visible = true;
                }
                if (patient.HasDeceased)
                {
                    cmdNBDeceased.Visible = true;
                    this.toolTip.SetToolTip(this.cmdNBDeceased, patient.RegDeceased.ToString());
                }

                if (patient.HasRememberNotes)
                {
                    cmdNBNote.Visible = true;
                }

                if (patient.HasTextRecord)
                {
                    cmdNBTextRecord.Visible = true;
                }

                // Fills the remaining header sections for the patient: status, appointments,
                // examination, BW, OPG and X-ray dates, recall, declined care and insurance.
                SetCustomerStatus();
                SetAppointments();
                SetExaminationDate();
                SetBWDate();
                SetOPGDate();
                SetXRayDate();
                SetRecall();
                SetNoToOfferedCare();
                SetTHInsurance();
                // If the label and the flow panel together are wider than the primary screen, the
                // label falls back to the text without the phone number. For example, on a
                // 1920-pixel screen a 1400-pixel label plus a 600-pixel panel gives 2000, which
                // exceeds 1920, so the shorter text is used.
                int screenWidth = Screen.PrimaryScreen.Bounds.Width;

                if ((lblPatient.Width + flowLayoutPanel1.Width) > screenWidth && !string.IsNullOrEmpty(label_text))
                {
                    lblPatient.Text = label_text;
                }

                // Health
                if ((bool)OpusGlobal.Instance().Setting.GetSetting(
                        (ulong)SettingVariable.GeneralSetting,
                        (byte)SettingUser.AlertOutDated_Health
                    ) && !v8CustomerChange)
                {
                    // When the patient has no health registration within a year, this alert has
                    // not run yet and the customer number is nonzero, each Journal child is
                    // checked. The active Journal triggers AlertHealth at once; any inactive
                    // Journal, or finding no active one, sets _dentalRecordWaitingEventsHealth. A
                    // registration found within the year clears that waiting flag.
                    bool healthResult = OpusGlobal.Instance().DentalWebService.IsHealthRegistratedWithInAYear(
                        OpusGlobal.Instance().ActiveCustomer.ActorID);
                    if (!healthResult)
                    {
                        // If inactive or not showing customers journal
                        if (!_healthWarningExecutedForActivePatient)
                        {
                            if (_objGlobal.ActiveCustomer.CustomerNumber != 0)
                            {
                                bool BJournal = false;
                                foreach (Form f in MdiChildren)
                                {
                                    if (f is Journal)
                                    {
                                        if (f.MdiParent.ActiveMdiChild == f)
                                        {
                                            AlertHealth();
                                            BJournal = true;
                                        }
                                        else
                                        {
                                            _dentalRecordWaitingEventsHealth = true;
                                        }
                                    }
                                }

                                if (!BJournal)
                                {
                                    _dentalRecordWaitingEventsHealth = true;
                                }
                            }
                        }
                    }
                    else if (healthResult)
                    {
                        _dentalRecordWaitingEventsHealth = false;
                    }
                }

                // Change provider
                if ((bool)OpusGlobal.Instance().Setting.GetSetting(
                        (ulong)SettingVariable.GeneralSetting,
                        (byte)SettingUser.AlertChangeActiveProviderWhenNotInSameClinic
                    ) && !v8CustomerChange)
                {
                    // Runs when the patient's responsible employee differs from the logged-in
                    // employee and the provider alert has not yet run. Every Journal child, active
                    // or not, calls AlertActiveProvider; with none open,
                    // _dentalRecordWaitingAlertActiveProvider is set.
                    if (OpusGlobal.Instance().ActiveCustomer.RespEmployee_ID !=
                        OpusGlobal.Instance().ActiveEmployee.ActorID && (!_AlertActiveProviderExecutedForActivePatient))
                    {
                        bool BJournal = false;
                        foreach (Form f in MdiChildren)
                        {
                            if (f is Journal)
                            {
                                AlertActiveProvider();
                                BJournal = true;
                            }
                        }

                        if (!BJournal)
                        {
                            _dentalRecordWaitingAlertActiveProvider = true;
                        }
                    }
                }

                // Any open notepad form is closed; its type is found by asking
                // ClassicServiceObject for a notepad form and searching the open forms by that
                // type.
                Form notepadForm = this.GetOpenedForm(ClassicServiceObject.GetNotepadForm().GetType());
                if (notepadForm != null)
                {
                    notepadForm.Close();
                }

                // Xray
                if ((bool)OpusGlobal.Instance().Setting.GetSetting(
                        (ulong)SettingVariable.GeneralSetting,
                        (byte)SettingUser.AlertOutDated_Xray
                    ) && !v8CustomerChange)
                {
                    // The day count comes from a separate setting and is passed to
                    // PatientController. When it reports that an X-ray alert is due, the same
                    // Journal pattern as the health check either calls AlertXray or sets
                    // _dentalRecordWaitingEventsXray. When no alert is due, that waiting flag is
                    // cleared.
                    int numberOfDays = (int)OpusGlobal.Instance().Setting.GetSetting(
                        (ulong)SettingVariable.GeneralSetting,
                        (byte)SettingUser.AlertOutDated_Xray_NumberOfDays);

                    bool xRayResult = new PatientController().TimeToAlertRegardingXray(
                        OpusGlobal.Instance().ActiveCustomer.ActorID, numberOfDays);
                    if (xRayResult)
                    {
                        // If inactive or not showing customers journal
                        if (!_xrayWarningExecutedForActivePatient)
                        {
                            if (_objGlobal.ActiveCustomer.CustomerNumber != 0)
                            {
                                bool BJournal = false;
                                foreach (Form f in MdiChildren)
                                {
                                    if (f is Journal)
                                    {
                                        if (f.MdiParent.ActiveMdiChild == f)
                                        {
                                            AlertXray();
                                            BJournal = true;
                                        }
                                        else
                                        {
                                            _dentalRecordWaitingEventsXray = true;
                                        }
                                    }
                                }

                                if (!BJournal)
                                {
                                    _dentalRecordWaitingEventsXray = true;
                                }
                            }
                        }
                    }
                    else if (!xRayResult)
                    {
                        _dentalRecordWaitingEventsXray = false;
                    }
                }

                // Rebuilds the FK information button and its tooltip for the patient.
                RefreshFKPatientActor();

                // In case that it's a child of patientclass 4
                int extendedSwedishChildAge = Functions.GetExtendedSwedishChildAge();

                // For patient class 4, the cut-off is the birth date plus the extended child age
                // plus one year, and only the years are compared. A child born late in year Y with
                // an extended age of N therefore triggers from the start of year Y+N+1. Journal
                // children call AlertPatientClass; otherwise
                // _dentalRecordWaitingEventsPatientClass is set.
                if (patient.PatientClass == 4 && !v8CustomerChange)
                {
                    // If inactive or not showing customers journal
                    if (!_patientClassWarningExecutedForActivePatient)
                    {
                        DateTime birthdateWhenChildIsOutDated =
                            ((MainActor) patient).BirthDate.AddYears(extendedSwedishChildAge + 1);
                        if (birthdateWhenChildIsOutDated.Year <= DateTime.Today.Year)
                        {
                            bool BJournal = false;
                            foreach (Form f in MdiChildren)
                            {
                                if (f is Journal)
                                {
                                    AlertPatientClass();
                                    BJournal = true;
                                }
                            }

                            if (!BJournal)
                            {
                                _dentalRecordWaitingEventsPatientClass = true;
                            }
                        }
                    }
                }
                else if (patient.PatientClass == 1)
                {
                    if (!v8CustomerChange)
                    {
                        // For class 1, the alert runs only when IsCompentation67 holds for the
                        // birth date and this alert has not yet run; it calls AlertPatientClass67
                        // for each Journal child or sets _dentalRecordWaitingEventsPatientClass67.
                        if (!_patientClass67WarningExecutedForActivePatient &&
                            SioValidatorHelper.IsCompentation67(((MainActor) patient).BirthDate))
                        {
                            bool BJournal = false;
                            foreach (Form f in MdiChildren)
                            {
                                if (f is Journal)
                                {
                                    AlertPatientClass67();
                                    BJournal = true;
                                }
                            }

                            if (!BJournal)
                            {
                                _dentalRecordWaitingEventsPatientClass67 = true;
                            }
                        }
                    }
                }

                // Klinisk fakta or Fk patient information, different information dependent upon age
                if (DateTime.Now.Year - ((MainActor) patient).BirthDate.Year <= extendedSwedishChildAge
                    && ((patient.CountryCode == "") || (patient.CountryCode.ToLower() == "se")))
                {
                    cmdFKPatientInfo.Visible = false;
                    cmdPediatric.Visible = true;

                    PediatricController pController = new PediatricController();
                    // White is only the starting value; the controller replaces it through the out
                    // parameter, and the result becomes the pediatric button's background.
                    var backColor = Color.White;
                    toolTip.SetToolTip(this.cmdPediatric,
                        pController.GetPediatricInfoAsStringForPatient(patient.ActorID,
                            out backColor));
                    cmdPediatric.BackColor = backColor;
                }
                else
                {
                    cmdFKPatientInfo.Visible = true;
                    cmdPediatric.Visible = false;
                }
            }

            // Teeth are rebuilt only when a Journal child is the active MDI child, with
            // activeCustomerChanged passed through.
            foreach (Form f in MdiChildren)
            {
                if (f is Journal)
                {
                    if (f.MdiParent.ActiveMdiChild == f)
                    {
                        CreateTeeth(activeCustomerChanged);
                    }
                }
            }

            // No static information to be shown
            if (_objGlobal.ActiveCustomer.ActorType != ActorType.Patient)
            {
                // For non-patients the FK and Helfo buttons are hidden after all the patient-only
                // steps above.
                cmdFKPatientInfo.Visible = false;
                cmdHelfoInfo.Visible = false;
            }

            SetCustomerHasInvoice();
        }

        /// <summary>
        /// Asks the global object to refresh SFM registrations through a fresh controller; only
        /// when that call leaves handled false are all SFM tasks checked, using a second controller
        /// obtained the same way.
        /// </summary>
        public void SFMRefresh()
        {
            bool handled = false;
            _objGlobal.SFMRefreshRegistrations(_objGlobal.GetSfmController(null, null), this, ref handled, false);
            if (!handled)
            {
                _objGlobal.SFMCheckAllTasks(_objGlobal.GetSfmController(null, null));
            }
        }

        /// <summary>
        /// Compares year, month and day with DateTime.Now, so any time of day on the current date
        /// gives true.
        /// </summary>
        private bool DateIsToday(DateTime checkDate)
        {
            DateTime today = DateTime.Now;
            return checkDate.Year == today.Year && checkDate.Month == today.Month && checkDate.Day == today.Day;
        }

        /// <summary>
        /// The button's visibility follows the JournalController answer exactly, both showing and
        /// hiding it.
        /// </summary>
        private void SetNoToOfferedCare()
        {
            bool isActive = new JournalController().HasPatientThankedNoToOfferedCare(OpusGlobal.Instance().ActiveCustomer.ActorID);
            this.cmdNoToOfferedCare.Visible = isActive;
        }
        /// <summary>
        /// Only hides the insurance button for non-patients; nothing here shows it.
        /// </summary>
        private void SetTHInsurance()
        {
            if (_objGlobal.ActiveCustomer.ActorType != ActorType.Patient)
            {
                this.cmdTHInsurance.Visible = false;
            }
        }

        /// <summary>
        /// Adapter with the event-handler signature; it ignores its arguments and calls the
        /// parameterless overload.
        /// </summary>
        private void RefreshFKPatientActor(object sender, EventArgs e)
        {
            this.RefreshFKPatientActor();
        }


        /// <summary>
        /// Stops any running wait animation first, then casts ActiveCustomerHandler to
        /// PatientHandler and builds a three-line tooltip from its FK data. Start and
        /// last-treatment dates use yyyy-MM-dd, while the last-checked date adds HH:mm and has only
        /// a null check. The button image is chosen from the last-checked date, and the button is
        /// always made visible.
        /// </summary>
        private void RefreshFKPatientActor()
        {
            this.cmdFKPatientInfo.StopAnimation();

            PatientHandler patientHandler = (PatientHandler)OpusGlobal.Instance().ActiveCustomerHandler;
            StringBuilder ttText = new StringBuilder();

            // Dates equal to DateTime.MinValue or Jan 1 1901 are shown as unknown
            if (patientHandler.FkPatientData.HighCostStartDate.HasValue)
            {
                ttText.AppendLine(UI.Properties.Resources.ResText_FK_StartTreatmentperiod + ":" + ((patientHandler.FkPatientData.HighCostStartDate.Value != DateTime.MinValue) && (patientHandler.FkPatientData.HighCostStartDate.Value != new DateTime(1901, 1, 1)) ? patientHandler.FkPatientData.HighCostStartDate.Value.ToString("yyyy-MM-dd") : UI.Properties.Resources.ResText_Unknown));
            }
            else
            {
                ttText.AppendLine(UI.Properties.Resources.ResText_FK_StartTreatmentperiod + ":" + UI.Properties.Resources.ResText_Unknown);
            }

            if (patientHandler.FkPatientData.LastTreatmentDate.HasValue)
            {
                ttText.AppendLine(UI.Properties.Resources.ResText_FK_LastTreatmentDate + ":" + ((patientHandler.FkPatientData.LastTreatmentDate.Value != DateTime.MinValue) && (patientHandler.FkPatientData.LastTreatmentDate.Value != new DateTime(1901, 1, 1)) ? patientHandler.FkPatientData.LastTreatmentDate.Value.ToString("yyyy-MM-dd") : UI.Properties.Resources.ResText_Unknown));
            }
            else
            {
                ttText.AppendLine(UI.Properties.Resources.ResText_FK_LastTreatmentDate + ":" + UI.Properties.Resources.ResText_Unknown);
            }

            ttText.AppendLine(UI.Properties.Resources.ResText_FK_LastCheckedDate + ":" + (patientHandler.FkPatientData.LastCheckedDate.HasValue ? patientHandler.FkPatientData.LastCheckedDate.Value.ToString("yyyy-MM-dd HH:mm") : UI.Properties.Resources.ResText_Unknown));
            this.cmdFKPatientInfo.Image = UISeTVR2008.GetFKImage(patientHandler.FkPatientData.LastCheckedDate);
            this.cmdFKPatientInfo.Visible = true;

            this.toolTip.SetToolTip(this.cmdFKPatientInfo, ttText.ToString());
        }

        /// <summary>
        /// Puts a waiting text in the FK button's tooltip and starts the animation; a later
        /// RefreshFKPatientActor call stops it and replaces the tooltip.
        /// </summary>
        private void StartFKInfoWaitAnimation(object sender, EventArgs e)
        {
            toolTip.SetToolTip(this.cmdFKPatientInfo, "Uppdatering mot FK sker detta tar ca 40 sekunder");
            this.StartFKPatientInfoAnimation();
        }

        private void StartFKPatientInfoAnimation()
        {
            // Animates the FK button with the image list from UISeTVR2008, using the two numeric
            // arguments as given.
            this.cmdFKPatientInfo.StartAnimation(UISeTVR2008.GetFKAnimationImageList(), 200, 50000);
        }

        private void CreateTeeth(bool activeCustomerChanged = false)
        {
            // Delegates to OpusGlobal's dental form refresh with true as the first flag and the
            // caller's activeCustomerChanged as the second.
            OpusGlobal.Instance().DoRefreshDentalForms(this, true, activeCustomerChanged);
        }

        private void AlertHealth()
        {
            // Runs only for a patient whose health button is enabled; otherwise nothing is shown
            // and the executed flag is left unchanged.
            if (_objGlobal.ActiveCustomer.ActorType == ActorType.Patient && _cmdHealth.Enabled)
            {
                string userMessage = "";
                // The student-dentist minor type gets its own message; in either text, literal
                // backslash-n sequences from the resource are turned into real line breaks before
                // showing.
                if (OpusGlobal.Instance().App.MinorType == MinorApplicationType.StudentDentist)
                {
                    userMessage = Resources.OPUS_msgAlertHealth_Text_University.Replace("\\n", "\n");
                }
                else
                {
                    userMessage = Resources.OPUS_msgAlertHealth_Text.Replace("\\n", "\n");
                }

                if (UserMessage.ShowQuestion(userMessage) == DialogResult.Yes)
                {
                    this.OpenHealth();
                }

                // The executed flag is set whatever the answer, so a No still stops the alert from
                // being shown again for this patient.
                _healthWarningExecutedForActivePatient = true;
            }
        }

        private void AlertXray()
        {
            if (_objGlobal.ActiveCustomer.ActorType == ActorType.Patient)
            {
                // The configured day count is read again from settings and turned into text for
                // the message, together with the patient's displayed name.
                string numberOfDays = OpusGlobal.Instance()
                    .Setting.GetSetting((ulong)SettingVariable.GeneralSetting, (byte)SettingUser.AlertOutDated_Xray_NumberOfDays).ToString();
                UserMessage.ShowInformation(string.Format(Resources.frmOPUSGlobalEventsXrayWarningMessage, numberOfDays, _objGlobal.ActiveCustomer.DisplayedName));
                _xrayWarningExecutedForActivePatient = true;
            }
        }
    }
}
