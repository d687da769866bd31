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
using OPUS.BusinessLogic;

namespace OPUS.Main
{
    public sealed partial class frmOPUS : frmBase
    {














        private void mnuNhnforkeregSettings_Click(object sender, EventArgs e)
        {
        }


        private void EprescriptionNorwayUpdateEmployeeInfoInFM()
        {
            LicenseDS licenseDataSet = OpusGlobal.Instance().MainWebService.GetLicenseProfileDataSet();
            DataTable userDataTable = OpusGlobal.Instance().MainWebService.GetPermissionUserList().Tables["User"];
            var employeeController = new EmployeeController();
            bool wasSnomedSent = false;

            // Update EmployeeInt.EmployeeID and EmployeeInt.UserID
            foreach (LicenseDS.EmployeeIntRow row in licenseDataSet.EmployeeInt)
            {

                DataSet employeeDataSet = employeeController.GetEmployeeByEmployeeLicenseID((int)row["EmployeeOPUSID"]);
                // Rows[0] assumes that every EmployeeOPUSID resolves to at least one employee row.
                // An empty result throws here.
                object userName = employeeDataSet.Tables[0].Rows[0]["EPrescriptionUserName"];
                // Single quotes are doubled so that a name containing one stays inside the Select
                // filter literal, e.g. O'Brien becomes 'O''Brien'.
                DataRow[] matchingRows = userDataTable.Select("UserName = '" + userName.ToString().Replace("'", "''") + "'");
                // When several users share the name, only the first matching row is used.
                if (matchingRows.Length>0)
                {
                    int employeeID = (int)employeeDataSet.Tables[0].Rows[0]["ActorID"];
                    int userID = (int)matchingRows[0]["UserID"];
                    RaiseEprescriptionNorwayUserInfoChanged(userID, employeeID);
                    wasSnomedSent = true;
                };
            }

            // The setting is written only when at least one employee was matched. With no match it
            // keeps its current value.
            if (wasSnomedSent) { new OpusSetting(false).SaveSetting(9000, (byte)35, false); }
        }


        /// <summary>
        /// For auto closing the opus main form after eco export.
        /// </summary>
        public void CloseOpusAfterEcoExport()
        {
            // This re-enters on the UI thread through Invoke. The return keeps Close from also
            // running on the calling thread.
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

            // The window is minimized only when it is not already, so the change to Maximized
            // below is always a move away from Minimized.
            if (WindowState != FormWindowState.Minimized)
            {
                WindowState = FormWindowState.Minimized;
            }

            Show();

            WindowState = FormWindowState.Maximized;

            // TopMost is switched off again, so the window does not stay above other applications
            // once it has come to the front.
            TopMost = false;
        }

        /// <summary>
        /// Minimizes the Opus window to the task bar.
        /// </summary>
        public void ElderixMinimizeToTaskBar()
        {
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
            // CanFocus is false while the form is hidden or disabled, which is the case while a
            // modal dialog owned by it is open.
            if (!CanFocus)
            {
                if (!_elderixCommandWarningDisplayed)
                {
                    if (!mirrorRequest)
                    {
                        // The flag is held around the blocking ShowWarning, so commands that
                        // arrive while the warning is open do not stack further warnings. Mirror
                        // requests never warn and just return false.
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
            // This is a case-insensitive substring test. "function=logout" anywhere in the command
            // counts, including inside another parameter's value.
            return command.ToLower().Contains("function=logout");
        }

        /// <summary>
        /// Checks if the command contains a mirror request.
        /// </summary>
        /// <param name="command">The command.</param>
        /// <returns>True if the command contains a mirror request. False otherwise.</returns>
        private bool ElderixMirrorRequest(string command)
        {
            return ElderixMirrorCustomerRequest(command) || ElderixMirrorProviderRequest(command);
        }

        /// <summary>
        /// Checks if the command contains a mirror customer request.
        /// </summary>
        /// <param name="command">The command.</param>
        /// <returns>True if the command contains a mirror customer request. False otherwise.</returns>
        private bool ElderixMirrorCustomerRequest(string command)
        {
            return command.ToLower().Contains("function=mirrorcustomer");
        }

        /// <summary>
        /// Checks if the command contains a mirror provider request.
        /// </summary>
        /// <param name="command">The command.</param>
        /// <returns>True if the command contains a mirror provider request. False otherwise.</returns>
        private bool ElderixMirrorProviderRequest(string command)
        {
            return command.ToLower().Contains("function=mirrorprovider");
        }








        #endregion




        private void ModifyInvoiceButtonForOptin()
        {
            // This needs both an active business and an active customer, each cast to Actor for
            // its ActorID and ActorType.
            new OptinHelper().SetInvoiceButton(((OPUS.Data.Main.Actor)_objGlobal.ActiveBusiness).ActorID, ((OPUS.Data.Main.Actor)_objGlobal.ActiveCustomer).ActorType, _cmdInvoice, Properties.Resources.OPUS_cmdInvoice_Text);
        }


        /// <summary>
        /// Closes the Journal form if open.
        /// </summary>
        private void V8CloseJournal()
        {
            Journal journal = (Journal)this.GetOpenedForm(typeof(Journal));
            if (journal != null)
            {
                journal.Close();
            }
        }

        private void MenuListOfPriceLists_Click(object sender, EventArgs e)
        {
            OpenSortPricelists();
        }

        private void OpenSortPricelists()
        {
            // The price list opens through the message broker on the Main queue, and then all
            // forms are refreshed.
            MessageBroker.Instance().PostMessage(this, new OpenBookingModelAndPreblockListEventArgs(ModelListType.PriceList), MessageQueues.Main);
            RefreshAllForms();
        }

        private void mnuSNOMED_Click(object sender, EventArgs e)
        {
            OpenFrmSnomedToothHealthStatus();
        }

        private void BelsavelAutoReadTimerEventProcessor(object myObject, EventArgs myEventArgs)
        {
            // The timer stays stopped while the reading runs, so a long run cannot start a second
            // one. It is restarted only after GeneralAutoReading returns.
            _belsavelAutoReadTimer.Stop();

            OpusCountry country = OpusGlobal.Instance().App.Country;
            if (country == OpusCountry.Denmark || country == OpusCountry.Sweden)
            {
                GeneralAutoReading();
            }

            // From here on the period is fixed at one hour (1000 × 60 × 60 = 3,600,000 ms),
            // whatever interval started the timer. If GeneralAutoReading throws, this line and the
            // restart are skipped.
            _belsavelAutoReadTimer.Interval = 1000 * 60 * 60;
            _belsavelAutoReadTimer.Start();
        }

        private void SmartCardTimerEventProcessor(object myObject, EventArgs myEventArgs)
        {
            // The timer stays stopped for the whole check, so a slow card query or a logout cannot
            // overlap with the next tick.
            _checkSmartCardTimer.Stop();

            // This is set before the check, so the restart below always uses one minute (60 × 1000
            // = 60,000 ms), whatever interval the first tick used.
            _checkSmartCardTimer.Interval = 1000 * 60;

            // A non-empty LastPKIUsername marks a card login. The && short-circuit keeps the card
            // reader from being queried after a password login or after the name was cleared.
            if (!String.IsNullOrWhiteSpace(OPUS.UI.Main.frmLogin.LastPKIUsername) && PKILogin.GetManager().IsCardPulledOut())
            {
                // The user name is cleared before anything else, so each card removal leads to one
                // logout or one message. When an open modal window blocks the logout, later ticks
                // see an empty name and do not retry.
                OPUS.UI.Main.frmLogin.LastPKIUsername = "";
                if (HasModalWindow())
                {
                    UserMessage.ShowInformation(Properties.Resources.frmOpus_MsgOpenedWindowsPreventsAutoLogout);
                }
                else
                {
                    // This handler may run off the UI thread, and Logout touches the form, so the
                    // call is marshalled with Invoke. Invoke blocks this handler until the logout
                    // has finished.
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
            foreach (Form frm in Application.OpenForms)
            {
                if (frm.Modal)
                {
                    // frmOpusStart is excluded as well, so only other modal dialogs count.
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
            _lockCheckTimer.Stop();
            // Process.Responding tells whether the main window answers window messages. A new
            // Process object is taken on every tick, so the value is never a cached one from an
            // earlier tick.
            if (!System.Diagnostics.Process.GetCurrentProcess().Responding)
            {
                _lockCount++;
            }
            else
            {
                _lockCount = 0;
            }
            // This fires on the fourth consecutive unresponsive tick (counts 1, 2, 3, 4). One
            // responsive tick in between sets the count back to 0. The count is reset before
            // EprescriptionClose, so another four unresponsive ticks are needed to call it again.
            if (_lockCount > 3)
            {
                _lockCount = 0;
                EprescriptionClose();
            }
            _lockCheckTimer.Start();
        }

        private int GetAutoReadingInterval(OpusSetting opusSetting)
        {
            // The setting is multiplied by 3,600,000 ms per hour, e.g. 10 gives 36,000,000 ms. The
            // product is an int, so any setting above 596 exceeds int.MaxValue (2,147,483,647).
            return ((int)opusSetting.GetSetting((int)Categories.ReaderOpusMail, (byte)ReaderOpusMail.AutoReadTimerIntervalIn10H)) * 60 * 60 * 1000;
        }

        private void ElderixDisableCustomerChangeInV7()
        {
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
            // The selector is filled before it is set, so businessId is among its items. The
            // employee selector is filled for that business before the employee is activated, so
            // the business has to come first.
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

            // A customerId of 0 leaves the active customer unchanged, and business and employee
            // are still applied.
            if (customerId != 0)
            {
                // For a mirror customer request, any open Journal is closed before the customer
                // changes.
                if (ElderixMirrorCustomerRequest(command))
                {
                    V8CloseJournal();
                }

                _objGlobal.ChangeActiveCustomer(this, customerId, true, false, true);
            }

            ElderixSelectBusinessEmployee(businessId, employeeId);
        }

        private void menuAutomaticEntryOfPayments_DropDownOpening(object sender, EventArgs e)
        {
            // This is evaluated each time the menu opens, so the items follow the current country.
            // For any other country no Show method is called.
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
            // Every exception from the export is swallowed here, and the caller gets no sign that
            // the run failed.
            try
            {
                CredicareController controller = new CredicareController();
                // The handler is attached only for the length of the export, so fee credits raised
                // by this run go to the journal. If the export throws, the detach below is
                // skipped, but the controller is local and its subscription goes out of reach with
                // it.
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
            JOURNAL1.CreditFeesForCredicare(e.JournalID);
        }


        private void mnuReprintReconciliation_Click(object sender, EventArgs e)
        {
            try
            {
                OpenReprintReconciliation();
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        private void UpdateAccountsToNorwegianStandard(bool onlyUpdate = false)
        {
            var externalServiceFetcher = new ExternalServiceFetcher();
            List<int> businessesWithS2000 = externalServiceFetcher
                .GetBusinessesWithLicence(Entity.ExternalServiceLicense.GetHashCode());

            foreach (DSControlFiller.BusinessRow businessRow in _objGlobal.DSControlFiller.Business)
            {
                DataRow businessDataRow = businessRow;
                int businessId = (int)businessDataRow["ActorID"];
                // "BusinessLicenseId" and the "BusinessLicenseID" spelling used below resolve to
                // the same column, because DataRow lookup by name falls back to a case-insensitive
                // match.
                int businessLicenseId = (int)businessDataRow["BusinessLicenseId"];
                bool licensePresence = (bool)businessDataRow["ActiveLicense"];
                // A business counts as licensed when its ActorID appears in the list. IndexOf is a
                // linear scan for each business.
                bool isBusinessWithS2000License = ! (businessesWithS2000.IndexOf(businessId) == -1);

                // Only businesses with an active license and without the external service license
                // get standard accounts. With onlyUpdate the existing accounts are kept, and
                // CreateAccountsAccordingToStandard runs over them.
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
            foreach (DSControlFiller.BusinessRow businessRow in _objGlobal.DSControlFiller.Business)
            {
                var businessDataRow = (DataRow)businessRow;
                var businessId = (int)businessDataRow["ActorID"];
                var businessLicenseId = (int)businessDataRow["BusinessLicenseID"];

                // No external service license list is consulted here. Every business with an
                // active license gets the account.
                if ((bool)businessDataRow["ActiveLicense"])
                {
                    BusinessLogic.Facade.Economy.AddHonRedGrpGAccount(businessId, businessLicenseId);
                }
            }
        }

        private void UpdateAccountsToBellaren()
        {
            OpusSetting opusSetting = new OpusSetting(false);
            var externalServiceFetcher = new ExternalServiceFetcher();
            // This is the same license list as in UpdateAccountsToNorwegianStandard, but here it
            // is the licensed businesses whose accounts are rebuilt.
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

                // The rebuild runs only while EkonomiWasSetup is true for the business. The flag
                // is saved as "False" after the new accounts exist, so each business is rebuilt
                // once. If deletion or creation throws, the flag stays true and the next call
                // tries again.
                if (isBusinessWithBellarenLicense && bellarenAccountSettingUpdated)
                {
                    int businessLicenseId = (int)((DataRow)businessRow)["BusinessLicenseId"];
                    _objGlobal.MainWebService.DeleteAccountsForBusiness(businessLicenseId);
                    new frmCfgAccLink().CreateAccountsAccordingToStandard(businessLicenseId);
                    opusSetting.SaveSetting((int)Categories.Economic, (byte)EconomicSetup.EkonomiWasSetup, businessId, SettingType.Business, "False");
                }
            }
        }

        private void ElderixBrowserRefresh(string title)
        {
            new OPUS.UI.Main.ElderixBrowserRefresh().Refresh(title);
        }

        private void mnuReconciliation_Click(object sender, EventArgs e)
        {
            try
            {
                // Exceptions are passed to HandleError so that they do not escape the menu click
                // handler.
                OpenReconciliation();
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }
    }
}
