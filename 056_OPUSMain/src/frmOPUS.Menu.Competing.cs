/*
 * Menu, toolbar and delegate handlers for the main frmOPUS window. Nearly every handler follows
 * one pattern: repaint the window with Refresh, get a form from a helper (ClassicServiceObject,
 * ObjUIScheduler, UIDental or UISeTVR2008), and show it through OpenForm. Exceptions go to
 * HandleError instead of reaching the menu or the delegate caller, and handlers that return a
 * value hand back a fallback such as null, "", Cancel or the input table. The database tools first
 * ask for a SQL Server login in a modal dialog, then build the tool on a new LoginInfo that
 * carries the connection string read back from frmLoginSqlDirect. Patient-dependent handlers check
 * the active customer on the global object and may prompt with OpenSearch first. The TVR list,
 * contract list and payment specification reuse a form that is already open rather than creating
 * another.
 */
#region Using Directives
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Data;
using System.Windows.Forms;



using OPUS.Data.Lab;
using OPUS.Data.Administration;
using OPUS.Data.Main;
using OPUS.Global;
using OPUS.UI.General;
using OPUS.UI.Main;
using OPUS.General;
using OPUS.General.Log4Net;
using OPUS.General.EncryptDecrypt;
using OPUS.BusinessLogic.Coordinators;
using OPUS.PayTerminals.DTO;
using OPUS.Main.Properties;

using OpusArrivalRegister;
using OPUS.BusinessLogic.EventArg.OpenView;
using System.Runtime.InteropServices;
using OPUS.UI.Scheduler;
using OpusTypes.Enumerations;
using OPUS.Helfo.Common;



#endregion

namespace OPUS.Main
{
    public sealed partial class frmOPUS : frmBase
    {
        #region Link methods

        // Called by class by delegate call
        private void OpenSetupWorkstationAccountingLink()
        {
            // Refresh forces an immediate repaint of the main window before the service object
            // builds the configuration form.
            try
            {
                Refresh();

                // The service object may return null. In that case nothing is opened and no
                // message is shown.
                Form frm = ClassicServiceObject.GetCfgAccLinkForm();

                if (frm != null)
                {
                    // Most handlers here pass the flags false, false, true, false; the report,
                    // watch list, waiting list and TVR handlers pass true as the first flag
                    // instead.
                    OpenForm(frm, false, false, true, false);
                }

            }
            catch (Exception ex)
            {
                // Any exception, including one raised inside the service call, is handled here, so
                // the delegate caller never sees it.
                HandleError(ex);
            }
        } // OpenSetupWorkstationAccountingLink()

        // Called by class by delegate call
        private void OpenSetupAllClaimRates()
        {
            try
            {
                Refresh();

                // The claim-rate setup form comes from the same service object and follows the
                // same null check as the other setup handlers.
                Form frm = ClassicServiceObject.GetCfgTrRefForm();

                if (frm != null)
                {
                    OpenForm(frm, false, false, true, false);
                }

            }
            catch (Exception ex)
            {
                // Errors are reported through HandleError and the method returns normally.
                HandleError(ex);
            }
        } // OpenSetupAllClaimRates()

        // Called by class by delegate call
        private void OpenSetupAllSchools()
        {
            try
            {
                Refresh();

                // A null form from the service means no window is opened.
                Form frm = ClassicServiceObject.GetCfgSkoleKretsForm();

                if (frm != null)
                {
                    OpenForm(frm, false, false, true, false);
                }

            }
            catch (Exception ex)
            {
                // Errors are reported and swallowed here, like the other setup handlers.
                HandleError(ex);
            }
        } // OpenSetupAllSchools()

        // Called by class by delegate call
        private void OpenSetupAllAuditing()
        {
            try
            {
                Refresh();

                // The service object opens the auditing administration itself and returns no form,
                // so there is no null check and no OpenForm call.
                ClassicServiceObject.OpenAuditAdminDB();

            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        } // OpenSetupAllAuditing()

        // Called by class by delegate call
        private void BackupDatabase()
        {
            try
            {
                // Backup, restore, create, delete and detach/attach all share the same two steps:
                // a modal SQL login dialog, then the matching database tool on a separate
                // LoginInfo.
                Refresh();

                // First get the sqlserver-login
                frmLoginSqlDirect frm = new frmLoginSqlDirect(_objGlobal.LoginInfo);

                // ShowDialog blocks until the login dialog closes. Only an OK result continues;
                // Cancel or closing the dialog ends the method quietly.
                DialogResult result = frm.ShowDialog();
                
                // Repaints the main window once the modal dialog has gone, before the next form is
                // built.
                Refresh();

                if (result == DialogResult.OK)
                {
                    // A new LoginInfo is passed to the tool instead of _objGlobal.LoginInfo, and
                    // only its ConnectionString is assigned here.
                    LoginInfo loginInfo = new LoginInfo();
                    // LastConnectionString is read from the frmLoginSqlDirect class itself rather
                    // than from the frm instance that was just shown.
                    loginInfo.ConnectionString = frmLoginSqlDirect.LastConnectionString;

                    OPUS.UI.DBTool.frmBackup frmBackup = new OPUS.UI.DBTool.frmBackup(loginInfo);
                    // The backup tool goes through OpenForm with the same flags as the setup
                    // forms.
                    OpenForm(frmBackup, false, false, true, false);
                    
                    // The final repaint runs only on the OK path.
                    Refresh();
                }
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        } // BackupDatabase()
        
        // Called by class by delegate call
        private void RestoreDatabase()
        {
            try
            {
                Refresh();

                // First get the sqlserver-login
                frmLoginSqlDirect frm = new frmLoginSqlDirect(_objGlobal.LoginInfo);

                // Restore is gated on the same login dialog result as backup.
                DialogResult result = frm.ShowDialog();

                Refresh();

                if (result == DialogResult.OK)
                {
                    LoginInfo loginInfo = new LoginInfo();
                    // The restore tool works on the connection string taken from the login dialog,
                    // not the application's own login.
                    loginInfo.ConnectionString = frmLoginSqlDirect.LastConnectionString;

                    OPUS.UI.DBTool.frmRestore frmRestore = new OPUS.UI.DBTool.frmRestore(loginInfo);
                    // OpenForm shows the restore tool with the usual flag set.
                    OpenForm(frmRestore, false, false, true, false);

                    Refresh();
                }
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        } // RestoreDatabase()

        // Called by class by delegate call
        private void CreateDatabase()
        {
            try
            {
                Refresh();

                // First get the sqlserver-login
                frmLoginSqlDirect frm = new frmLoginSqlDirect(_objGlobal.LoginInfo);

                // If the user cancels the login, no database manager is created.
                DialogResult result = frm.ShowDialog();

                Refresh();

                if (result == DialogResult.OK)
                {
                    LoginInfo loginInfo = new LoginInfo();
                    // The new LoginInfo gets only the connection string from the login step.
                    loginInfo.ConnectionString = frmLoginSqlDirect.LastConnectionString;

                    // Unlike the other tools, the database manager also gets the application
                    // object cast to OpusApplication. If App is some other type, the cast throws
                    // InvalidCastException, which the catch below hands to HandleError.
                    OPUS.UI.DBManager.frmDatabaseManager frmCreate = new OPUS.UI.DBManager.frmDatabaseManager(loginInfo, (OpusApplication)_objGlobal.App);
                    OpenForm(frmCreate, false, false, true, false);

                    Refresh();
                }
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        } // CreateDatabase()

        // Called by class by delegate call
        private void DeleteDatabase()
        {
            try
            {
                Refresh();

                // First get the sqlserver-login
                frmLoginSqlDirect frm = new frmLoginSqlDirect(_objGlobal.LoginInfo);

                // The delete tool is opened only after a successful SQL login.
                DialogResult result = frm.ShowDialog();

                Refresh();

                if (result == DialogResult.OK)
                {
                    LoginInfo loginInfo = new LoginInfo();
                    loginInfo.ConnectionString = frmLoginSqlDirect.LastConnectionString;

                    // frmDelete receives the LoginInfo built from the dialog's connection string.
                    OPUS.UI.DBTool.frmDelete frmDelete = new OPUS.UI.DBTool.frmDelete(loginInfo);
                    OpenForm(frmDelete, false, false, true, false);

                    Refresh();
                }
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        } // DeleteDatabase()

        // Called by class by delegate call
        private void DetachAttachDatabase()
        {
            try
            {
                Refresh();

                // First get the sqlserver-login
                frmLoginSqlDirect frm = new frmLoginSqlDirect(_objGlobal.LoginInfo);

                // Detach/attach uses the same login gate as the other database tools.
                DialogResult result = frm.ShowDialog();

                Refresh();

                if (result == DialogResult.OK)
                {
                    LoginInfo loginInfo = new LoginInfo();
                    loginInfo.ConnectionString = frmLoginSqlDirect.LastConnectionString;

                    // frmDetachAttach is opened with the LoginInfo built from the dialog's
                    // connection string.
                    OPUS.UI.DBTool.frmDetachAttach frmDetachAttach = new OPUS.UI.DBTool.frmDetachAttach(loginInfo);
                    OpenForm(frmDetachAttach, false, false, true, false);

                    Refresh();
                }
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        } // DetachAttachDatabase()


        /// <summary>
        /// The menu click forwards to the same routine as the delegate path, so both entry points
        /// go through the login step.
        /// </summary>
        private void mnuCreateDatabase_Click(object sender, EventArgs e)
        {
            CreateDatabase();
        }

        /// <summary>
        /// Forwards to DeleteDatabase, which handles its own errors.
        /// </summary>
        private void mnuDeleteDatabase_Click(object sender, EventArgs e)
        {
            DeleteDatabase();
        }

        /// <summary>
        /// Forwards to DetachAttachDatabase, which handles its own errors.
        /// </summary>
        private void mnuDetachAttachDatabase_Click(object sender, EventArgs e)
        {
            DetachAttachDatabase();
        }

        #endregion links

        #region As toolbar

        // Called by class by delegate call
        private void OpenDatabaseConnections()
        {
            try
            {
                Refresh();

                // The connection list is shown modally and owned by the main window, bypassing
                // OpenForm.
                frmDatabaseConnections frm = new frmDatabaseConnections();
                frm.ShowDialog(this);

            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        } // OpenDatabaseConnections()

        private void OpenSetupAllHourlyRates()
        {
            try
            {
                Refresh();

                // The hourly rates form comes from the service object and is opened only when it
                // is not null.
                Form frm = ClassicServiceObject.GetCfgTimepriser();

                if (frm != null)
                {
                    OpenForm(frm, false, false, true, false);
                }

            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        } // OpenSetupAllHourlyRates()

        // Called by class by delegate call
        private void OpenToolsCtakt()
        {
            try
            {
                Refresh();

                // The service object opens this link itself; no form is returned to this window.
                ClassicServiceObject.OpenCtaktLink();

            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        } // OpenToolsCtakt()

        // Called by class by delegate call
        private void OpenToolsDentool()
        {
            try
            {
                Refresh();

                // This tool is also launched directly by the service object; only exceptions come
                // back here.
                ClassicServiceObject.OpenDentool();

            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        } // OpenToolsDentool()

        // Called by class by delegate call
        private void OpenToolsImportPatPopulationRegister()
        {
            try
            {
                Refresh();

                // A parameterless frmImport is constructed here, and OpenForm shows it with the
                // usual flags.
                frmImport frm = new frmImport();

                if (frm != null)
                {
                    OpenForm(frm, false, false, true, false);
                }

            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        } // OpenToolsImportPatPopulationRegister()

        // Called by class by delegate call
        private void OpenToolsImportPatOpus()
        {
            try
            {
                Refresh();

                // This opens the same parameterless frmImport as
                // OpenToolsImportPatPopulationRegister, so the two menu entries show the same
                // form.
                frmImport frm = new frmImport();

                if (frm != null)
                {
                    OpenForm(frm, false, false, true, false);
                }

            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        } // OpenToolsImportPatOpus()

        // Called by class by delegate call
        private void OpenToolsExportPatOpus()
        {
            try
            {
                // The export goes straight to OpenExportForm without the Refresh call used
                // elsewhere. Any exception it raises is still handled here.
                OpenExportForm();
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        } // OpenToolsExportPatOpus()

        #endregion as toolbar

        #region Reports

        private void OpenReportsOralHealth()
        {
            try
            {
                Refresh();

                // The oral health report form is opened only when the service object returns one.
                Form frm = ClassicServiceObject.GetRptTHDForm();

                if (frm != null)
                {
                    // Report forms pass true as the first OpenForm flag, unlike the setup forms.
                    OpenForm(frm, true, false, true, false);
                }
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        
        private void OpenReportsInvoicesReceiptsSurvey()
        {
            try
            {
                    Refresh();

                    // The survey form from the service object is handled like the other report
                    // forms.
                    Form frm = ClassicServiceObject.GetPatientSurveyForm();

                    if (frm != null)
                    {
                        // Opened with the same report flag set as the oral health report.
                        OpenForm(frm, true, false, true, false);
                    }


            }
            catch (Exception ex)
            {
                HandleError(ex);
            }

        }

        #region openReportsAuditing
        // Called by class by delegate call
        private void OpenReportsAuditing()
        {
            try
            {
                Refresh();

                // The check uses equality, so it matches only when Ctrl alone is held. With
                // Ctrl+Shift, ModifierKeys is Control|Shift, which is not equal to Keys.Control,
                // and the query form opens instead.
                if (Control.ModifierKeys == Keys.Control)
                {
                    // Open the made activity with query form

                    // Publish a message that should be syncronous
                    MessageBroker.Instance().PostMessage(this, new OpenActivityAuditEventArgs());
                }
                else
                {
                    // Without the Ctrl modifier, the service object opens the auditing query
                    // itself.
                    ClassicServiceObject.OpenQueryAdminDB();
                }
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        #endregion
        #endregion end Rapports

        #region Openings

        private void OpenPatientImpressions()
        {
            try
            {
                Refresh();

                // The impressions form comes from the service object; a null result opens nothing.
                Form frm = ClassicServiceObject.GetAvtrykkForm();

                if (frm != null)
                {
                    OpenForm(frm, false, false, true, false);
                }
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        private void OpenPrescription()
        {
            try
            {
                Refresh();

                // The prescription form follows the same null-checked open as the other service
                // forms.
                Form frm = ClassicServiceObject.GetPrescriptionForm();

                if (frm != null)
                {
                    OpenForm(frm, false, false, true, false);
                }
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        private void OpenInitialBalance(BalanceLoadType loadType)
        {
            try
            {
                Refresh();

                // A new UIDental is created for each call and given this window and the load type
                // to open the initial balance.
                new OPUS.UI.Dental.UIDental().OpenInitialBalance(this, loadType);

            }
            catch (Exception ex)
            {
                HandleError(ex);
            }

        }// OpenInitialBalance


        private void OpenRecall()
        {
            try
            {
                Refresh();

                // The && short-circuits: OpenSearch runs only when no active customer is set
                // (ActorID 0). If that search ends with anything but OK, the method returns
                // without a message.
                if (_objGlobal.ActiveCustomer.ActorID == 0 && OpenSearch().DialogResult != DialogResult.OK)
                    return;

                // An active actor with a CustomerNumber of zero or less is refused with an
                // information message, so the recall view is built only for a numbered patient.
                if (_objGlobal.ActiveCustomer.CustomerNumber <= 0)
                {
                    UserMessage.ShowInformation(Resources.OPUS_msgOpenRecallNotPatient_Text);
                    return;
                }
                
                // offsetx is a 2-pixel margin on the left and right of the area handed to
                // RecallUI.
                int offsetx = 2;
                // The vertical offset is the frame height (Height minus ClientSize.Height) plus
                // the menu and two panel heights, minus 8. For example, Height 800 and
                // ClientSize.Height 770 give 30; with a 24 menu, a 40 panel and a 30 panel this is
                // 30+24+40+30-8 = 116.
                int offsety = Height - ClientSize.Height + this.mainMenu1.Height + this.tableLayoutPanel2.Height + this.tableLayoutPanel3.Height - 4 * offsetx;
                // Continuing the example with ClientSize.Width 1200, the area starts at (2, 116)
                // and is 1196 wide and 770-116 = 654 high.
                System.Drawing.Rectangle singleActorControlArea = new System.Drawing.Rectangle(offsetx, offsety,
                                                                                                ClientSize.Width - 2 * offsetx,
                                                                                                ClientSize.Height -
                                                                                                offsety);
                // Recall is opened for the active customer with false as the second argument and
                // no booking date, unlike OpenRecallUpdate.
                RecallUI ui=new RecallUI(_objGlobal.ActiveCustomer.ActorID, false, singleActorControlArea,null);
                ui.ShowButtonPanel(true);

                // The form held by the RecallUI is what gets opened, not the RecallUI object
                // itself.
                OpenForm(ui.frm, false, false, true, false);
            }
            catch (OpusException pe)
            {
                // An OpusException with subtype US_ABORT_PAGE ends the method silently; other
                // OpusExceptions are reported.
                if (pe.ExceptionSubType == (int)ExSubType.US_ABORT_PAGE) return;

                HandleError(pe);
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }  // OpenRecall()

        /// <summary>
        /// Returns the RecallGUID chosen in the recall dialog, or "" when the dialog is cancelled,
        /// the search is cancelled or an error occurs. Callers must treat "" as no recall.
        /// </summary>
        private string OpenRecallUpdate(int patientID, DateTime bookingDate)
        {
            try
            {
                Refresh();

                // The search gate looks at the active customer, but the RecallUI below is built
                // for the patientID argument. Unlike OpenRecall, there is no CustomerNumber check
                // here.
                if (_objGlobal.ActiveCustomer.ActorID == 0 && OpenSearch().DialogResult != DialogResult.OK)
                    return "";


                int offsetx = 2;
                // Same layout calculation as in OpenRecall, giving the same area for the same
                // window size.
                int offsety = Height - ClientSize.Height + this.mainMenu1.Height + this.tableLayoutPanel2.Height + this.tableLayoutPanel3.Height - 4 * offsetx;
                System.Drawing.Rectangle singleActorControlArea = new System.Drawing.Rectangle(offsetx, offsety,
                                                                                                ClientSize.Width - 2 * offsetx,
                                                                                                ClientSize.Height -
                                                                                                offsety);
                // Passing true and the booking date builds the recall view for this update call,
                // in contrast to OpenRecall's false and null.
                RecallUI recall = new RecallUI(patientID, true, singleActorControlArea, bookingDate);
                recall.ShowButtonPanel(true);

                // DisplayDialog shows the recall modally, owned by this window. Only OK yields a
                // GUID.
                if (recall.DisplayDialog(this) == DialogResult.OK)
                {
                    return recall.RecallGUID;
                }

                return "";
            }
            catch (OpusException pe)
            {
                // An aborted page returns an empty GUID without an error message.
                if (pe.ExceptionSubType == (int)ExSubType.US_ABORT_PAGE) return "";

                HandleError(pe);
                // After reporting any other OpusException, the empty-string fallback is returned.
                return "";
            }
            catch (Exception ex)
            {
                HandleError(ex);
                // Unexpected errors also end in the empty-string result.
                return "";
            }
        }  // OpenRecallUpdate()

        private void OpenTreatmentGroups()
        {
            try
            {
                Refresh();

                // The treatment groups form is opened only when the service object returns one.
                Form frm = ClassicServiceObject.GetTreatmentGroupsForm();

                if (frm != null)
                {
                    OpenForm(frm, false, false, true, false);
                }
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        #region SeSubsciption

        private void OpenSESubscription()
        {
            try
            {
                Refresh();

                // The subscription form from the service object is null-checked before opening.
                Form frm = ClassicServiceObject.GetSESubscriptionForm();

                if (frm != null)
                {
                    OpenForm(frm, false, false, true, false);
                }
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }

        }
        #endregion
        #region children

        private void OpenChildDentalCare()
        {
            try
            {
                Refresh();

                Form frm = ClassicServiceObject.GetChildDentalCareForm();

                if (frm != null)
                {
                    // The child dental care form is opened with true as the first flag, like the
                    // report forms.
                    OpenForm(frm, true, false, true, false);
                }
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }

        }
        #endregion //children

        #region FiDoctorCertificate
        private void OpenFiDoctorCertificate()
        {
            try
            {
                // Get patient actor
                if (OpusGlobal.Instance().ActiveCustomer.ActorID == 0
                    || OpusGlobal.Instance().ActiveCustomer.ActorType != ActorType.Patient)
                {
                    CustomerSearchResult custRes = OpenSearch();
                    // Either a cancelled search or a selected actor that is not a patient shows
                    // the message and stops.
                    if (custRes.DialogResult != DialogResult.OK
                        || custRes.ActorType != ActorType.Patient)
                    {
                        UserMessage.ShowInformation(Resources.frmOpus_PatientMustBeSelectedToShowDoctorCertificate);

                        return;
                    }
                }

                // Here the repaint happens after the patient check, so a search dialog may have
                // been shown first.
                Refresh();

                // The certificate form is requested with no argument once a patient is known to be
                // active.
                Form frm = ClassicServiceObject.GetFiDoctorCertificateForm();

                if (frm != null)
                {
                    OpenForm(frm, false, false, true, false);
                }
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }

        }

        #endregion //FiDoctorCertificate

        #endregion Opening

        #region Planering

        #region Watch List

        private void OpenWatchList(eWatchList listType)
        {
            try
            {
                Refresh();

                // The watch list is built directly with the scheduler UI, the requested list type
                // and the WatchListForm mode, so no null check is made.
                frmWatchList frm = new frmWatchList(this.ObjUIScheduler, listType, eWaitingListMode.WatchListForm);

                OpenForm(frm, true, false, true, false);
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }

        }

        #endregion Watch List

        #region Appointments

        private void OpenAppointments()
        {
            try
            {
                Refresh();

                // The appointments form comes from the scheduler UI and is opened only when it is
                // not null.
                Form frm = this.ObjUIScheduler.GetAppointmentsForm();
                if (frm != null)
                {
                    OpenForm(frm, false, false, true, false);
                }
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }

        }

        private void OpenPrintRecallCards()
        {
            try
            {
                Refresh();

                Form frm = this.ObjUIScheduler.GetPrintRecallCardsForm();
                // TopLevel is set to true before OpenForm shows the form.
                frm.TopLevel = true;
                OpenForm(frm, false, false, true, false);

                // Appointments are refreshed right after OpenForm returns, with null passed as the
                // argument.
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
                Refresh();

                Form frm = this.ObjUIScheduler.GetBatchBookingsForm();
                // The batch bookings form is also made top-level before being opened.
                frm.TopLevel = true;
                OpenForm(frm, false, false, true, false);

            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        private void OpenWaitingList(Boolean showDialog)
        {
            try
            {
                Refresh();

                // Nothing opens unless a patient customer is selected according to
                // CheckIfCustomerIsSelected.
                if (OpusGlobal.Instance().CheckIfCustomerIsSelected(ActorType.Patient))
                {
                    frmWaitingListPatient frm = new frmWaitingListPatient(this.ObjUIScheduler);

                    // With showDialog true the waiting list is modal and owned by the main window;
                    // otherwise it goes through OpenForm with the report flag set.
                    if (showDialog)
                    {
                        frm.ShowDialog(this);
                    }
                    else
                    {
                        OpenForm(frm, true, false, true, false);
                    }
                }

            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        #endregion Appointments

        #endregion

        #region Periodontal

        private void OpenPeriodontal(Boolean deleted)
        {
            try
            {
                Refresh();

                // The deleted flag is passed through unchanged to the service object, which opens
                // the periodontal view itself.
                ClassicServiceObject.OpenPeriodontal(deleted);

            }
            catch (Exception ex)
            {
                HandleError(ex);
            }

        }

        #endregion

        #region DentalModule2005

        #region Booking

        /// <summary>
        /// Returns the DataSet produced by the scheduler's recall booking, or null after an error
        /// has been reported. Callers must handle null.
        /// </summary>
        private DataSet OpenBookRecall(Form parentForm, DateTime dtmBookFrom, DateTime dtmBookTo, DataSet dsSearchResult, Boolean recallOtherEmployee, DataRow overrideBookingModel,bool sendToUnverifiedGuardians)
        {
            try
            {
                Refresh();

                // All arguments are passed through unchanged to ObjUIScheduler.
                return this.ObjUIScheduler.OpenBookRecall(parentForm, dtmBookFrom, dtmBookTo, dsSearchResult, recallOtherEmployee, overrideBookingModel,sendToUnverifiedGuardians);
            }
            catch (Exception ex)
            {
                HandleError(ex);
                return null;

            }
        }

        /// <summary>
        /// Returns the Booking created by the scheduler, or null when an exception was reported, so
        /// callers must check for null.
        /// </summary>
        private Booking CreateBooking(Form parentForm, Patient patient, string recallGUID, DateTime bookingDate, string bookingCategoryGUID, int hour, int minute, int duration, string description, Resource resource, Boolean personalBooking, DataRow drBookingModel)
        {
            try
            {
                Refresh();

                return this.ObjUIScheduler.CreateBooking(parentForm, patient, recallGUID, bookingDate, bookingCategoryGUID, hour, minute, duration, description, resource, personalBooking, drBookingModel);
            }
            catch (Exception ex)
            {
                HandleError(ex);
                return null;

            }

        }
        #endregion //Booking

        #region LastControl

        private void OpenLastCheckUps()
        {
            try
            {
                Refresh();

                // A new UIDental opens the last check-ups with this window passed in.
                new OPUS.UI.Dental.UIDental().OpenLastCheckUps(this);

            }
            catch (Exception ex)
            {
                HandleError(ex);
            }

        }
        #endregion //LastControl

        #endregion DentalModule2005

        #region DentalModule2008

        #region TreatmentVisitReport

        private void OpenTVR2008List(OpenTVR008ListEventArgs e)
        {
            try
            {
                Refresh();

                // GetOpenedForm looks for a TVR list window that is already open. Casting a null
                // result gives null, which selects the create branch.
                OPUS.UI.Dental.frmTVR2008List tvrList = (OPUS.UI.Dental.frmTVR2008List)GetOpenedForm(typeof(OPUS.UI.Dental.frmTVR2008List));

                if (tvrList == null)
                {
                    OPUS.UI.Dental.UISeTVR2008 ui = new OPUS.UI.Dental.UISeTVR2008();

                    // In statistical visit mode the clinic ID from the event is passed on;
                    // otherwise the clinic argument is an empty string. The Elderix flag is passed
                    // in both cases.
                    if (e.IsStatisticalVisitMode)
                    {
                        tvrList = (OPUS.UI.Dental.frmTVR2008List)ui.GetTVRListForm(true, e.ClinicID, e.IsStartedFromElderix);

                    }
                    else
                    {
                        tvrList = (OPUS.UI.Dental.frmTVR2008List)ui.GetTVRListForm(false, "", e.IsStartedFromElderix);
                    }
                    // Only a newly created list is maximized; an existing one keeps its window
                    // state and is reloaded instead.
                    tvrList.WindowState = FormWindowState.Maximized;
                }
                else
                {
                    tvrList.reload();

                }


                // Both a new list and a reloaded one end up in OpenForm.
                OpenForm(tvrList, true, false, true, false);
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }
        #endregion //TreatmentVisitReport

        #region OpenDentalCareContract

        private void OpenDentalCareContract2008List(object sender, EventArgs e)
        {
            try
            {
                Refresh();

                // A contract list that is already open is reused; a new one is requested only when
                // none is found.
                OPUS.UI.Dental.frmSubscription2008List scList = (OPUS.UI.Dental.frmSubscription2008List)GetOpenedForm(typeof(OPUS.UI.Dental.frmSubscription2008List));

                if (scList == null)
                {
                    scList = (OPUS.UI.Dental.frmSubscription2008List)new OPUS.UI.Dental.UISeTVR2008().GetDentalCareContract2008ListForm();
                }
                else
                {
                    // The existing list reloads its data before OpenForm is called on it again.
                    scList.Reload();

                }

                OpenForm(scList, true, false, true, false);
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }

        }

        #endregion //OpenDentalCareContract

        #region OpenPreDefDentalContract

        private void OpenPreDefDentalContract(object sender, EventArgs e)
        {
            try
            {
                // A new UISeTVR2008 opens the predefined contract itself; only exceptions come
                // back here.
                new OPUS.UI.Dental.UISeTVR2008().OpenPreDefDentalContract();

            }
            catch (Exception ex)
            {
                HandleError(ex);
            }

        }
        #endregion //OpenPreDefDentalContract

        #region OpenCertificate

        private void OpenCertificate(object sender, EventArgs e)
        {
            try
            {
                // The certificate is opened by a fresh UISeTVR2008 with this window passed in.
                new OPUS.UI.Dental.UISeTVR2008().OpenCertificate(this);

            }
            catch (Exception ex)
            {
                HandleError(ex);
            }

        }

        #endregion

        #region OpenCertificateList
        private void OpenCertificateList(object sender, EventArgs e)
        {
            try
            {
                // The certificate list is opened the same way, with this window passed in.
                new OPUS.UI.Dental.UISeTVR2008().OpenCertificateList(this);
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }

        }

        #endregion //OpenCertificateList

        #region openSeTVRConditions

        private void OpenSeTVR2008Conditions(object sender, OpusSeTVR2008ConditionsEventArgs e)
        {
            try
            {
                // The parent form and condition text are taken from the event arguments, not from
                // this window.
                new OPUS.UI.Dental.UISeTVR2008().OpenSeTVR2008Conditions(e.ParentForm,e.ConditionText);

            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        #endregion //openSeTVRConditions

        #region openSeTVR2008ToothPosition
        private DataTable OpenSeTVR2008ToothPosition(object sender, OpusSeTVR2008ToothPositionEventArgs e)
        {
            try
            {
                // Returns the table produced by UISeTVR2008 from the event's table.
                return new OPUS.UI.Dental.UISeTVR2008().OpenSeTVR2008ToothPosition(e.Dt);

            }
            catch (Exception ex)
            {
                HandleError(ex);
                // After an error, the same table object that came in is returned, so the caller
                // still gets a table rather than null.
                return e.Dt;
            }

        }
        #endregion

        #region checkNecessaryFKParameters

        private void CheckNecessaryFKParameters(object sender, EventArgs e)
        {
            try
            {
                // The parameter check runs in a new UISeTVR2008; any exception it throws is
                // reported here.
                new OPUS.UI.Dental.UISeTVR2008().CheckNecessaryFKParameters();
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }

        }
        #endregion //checkNecessaryFKParameters

        #region OpenSeTVR2008

        #region ValidateRequest
        private object ValidateRequest(object sender, OpusTVR2008ValidateRequestEventArgs e)
        {
            try
            {
                // All claim values come from the event arguments, and this window is passed last.
                // The result is an untyped object, and null means an error was reported.
                return new OPUS.UI.Dental.UISeTVR2008().ValidateRequest(e.DsClaim, e.NoOfATBUsage, e.SetTeeth, e.TeethCount, e.UntreatedTeehCount, e.ResetHighCost, e.SetPlannedTreatmentDate, e.PlannedTreatmentDate, e.ClaimMode, this);
            }
            catch (Exception ex)
            {
                HandleError(ex);
                return null;
            }
        }

        #endregion


        private DialogResult OpenTVR2008(object sender, OpusTVR2008EventArgs e)
        {
            try
            {
                OPUS.UI.Dental.UISeTVR2008 ui = new OPUS.UI.Dental.UISeTVR2008();
                // A message ID greater than 0 selects the overload that opens by message ID; 0 or
                // a negative value falls back to the JID list in the event.
                if (e.SeClaimMessageID > 0)
                    return ui.OpenTVR2008(e.SeClaimMessageID, e.PatientHandler, e.ClaimMode);
                else
                    return ui.OpenTVR2008(e.JIDList, e.PatientHandler, e.ClaimMode);
            }
            catch (Exception ex)
            {
                HandleError(ex);
                // Cancel is returned after an error, so callers see the same result as a user
                // cancel.
                return DialogResult.Cancel;
            }
        }

        #endregion //OpenSeTVR2008

        #region OpenSeDentalCareContract

        private OpusDialogResult OpenSeDentalCareContract(object sender)
        {
            try
            {
                // The provider comes from the active business and the patient from the active
                // customer on the global object.
                var providerActorId = OpusGlobal.Instance().ActiveBusiness.ActorID;
                var patientActorId = OpusGlobal.Instance().ActiveCustomer.ActorID;
                return new OPUS.UI.Dental.UISeTVR2008().OpenSeDentalCareContract(providerActorId, patientActorId);
            }
            catch (Exception ex)
            {
                HandleError(ex);
                // On error the result is Cancel paired with -1.
                return new OpusDialogResult(DialogResult.Cancel,-1);
            }
        }
        #endregion //OpenSeDentalCareContract

        #region  FK PaymentSpecification

        private void OpenSEPaymentSpecification(int SeFKResponseMessageID, int fkActorID, int faktID)
        {
            try
            {
                Refresh();


                // Only one payment specification window is kept: an existing one is looked up by
                // type before a new one is considered.
                OPUS.UI.Dental.frmPaymentSpecification pSpec = (OPUS.UI.Dental.frmPaymentSpecification)GetOpenedForm(typeof(OPUS.UI.Dental.frmPaymentSpecification));

                if (pSpec == null)
                {
                    // A new window is created only when none is open, using all three IDs from the
                    // caller.
                    pSpec = new OPUS.UI.Dental.frmPaymentSpecification(SeFKResponseMessageID, fkActorID, faktID);

                    OpenForm(pSpec, true, false, true, false);
                }
                else if (pSpec.reload(SeFKResponseMessageID) == DialogResult.Yes)
                {
                    pSpec.BringToFront();
                }
                else
                {
                    // Any other reload result shows an information message asking the user to
                    // close the open specification first, and the existing window is still brought
                    // forward.
                    UserMessage.ShowInformation("Det finns redan en öppen betalspecifikation!\nDu måste stänga denna innan du kan öppna en ny.");

                    pSpec.BringToFront();
                }

            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        private void OpenSEPaymentSpecification(System.Guid requestID)
        {
            try
            {
                Refresh();


                OPUS.UI.Dental.frmPaymentSpecification pSpec = (OPUS.UI.Dental.frmPaymentSpecification)GetOpenedForm(typeof(OPUS.UI.Dental.frmPaymentSpecification));

                if (pSpec == null)
                {
                    // The requestID overload passes -1 for the two integer arguments that the
                    // other overload takes from its caller.
                    pSpec = new OPUS.UI.Dental.frmPaymentSpecification(requestID, -1, -1);

                    OpenForm(pSpec, true, false, true, false);
                }
                else if (pSpec.reload(requestID) == DialogResult.Yes)
                {
                    pSpec.BringToFront();
                }
                else
                {
                    // This overload shows the same text as a warning rather than an information
                    // message.
                    UserMessage.ShowWarning("Det finns redan en öppen betalspecifikation!\nDu måste stänga denna innan du kan öppna en ny.");

                    pSpec.BringToFront();
                }

            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        private bool CheckOpenWindow(Guid g, int id, OpusWindowType windowType)
        {
            try
            {
                Refresh();

                Form pSpec = null;
                // Only the paymentSpecification window type is looked up. Any other type leaves
                // pSpec null, so the method returns false.
                switch (windowType)
                {
                    case OpusWindowType.paymentSpecification:
                        pSpec = (OPUS.UI.Dental.frmPaymentSpecification)GetOpenedForm(typeof(OPUS.UI.Dental.frmPaymentSpecification));
                        break;
                    default:
                        break;

                }
                return pSpec != null;
            }
            catch (Exception ex)
            {
                HandleError(ex);
                // After an error the method reports true, treating the window as already open.
                return true;
            }
        }

        private void OpenFKPatient(object sender, OpusFormEventArgs e)
        {
            try
            {
                // The sender is cast to Form. A sender of another type throws
                // InvalidCastException, which is reported by HandleError.
                new OPUS.UI.Dental.UISeTVR2008().OpenFKPatientActor((Form)sender, e.PatientID);

            }
            catch (Exception ex)
            {
                HandleError(ex);
            }

        }

        #endregion  //FK PaymentSpecification

        #endregion

        #region Social 2008 Implications
        #region AlveniaPatientStatus
        private void OpenAlveniaPatientStatus()
        {
            try
            {
                // The status form opens only for an active patient with a positive actor ID. No
                // search is offered; a warning is shown instead.
                if (OpusGlobal.Instance().ActiveCustomer.ActorID > 0 && OpusGlobal.Instance().ActiveCustomer.ActorType == ActorType.Patient)
                {

                        OPUS.Original.frm_StatusAjour frm = new OPUS.Original.frm_StatusAjour();

                        // This is the only call here that uses the two-argument OpenForm overload.
                        OpenForm(frm, true, false);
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
        #endregion //AlveniaPatientStatus
        #endregion  //Social 2008 Implications
        #region Debt collection
        // Called by class by delegate call
        private void OpenPrintoutLabels()
        {
            try
            {
                Refresh();
                // The labels form is requested only when a patient customer is selected.
                if (_objGlobal.CheckIfCustomerIsSelected(ActorType.Patient))
                {
                    // A null form from the service object skips the open without a message.
                    Form frm = ClassicServiceObject.GetPrintoutLabelsForm();

                    if (frm != null)
                    {
                        OpenForm(frm, false, false, true, false);
                    }
                }



            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        } // OpenPrintoutLabels()
        // Called by class by delegate call
        private void OpenReportTexts()
        {
            try
            {
                Refresh();

                // The report texts form is requested with 0 as its argument and opened only when
                // it is not null.
                Form frm = ClassicServiceObject.GetReportTextsForm(0);

                if (frm != null)
                {
                    OpenForm(frm, false, false, true, false);
                }
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        } // OpenReportTexts()

        #endregion

    }
}
