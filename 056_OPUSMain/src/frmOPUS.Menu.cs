/*
 * This part of the main MDI form holds the routines behind its menu items and related events. Each
 * routine wraps its work in try/catch and passes any exception to HandleError, so a failing action
 * never escapes into the event that called it. Most routines call Refresh, then get a form from
 * ClassicServiceObject, ObjUIScheduler or a new UISeTVR2008, or construct one directly, and hand
 * it to OpenForm; several first look for an open instance with GetOpenedForm and reuse it. The
 * database tools share one sequence: a direct SQL login dialog, then, only on OK, a tool form
 * built from that dialog's last connection string. Patient-bound routines read the shared
 * ActiveCustomer and may run OpenSearch first.
 */
using System;
using System.Collections.Generic;
using System.Windows.Forms;
using System.Drawing;
using OPUS.General;
using OPUS.Global;
using OPUS.Main.Properties;
using OPUS.UI.General;
using Infragistics.Win;
using OPUS.Data.Main;
using OPUS.UI.Main;
using System.Data;
using OPUS.UI.Scheduler;
using OPUS.Original;
using OPUS.UI.Dental;
using System.Drawing.Design;
using System.Security.Permissions;
using Resources = OPUS.Main.Properties.Resources;
using eOpusError = OPUS.General.OpusExceptionSubType;

namespace OPUS.Main
{
    #region frmOPUS
    /// <summary>
    /// MDI window/parent for the OPUS application.
    /// </summary>
    public sealed partial class frmOPUS : frmBase
    {

        #region mnuSetup_Click Methods







        /// <summary>
        /// Handles the Click-event for the <c>mnuDatabaseConnections</c>
        /// control.
        /// </summary>
        private void OpenDatabaseConnections()
        {
            try
            {
                this.Refresh();

                frmDatabaseConnections frmDatabaseConnections = new frmDatabaseConnections();
                // ShowDialog with this as owner makes the connections form modal over the main
                // window, so the method returns only after the user closes it.
                frmDatabaseConnections.ShowDialog(this);

            }
            catch (Exception ex)
            {
                // Errors from constructing or showing the dialog are reported here and not
                // rethrown, so the calling menu event always finishes normally; every routine
                // below follows the same rule.
                HandleError(ex);
            }
        }


        #endregion

        #region mnuTools_Click







        #endregion

        #region mnuReports_Click




        #endregion

        #region mnuPatients_Click







        #endregion

        #region mnuDental_Click




        #endregion

        #region mnuScheduler_Click






        #endregion

        #region mnuClinica_Click


        #endregion






        #region mnuTreatment_Click

        
        /// <summary>
        /// A new UIDental is created on each call and given this form as the parent for the
        /// check-up view; nothing is cached between calls.
        /// </summary>
        private void OpenLastCheckUps()
        {
            try
            {
                this.Refresh();

                new UIDental().OpenLastCheckUps(this);
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }
        #endregion

        #region mnuDentalCareSubs_Click


        #endregion



        #region Open TVR2008 (mnuDentalCarePaperLess2008/TVR)

















        #endregion


        #region mnuDentalCarePaperLess2008/AlveniaPatienstatus_Click

        #endregion

        #region mnuStaff_Click



        #endregion


 


        /// <summary>
        /// Handles the Click-event for the <c>mnuCreateDatabase</c>
        /// control.
        /// </summary>
        private void CreateDatabase()
        {
            try
            {
                // clean up
                this.Refresh();

                // The login dialog starts from the current global login info, and its result alone
                // decides whether a database manager is opened.
                frmLoginSqlDirect frmLoginSqlDirect = new frmLoginSqlDirect(_objGlobal.LoginInfo);
                DialogResult result = frmLoginSqlDirect.ShowDialog();
                //cleanup again
                this.Refresh();
                // Only OK continues; cancelling or closing the login dialog leaves the method
                // without opening anything, after the second Refresh.
                if (result == DialogResult.OK)
                {
                    //open the database manager form
                    OPUS.UI.DBManager.frmDatabaseManager create = new OPUS.UI.DBManager.frmDatabaseManager(new LoginInfo() { ConnectionString = frmLoginSqlDirect.LastConnectionString }, _objGlobal.App);

                    // The manager was built from a fresh LoginInfo that holds only the connection
                    // string the login dialog last used, plus the global App object, so it works
                    // against the connection just confirmed rather than the global login.
                    this.OpenForm(create, false, false, true);
                    //cleanup again
                    this.Refresh();
                }
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        /// <summary>
        /// Handles the Click-event for the <c>mnuToolsCtakt</c> control.
        /// </summary>
        private void OpenToolsCtakt()
        {
            try
            {
                this.Refresh();
                // Opening is delegated entirely to ClassicServiceObject; no form comes back here,
                // so OpenForm is not involved.
                ClassicServiceObject.OpenCtaktLink();
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        /// <summary>
        /// Handles the Click-event for the <c>mnuCreateDatabase</c> control.
        /// </summary>
        private void mnuCreateDatabase_Click(object sender, EventArgs e)
        {
            // The handler only forwards; error handling lives in CreateDatabase.
            this.CreateDatabase();
        }

        /// <summary>
        /// Handles the Click-event for the <c>mnuPatientPrescription</c> control.
        /// </summary>
        private void OpenPrescription()
        {
            try
            {
                this.Refresh();
                // The service object may return null; in that case nothing is opened and no
                // message is shown, the same as in every Get...Form routine below.
                Form newForm = ClassicServiceObject.GetPrescriptionForm();
                if (newForm != null)
                {
                    this.OpenForm(newForm, false, false, true);
                }
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        // mnuMunicipalityTypeSupport_Click: from RALLAVIK/Main/frmRALLAVIK.cs, the only member that copy adds to frmOPUS
        private void mnuMunicipalityTypeSupport_Click(object sender, EventArgs e)
        {
            OpenMunicipalityTypeSupport();
        }

        /// <summary>
        /// Reuses an open support form when one exists, so repeated clicks bring up the same
        /// instance instead of stacking copies.
        /// </summary>
        private void OpenMunicipalityTypeSupport()
        {
            try
            {
                this.Refresh();

                // GetOpenedForm looks for a child of exactly this type; its result is cast back to
                // the concrete form so it can be passed on unchanged.
                frmMunicipalityTypeSupport frm = (frmMunicipalityTypeSupport)this.GetOpenedForm(typeof(frmMunicipalityTypeSupport));
                if (frm == null)
                {
                    // A new instance is built only when none is open; both paths end in the same
                    // OpenForm call.
                    frm = new frmMunicipalityTypeSupport();
                }
                // open the listform
                this.OpenForm(frm, true);
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        private void OpenReportTexts()
        {
            try
            {
                this.Refresh();
                // The integer argument is passed through as it stands; a null result opens
                // nothing.
                Form newForm = ClassicServiceObject.GetReportTextsForm(0);
                if (newForm != null)
                {
                    this.OpenForm(newForm, false, false, true);
                }
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        /// <summary>
        /// Handles the Click-event for the <c>_mnuFiDoctorCertificate</c> control.
        /// </summary>
        private void OpenFiDoctorCertificate()
        {
            try
            {
                // om ingen kund är vald så se till att en väljs
                if (OpusGlobal.Instance().ActiveCustomer.ActorID == 0 || OpusGlobal.Instance().ActiveCustomer.ActorType != ActorType.Patient)
                {
                    // An ActorID of 0, or an active actor that is not a patient, forces the
                    // customer search before the certificate can open.
                    CustomerSearchResult res = OpenSearch();
                    // The search must end with OK and return a patient. For example, picking a
                    // non-patient actor and pressing OK still leads to the information message and
                    // an early return.
                    if (res.DialogResult != DialogResult.OK || res.ActorType != ActorType.Patient)
                    {
                        UserMessage.ShowInformation(Resources.frmOpus_PatientMustBeSelectedToShowDoctorCertificate);
                        return;
                    }
                }
                // Refresh runs only after the patient check, so it follows any search dialog that
                // was shown.
                this.Refresh();
                // The certificate form is fetched without arguments, so it depends on the active
                // customer that the check above guarantees.
                Form newForm = ClassicServiceObject.GetFiDoctorCertificateForm();
                if (newForm != null)
                {
                    this.OpenForm(newForm, false, false, true);
                }
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        /// <summary>
        /// Handles the Click-event for the <c>mnuPatientsTreatmentGroups</c>
        /// control.
        /// </summary>
        private void OpenTreatmentGroups()
        {
            try
            {
                this.Refresh();
                // Same null-tolerant pattern: nothing happens when the service object returns no
                // form.
                Form newForm = ClassicServiceObject.GetTreatmentGroupsForm();
                if (newForm != null)
                {
                    this.OpenForm(newForm, false, false, true);
                }
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }

        }

        /// <summary>
        /// Handles the Click-event for the <c>mnuPatientsImpressions</c>
        /// control.
        /// </summary>
        private void OpenPatientImpressions()
        {
            try
            {
                this.Refresh();
                // GetAvtrykkForm supplies the impressions form; a null result is ignored.
                Form newForm = ClassicServiceObject.GetAvtrykkForm();
                if (newForm != null)
                {
                    this.OpenForm(newForm, false, false, true);
                }
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        /// <summary>
        /// Handles the Click-event for the <c>mnuReportsOralHealth</c> control.
        /// </summary>
        private void OpenReportsOralHealth()
        {
            try
            {
                this.Refresh();
                Form newForm = ClassicServiceObject.GetRptTHDForm();
                if (newForm != null)
                {
                    // The report routines pass true as the first OpenForm flag, where most other
                    // routines in this file pass false.
                    this.OpenForm(newForm, true, false, true);
                }
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        /// <summary>
        /// Handles the Click-event for the <c>mnuReportsInvoicesReceiptsSurvey</c> control.
        /// </summary>
        private void OpenReportsInvoicesReceiptsSurvey()
        {
            try
            {
                this.Refresh();
                Form newForm = ClassicServiceObject.GetPatientSurveyForm();
                if (newForm != null)
                {
                    // This routine also passes true as the first OpenForm flag, like the
                    // oral-health report.
                    this.OpenForm(newForm, true, false, true);
                }
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        /// <summary>
        /// Handles the Click-event for the <c>mnuToolsDentool</c> control.
        /// </summary>
        private void OpenToolsDentool()
        {
            try
            {
                this.Refresh();

                // The tool is launched through the service object; no form is returned to manage
                // here.
                ClassicServiceObject.OpenDentool();
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        /// <summary>
        /// Handles the Click-event for the <c>mnuSetupAllHourlyRates</c>
        /// control.
        /// </summary>
        private void OpenSetupAllHourlyRates()
        {
            try
            {
                this.Refresh();
                // Hourly-rate setup form from the service object; a null result opens nothing.
                Form newForm = ClassicServiceObject.GetCfgTimepriser();
                if (newForm != null)
                {
                    this.OpenForm(newForm, false, false, true);
                }
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        /// <summary>
        /// Handles the Click-event for the <c>mnuSetupAllSchools</c> control.
        /// </summary>
        private void OpenSetupAllSchools()
        {
            try
            {
                this.Refresh();
                // School setup form, same null-tolerant pattern.
                Form newForm = ClassicServiceObject.GetCfgSkoleKretsForm();
                if (newForm != null)
                {
                    this.OpenForm(newForm, false, false, true);
                }
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        /// <summary>
        /// Handles the Click-event for the <c>mnuSetupAllClaimRates</c> control.
        /// </summary>
        private void OpenSetupAllClaimRates()
        {
            try
            {
                this.Refresh();
                // Claim-rate setup form, same null-tolerant pattern.
                Form newForm = ClassicServiceObject.GetCfgTrRefForm();
                if (newForm != null)
                {
                    this.OpenForm(newForm, false, false, true);
                }
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        /// <summary>
        /// Handles the Click-event for the UI: Pre-defined - Subscriptions.
        /// </summary>
        private void OpenPreDefDentalContract(object sender, System.EventArgs e)
        {
            try
            {
                // Unlike most routines here, no Refresh precedes the call; the new UISeTVR2008
                // opens the predefined contracts itself.
                new UISeTVR2008().OpenPreDefDentalContract();
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }//End Method

        /// <summary>
        /// Handles the Click-event for the UI: Payment Specification.
        /// </summary>
        private void OpenSEPaymentSpecification(int SeFKResponseMessageID, int fkActorID, int faktID)
        {
            try
            {
                this.Refresh();

                // Only one payment specification is kept open: an existing instance is looked up
                // before any new one is created.
                frmPaymentSpecification frmPaySpec = (frmPaymentSpecification)this.GetOpenedForm(typeof(frmPaymentSpecification));
                if (frmPaySpec == null)
                {
                    // All three identifiers go to the constructor, and only this branch opens a
                    // new form.
                    frmPaySpec = new frmPaymentSpecification(SeFKResponseMessageID,fkActorID,faktID);
                    this.OpenForm(frmPaySpec, true);
                }
                else
                {
                    // An open form is asked to reload with the new message ID only; fkActorID and
                    // faktID are not passed on this branch. Yes means it accepted and is brought
                    // forward.
                    if (frmPaySpec.reload(SeFKResponseMessageID) == DialogResult.Yes)
                    {
                        frmPaySpec.BringToFront();
                    }
                    else
                    {
                        // Any other reload result shows the notice and still brings the existing
                        // form to the front, so the user sees which specification is blocking.
                        UserMessage.ShowInformation("Det finns redan en öppen betalspecifikation!\nDu måste stänga denna innan du kan öppna en ny.");
                        frmPaySpec.BringToFront();
                    }
                    
                }
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        /// <summary>
        /// Overload keyed by a request Guid; it follows the same single-instance rule as the
        /// integer overload.
        /// </summary>
        private void OpenSEPaymentSpecification(Guid requestID)
        {
            try
            {
                this.Refresh();

                frmPaymentSpecification frmPaySpec = (frmPaymentSpecification)this.GetOpenedForm(typeof(frmPaymentSpecification));
                if (frmPaySpec == null)
                {
                    // The two integer constructor arguments get -1 here, where the integer
                    // overload forwards real values.
                    frmPaySpec = new frmPaymentSpecification(requestID, -1, -1);
                    this.OpenForm(frmPaySpec, true);
                }
                else
                {
                    if (frmPaySpec.reload(requestID) == DialogResult.Yes)
                    {
                        frmPaySpec.BringToFront();
                    }
                    else
                    {
                        // This overload shows the same text as a warning, where the integer
                        // overload shows it as information.
                        UserMessage.ShowWarning("Det finns redan en öppen betalspecifikation!\nDu måste stänga denna innan du kan öppna en ny.");
                        frmPaySpec.BringToFront();
                    }

                }
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        /// <summary>
        /// Handles the Click-event for the UI: Open Patient.
        /// </summary>
        private void OpenFKPatient(object sender, OpusFormEventArgs e)
        {
            try
            {
                // The sender is cast to Form; a sender that is not a Form throws
                // InvalidCastException, which is caught below and passed to HandleError.
                new UISeTVR2008().OpenFKPatientActor((Form)sender,e.PatientID);
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        private void OpenPrintoutLabels()
        {
            try
            {
                this.Refresh();
		        // The global object checks that a patient is the selected customer; when the check
		        // returns false nothing is opened here.
		        if(_objGlobal.CheckIfCustomerIsSelected(ActorType.Patient))
		        {
                    Form newForm = ClassicServiceObject.GetPrintoutLabelsForm();
                     if (newForm != null)
                    {
                        this.OpenForm(newForm, false, false, true);
                    }
                }
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        private void OpenWatchList(eWatchList listType)
        {
            try
            {
                this.Refresh();
                // A new watch list is built on every call from the shared scheduler object, the
                // requested list type and waiting-list mode None; no existing instance is looked
                // up.
                var frmView = new frmWatchList(this.ObjUIScheduler, listType, eWaitingListMode.None);
                this.OpenForm(frmView, true);
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        private void OpenAppointments()
        {
            try
            {
                this.Refresh();
                // The appointments form comes from the scheduler object; a null result opens
                // nothing.
                Form newForm = this.ObjUIScheduler.GetAppointmentsForm();
                if (newForm != null)
                {
                    this.OpenForm(newForm, false, false, true);
                }
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        private DataSet OpenBookRecall(Form parentForm, DateTime dtmBookFrom, DateTime dtmBookTo, DataSet dsSearchResult, bool recallOtherEmployee, DataRow overrideBookingModel, bool sendToUnverifiedGuardians)
        {
            try
            {
                this.Refresh();
                // The scheduler's DataSet is returned as is. After an error the method returns
                // null, so callers must handle null.
                return ObjUIScheduler.OpenBookRecall(parentForm, dtmBookFrom, dtmBookTo, dsSearchResult, recallOtherEmployee, overrideBookingModel, sendToUnverifiedGuardians);
            }
            catch (Exception ex)
            {
                HandleError(ex);
                return null;
            }
        }

        private void OpenPrintRecallCards()
        {
            try
            {
                this.Refresh();
                Form newForm = this.ObjUIScheduler.GetPrintRecallCardsForm();
                // The returned form is marked top-level before it is passed to OpenForm.
                newForm.TopLevel = true;
                this.OpenForm(newForm, false, false, true);
                // The appointments refresh runs after OpenForm returns, with a null argument.
                this.ObjUIScheduler.RefreshAppointments(null);
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        private void OpenGetBatchBookings()
        {
            try
            {
                this.Refresh();
                Form newForm = this.ObjUIScheduler.GetBatchBookingsForm();
                // As for recall cards, the batch-bookings form is marked top-level before it is
                // opened.
                newForm.TopLevel = true;
                this.OpenForm(newForm, false, false, true);
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        /// <summary>
        /// Opens the ALVENIA Patient status.
        /// </summary>
        private void OpenAlveniaPatientStatus()
        {
            try
            {
                // Unlike OpenFiDoctorCertificate, no search is offered: ActorID must be above 0
                // and the actor must be a patient, or only a warning is shown. No Refresh is done
                // on either path.
                if (OpusGlobal.Instance().ActiveCustomer.ActorID > 0 && OpusGlobal.Instance().ActiveCustomer.ActorType == ActorType.Patient)
                {

                    frm_StatusAjour frm = new frm_StatusAjour();
                    // Uses the two-flag OpenForm overload with true and false.
                    this.OpenForm(frm, true, false);
                }
                else
                {
                    UserMessage.ShowWarning(Resources.frmStatusSok_NoPatient_msg);
                }
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }

        }

        /// <summary>
        /// Handles the Click-event for the <c>mnuSetupWorkstationAccounLink</c> control.
        /// </summary>
        private void OpenSetupWorkstationAccountingLink()
        {
            try
            {
                this.Refresh();
                // Accounting-link setup form, same null-tolerant pattern.
                Form newForm = ClassicServiceObject.GetCfgAccLinkForm();
                if (newForm != null)
                {
                    this.OpenForm(newForm, false, false, true);
                }
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        /// <summary>
        /// Handles the Click-event for the <c>mnuSetupAllAuditing</c>
        /// toolstrip control.
        /// </summary>
        private void OpenSetupAllAuditing()
        {
            try
            {
                this.Refresh();

                // The audit administration is opened by the service object; no form is returned.
                ClassicServiceObject.OpenAuditAdminDB();
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        /// <summary>
        /// Handles the Click-event for the <c>mnuReportsAuditing</c> control.
        /// </summary>
        private void OpenReportsAuditing()
        {
            try
            {
                this.Refresh();
                // Only Ctrl alone matches, because ModifierKeys must equal Keys.Control;
                // Ctrl+Shift falls to the else branch. With Ctrl held, an OpenActivityAudit
                // message is posted through the broker instead of opening the query
                // administration.
                if (Control.ModifierKeys == Keys.Control)
                {
                    OPUS.BusinessLogic.Coordinators.MessageBroker.Instance().PostMessage(this, new OPUS.BusinessLogic.EventArg.OpenView.OpenActivityAuditEventArgs());
                }
                else
                {
                    ClassicServiceObject.OpenQueryAdminDB();
                }
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        private void OpenPeriodontal(bool deleted)
        {
            try
            {
                this.Refresh();

                // The deleted flag is passed straight through to the service object.
                ClassicServiceObject.OpenPeriodontal(deleted);
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        /// <summary>
        /// Handles the Click-event for the <c>mnuDentalCareSubs</c> control.
        /// </summary>
        private void OpenSESubscription()
        {
            try
            {
                this.Refresh();
                // Subscription form, same null-tolerant pattern.
                Form newForm = ClassicServiceObject.GetSESubscriptionForm();
                if (newForm != null)
                {
                    this.OpenForm(newForm, false, false, true);
                }
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        /// <summary>
        /// Load a TVR.
        /// </summary>
        private DialogResult OpenTVR2008(object sender, OpusTVR2008EventArgs e)
        {
            try
            {
                UISeTVR2008 ui = new UISeTVR2008();
                // A positive SeClaimMessageID selects the overload that loads an existing claim
                // message. Zero or a negative value uses the JID list instead: for example,
                // SeClaimMessageID 0 goes to the JIDList call.
                if (e.SeClaimMessageID > 0)
                {
                    return ui.OpenTVR2008(e.SeClaimMessageID, e.PatientHandler, e.ClaimMode);
                }
                else
                {
                    return ui.OpenTVR2008(e.JIDList, e.PatientHandler, e.ClaimMode);
                }
            }
            catch (Exception ex)
            {
                HandleError(ex);
                // Cancel is returned after an error, so callers see the same result as a dismissed
                // dialog.
                return DialogResult.Cancel;
            }
        }

        /// <summary>
        /// Handles the Click-event for the <c>mnuToolsExportPatOpus</c> control.
        /// </summary>
        private void OpenToolsExportPatOpus()
        {
            try
            {
                // The export form is opened through OpenExportForm; this routine adds only the
                // error handling.
                OpenExportForm();
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        /// <summary>
        /// Handles the Click-event for the <c>mnuBackupDatabase</c>
        /// control.
        /// </summary>
        private void BackupDatabase()
        {
            try
            {
                // clean up
                this.Refresh();

                // Backup starts with the same direct SQL login as database creation.
                frmLoginSqlDirect frmLoginSqlDirect = new frmLoginSqlDirect(_objGlobal.LoginInfo);
                DialogResult result = frmLoginSqlDirect.ShowDialog();
                //cleanup again
                this.Refresh();
                if (result == DialogResult.OK)
                {
                    //open the backup form
                    OPUS.UI.DBTool.frmBackup backup = new OPUS.UI.DBTool.frmBackup(new LoginInfo() { ConnectionString = frmLoginSqlDirect.LastConnectionString });

                    this.OpenForm(backup, false, false, true);
                    //cleanup again
                    this.Refresh();
                }
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        /// <summary>
        /// Handles the Click-event for the <c>mnuRestoreDatabase</c>
        /// control.
        /// </summary>
        private void RestoreDatabase()
        {
            try
            {
                // clean up
                this.Refresh();

                // Restore follows the same login-then-open sequence; nothing opens unless the
                // login dialog returns OK.
                frmLoginSqlDirect frmLoginSqlDirect = new frmLoginSqlDirect(_objGlobal.LoginInfo);
                DialogResult result = frmLoginSqlDirect.ShowDialog();
                //cleanup again
                this.Refresh();
                if (result == DialogResult.OK)
                {
                    //open the restore form
                    OPUS.UI.DBTool.frmRestore restore = new OPUS.UI.DBTool.frmRestore(new LoginInfo() { ConnectionString = frmLoginSqlDirect.LastConnectionString });

                    this.OpenForm(restore, false, false, true);
                    //cleanup again
                    this.Refresh();
                }
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        /// <summary>
        /// Handles the Click-event for the <c>mnuDeleteDatabase</c>
        /// control.
        /// </summary>
        private void DeleteDatabase()
        {
            try
            {
                // clean up
                this.Refresh();

                // Delete follows the same sequence; the delete form is created only after a
                // confirmed login.
                frmLoginSqlDirect frmLoginSqlDirect = new frmLoginSqlDirect(_objGlobal.LoginInfo);
                DialogResult result = frmLoginSqlDirect.ShowDialog();
                //cleanup again
                this.Refresh();
                if (result == DialogResult.OK)
                {
                    //open the delete form
                    OPUS.UI.DBTool.frmDelete delete = new OPUS.UI.DBTool.frmDelete(new LoginInfo() { ConnectionString = frmLoginSqlDirect.LastConnectionString });

                    this.OpenForm(delete, false, false, true);
                    //cleanup again
                    this.Refresh();
                }
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        /// <summary>
        /// Handles the Click-event for the <c>mnuDetachAttachDatabase</c>
        /// control.
        /// </summary>
        private void DetachAttachDatabase()
        {
            try
            {
                // clean up
                this.Refresh();

                // Detach/attach follows the same sequence, with the form built from the dialog's
                // last connection string.
                frmLoginSqlDirect frmLoginSqlDirect = new frmLoginSqlDirect(_objGlobal.LoginInfo);
                DialogResult result = frmLoginSqlDirect.ShowDialog();
                //cleanup again
                this.Refresh();
                if (result == DialogResult.OK)
                {
                    //open the detach/attach form
                    OPUS.UI.DBTool.frmDetachAttach detachAttach = new OPUS.UI.DBTool.frmDetachAttach(new LoginInfo() { ConnectionString = frmLoginSqlDirect.LastConnectionString });

                    this.OpenForm(detachAttach, false, false, true);
                    //cleanup again
                    this.Refresh();
                }
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        /// <summary>
        /// Handles the Click-event for the <c>mnuDeleteDatabase</c> control.
        /// </summary>
        private void mnuDeleteDatabase_Click(object sender, EventArgs e)
        {
            // The handler only forwards to DeleteDatabase, where errors are handled.
            this.DeleteDatabase();
        }

        /// <summary>
        /// Handles the Click-event for the <c>mnuDetachAttachDatabase</c> control.
        /// </summary>
        private void mnuDetachAttachDatabase_Click(object sender, EventArgs e)
        {
            // The handler only forwards to DetachAttachDatabase.
            this.DetachAttachDatabase();
        }

        /// <summary>
        /// Handles the Click-event for the UI: Claims - ListView.
        /// </summary>
        private void OpenTVR2008List(OpenTVR008ListEventArgs e)
        {
            try
            {
                this.Refresh();

                // The claims list is kept to one instance: an open list is reloaded rather than
                // duplicated.
                frmTVR2008List frmTVR2008List = (frmTVR2008List)this.GetOpenedForm(typeof(frmTVR2008List));
                if (frmTVR2008List == null)
                {
                    UISeTVR2008 ui = new UISeTVR2008();
                    // Statistical visit mode passes true with the event's clinic ID; otherwise
                    // false and an empty clinic string are passed. Both branches pass
                    // IsStartedFromElderix.
                    if (e.IsStatisticalVisitMode)
                    {
                        frmTVR2008List = (frmTVR2008List)ui.GetTVRListForm(true, e.ClinicID,e.IsStartedFromElderix);
                    }
                    else
                    {
                        frmTVR2008List = (frmTVR2008List)ui.GetTVRListForm(false,"",e.IsStartedFromElderix);
                    }
                    // Only a newly built list is maximized; a reused list keeps its current window
                    // state.
                    frmTVR2008List.WindowState = FormWindowState.Maximized;

                }
                else
                {
                    // The existing list is reloaded before the shared OpenForm call below, so the
                    // same call handles both new and reused instances.
                    frmTVR2008List.reload();
                }
                // open the listform
                this.OpenForm(frmTVR2008List, true);
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        /// <summary>
        /// Handles the Click-event for the UI:Necessary Forskottssystemet-Parameters.
        /// </summary>
        private void CheckNecessaryFKParameters(object sender, System.EventArgs e)
        {
            try
            {
                // The parameter check is delegated to a new UISeTVR2008; no Refresh and no form
                // handling happen here.
                new UISeTVR2008().CheckNecessaryFKParameters();
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        /// <summary>
        /// Handles the Click-event for the UI: Subscriptions - List.
        /// </summary>
        private void OpenDentalCareContract2008List(object sender, System.EventArgs e)
        {
            try
            {
                this.Refresh();

                // The same single-instance rule applies to the subscription list, looked up by its
                // concrete type.
                frmSubscription2008List frmSubscription2008List = (frmSubscription2008List)this.GetOpenedForm(typeof(frmSubscription2008List));
                
                if (frmSubscription2008List == null)
                {
                    frmSubscription2008List = (frmSubscription2008List)new UISeTVR2008().GetDentalCareContract2008ListForm();
                }
                else
                {
                    // Reused lists are refreshed through Reload before being passed to OpenForm.
                    frmSubscription2008List.Reload();

                }
                // open the listform
                this.OpenForm(frmSubscription2008List, true);
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }//End Method

        /// <summary>
        /// Handles the Click-event for the <c>mnuPatientsRecall</c> control.
        /// </summary>
        private void OpenRecall()
        {
            try
            {
                this.Refresh();

                // The search runs only when no actor is active, because && short-circuits. A
                // cancelled search returns at once; an already active actor skips the search
                // entirely.
                if (_objGlobal.ActiveCustomer.ActorID == 0 && this.OpenSearch().DialogResult != DialogResult.OK)
                {
                    return;
                }

                // A CustomerNumber of 0 or less, such as a non-patient actor, stops here with an
                // information message.
                if (_objGlobal.ActiveCustomer.CustomerNumber <= 0)
                {
                    UserMessage.ShowInformation(Resources.OPUS_msgOpenRecallNotPatient_Text);
                    return;
                }

                int indent = 2;
                // The top of the recall area is the non-client height plus the menu and both panel
                // heights, minus four indents. For example, Height 800, ClientSize.Height 770,
                // menu 24 and panels 40 and 30 give 30+24+40+30-8 = 116.
                int yPos = this.Height - this.ClientSize.Height + mainMenu1.Height + tableLayoutPanel2.Height + tableLayoutPanel3.Height - 4 * indent;
                // Continuing the example with ClientSize.Width 1200: the area is x 2, y 116, width
                // 1196, height 770-116 = 654.
                Rectangle dispArea = new Rectangle(indent, yPos, this.ClientSize.Width - 2 * indent, this.ClientSize.Height - yPos);
                // The recall is built for the active actor with false and no booking date, unlike
                // OpenRecallUpdate below.
                RecallUI recall = new RecallUI(_objGlobal.ActiveCustomer.ActorID, false, dispArea, null);
                recall.ShowButtonPanel(true);
                // The recall's form is opened as a child through OpenForm, not as a modal dialog.
                this.OpenForm(recall.frm,false,false,true);
            }
            catch (OpusException ex)
            {
                // No recall candidates is a quiet outcome: the method returns without HandleError.
                // Other OpusException subtypes are reported. This catch must precede the general
                // Exception catch, or C# rejects the later, more specific clause.
                if (ex.ExceptionSubType == eOpusError.NoRecallCandidatesFoundException)
                {
                    return;
                }
                HandleError(ex);
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        /// <summary>
        /// Returns the recall GUID string only when the dialog ends with OK; every other path,
        /// including errors, returns an empty string.
        /// </summary>
        private string OpenRecallUpdate(int patientID , DateTime bookingDate)
        {
            try
            {
                this.Refresh();

                // The active-actor search guard matches OpenRecall, but the recall itself is built
                // for the patientID argument, and no CustomerNumber check is made.
                if (_objGlobal.ActiveCustomer.ActorID == 0 && this.OpenSearch().DialogResult != DialogResult.OK)
                {
                    return "";
                }

                int indent = 2;
                int yPos = this.Height - this.ClientSize.Height + mainMenu1.Height + tableLayoutPanel2.Height + tableLayoutPanel3.Height - 4 * indent;
                Rectangle dispArea = new Rectangle(indent, yPos, this.ClientSize.Width - 2 * indent, this.ClientSize.Height - yPos);
                // Passes true and the booking date, where OpenRecall passes false and null.
                RecallUI recall = new RecallUI(patientID, true, dispArea,bookingDate);
                recall.ShowButtonPanel(true);
                
                // DisplayDialog shows the recall modally with this form as owner, so the GUID is
                // read only after the user closes it.
                if (recall.DisplayDialog(this) == DialogResult.OK)
                {
                    return recall.RecallGUID;
                }
                return "";

            }
            catch (OpusException ex)
            {
                // As in OpenRecall, no candidates returns quietly; here the quiet result is an
                // empty string.
                if (ex.ExceptionSubType == eOpusError.NoRecallCandidatesFoundException)
                {
                    return "";
                }
                HandleError(ex);
                return "";
            }
            catch (Exception ex)
            {
                HandleError(ex);
                return "";
            }
        }

        /// <summary>
        /// Handles the Click-event for the <c>mnuChildDentalCare</c> control.
        /// </summary>
        private void OpenChildDentalCare()
        {
            try
            {
                this.Refresh();
                // Child dental care form, opened with true as the first OpenForm flag, like the
                // reports.
                Form newForm = ClassicServiceObject.GetChildDentalCareForm();
                if (newForm != null)
                {
                    this.OpenForm(newForm, true, false, true);
                }
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        private void OpenWaitingList(bool showDialog)
        {
            try
            {
                this.Refresh();
                // The form is created only when the global check confirms that a patient is
                // selected.
                if (OpusGlobal.Instance().CheckIfCustomerIsSelected(ActorType.Patient))
                {
                    var frmView = new frmWaitingListPatient(this.ObjUIScheduler);
                    // The caller chooses modal display, owned by this form, or a non-modal child
                    // opened through OpenForm.
                    if (showDialog)
                    {
                        frmView.ShowDialog(this);
                    }
                    else
                    {
                        this.OpenForm(frmView, true);
                    }
                }
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        /// <summary>
        /// Handles the Click-event for the <c>mnuToolsImportPatPopulationRegister</c> control.
        /// </summary>
        private void OpenToolsImportPatPopulationRegister()
        {
            try
            {
                this.Refresh();
                // Both import menu routines open the same frmImportFolkeregister form.
                OPUS.UI.Main.frmImportFolkeregister impForm = new OPUS.UI.Main.frmImportFolkeregister();
                if (impForm != null)
                    this.OpenForm(impForm, false, false, true);
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        /// <summary>
        /// Handles the Click-event for the <c>mnuToolsImportPatOpus</c> control.
        /// </summary>
        private void OpenToolsImportPatOpus()
        {
            try
            {
                this.Refresh();
                // Same form as the population-register import.
                OPUS.UI.Main.frmImportFolkeregister impForm = new OPUS.UI.Main.frmImportFolkeregister();
                if (impForm != null)
                    this.OpenForm(impForm, false, false, true);
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        /// <summary>
        /// Handles the Click-event for the UI: Check if window of TVR or Subscription is open.. 
        /// </summary>
        private bool CheckOpenWindow(Guid g, int id ,OpusWindowType windowType)
        {
            try
            {
                this.Refresh();

                Form frm = null;
                switch (windowType)
                {
                    case OpusWindowType.Tvr2008:
                        break;
                    case OpusWindowType.PaymentSpecification:
                        // For PaymentSpecification, the result shows whether an
                        // frmPaymentSpecification is currently open.
                        frm = (frmPaymentSpecification)this.GetOpenedForm(typeof(frmPaymentSpecification));
                        break;
                }

                return frm != null;
            }
            catch (Exception ex)
            {
                HandleError(ex);
                // After an error this reports true, so callers treat the window as already open.
                return true;
            }
        }

        /// <summary>
        /// Handles the Click-event for the UI: Cost Analysis/Certificate.
        /// </summary>
        private void OpenCertificate(object sender, System.EventArgs e)
        {
            try
            {
                // The certificate view is given this form as its parent.
                new UISeTVR2008().OpenCertificate(this);
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        /// <summary>
        /// Handles the Click-event for the UI: Certificates.
        /// </summary>
        private void OpenCertificateList(object sender, System.EventArgs e)
        {
            try
            {
                // The certificate list also receives this form as its parent.
                new UISeTVR2008().OpenCertificateList(this);
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        /// <summary>
        /// Handles the Click-event for the UI: TVR validation conditions.
        /// </summary>
        private void OpenSeTVR2008Conditions(object sender, OpusSeTVR2008ConditionsEventArgs e)
        {
            try
            {
                // The parent form and condition text both come from the event args, not from this
                // form.
                new UISeTVR2008().OpenSeTVR2008Conditions(e.ParentForm, e.ConditionText);
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        /// <summary>
        /// Handles the Click-event for the UI: Tooth Position.
        /// </summary>
        private DataTable OpenSeTVR2008ToothPosition(object sender, OpusSeTVR2008ToothPositionEventArgs e)
        {
            try
            {
                return new UISeTVR2008().OpenSeTVR2008ToothPosition(e.Dt);
            }
            catch (Exception ex)
            {
                HandleError(ex);
                // After an error the table passed in through the event args is returned, so
                // callers get back their own data.
                return e.Dt;
            }
        }

        /// <summary>
        /// Handles the Click-event for the UI: Contract Payment.
        /// </summary>
        private OpusDialogResult OpenSeDentalCareContract(object sender)
        {
            try
            {
                // The active business's ActorID and the active customer's ActorID are read from
                // the global object at call time and passed in that order.
                int fkActorID = OpusGlobal.Instance().ActiveBusiness.ActorID;
                int actorTaxArreastID = OpusGlobal.Instance().ActiveCustomer.ActorID;
                return (new UISeTVR2008().OpenSeDentalCareContract(fkActorID, actorTaxArreastID));

            }
            catch (Exception ex)
            {
                HandleError(ex);

                // The failure result pairs Cancel with -1.
                return new OpusDialogResult(DialogResult.Cancel, -1);
            }
        }


        /// <summary>
        /// Validate a TVR.
        /// </summary>
        private object ValidateRequest(object sender, OpusTVR2008ValidateRequestEventArgs e)
        {
            try
            {
                // Every field of the event args is forwarded, with this form added as the final
                // argument. After an error, null is returned.
                return new UISeTVR2008().ValidateRequest(e.DsClaim,e.NoOfATBUsage,e.SetTeeth,e.TeethCount, e.UntreatedTeehCount, e.ResetHighCost, e.SetPlannedTreatmentDate, e.PlannedTreatmentDate, e.ClaimMode, this);
            }
            catch (Exception ex)
            {
                HandleError(ex);
                return null;
            }
        }
    }
    #endregion frmOPUS
}
