/*
 * Holds the main form's timer handlers, the routines that rebuild or extend each business's
 * accounts, and the path that carries commands from Elderix into the form. A command enters
 * through ElderixExecuteCommand, which moves onto the UI thread. V8RunCommand then sorts the
 * command into logout, mirror or ordinary, validates it through ElderixBridge, and selects the
 * customer, business and employee. For ordinary commands only, ElderixRunFunction opens the
 * matching window and usually minimizes the form again. The handlers for the belsavel, smart-card
 * and lock-check timers each stop their timer, do their work and restart it. The account routines
 * each walk the Business rows of _objGlobal.DSControlFiller.
 */
using System;
using System.Collections.Generic;
using System.Windows.Forms;
using System.Drawing.Printing;
using System.Data;
using OPUS.UI.General;
using OPUS.BusinessLogic.EventArg.OpenView;
using OPUS.BusinessLogic.Coordinators;
using OPUS.BusinessLogic.Enums;
using OPUS.BusinessLogic.Controllers;
using OpusArrivalRegister;
using OPUS.DataAccess.Main;
using OPUS.Data.Main;
using OPUS.DataAccess;
using System.Timers;
using Ionic.Zip;
using log4net;
using OPUS.Original;
using System.Diagnostics;
using OPUS.Global;
using Infragistics.Shared;
using Rallavik.SFM;
using Rallavik.EPrescription.Finnish;
using System.Runtime.InteropServices;
using System.Data.SqlClient;
using System.Reflection;
using System.Xml.Serialization;
using OPUS.BusinessLogic;
using PatientDataSelection = OPUS.Data.Main.PatientDataSelection;
using OPUS.UI.Main;
using OPUS.UI.Main.Helper;
using System.Net.Http;
using Newtonsoft.Json;

namespace OPUS.Main
{
    public sealed partial class frmOPUS : frmBase
    {














        private void mnuNhnforkeregSettings_Click(object sender, EventArgs e)
        {
        }


        /// <summary>
        /// Links each licensed employee to a permission user by e-prescription user name. For every
        /// match it raises RaiseEprescriptionNorwayUserInfoChanged with the user ID and the
        /// employee's ActorID. The setting at the end is saved once, and only when at least one
        /// match was found.
        /// </summary>
        private void EprescriptionNorwayUpdateEmployeeInfoInFM()
        {
            // Both lookups are fetched once, before the loop, so each row is matched against the
            // same user list.
            LicenseDS licenseDataSet = OpusGlobal.Instance().MainWebService.GetLicenseProfileDataSet();
            DataTable userDataTable = OpusGlobal.Instance().MainWebService.GetPermissionUserList().Tables["User"];
            var employeeController = new EmployeeController();
            bool wasSnomedSent = false;

            // Update EmployeeInt.EmployeeID and EmployeeInt.UserID
            foreach (LicenseDS.EmployeeIntRow row in licenseDataSet.EmployeeInt)
            {

                // The employee row is looked up by the EmployeeOPUSID of the licence row, and only
                // its first row is read.
                DataSet employeeDataSet = employeeController.GetEmployeeByEmployeeLicenseID((int)row["EmployeeOPUSID"]);
                object userName = employeeDataSet.Tables[0].Rows[0]["EPrescriptionUserName"];
                // DataTable.Select takes a filter expression, so single quotes in the name are
                // doubled to keep the literal intact. For example, a name O'Neil becomes the
                // filter UserName = 'O''Neil'.
                DataRow[] matchingRows = userDataTable.Select("UserName = '" + userName.ToString().Replace("'", "''") + "'");
                // A user name with no matching user is skipped, and nothing is raised for that
                // row.
                if (matchingRows.Length>0)
                {
                    int employeeID = (int)employeeDataSet.Tables[0].Rows[0]["ActorID"];
                    int userID = (int)matchingRows[0]["UserID"];
                    RaiseEprescriptionNorwayUserInfoChanged(userID, employeeID);
                    wasSnomedSent = true;
                };
            }

            // This is reached only after the loop has seen at least one match, so a run with no
            // matches leaves the setting unchanged.
            if (wasSnomedSent) { new OpusSetting(false).SaveSetting(9000, 35, false); }
        }


        /// <summary>
        /// For auto closing the opus main form after eco export.
        /// </summary>
        public void CloseOpusAfterEcoExport()
        {
            // Close must run on the thread that created the form. A call from another thread is
            // re-posted through Invoke, which waits for the re-entered call and then returns here.
            if (this.InvokeRequired)
            {
                this.Invoke((MethodInvoker)delegate { CloseOpusAfterEcoExport(); });
                return;
            }

            Close();
        }

        /// <summary>
        /// For auto closing the opus main form after autoreading.
        /// </summary>
        public void CloseOpusAfterAutoRead()
        {
            // Like CloseOpusAfterEcoExport, a call from a background thread is marshalled onto the
            // UI thread before Close runs.
            if (this.InvokeRequired)
            {
                this.Invoke((MethodInvoker)delegate { CloseOpusAfterAutoRead(); });
                return;
            }

            Close();
        }



        #region v8 hybrid
        /// <summary>
        /// Shows the Opus window.
        /// </summary>
        private void ElderixShowOpusWindow()
        {
            // To make sure Opus window gets focus, a minimize and a show is called.
            TopMost = true;

            // Minimizing first and then maximizing forces a real state change even when the window
            // was already maximized. That change, together with TopMost, brings the form to the
            // front.
            if (WindowState != FormWindowState.Minimized)
            {
                WindowState = FormWindowState.Minimized;
            }

            Show();

            WindowState = FormWindowState.Maximized;

            // TopMost is cleared again so the form does not stay above other windows after it has
            // come forward.
            TopMost = false;
        }

        /// <summary>
        /// Minimizes the Opus window to the task bar.
        /// </summary>
        public void ElderixMinimizeToTaskBar()
        {
            // This is called at the end of most ElderixRunFunction branches and may also be called
            // from other threads, so it re-enters itself on the UI thread.
            if (InvokeRequired)
            {
                Invoke((MethodInvoker)delegate { ElderixMinimizeToTaskBar(); });
                return;
            }

            WindowState = FormWindowState.Minimized;
        }

        /// <summary>
        /// Checks if the Opus window can get focus.
        /// </summary>
        /// <param name="mirrorRequest">True if the request is a mirror function.</param>
        /// <returns>True if the Opus window can get focus. False otherwise.</returns>
        private bool ElderixCanGetFocus(bool mirrorRequest)
        {
            // CanFocus is false while another window such as a modal dialog blocks the form. In
            // that case the command is refused.
            if (!CanFocus)
            {
                // The flag stays true only while the warning box is open. A second command that
                // reaches this method during that time finds it set and gets no second warning.
                if (!_elderixCommandWarningDisplayed)
                {
                    // Mirror requests are refused without any message, because they only sync
                    // selection and never bring the form forward.
                    if (!mirrorRequest)
                    {
                        _elderixCommandWarningDisplayed = true;
                        UserMessage.ShowWarning(Form.ActiveForm, Properties.Resources.frmOpus_ElderixOpusHasOpenedWindow);
                        _elderixCommandWarningDisplayed = false;
                    }
                }

                return false;
            }

            return true;
        }

        /// <summary>
        /// Checks if the command contains a logout request.
        /// </summary>
        /// <param name="command">The command.</param>
        /// <returns>True if the command contains a logout request. False otherwise.</returns>
        private bool ElderixLogoutRequest(string command)
        {
            // The match ignores case and may fall anywhere in the command. For example,
            // "...&Function=Logout&..." is treated as a logout.
            return command.ToLower().Contains("function=logout");
        }

        /// <summary>
        /// Checks if the command contains a mirror request.
        /// </summary>
        /// <param name="command">The command.</param>
        /// <returns>True if the command contains a mirror request. False otherwise.</returns>
        private bool ElderixMirrorRequest(string command)
        {
            // A command counts as a mirror request when it contains either the mirror-customer or
            // the mirror-provider marker.
            return ElderixMirrorCustomerRequest(command) || ElderixMirrorProviderRequest(command);
        }

        /// <summary>
        /// Checks if the command contains a mirror customer request.
        /// </summary>
        /// <param name="command">The command.</param>
        /// <returns>True if the command contains a mirror customer request. False otherwise.</returns>
        private bool ElderixMirrorCustomerRequest(string command)
        {
            // Lower-cased substring test, so "FUNCTION=MirrorCustomer" also matches.
            return command.ToLower().Contains("function=mirrorcustomer");
        }

        /// <summary>
        /// Checks if the command contains a mirror provider request.
        /// </summary>
        /// <param name="command">The command.</param>
        /// <returns>True if the command contains a mirror provider request. False otherwise.</returns>
        private bool ElderixMirrorProviderRequest(string command)
        {
            // Lower-cased substring test. ElderixSelectPatientBusinessEmployee uses it to limit
            // the command to business and employee selection.
            return command.ToLower().Contains("function=mirrorprovider");
        }








        #endregion




        private void ModifyInvoiceButtonForOptin()
        {
            // Passes the active business's ActorID, the active customer's ActorType, the invoice
            // button and its resource text to OptinHelper, which sets up the button from them.
            new OptinHelper().SetInvoiceButton(_objGlobal.ActiveBusiness.ActorID, _objGlobal.ActiveCustomer.ActorType, _cmdInvoice, Properties.Resources.OPUS_cmdInvoice_Text);
        }


        /// <summary>
        /// Closes the Journal form if open.
        /// </summary>
        private void V8CloseJournal()
        {
            // GetOpenedForm yields null when no Journal is open, and in that case nothing is
            // closed.
            Journal journal = (Journal)this.GetOpenedForm(typeof(Journal));
            if (journal != null)
            {
                journal.Close();
            }
        }

        private void MenuListOfPriceLists_Click(object sender, EventArgs e)
        {
            // The menu item and the Elderix "SortPricelists" function share OpenSortPricelists.
            OpenSortPricelists();
        }

        private void OpenSortPricelists()
        {
            // The request goes as a price-list model message on the Main queue. All forms are then
            // refreshed.
            MessageBroker.Instance().PostMessage(this, new OpenBookingModelAndPreblockListEventArgs(ModelListType.PriceList), MessageQueues.Main);
            RefreshAllForms();
        }

        private void mnuSNOMED_Click(object sender, EventArgs e)
        {
            OpenFrmSnomedToothHealthStatus();
        }

        private void BelsavelAutoReadTimerEventProcessor(object myObject, EventArgs myEventArgs)
        {
            // The timer is stopped before the work and started after it, so the next interval
            // counts from when this handler finishes.
            _belsavelAutoReadTimer.Stop();

            OpusCountry country = OpusGlobal.Instance().App.Country;
            // Auto reading runs only for Denmark and Sweden. Other countries just re-arm the
            // timer.
            if (country == OpusCountry.Denmark || country == OpusCountry.Sweden)
            {
                GeneralAutoReading();
            }

            // 1000 × 60 × 60 = 3,600,000 ms, so after the first tick the timer fires hourly
            // whatever interval it started with.
            _belsavelAutoReadTimer.Interval = 1000 * 60 * 60;
            _belsavelAutoReadTimer.Start();
        }

        private void SmartCardTimerEventProcessor(object myObject, EventArgs myEventArgs)
        {
            // The timer is stopped while the card check and a possible logout run, then restarted
            // at the end.
            _checkSmartCardTimer.Stop();

            // The interval becomes 60,000 ms (one minute) for every later tick.
            _checkSmartCardTimer.Interval = 1000 * 60;

            // The check applies only after a PKI login, which leaves LastPKIUsername set, and only
            // when the card manager reports the card removed.
            if (!String.IsNullOrWhiteSpace(OPUS.UI.Main.frmLogin.LastPKIUsername) && PKILogin.GetManager().IsCardPulledOut())
            {
                // The user name is cleared first, so a later tick does not act on the same removed
                // card again.
                OPUS.UI.Main.frmLogin.LastPKIUsername = "";
                // A logout is not attempted while a modal dialog is open. The user is told that
                // the open window prevents the automatic logout.
                if (HasModalWindow())
                {
                    UserMessage.ShowInformation(Properties.Resources.frmOpus_MsgOpenedWindowsPreventsAutoLogout);
                }
                else
                {
                    // Logout touches the form, so it is run on the UI thread when the timer event
                    // arrives on another thread.
                    if (InvokeRequired)
                    {
                        Invoke((MethodInvoker)delegate { Logout(true, true, false); });
                    }
                    else
                    {
                        Logout(true, true, false);
                    }
                }
            }


            _checkSmartCardTimer.Start();
        }

        /// <summary>
        /// Check to see if there is an additional modal window open.
        /// </summary>
        /// <returns></returns>
        private bool HasModalWindow()
        {
            // Scans every open form. The main form and frmOpusStart are ignored even if modal, so
            // only other dialogs count.
            foreach (Form frm in Application.OpenForms)
            {
                if (frm.Modal)
                {
                    if (!(frm is frmOPUS) && !(frm is frmOpusStart))
                    {
                        // frmOPUS is always open but is not modal
                        return true;
                    }
                }
            }
            return false;
        }

        /// <summary>
        /// Check if the application is locked.
        /// </summary>
        private void LockCheckTimerEventProcessor(object myObject, EventArgs myEventArgs)
        {
            // The timer is paused during the check and restarted at the end.
            _lockCheckTimer.Stop();
            // Process.Responding reports whether the process's main window is processing messages.
            // Each unresponsive tick adds one to _lockCount, and any responsive tick resets it to
            // 0.
            if (!System.Diagnostics.Process.GetCurrentProcess().Responding)
            {
                _lockCount++;
            }
            else
            {
                _lockCount = 0;
            }
            // It takes four unresponsive ticks in a row (count 4 > 3) to call EprescriptionClose.
            // The count then starts again from 0.
            if (_lockCount > 3)
            {
                _lockCount = 0;
                EprescriptionClose();
            }
            _lockCheckTimer.Start();
        }

        private int GetAutoReadingInterval(OpusSetting opusSetting)
        {
            // The stored setting is multiplied by 60 × 60 × 1000 = 3,600,000 to give milliseconds.
            // For example, a stored 2 gives 7,200,000 ms.
            return ((int)opusSetting.GetSetting((int)Categories.ReaderOpusMail, (byte)ReaderOpusMail.AutoReadTimerIntervalIn10H)) * 60 * 60 * 1000;
        }

        private void ElderixDisableCustomerChangeInV7()
        {
            // Writes the string "True" to the general setting for changing the patient in journal
            // accounts, unless OpusGlobal reports customer change as already disabled for Elderix.
            if (!OpusGlobal.Instance().IsCustomerChangeDisabledInElderix())
            {
                OpusSetting opusSetting = new OpusSetting(false);
                opusSetting.SaveSetting((int)Categories.GeneralSetup, (byte)GeneralSetup.EnableChangePatientInJournalAccounts, "True");
            }
        }

        /// <summary>
        /// Selects the business and employee in V7. Will also fill the respective dropdown.
        /// </summary>
        /// <param name="businessId">The business to activate in V7.</param>
        /// <param name="employeeId">The employee to activate in V7.</param>
        private void ElderixSelectBusinessEmployee(int businessId, int employeeId)
        {
            // The business list is filled before a business is selected in it. The employee list
            // is then filled for that business before the active employee changes, so the employee
            // is picked within the right business.
            FillBusinessSelector();
            SetBusinessSelector(businessId, false, false);

            FillEmployeeSelector(businessId, false, false);
            _objGlobal.ChangeActiveEmployee(this, employeeId, businessId, false);
        }

        /// <summary>
        /// Selects the customer in V7 if one is present. Also select business and employee.
        /// </summary>
        /// <param name="customerId">The customer to activate in V7. Can be 0.</param>
        /// <param name="businessId">The business to activate in V7.</param>
        /// <param name="employeeId">The employee to activate in V7.</param>
        /// <param name="command">The command from v8.</param>
        private void ElderixSelectPatientBusinessEmployee(int customerId, int businessId, int employeeId, string command)
        {
            // Mirror Provider is only allowed to care about businesses and employees and nothing else.
            if (ElderixMirrorProviderRequest(command))
            {
                ElderixSelectBusinessEmployee(businessId, employeeId);

                return;
            }

            // A customerId of 0 means no customer was sent, and the active customer is left as it
            // is.
            if (customerId != 0)
            {
                // For a mirror-customer request, an open Journal is closed before the active
                // customer changes.
                if (ElderixMirrorCustomerRequest(command))
                {
                    V8CloseJournal();
                }

                // The business and employee are set after the customer, so they end up as the
                // command asked even if changing the customer changed them.
                _objGlobal.ChangeActiveCustomer(this, customerId, true, false, true);
            }

            ElderixSelectBusinessEmployee(businessId, employeeId);
        }

        private void menuAutomaticEntryOfPayments_DropDownOpening(object sender, EventArgs e)
        {
            // Sweden shows two payment menu items and Denmark three. For other countries no Show
            // call runs, and the menu opens as it is.
            if (OpusGlobal.Instance().App.Country == OpusCountry.Sweden)
            {
                ShowMenuPayzmart();
                ShowMenuRivr();
            }
            else if (OpusGlobal.Instance().App.Country == OpusCountry.Denmark)
            {
                ShowMenuCredicare();
                ShowMenuSveaFinans();
                ShowMenuPayEx();
            }
        }

        private void CredicareTimerEventProcessor()
        {
            // A new controller is used for each run. The credit handler is attached only for the
            // CredicareAutoExport call, and any exception from the run is caught here and not
            // passed on.
            try
            {
                CredicareController controller = new CredicareController();
                controller.CreditFeesForCredicare += CredicareController_CreditFeesForCredicare;
                controller.CredicareAutoExport(_objGlobal.ActiveUser.UserID);
                controller.CreditFeesForCredicare -= CredicareController_CreditFeesForCredicare;
            }
            catch
            {

            }
        }

        private void CredicareController_CreditFeesForCredicare(object sender, OPUS.BusinessLogic.EventArg.CreditFeesForCredicareEventArgs e)
        {
            // Each journal that the export reports is credited through JOURNAL1.
            JOURNAL1.CreditFeesForCredicare(e.JournalID);
        }


        private void mnuReprintReconciliation_Click(object sender, EventArgs e)
        {
            // Errors from opening the reprint window go to HandleError instead of escaping the
            // click handler.
            try
            {
                OpenReprintReconciliation();
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        /// <summary>
        /// Rebuilds the standard accounts for every business that has an active licence and is not
        /// in the list returned by GetBusinessesWithLicence. When onlyUpdate is true, the old
        /// accounts are kept and CreateAccountsAccordingToStandard runs on top of them.
        /// </summary>
        private void UpdateAccountsToNorwegianStandard(bool onlyUpdate = false)
        {
            var externalServiceFetcher = new ExternalServiceFetcher();
            List<int> businessesWithS2000 = externalServiceFetcher
                .GetBusinessesWithLicence(Entity.ExternalServiceLicense.GetHashCode());

            foreach (DSControlFiller.BusinessRow businessRow in _objGlobal.DSControlFiller.Business)
            {
                DataRow businessDataRow = businessRow;
                int businessId = (int)businessDataRow["ActorID"];
                int businessLicenseId = (int)businessDataRow["BusinessLicenseId"];
                bool licensePresence = (bool)businessDataRow["ActiveLicense"];
                // IndexOf returns -1 when the business is absent, so this is true only for
                // businesses found in the list.
                bool isBusinessWithS2000License = ! (businessesWithS2000.IndexOf(businessId) == -1);

                if (licensePresence && ! isBusinessWithS2000License)
                {
                    if (!onlyUpdate)
                    {
                        _objGlobal.MainWebService.DeleteAccountsForBusiness(businessLicenseId);
                    }
                    new frmCfgAccLink().CreateAccountsAccordingToStandard(businessLicenseId);

                }
            }
        }

        private void UpdateAccountsNorwayAddHonRedGrpG()
        {
            // Adds the account by ActorID and BusinessLicenseID for each business row whose
            // ActiveLicense is true. Rows without an active licence are skipped.
            foreach (DSControlFiller.BusinessRow businessRow in _objGlobal.DSControlFiller.Business)
            {
                var businessDataRow = (DataRow)businessRow;
                var businessId = (int)businessDataRow["ActorID"];
                var businessLicenseId = (int)businessDataRow["BusinessLicenseID"];

                if ((bool)businessDataRow["ActiveLicense"])
                {
                    BusinessLogic.Facade.Economy.AddHonRedGrpGAccount(businessId, businessLicenseId);
                }
            }
        }

        private void UpdateAccountsToBellaren()
        {
            // Only businesses that are both in the licence list and have the business-level
            // EkonomiWasSetup setting true get their accounts deleted and rebuilt.
            OpusSetting opusSetting = new OpusSetting(false);
            var externalServiceFetcher = new ExternalServiceFetcher();
            List<int> businessesWithBellaren = externalServiceFetcher
                .GetBusinessesWithLicence(Entity.ExternalServiceLicense.GetHashCode());

            foreach (DSControlFiller.BusinessRow businessRow in _objGlobal.DSControlFiller.Business)
            {
                int businessId = (int)((DataRow)businessRow)["ActorID"];
                bool isBusinessWithBellarenLicense = ! (businessesWithBellaren.IndexOf(businessId) == -1);
                bool bellarenAccountSettingUpdated = (bool)opusSetting.GetSetting(
                    (int)Categories.Economic,
                    (byte)EconomicSetup.EkonomiWasSetup,
                    businessId,
                    SettingType.Business);

                if (isBusinessWithBellarenLicense && bellarenAccountSettingUpdated)
                {
                    int businessLicenseId = (int)((DataRow)businessRow)["BusinessLicenseId"];
                    _objGlobal.MainWebService.DeleteAccountsForBusiness(businessLicenseId);
                    new frmCfgAccLink().CreateAccountsAccordingToStandard(businessLicenseId);
                    // The setting is written back as "False" after the rebuild, so the next call
                    // skips this business unless the setting is set true again.
                    opusSetting.SaveSetting((int)Categories.Economic, (byte)EconomicSetup.EkonomiWasSetup, businessId, SettingType.Business, "False");
                }
            }
        }

        private void ElderixBrowserRefresh(string title)
        {
            // The title passed in is the decrypted value from ValidateCommand. The payment and
            // invoicing branches of ElderixRunFunction call this after opening their window.
            new OPUS.UI.Main.ElderixBrowserRefresh().Refresh(title);
        }

        private void mnuReconciliation_Click(object sender, EventArgs e)
        {
            // Errors from opening the reconciliation go to HandleError instead of escaping the
            // click handler.
            try
            {
                OpenReconciliation();
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        private void V8RunCommand(string command)
        {
            // A null or empty command is dropped before anything changes on the form.
            if (string.IsNullOrEmpty(command))
            {
                return;
            }

            // Mirror requests only sync the selected customer, business or employee. They never
            // bring the form forward or run a function.
            bool mirrorRequest = ElderixMirrorRequest(command);

            if (!mirrorRequest)
            {
                ElderixShowOpusWindow();
            }

            // Logout is handled before the focus check, so it is carried out even while a modal
            // window keeps the form from getting focus. _elderixPerformingLogout keeps a repeated
            // logout command from starting a second logout.
            if (ElderixLogoutRequest(command))
            {
                if (!_elderixPerformingLogout)
                {
                    PerformLogout();
                }

                return;
            }

            // When another window blocks focus, the command stops here and nothing is selected or
            // opened.
            if (!ElderixCanGetFocus(mirrorRequest))
            {
                return;
            }

            // These initial values are replaced by the out arguments of ValidateCommand.
            int customerId = 0;
            int businessId = 0;
            int employeeId = 0;
            string function = string.Empty;
            List<int> ids = new List<int>();
            List<Guid> guids = new List<Guid>();
            string parameters = string.Empty;
            string functionEncrypted = string.Empty;
            string functionEncryptedMirror = string.Empty;
            string functionDecrypted = string.Empty;

            // ValidateCommand breaks the command into IDs, the function name, the ID and GUID
            // lists, the parameters and the decrypted title. A false result drops the command
            // without any message.
            bool valid = new ElderixBridge().ValidateCommand(command, out customerId, out businessId, out employeeId, out function, out ids, out parameters, out guids, out functionEncrypted, out functionEncryptedMirror, out functionDecrypted);

            if (!valid)
            {
                return;
            }

            // This runs on every valid command. It writes EnableChangePatientInJournalAccounts as
            // "True" whenever IsCustomerChangeDisabledInElderix returns false.
            ElderixDisableCustomerChangeInV7();

            // Selection happens for mirror and ordinary commands alike, so the opened window sees
            // the customer, business and employee named by the command.
            ElderixSelectPatientBusinessEmployee(customerId, businessId, employeeId, command);

            if (!mirrorRequest)
            {
                // functionDecrypted is passed as the title, which only the payment and invoicing
                // branches use for the browser refresh.
                ElderixRunFunction(function, ids, parameters, guids, functionDecrypted);
            }
        }


        /// <summary>
        /// Runs the Elderix function.
        /// </summary>
        /// <param name="function">The function to run.</param>
        /// <param name="ids">List of ids to be used.</param>
        /// <param name="parameters">Parameters to be used like the deprecated access token.</param>
        /// <param name="guids">List of Guids to be used.</param>
        /// <param name="title">Decrypted value of the title in case of browser communication document.</param>
        private void ElderixRunFunction(string function, List<int> ids, string parameters, List<Guid> guids, string title)
        {
            // The checks run top to bottom and the first match returns. Entries guarded by
            // ids.Count == 1 or guids.Count == 1 fall through to later checks when the count
            // differs. Most branches minimize the form again after opening a window. Branches that
            // pass true to their Open call return without minimizing.
            ElderixBridge elderixBridge = new ElderixBridge();

            if (elderixBridge.IsFunctionFound(function, "AboutOpusDental"))
            {
                OpenAbout();
                ElderixMinimizeToTaskBar();
                return;
            }

            if (elderixBridge.IsFunctionFound(function, "AccountingSoftware"))
            {
                OpenSetupWorkstationAccountingLink();
                ElderixMinimizeToTaskBar();
                return;
            }

            if (elderixBridge.IsFunctionFound(function, "ActivityEventLog"))
            {
                OpenReportsAuditing();
                ElderixMinimizeToTaskBar();
                return;
            }

            if (elderixBridge.IsFunctionFound(function, "ActivityLogging"))
            {
                OpenSetupAllAuditing();
                ElderixMinimizeToTaskBar();
                return;
            }

            if (elderixBridge.IsFunctionFound(function, "Appointments"))
            {
                OpenAppointments();
                ElderixMinimizeToTaskBar();
                return;
            }

            if (elderixBridge.IsFunctionFound(function, "AppointmentBookTexts"))
            {
                OpenAppointmentBookTexts();
                ElderixMinimizeToTaskBar();
                return;
            }

            // Unlike most branches, this one passes true to its Open call and returns without
            // minimizing the form.
            if (elderixBridge.IsFunctionFound(function, "AppointmentStatistics"))
            {
                OpenAppointmentStatistics(true);
                return;
            }

            if (elderixBridge.IsFunctionFound(function, "AuthorizationAssignment"))
            {
                OpenAuthorizationAssignment();
                ElderixMinimizeToTaskBar();
                return;
            }

            if (elderixBridge.IsFunctionFound(function, "CardPayment"))
            {
                // The card, cash and invoicing branches also refresh the browser using the
                // decrypted title.
                OpenCard();
                ElderixMinimizeToTaskBar();
                ElderixBrowserRefresh(title);
                return;
            }

            if (elderixBridge.IsFunctionFound(function, "CashPayment"))
            {
                OpenCash();
                ElderixMinimizeToTaskBar();
                ElderixBrowserRefresh(title);
                return;
            }

            if (elderixBridge.IsFunctionFound(function, "CheckoutDiary"))
            {
                // checkout diary
                OpenOpusEconomy(true);
                return;
            }

            if (elderixBridge.IsFunctionFound(function, "CompanyInformation"))
            {
                OpenActiveCompanyInfo();
                ElderixMinimizeToTaskBar();
                return;
            }

            // Needs exactly one ID, which becomes the communication document to open. With any
            // other count the check fails and later checks run.
            if (elderixBridge.IsFunctionFound(function, "CommunicationDocument") && ids.Count == 1)
            {
                OpenDentalRecordElderix(false, ElderixJournalFunction.CommunicationDocument, ids[0], Guid.Empty, -1);
                return;
            }

            // Needs exactly one GUID, which is passed as the template to open.
            if (elderixBridge.IsFunctionFound(function, "CommunicationTemplate") && guids.Count == 1)
            {
                OpenDentalRecordElderix(false, ElderixJournalFunction.CommunicationTemplate, -1, guids[0], -1);
                return;
            }

            // This branch and ExternalRemitanceResponse go through OpenDentalRecord, while the
            // other journal functions go through OpenDentalRecordElderix.
            if (elderixBridge.IsFunctionFound(function, "CommunicationTemplates"))
            {
                OpenDentalRecord(false, ElderixJournalFunction.CommunicationTemplates, -1, Guid.Empty, -1);
                return;
            }

            if (elderixBridge.IsFunctionFound(function, "CommunicationTemplatesEdit"))
            {
                OpenDentalRecordElderix(false, ElderixJournalFunction.CommunicationTemplatesEdit, -1, Guid.Empty, -1);
                return;
            }

            if (elderixBridge.IsFunctionFound(function, "CountyStatistics") && ids.Count == 1)
            {
                // The single ID is passed on as text.
                OpenTVR2008List(new OpenTVR008ListEventArgs(true, ids[0].ToString(), true));
                return;
            }

            if (elderixBridge.IsFunctionFound(function, "DentalRecordStatistics"))
            {
                OpenDRStatistic(true);
                return;
            }

            if (elderixBridge.IsFunctionFound(function, "DentalJournalPrintout"))
            {
                OpenDentalRecordElderix(false, ElderixJournalFunction.DentalJournalPrintout, -1, Guid.Empty, -1);
                return;
            }

            if (elderixBridge.IsFunctionFound(function, "DeviationStatistics"))
            {
                OpenDeviationStatistics();
                ElderixMinimizeToTaskBar();
                return;
            }

            if (elderixBridge.IsFunctionFound(function, "EconomicAppBookStatistics"))
            {
                OpenEconomickSchedularStatisticsFromElderix();
                return;
            }

            if (elderixBridge.IsFunctionFound(function, "EditTemplates"))
            {
                OpenEditTemplates();
                ElderixMinimizeToTaskBar();
                return;
            }

            if (elderixBridge.IsFunctionFound(function, "EmailHistory"))
            {
                OpenEmailHistory(true);
                return;
            }

            if (elderixBridge.IsFunctionFound(function, "Epicrisis") && ids.Count == 1)
            {
                OpenDentalRecordElderix(false, ElderixJournalFunction.Epicrisis, ids[0], Guid.Empty, -1);
                return;
            }

            if (elderixBridge.IsFunctionFound(function, "EpicrisisEndodontics"))
            {
                OpenDentalRecordElderix(false, ElderixJournalFunction.EpicrisisEndodontics, -1, Guid.Empty, -1);
                return;
            }

            if (elderixBridge.IsFunctionFound(function, "EpicrisisGeneral"))
            {
                OpenDentalRecordElderix(false, ElderixJournalFunction.EpicrisisGeneral, -1, Guid.Empty, -1);
                return;
            }

            if (elderixBridge.IsFunctionFound(function, "EpicrisisParodBarGraph"))
            {
                OpenDentalRecordElderix(false, ElderixJournalFunction.EpicrisisParodBarGraph, -1, Guid.Empty, -1);
                return;
            }

            if (elderixBridge.IsFunctionFound(function, "EpicrisisParodVisibleTeeth"))
            {
                OpenDentalRecordElderix(false, ElderixJournalFunction.EpicrisisParodVisibleTeeth, -1, Guid.Empty, -1);
                return;
            }

            if (elderixBridge.IsFunctionFound(function, "EpicrisisReceived") && ids.Count == 1)
            {
                OpenDentalRecordElderix(false, ElderixJournalFunction.EpicrisisReceived, ids[0], Guid.Empty, -1);
                return;
            }

            if (elderixBridge.IsFunctionFound(function, "EpicrisisSurgery"))
            {
                OpenDentalRecordElderix(false, ElderixJournalFunction.EpicrisisSurgery, -1, Guid.Empty, -1);
                return;
            }

            if (elderixBridge.IsFunctionFound(function, "EpicrisisTrauma"))
            {
                OpenDentalRecordElderix(false, ElderixJournalFunction.EpicrisisTrauma, -1, Guid.Empty, -1);
                return;
            }

            if (elderixBridge.IsFunctionFound(function, "Epidemiology"))
            {
                OpenDentalRecordElderix(false, ElderixJournalFunction.Epidemiology, -1, Guid.Empty, -1);
                return;
            }

            if (elderixBridge.IsFunctionFound(function, "EPrescriptionNew"))
            {
                OpenEprescriptionCreateNew();
                ElderixMinimizeToTaskBar();
                return;
            }

            if (elderixBridge.IsFunctionFound(function, "EPrescriptionHistory"))
            {
                OpenEPrescriptionHistory();
                ElderixMinimizeToTaskBar();
                return;
            }

            if (elderixBridge.IsFunctionFound(function, "ExaminationAndTreatmentRecommendations"))
            {
                // diagnose coding exam/treat
                OpenDentalRecordElderix(false, ElderixJournalFunction.ExaminationAndTreatmentRecommendations, -1, Guid.Empty, -1);
                return;
            }

            if (elderixBridge.IsFunctionFound(function, "ExportArchiveQuery"))
            {
                OpenArchiveList(false, true);
                return;
            }

            if (elderixBridge.IsFunctionFound(function, "ExportDentiGroup"))
            {
                OpenToolsExportDentiGroup();
                ElderixMinimizeToTaskBar();
                return;
            }

            if (elderixBridge.IsFunctionFound(function, "ExportedInvoiceHistory"))
            {
                // Export Invoice history wizard
                OpenInvoicePayment(function, null, parameters);
                return;
            }

            if (elderixBridge.IsFunctionFound(function, "ExportPatient"))
            {
                OpenToolsExportPatOpus();
                ElderixMinimizeToTaskBar();
                return;
            }

            if (elderixBridge.IsFunctionFound(function, "ExtendedPatientCategories"))
            {
                OpenPatientCategories();
                ElderixMinimizeToTaskBar();
                return;
            }

            if (elderixBridge.IsFunctionFound(function, "ExternalRemitanceResponse"))
            {
                OpenDentalRecord(false, ElderixJournalFunction.ExternalRemitanceResponse, -1, Guid.Empty, -1);
                return;
            }

            if (elderixBridge.IsFunctionFound(function, "ExternalService"))
            {
                OpenExternalService();
                ElderixMinimizeToTaskBar();
                return;
            }

            if (elderixBridge.IsFunctionFound(function, "GetReferal") && ids.Count == 1)
            {
                OpenDentalRecordElderix(false, ElderixJournalFunction.GetReferal, ids[0], Guid.Empty, -1);
                return;
            }

            if (elderixBridge.IsFunctionFound(function, "ImportPatient"))
            {
                OpenToolsImportPatOpus();
                ElderixMinimizeToTaskBar();
                return;
            }

            if (elderixBridge.IsFunctionFound(function, "Invoicing"))
            {
                OpenInvoice(false);
                ElderixMinimizeToTaskBar();
                ElderixBrowserRefresh(title);
                return;
            }

            if (elderixBridge.IsFunctionFound(function, "MaterialRegister"))
            {
                OpenMaterials(true);
                return;
            }

            if (elderixBridge.IsFunctionFound(function, "NewDeviation"))
            {
                OpenDentalRecordElderix(false, ElderixJournalFunction.NewDeviation, -1, Guid.Empty, -1);
                return;
            }

            if (elderixBridge.IsFunctionFound(function, "NewRecallCards"))
            {
                OpenPrintRecallCards();
                ElderixMinimizeToTaskBar();
                return;
            }

            if (elderixBridge.IsFunctionFound(function, "OpenDeviation") && ids.Count == 1)
            {
                OpenDentalRecordElderix(false, ElderixJournalFunction.OpenDeviation, ids[0], Guid.Empty, -1);
                return;
            }

            if (elderixBridge.IsFunctionFound(function, "PatientLoyalty"))
            {
                OpenPatientLoyalty(true);
                return;
            }

            if (elderixBridge.IsFunctionFound(function, "PatientMedicines"))
            {
                OpenPatientMedicines();
                ElderixMinimizeToTaskBar();
                return;
            }

            if (elderixBridge.IsFunctionFound(function, "PatientStatistics"))
            {
                OpenPatientStatistics(true);
                return;
            }

            if (elderixBridge.IsFunctionFound(function, "PaymentExport"))
            {
                OpenInvoicePayment(function, ids, parameters);
                return;
            }

            if (elderixBridge.IsFunctionFound(function, "PaymentOverview"))
            {
                OpenPaymentSurvey(true);
                return;
            }

            if (elderixBridge.IsFunctionFound(function, "PaymentPlan"))
            {
                OpenInvoicePayment(function, ids, parameters);
                return;
            }

            if (elderixBridge.IsFunctionFound(function, "PaymentReminder"))
            {
                OpenInvoicePayment(function, ids, parameters);
                return;
            }

            if (elderixBridge.IsFunctionFound(function, "PerioChart"))
            {
                // Starts the perio chart without a selected record (ID 0), while
                // PerioChartSelected passes the single ID and false as the first argument.
                clsPerio perio = new clsPerio();
                perio.StartPerio(true, 0, false, true, false, null);
                ElderixMinimizeToTaskBar();
                return;
            }

            if (elderixBridge.IsFunctionFound(function, "PerioChartNew"))
            {
                OpenDentalRecordElderix(false, ElderixJournalFunction.PerioChartNew, -1, Guid.Empty, -1);
                return;
            }

            if (elderixBridge.IsFunctionFound(function, "PerioChartSelected") && ids.Count == 1)
            {
                clsPerio perio = new clsPerio();
                perio.StartPerio(false, ids[0], false, true, false, null);
                ElderixMinimizeToTaskBar();
                return;
            }

            if (elderixBridge.IsFunctionFound(function, "PredefinedBookings"))
            {
                OpenPredefinedBookings();
                ElderixMinimizeToTaskBar();
                return;
            }

            if (elderixBridge.IsFunctionFound(function, "PredefinedMacros"))
            {
                OpenPredefinedMacros();
                ElderixMinimizeToTaskBar();
                return;
            }

            if (elderixBridge.IsFunctionFound(function, "PredefinedPreblock"))
            {
                OpenPredefinedPreblock();
                ElderixMinimizeToTaskBar();
                return;
            }

            if (elderixBridge.IsFunctionFound(function, "PredefinedRecordTexts"))
            {
                OpenRecordText(false, true);
                return;
            }

            if (elderixBridge.IsFunctionFound(function, "Pricelist"))
            {
                OpenPriceList(true);
                return;
            }

            if (elderixBridge.IsFunctionFound(function, "PersonalRecordsCollectedPrintout"))
            {
                try // open a printout window closes opus, therefore a try - catch.
                {
                    PrintPersonalDataActPrintOut();
                }
                catch { }

                ElderixMinimizeToTaskBar();
                return;
            }

            if (elderixBridge.IsFunctionFound(function, "Prescription"))
            {
                OpenPrescription();
                ElderixMinimizeToTaskBar();
                return;
            }

            if (elderixBridge.IsFunctionFound(function, "PrinterSettings"))
            {
                OpenPrinterSetup();
                ElderixMinimizeToTaskBar();
                return;
            }

            if (elderixBridge.IsFunctionFound(function, "PrintPatientLetter"))
            {
                // This branch and the two receipt-or-invoice branches that follow pass ids[0]
                // without a count test.
                OpenDentalRecordElderix(false, ElderixJournalFunction.PrintPatientLetter, ids[0], Guid.Empty, -1);
                return;
            }

            if (elderixBridge.IsFunctionFound(function, "PrintReceiptOrInvoice"))
            {
                OpenDentalRecordElderix(false, ElderixJournalFunction.PrintReceiptOrInvoice, ids[0], Guid.Empty, -1);
                return;
            }

            if (elderixBridge.IsFunctionFound(function, "PrintReceiptOrInvoiceDetailed"))
            {
                OpenDentalRecordElderix(false, ElderixJournalFunction.PrintReceiptOrInvoiceDetailed, ids[0], Guid.Empty, -1);
                return;
            }

            if (elderixBridge.IsFunctionFound(function, "ReadFile"))
            {
                OpenAutoReaderReadFile(AutoReadEnum.AutoReaderReadFile);
                ElderixMinimizeToTaskBar();
                return;
            }

            if (elderixBridge.IsFunctionFound(function, "ReaderReports"))
            {
                OpenAutoReaderReports();
                ElderixMinimizeToTaskBar();
                return;
            }

            if (elderixBridge.IsFunctionFound(function, "RecallCardsHistory"))
            {
                OpenGetBatchBookings();
                ElderixMinimizeToTaskBar();
                return;
            }

            if (elderixBridge.IsFunctionFound(function, "ReceivedReferal"))
            {
                OpenDentalRecordElderix(false, ElderixJournalFunction.ReceivedReferal, -1, Guid.Empty, -1);
                return;
            }

            if (elderixBridge.IsFunctionFound(function, "ResourceManager"))
            {
                OpenResources();
                ElderixMinimizeToTaskBar();
                return;
            }

            if (elderixBridge.IsFunctionFound(function, "RegistrationCard"))
            {
                OpenRegistrationCardActiveEmployee();
                ElderixMinimizeToTaskBar();
                return;
            }

            if (elderixBridge.IsFunctionFound(function, "ReferalsEpicrisesReport"))
            {
                OpenListEpikris();
                ElderixMinimizeToTaskBar();
                return;
            }

            if (elderixBridge.IsFunctionFound(function, "SendEmail"))
            {
                // Loads the active customer's patient data and hands it to the mail form.
                // ShowDialog blocks until the form closes, and only then is the main form
                // minimized.
                DataSet ds = OpusGlobal.Instance().MainWebService.GetPatientDynamicByID(OPUS.Data.Main.PatientDataSelection.AllDirections, OpusGlobal.Instance().ActiveCustomer.ActorID);
                frmSendMail myfrmSendMail = new OPUS.UI.Main.frmSendMail(ref ds, "Patient", "Email", -1);
                myfrmSendMail.ShowDialog();
                ElderixMinimizeToTaskBar();
                return;
            }

            if (elderixBridge.IsFunctionFound(function, "SendReferal"))
            {
                OpenDentalRecordElderix(false, ElderixJournalFunction.SendReferal, -1, Guid.Empty, -1);
                return;
            }

            if (elderixBridge.IsFunctionFound(function, "SmsInformation"))
            {
                OpenSmsInformation();
                ElderixMinimizeToTaskBar();
                return;
            }

            if (elderixBridge.IsFunctionFound(function, "SmsSettings"))
            {
                OpenSMSSetting(true);
                return;
            }

            if (elderixBridge.IsFunctionFound(function, "SortPricelists"))
            {
                OpenSortPricelists();
                ElderixMinimizeToTaskBar();
                return;
            }

            if (elderixBridge.IsFunctionFound(function, "StatisticsForCancelledOrAbsentee"))
            {
                OpenWaitingListStatistics(true);
                return;
            }

            if (elderixBridge.IsFunctionFound(function, "TurnoverOverview"))
            {
                OpenTurnoverSurvey(true);
                return;
            }

            if (elderixBridge.IsFunctionFound(function, "UnpaidReceivable"))
            {
                OpenOutstandingSurvey(true);
                return;
            }

            if (elderixBridge.IsFunctionFound(function, "WorkingScheduler"))
            {
                OpenWorkingSchedulerThisProvider(true);
                return;
            }

            if (elderixBridge.IsFunctionFound(function, "Xray"))
            {
                // diagnose coding xray
                OpenDentalRecordElderix(false, ElderixJournalFunction.Xray, -1, Guid.Empty, ids[0]);
                return;
            }

            if (elderixBridge.IsFunctionFound(function, "XrayStart"))
            {
                OpenImagingSoftware();
                ElderixMinimizeToTaskBar();
                return;
            }

            // Command not recognized
            UserMessage.ShowInformation(string.Format(OPUS.UI.Main.Properties.Resources.ElderixBridge_CommandNotSupported, function));
            ElderixMinimizeToTaskBar();
        }




        /// <summary>
        /// Executes the command from elderix.
        /// </summary>
        /// <param name="command">The command from elderix.</param>
        private void ElderixExecuteCommand(string command)
        {
            // The flag is set on whichever thread calls in, before marshalling, and again when the
            // call re-enters on the UI thread.
            _v8Hybrid = true;

            // The command runs on the UI thread because it shows, focuses and opens forms. Invoke
            // waits until V8RunCommand has finished.
            if (InvokeRequired)
            {
                Invoke((MethodInvoker)delegate { ElderixExecuteCommand(command); });
                return;
            }

            V8RunCommand(command);
        }
    }
}
