/*
 * Runs the main window's periodic background checks, keeps business accounts in line with licences
 * and settings, and carries out commands sent to the window from Elderix. Each timer handler stops
 * its own timer, does its work, then sets the interval and restarts, so the next wait is counted
 * from the end of the run. Elderix commands are moved onto the UI thread and checked against
 * focus, logout and mirror rules. ElderixBridge then parses them into patient, business, employee
 * and function values. The patient, business and employee are selected first, and only then is the
 * function dispatched, which usually opens a window and then minimizes OPUS to the taskbar.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Diagnostics;
using System.Drawing.Printing;
using System.Management;
using System.Net.Mail;
using System.Runtime.InteropServices;
using System.Reflection;
using System.Timers;
using System.Windows.Forms;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using OPUS.Data.Main;
using OPUS.Report.Main;
using Ionic.Zip;
using Infragistics.Win.UltraWinGrid;
using DagsAvslut;
using OPUS.Frames.ConfigAccount;
using OPUS.Global;
using OPUS.BusinessLogic.Enums;
using OPUS.BusinessLogic.Events;
using OPUS.BusinessLogic.EventArg;
using OPUS.BusinessLogic.EventArg.OpenView;
using Rallavik.ERecept.Norway;
using Rallavik.ERecept.Classes;
using Rallavik.ERecept.Finnish;
using OPUS.Main.Properties;
using OPUS.PayTerminals;
using OPUS.BusinessLogic.Facade;
using OPUS.BusinessLogic;
using OPUS.BusinessLogic.Coordinators;
using OPUS.TVR;
using OPUS.BusinessLogic.Model;
using LocalResources = OPUS.UI.Main.Properties.Resources;
using OPUS.GalbemexLink;
using OPUS.BusinessLogic.EventArg.Payment;
using Opus.Helfo;

namespace OPUS.Main
{
	public sealed partial class frmOPUS : UI.General.frmBase
	{
		/// <summary>
		/// Auto-reading of electronically received remittances runs only when the system
		/// auto-reader setting is on and the country is Norway. The interval is read from settings
		/// on every tick, so a changed interval takes effect from the next restart.
		/// </summary>
		private void AutoReadTimerEventProcessor(object myObject, EventArgs myEventArgs)
		{
			_autoReadTimer.Stop();

			var opusSetting = new OpusSetting();
			// A missing setting (null) counts as disabled.
			var isAutoReadingEnable = (bool)(opusSetting.GetSetting(OpusSettingTask.ElectronicallyReceivedRemittances, SettingType.OpusSystemAutoReader) ?? false);

			if (isAutoReadingEnable && OpusGlobal.Instance().App.Country == OpusCountry.Norway)
			{
				OptinAutoReading();
			}

			// The interval is recomputed before restarting so that the timer follows the current
			// setting rather than the value it was created with.
			_autoReadTimer.Interval = GetAutoReadingInterval(opusSetting);
			_autoReadTimer.Start();
		}

		/// <summary>
		/// General auto-reading runs for Norway and Sweden only, and the timer then waits a fixed
		/// hour (3600000 ms = 60 × 60 × 1000) before the next run.
		/// </summary>
		private void BelsavelAutoReadTimerEventProcessor(object myObject, EventArgs myEventArgs)
		{
			_belsavelAutoReadTimer.Stop();

			var country = OpusGlobal.Instance().App.Country;
			if (country == OpusCountry.Norway || country == OpusCountry.Sweden)
			{
				GeneralAutoReading();
			}

			_belsavelAutoReadTimer.Interval = 3600000;
			_belsavelAutoReadTimer.Start();
		}

		/// <summary>
		/// Every minute (60000 ms) this checks whether a user who logged in with a PKI card has
		/// pulled the card out. A check only happens while a PKI username is recorded.
		/// </summary>
		private void SmartCardTimerEventProcessor(object myObject, EventArgs myEventArgs)
		{
			_checkSmartCardTimer.Stop();
			_checkSmartCardTimer.Interval = 60000;
			if (!string.IsNullOrWhiteSpace(UI.Main.frmLogin.LastPKIUsername) && UI.Main.PKILogin.GetManager().IsCardPulledOut())
			{
				// The username is cleared before anything else, so later ticks do not act again.
				// This holds even when an open modal window stops the logout and only the message
				// is shown.
				UI.Main.frmLogin.LastPKIUsername = "";
				if (HasModalWindow())
				{
					UI.General.UserMessage.ShowInformation(Properties.Resources.frmOpus_MsgOpenedWindowsPreventsAutoLogout);
				}
				else
				{
					// The handler may fire off the UI thread, so Logout is marshalled through
					// Invoke when needed.
					if (InvokeRequired)
					{
						Invoke(new MethodInvoker(() => { Logout(true, true, false); }));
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
		/// Returns true if any open form other than the main OPUS form and the start form is shown
		/// modally. Such a form would be left in an unclear state by an automatic logout.
		/// </summary>
		private bool HasModalWindow()
		{
			foreach (Form value in Application.OpenForms)
			{
				if (value.Modal && !(value is frmOPUS) && !(value is frmOpusStart))
				{
					return true;
				}
			}
			return false;
		}

		#region CheckForLockup

		/// <summary>
		/// Counts consecutive ticks on which the process is not responding, and any responding tick
		/// resets the count. Example: four non-responding ticks in a row raise _lockCount to 1, 2,
		/// 3, 4; at 4 the test "&gt; 3" is met, the count goes back to 0 and EprescriptionClose is
		/// called.
		/// </summary>
		private void LockCheckTimerEventProcessor(object myObject, EventArgs myEventArgs)
		{
			_lockCheckTimer.Stop();

			if (!Process.GetCurrentProcess().Responding)
			{
				_lockCount++;
			}
			else
			{
				_lockCount = 0;
			}

			if (_lockCount > 3)
			{
				_lockCount = 0;
				EprescriptionClose();
			}
			_lockCheckTimer.Start();
		}

		#endregion CheckForLockup

		/// <summary>
		/// Converts the interval setting from hours to milliseconds for the timer. Example: 2 hours
		/// gives 2 × 60 × 60 × 1000 = 7,200,000 ms. The product fits in an int only up to 596
		/// hours.
		/// </summary>
		private int GetAutoReadingInterval(OpusSetting opusSetting)
		{
			var timeIntervalHours = (int)opusSetting.GetSetting(OpusSettingTask.ElectronicallyReceivedRemittances, SettingType.OpusSystemInterval);
			return timeIntervalHours * 60 * 60 * 1000;
		}

		/// <summary>
		/// Runs the Credicare auto-export for the active user. The fee-crediting handler is
		/// attached just around the export call, so it reacts only to events raised during this
		/// run. Any exception from the export is caught and dropped without a message.
		/// </summary>
		private void CredicareTimerEventProcessor()
		{
			try
			{
				var controller = new BusinessLogic.Controllers.CredicareController();
				controller.CreditFeesForCredicare += CredicareController_CreditFeesForCredicare;
				controller.CredicareAutoExport(_objGlobal.ActiveUser.UserID);
				controller.CreditFeesForCredicare -= CredicareController_CreditFeesForCredicare;
			}
			catch (Exception )
			{
			}
		}

		/// <summary>
		/// Each crediting event raised by the export is passed on as its journal ID to the
		/// journal's fee-crediting routine.
		/// </summary>
		private void CredicareController_CreditFeesForCredicare(object sender, CreditFeesForCredicareEventArgs e)
		{
			OPUS.Original.JOURNAL1.CreditFeesForCredicare(e.JournalID);
		}

		private void MenuListOfPriceLists_Click(object sender, EventArgs e)
		{
			OpenSortPricelists();
		}

		private void OpenSortPricelists()
		{
			// The price-list window is opened indirectly: a message carrying the price-list model
			// type is posted to the clinic queue, and all forms are then refreshed.
			MessageBroker.Instance().PostMessage(
				this,
				new OpenBookingModelAndPreblockListEventArgs(ModelListType.PriceListCode),
				MessageQueues.CLinic);
			// Launch event: 'OpenBookingModelAndPreblockListEventArgs'.

			RefreshAllForms();
		}

		private void mnuNhnforkeregSettings_Click(object sender, EventArgs e)
		{
			// The import settings dialog is modal and owned by this form.
			var privilixGrenseflateForm = new UI.Main.frmPRIVILIXImportSettings();
			privilixGrenseflateForm.ShowDialog(this);
		}

		/// <summary>
		/// Which automatic-payment menu entries are shown depends on the country. Sweden shows
		/// Payzmart and Rivr, and Norway shows Credicare, SveaFinans and PayEx. For other countries
		/// the menu is left as it is.
		/// </summary>
		private void menuAutomaticEntryOfPayments_DropDownOpening(object sender, System.EventArgs e)
		{
			var country = OpusGlobal.Instance().App.Country;
			if (country == OpusCountry.Sweden)
			{
				ShowMenuPayzmart();
				ShowMenuRivr();
			}
			else if (country == OpusCountry.Norway)
			{
				ShowMenuCredicare();
				ShowMenuSveaFinans();
				ShowMenuPayEx();
			}
		}

		/// <summary>
		/// Links Norwegian e-prescription user names to OPUS users. For each licensed employee, its
		/// e-prescription user name is looked up in the permission user list, and on a match the
		/// change is raised with the user ID and the employee's actor ID. The "needs update"
		/// setting is cleared only if at least one employee matched, so with no match the work is
		/// tried again on the next call.
		/// </summary>
		private void EprescriptionNorwayUpdateEmployeeInfoInFM()
		{
			LicenseDS licenseProfileDataSet = OpusGlobal.Instance().MainWebService.GetLicenseProfileDataSet();
			DataTable dataTable = OpusGlobal.Instance().MainWebService.GetPermissionUserList().Tables["User"];
			BusinessLogic.Controllers.EmployeeController employeeController = new BusinessLogic.Controllers.EmployeeController();
			bool isUpdated = false;
			foreach (LicenseDS.EmployeeIntRow employeeIntRow in licenseProfileDataSet.EmployeeInt)
			{
				// Rows[0] is read directly, so each licence ID is expected to return at least one
				// employee row.
				DataSet employeeByEmployeeLicenseId = employeeController.GetEmployeeByEmployeeLicenseID((int)employeeIntRow["EmployeeOPUSID"]);
				object obj = employeeByEmployeeLicenseId.Tables[0].Rows[0]["EPrescriptionUserName"];
				// Single quotes are doubled for the DataTable.Select filter syntax. Example:
				// O'Neil becomes UserName = 'O''Neil'.
				DataRow[] array = dataTable.Select("UserName = '" + obj.ToString().Replace("'", "''") + "'");
				if (array.Length != 0)
				{
					int Employee_ActorID = (int)employeeByEmployeeLicenseId.Tables[0].Rows[0]["ActorID"];
					int User_ID = (int)array[0]["UserID"];
					RaiseEprescriptionNorwayUserInfoChanged(User_ID, Employee_ActorID);
					isUpdated = true;
				}
			}
			if (isUpdated)
			{
				new OpusSetting().SaveSetting(OpusSettingTask.EPrescriptionNorway, SettingType.EPrescriptionNorwayNeedUpdateEmployeeInfo, false);
			}
		}

		private void mnuSNOMED_Click(object sender, EventArgs e)
		{
			OpenFrmSnomedToothHealthStatus();
		}

		public void CloseOpusAfterEcoExport()
		{
			if (InvokeRequired)
			{
				Invoke(new MethodInvoker(() => { CloseOpusAfterEcoExport(); }));
				return;
			}
			Close();
		}

		public void CloseOpusAfterAutoRead()
		{
			if (InvokeRequired)
			{
				Invoke(new MethodInvoker(() => { CloseOpusAfterAutoRead(); }));
				return;
			}
			Close();
		}

		private void UpdateAccountsToNorwegianStandard(bool onlyUpdate = false)
		{
			var websiteDataFetcher = new DataAccess.Main.ExternalServiceFetcher();
			// The fetcher returns the actor IDs of businesses holding the Norwegian account
			// standard licence. Membership is then tested with IndexOf against -1.
			var businessesWithNorwegianLicense = websiteDataFetcher.GetBusinessesWithLicence(Entity.NorwegianAccountStandard.GetHashCode());
			// Only businesses with an active licence but without the Norwegian standard licence
			// are rebuilt. When onlyUpdate is true, their existing accounts are kept and the
			// standard accounts are created on top of them.
			foreach (DSControlFiller.BusinessRow businessRow in _objGlobal.DSControlFiller.Business.Rows)
			{
				var row = (DataRow)businessRow;
				var businessActorId = (int)row["ActorID"];
				var businessLicenseId = (int)row["BusinessLicenseId"];
				var hasActiveLicense = (bool)row["ActiveLicense"];
				var hasNorwegianAccountStandardLicense = businessesWithNorwegianLicense.IndexOf(businessActorId) != -1;
				if (hasActiveLicense && !hasNorwegianAccountStandardLicense)
				{
					if (!onlyUpdate)
					{
						_objGlobal.MainWebService.DeleteAccountsForBusiness(businessLicenseId);
					}
					var form = new Original.frmCfgAccLink();
					form.CreateAccountsAccordingToStandard(businessLicenseId);
				}
			}
		}

		/// <summary>
		/// Adds the HonRedGrpG account to every business whose licence is active. Inactive
		/// businesses are skipped.
		/// </summary>
		private void UpdateAccountsNorwayAddHonRedGrpG()
		{
			foreach (DSControlFiller.BusinessRow businessRow in _objGlobal.DSControlFiller.Business.Rows)
			{
				var row = (DataRow)businessRow;
				var businessActorId = (int)row["ActorID"];
				var businessLicenseId = (int)row["BusinessLicenseID"];
				var hasActiveLicense = (bool)row["ActiveLicense"];
				if (hasActiveLicense)
				{
					Economy.AddHonRedGrpGAccount(businessActorId, businessLicenseId);
				}
			}
		}

		/// <summary>
		/// Rebuilds the accounts of a business only when it appears in the licence list and its
		/// per-business UpdateAccountsToDentalfex flag is true. The rebuild deletes the old
		/// accounts and then creates the standard ones.
		/// </summary>
		private void UpdateAccountsToBellaren()
		{
			var opusSetting = new OpusSetting();
			var websiteDataFetcher = new DataAccess.Main.ExternalServiceFetcher();
			// The licence list is fetched with the same NorwegianAccountStandard entity used by
			// UpdateAccountsToNorwegianStandard.
			var businessesWithBellarenLicense =
				websiteDataFetcher.GetBusinessesWithLicence(Entity.NorwegianAccountStandard.GetHashCode());

			foreach (DSControlFiller.BusinessRow businessRow in _objGlobal.DSControlFiller.Business.Rows)
			{
				var businessActorId = (int)((DataRow)businessRow)["ActorID"];
				var hasBellarenLicense = (businessesWithBellarenLicense.IndexOf(businessActorId) != -1);
				var needToUpdateAccountsForBusiness = (bool)opusSetting.GetSetting(OpusSettingTask.BusinessInformation, SettingType.UpdateAccountsToDentalfex, businessActorId);

				if (hasBellarenLicense && needToUpdateAccountsForBusiness)
				{
					var businessLicenseId = (int)((DataRow)businessRow)["BusinessLicenseId"];
					_objGlobal.MainWebService.DeleteAccountsForBusiness(businessLicenseId);
					var form = new Original.frmCfgAccLink();
					form.CreateAccountsAccordingToStandard(businessLicenseId);
					// The flag is cleared only after the accounts have been recreated. If deletion
					// or creation throws, the flag stays true and the business is rebuilt on the
					// next call.
					opusSetting.SaveSetting(OpusSettingTask.BusinessInformation,
						SettingType.UpdateAccountsToDentalfex, businessActorId, "False");
				}
			}
		}

		/// <summary>
		/// Brings the window to the front. It is made TopMost, minimized if it is not already,
		/// shown, then maximized, and TopMost is switched off again so it does not stay above other
		/// applications.
		/// </summary>
		private void ElderixShowOpusWindow()
		{
			TopMost = true;
			if (WindowState != FormWindowState.Minimized) WindowState = FormWindowState.Minimized;
			Show();
			WindowState = FormWindowState.Maximized;
			TopMost = false;
		}

		/// <summary>
		/// May be called from another thread, so it re-enters itself on the UI thread before
		/// changing WindowState.
		/// </summary>
		public void ElderixMinimizeToTaskBar()
		{
			if (InvokeRequired)
			{
				Invoke(new MethodInvoker(() => { ElderixMinimizeToTaskBar(); }));
				return;
			}
			WindowState = FormWindowState.Minimized;
		}

		/// <summary>
		/// CanFocus is false while another window blocks this form, and then the command is
		/// refused. The warning is not shown for mirror requests. The flag stops a second warning
		/// while one is already on screen.
		/// </summary>
		private bool ElderixCanGetFocus(bool mirrorRequest)
		{
			if (!CanFocus)
			{
				if (!_elderixCommandWarningDisplayed && !mirrorRequest)
				{
					_elderixCommandWarningDisplayed = true;
					UI.General.UserMessage.ShowWarning(Form.ActiveForm, Properties.Resources.frmOpus_ElderixOpusHasOpenedWindow);
					_elderixCommandWarningDisplayed = false;
				}
				return false;
			}
			return true;
		}

		/// <summary>
		/// The match is case-insensitive and looks for a substring anywhere in the command.
		/// Example: "...&amp;Function=Logout" matches.
		/// </summary>
		private bool ElderixLogoutRequest(string command)
		{
			return command.ToLower().Contains("function=logout");
		}

		private bool ElderixMirrorRequest(string command)
		{
			return ElderixMirrorCustomerRequest(command) || ElderixMirrorProviderRequest(command);
		}

		private bool ElderixMirrorCustomerRequest(string command)
		{
			return command.ToLower().Contains("function=mirrorcustomer");
		}

		private bool ElderixMirrorProviderRequest(string command)
		{
			return command.ToLower().Contains("function=mirrorprovider");
		}

		/// <summary>
		/// _v8Hybrid is set before marshalling, so it is already true on the calling thread. The
		/// method then runs again on the UI thread, where the command is executed.
		/// </summary>
		private void ElderixExecuteCommand(string command)
		{
			_v8Hybrid = true;
			if (InvokeRequired)
			{
				Invoke(new MethodInvoker(() => { ElderixExecuteCommand(command); }));
				return;
			}
			V8RunCommand(command);
		}

		/// <summary>
		/// Order matters here. Empty commands are ignored, and non-mirror commands first bring OPUS
		/// forward. Logout is handled before the focus check so it works even when a window is
		/// open, and _elderixPerformingLogout stops a second logout from starting. Only after focus
		/// is confirmed is the command parsed.
		/// </summary>
		private void V8RunCommand(string command)
		{
			if (string.IsNullOrEmpty(command)) return;

			bool mirrorRequest = ElderixMirrorRequest(command);

			if (!mirrorRequest) ElderixShowOpusWindow();

			if (ElderixLogoutRequest(command))
			{
				if (!_elderixPerformingLogout) PerformLogout();
				return;
			}

			if (!ElderixCanGetFocus(mirrorRequest)) return;

			int customerId;
			int businessId;
			int employeeId;
			string function;
			// These lists are replaced by the out arguments of ValidateCommand.
			var identities = new List<int>();
			var guids = new List<Guid>();
			string parentForm;
			string title;
			string tandvard;
			string internationalName;

			// An invalid command stops here, before any patient, business or employee is changed.
			if (!new UI.Main.ElderixBridge().ValidateCommand(command, out customerId, out businessId, out employeeId, out function, out identities, out parentForm, out guids, out tandvard, out internationalName, out title)) return;

			// Runs for every valid command, mirror requests included, before the selections are
			// changed.
			ElderixDisableCustomerChangeInV7();

			ElderixSelectPatientBusinessEmployee(customerId, businessId, employeeId, command);

			// Mirror requests only synchronise the selection and never open a function.
			if (!mirrorRequest) ElderixRunFunction(function, identities, parentForm, guids, title);
		}

		/// <summary>
		/// A provider mirror changes only business and employee. A customerId of 0 leaves the
		/// active patient unchanged. A customer mirror closes the open journal before the patient
		/// is switched.
		/// </summary>
		private void ElderixSelectPatientBusinessEmployee(int customerId, int businessId, int employeeId, string command)
		{
			if (ElderixMirrorProviderRequest(command))
			{
				ElderixSelectBusinessEmployee(businessId, employeeId);
				return;
			}
			if (customerId != 0)
			{
				if (ElderixMirrorCustomerRequest(command)) V8CloseJournal();
				_objGlobal.ChangeActiveCustomer(this, customerId, true, false, true);
			}
			ElderixSelectBusinessEmployee(businessId, employeeId);
		}

		/// <summary>
		/// The business selector is filled and set before the employee selector is filled for that
		/// business, and the active employee is changed last, once the selectors match it.
		/// </summary>
		private void ElderixSelectBusinessEmployee(int businessId, int employeeId)
		{
			FillBusinessSelector();
			SetBusinessSelector(businessId);
			FillEmployeeSelector(businessId);
			_objGlobal.ChangeActiveEmployee(this, employeeId, businessId, false);
		}

		/// <summary>
		/// GetOpenedForm gives null when no journal form is open, and then nothing is closed.
		/// </summary>
		private void V8CloseJournal()
		{
			var journalForm = (Original.Journal)GetOpenedForm(typeof(Original.Journal));
			if (journalForm != null) journalForm.Close();
		}

		/// <summary>
		/// Checks the function name against each known function in turn, and the first match
		/// handles it. Most entries open a window and then minimize OPUS, while those marked "Do
		/// not" leave it visible. Card, cash and invoicing also refresh the browser using the given
		/// title. Entries guarded by ids.Count == 1 fall through to later checks when a different
		/// number of IDs arrives.
		/// </summary>
		private void ElderixRunFunction(string function, List<int> ids, string parameters, List<Guid> guids, string title)
		{
			var elderixBridge = new UI.Main.ElderixBridge();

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
			if (elderixBridge.IsFunctionFound(function, "AppointmentStatistics"))
			{
				OpenAppointmentStatistics(true);
				return; // Do not ElderixMinimizeToTaskBar();
			}
			if (elderixBridge.IsFunctionFound(function, "AuthorizationAssignment"))
			{
				OpenAuthorizationAssignment();
				ElderixMinimizeToTaskBar();
				return;
			}
			if (elderixBridge.IsFunctionFound(function, "CardPayment"))
			{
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
				OpenOpusEconomy(withCommand: true);
				return; // Do not ElderixMinimizeToTaskBar();
			}
			if (elderixBridge.IsFunctionFound(function, "CompanyInformation"))
			{
				OpenActiveCompanyInfo();
				ElderixMinimizeToTaskBar();
				return;
			}
			if (elderixBridge.IsFunctionFound(function, "CommunicationDocument") && ids.Count == 1)
			{
				// Dental-record entries that have no selected item pass -1 and new Guid()
				// (Guid.Empty) in those positions.
				OpenDentalRecordElderix(false, ElderixJournalFunction.CommunicationDocument, ids[0], new Guid(), -1);
				return;
			}
			if (elderixBridge.IsFunctionFound(function, "CommunicationTemplate") && guids.Count == 1)
			{
				OpenDentalRecordElderix(false, ElderixJournalFunction.CommunicationTemplateMinute, -1, guids[0], -1);
				return;
			}
			if (elderixBridge.IsFunctionFound(function, "CommunicationTemplates"))
			{
				OpenDentalRecord(false, ElderixJournalFunction.CommunicationTemplates, -1, new Guid(), -1);
				return;
			}
			if (elderixBridge.IsFunctionFound(function, "CommunicationTemplatesEdit"))
			{
				OpenDentalRecordElderix(false, ElderixJournalFunction.CommunicationTemplatesEdit, -1, new Guid(), -1);
				return;
			}
			if (elderixBridge.IsFunctionFound(function, "CountyStatistics") && ids.Count == 1)
			{
				OpenTVR2008List(new OpenTVR008ListEventArgs(true, ids[0].ToString(), true));
				return;
			}
			if (elderixBridge.IsFunctionFound(function, "DentalRecordStatistics"))
			{
				OpenDRStatistic(true);
				return; // Do not ElderixMinimizeToTaskBar();
			}
			if (elderixBridge.IsFunctionFound(function, "DentalJournalPrintout"))
			{
				OpenDentalRecordElderix(false, ElderixJournalFunction.DentalJournalPrintout, -1, new Guid(), -1);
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
				return; // Do not ElderixMinimizeToTaskBar();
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
				return; // Do not ElderixMinimizeToTaskBar();
			}
			if (elderixBridge.IsFunctionFound(function, "Epicrisis") && ids.Count == 1)
			{
				OpenDentalRecordElderix(false, ElderixJournalFunction.Epicrisis, ids[0], new Guid(), -1);
				return;
			}
			if (elderixBridge.IsFunctionFound(function, "EpicrisisEndodontics"))
			{
				OpenDentalRecordElderix(false, ElderixJournalFunction.EpicrisisEndodontics, -1, new Guid(), -1);
				return;
			}
			if (elderixBridge.IsFunctionFound(function, "EpicrisisGeneral"))
			{
				OpenDentalRecordElderix(false, ElderixJournalFunction.EpicrisisGeneral, -1, new Guid(), -1);
				return;
			}
			if (elderixBridge.IsFunctionFound(function, "EpicrisisParodBarGraph"))
			{
				OpenDentalRecordElderix(false, ElderixJournalFunction.EpicrisisParodBarGraph, -1, new Guid(), -1);
				return;
			}
			if (elderixBridge.IsFunctionFound(function, "EpicrisisParodVisibleTeeth"))
			{
				OpenDentalRecordElderix(false, ElderixJournalFunction.EpicrisisParodVisibleTeeth, -1, new Guid(), -1);
				return;
			}
			if (elderixBridge.IsFunctionFound(function, "EpicrisisReceived") && ids.Count == 1)
			{
				OpenDentalRecordElderix(false, ElderixJournalFunction.EpicrisisReceived, ids[0], new Guid(), -1);
				return;
			}
			if (elderixBridge.IsFunctionFound(function, "EpicrisisSurgery"))
			{
				OpenDentalRecordElderix(false, ElderixJournalFunction.EpicrisisSurgery, -1, new Guid(), -1);
				return;
			}
			if (elderixBridge.IsFunctionFound(function, "EpicrisisTrauma"))
			{
				OpenDentalRecordElderix(false, ElderixJournalFunction.EpicrisisTrauma, -1, new Guid(), -1);
				return;
			}
			if (elderixBridge.IsFunctionFound(function, "Epidemiology"))
			{
				OpenDentalRecordElderix(false, ElderixJournalFunction.Epidemiology, -1, new Guid(), -1);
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
				OpenDentalRecordElderix(false, ElderixJournalFunction.ExaminationAndTreatmentRecommendations, -1, new Guid(), -1);
				return;
			}
			if (elderixBridge.IsFunctionFound(function, "ExportArchiveQuery"))
			{
				OpenArchiveList(false, true);
				return; // Do not ElderixMinimizeToTaskBar();
			}
			if (elderixBridge.IsFunctionFound(function, "ExportDentiGroup"))
			{
				OpenToolsExportDentiGroup();
				ElderixMinimizeToTaskBar();
				return;
			}
			if (elderixBridge.IsFunctionFound(function, "ExportedInvoiceHistory"))
			{
				// Exported invoice history passes null instead of the ID list, while the other
				// payment functions pass the received IDs and parameters.
				OpenInvoicePayment(function, null, parameters);
				return; // Do not ElderixMinimizeToTaskBar();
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
				OpenDentalRecord(false, ElderixJournalFunction.ExternalRemitanceResponse, -1, new Guid(), -1);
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
				OpenDentalRecordElderix(false, ElderixJournalFunction.Referal, ids[0], new Guid(), -1);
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
				return; // Do not ElderixMinimizeToTaskBar();
			}
			if (elderixBridge.IsFunctionFound(function, "NewDeviation"))
			{
				OpenDentalRecordElderix(false, ElderixJournalFunction.NewDeviation, -1, new Guid(), -1);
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
				OpenDentalRecordElderix(false, ElderixJournalFunction.OpenDeviation, ids[0], new Guid(), -1);
				return;
			}
			if (elderixBridge.IsFunctionFound(function, "PatientLoyalty"))
			{
				OpenPatientLoyalty(true);
				return; // Do not ElderixMinimizeToTaskBar();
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
				return; // Do not ElderixMinimizeToTaskBar();
			}
			if (elderixBridge.IsFunctionFound(function, "PaymentExport"))
			{
				OpenInvoicePayment(function, ids, parameters);
				return; // Do not ElderixMinimizeToTaskBar();
			}
			if (elderixBridge.IsFunctionFound(function, "PaymentOverview"))
			{
				OpenPaymentSurvey(true);
				return; // Do not ElderixMinimizeToTaskBar();
			}
			if (elderixBridge.IsFunctionFound(function, "PaymentPlan"))
			{
				OpenInvoicePayment(function, ids, parameters);
				return; // Do not ElderixMinimizeToTaskBar();
			}
			if (elderixBridge.IsFunctionFound(function, "PaymentReminder"))
			{
				OpenInvoicePayment(function, ids, parameters);
				return; // Do not ElderixMinimizeToTaskBar();
			}
			if (elderixBridge.IsFunctionFound(function, "PerioChart"))
			{
				// The perio chart is started directly rather than through the dental record, with
				// ID 0. PerioChartSelected below passes the one received ID instead.
				new Original.clsPerio().StartPerio(true, 0, false, true, false);
				ElderixMinimizeToTaskBar();
				return;
			}
			if (elderixBridge.IsFunctionFound(function, "PerioChartNew"))
			{
				OpenDentalRecordElderix(false, ElderixJournalFunction.PerioChartNew, -1, new Guid(), -1);
				return;
			}
			if (elderixBridge.IsFunctionFound(function, "PerioChartSelected") && ids.Count == 1)
			{
				new Original.clsPerio().StartPerio(false, ids[0], false, true, false);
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
				return; // Do not ElderixMinimizeToTaskBar();
			}
			if (elderixBridge.IsFunctionFound(function, "Pricelist"))
			{
				OpenPriceList(true);
				return; // Do not ElderixMinimizeToTaskBar();
			}
			if (elderixBridge.IsFunctionFound(function, "PersonalRecordsCollectedPrintout"))
			{
				// Any exception while printing is dropped, so the window is still minimized
				// afterwards.
				try
				{
					PrintPersonalDataActPrintOut();
				}
				catch (Exception)
				{
				}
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
				OpenDentalRecordElderix(false, ElderixJournalFunction.PrintPatientLetter, ids[0], new Guid(), -1);
				return;
			}
			if (elderixBridge.IsFunctionFound(function, "PrintReceiptOrInvoice"))
			{
				OpenDentalRecordElderix(false, ElderixJournalFunction.PrintReceiptOrInvoice, ids[0], new Guid(), -1);
				return;
			}
			if (elderixBridge.IsFunctionFound(function, "PrintReceiptOrInvoiceDetailed"))
			{
				OpenDentalRecordElderix(false, ElderixJournalFunction.PrintReceiptOrInvoiceDetailed, ids[0], new Guid(), -1);
				return;
			}
			if (elderixBridge.IsFunctionFound(function, "ReadFile"))
			{
				OpenAutoReaderReadFile(0);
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
				OpenDentalRecordElderix(false, ElderixJournalFunction.ReceivedReferal, -1, new Guid(), -1);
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
				// Loads the active patient's data by casting the active customer to Actor. The
				// modal mail form is shown before minimizing, so the minimize waits until the form
				// closes.
				DataSet dataSet = OpusGlobal.Instance().MainWebService.GetPatientDynamicByID(PatientDataSelection.CalendarBasIs, ((Actor)OpusGlobal.Instance().ActiveCustomer).ActorID);
				var form = new UI.Main.frmSendMail(ref dataSet, "Patient", "Email", -1);
				form.ShowDialog();
				ElderixMinimizeToTaskBar();
				return;
			}
			if (elderixBridge.IsFunctionFound(function, "SendReferal"))
			{
				OpenDentalRecordElderix(false, ElderixJournalFunction.SendReferal, -1, new Guid(), -1);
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
				return; // Do not ElderixMinimizeToTaskBar();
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
				return; // Do not ElderixMinimizeToTaskBar();
			}
			if (elderixBridge.IsFunctionFound(function, "TurnoverOverview"))
			{
				OpenTurnoverSurvey(true);
				return; // Do not ElderixMinimizeToTaskBar();
			}
			if (elderixBridge.IsFunctionFound(function, "UnpaidReceivable"))
			{
				OpenOutstandingSurvey(true);
				return; // Do not ElderixMinimizeToTaskBar();
			}
			if (elderixBridge.IsFunctionFound(function, "WorkingScheduler"))
			{
				OpenWorkingSchedulerThisProvider(true);
				return; // Do not ElderixMinimizeToTaskBar();
			}
			if (elderixBridge.IsFunctionFound(function, "Xray"))
			{
				// For Xray the first ID is passed as the last argument, not in the ID position.
				OpenDentalRecordElderix(false, ElderixJournalFunction.Xray, -1, new Guid(), ids[0]);
				return;
			}
			if (elderixBridge.IsFunctionFound(function, "XrayStart"))
			{
				OpenImagingSoftware();
				ElderixMinimizeToTaskBar();
				return;
			}
			// Function was not found or is not implemented.
			UI.General.UserMessage.ShowInformation(String.Format(UI.Main.Properties.Resources.ElderixBridge_CommandNotSupported, function));
			// Reached when no entry matched, including guarded entries whose ID count was not one.
			// The user is told the function is not supported, and OPUS is minimized as for handled
			// functions.
			ElderixMinimizeToTaskBar();
		}

		/// <summary>
		/// Saves the patient-choice setting only when customer change is not already reported as
		/// disabled for Elderix, so the write is skipped when nothing would change.
		/// </summary>
		private void ElderixDisableCustomerChangeInV7()
		{
			if (!OpusGlobal.Instance().IsCustomerChangeDisabledInElderix())
			{
				new OpusSetting().SaveSetting(OpusSettingTask.PatientChoice, SettingType.ChangePatientInPatientChoice, "True");
			}
		}

		/// <summary>
		/// Delegates to ElderixBrowserRefresh with the window title received in the command.
		/// </summary>
		private void ElderixBrowserRefresh(string title)
		{
			new UI.Main.ElderixBrowserRefresh().Refresh(title);
		}
	}
}
