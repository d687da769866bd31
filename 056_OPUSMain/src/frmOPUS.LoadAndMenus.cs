/*
 * Connects the main window's menu and toolbar clicks to the form's Open… methods and runs the
 * window's startup and shutdown. On load it upgrades the application settings and restores the
 * window placement from setting group 11000. When the stored window state is negative, it first
 * fills that group, the Parod group 12000 and setting 9005/4 from current-user registry keys. It
 * then enables the MDI menus and starts the timers. On closing it saves settings and, while a user
 * is logged in, the window placement, then runs the SFM task check before logging out. Most
 * handlers are one-line calls, and many are wrapped so exceptions reach HandleError.
 */
using System;
using System.Data;
using System.Diagnostics;
using System.Drawing;
using System.IO;
using System.Windows.Forms;

using Infragistics.Win.UltraWinGrid;

using OPUS.Data;
using OPUS.Data.Main;
using OPUS.Global;
using OPUS.Main.NavEgenandel;
using OPUS.UI;
using OPUS.UI.DBManager;
using OPUS.UI.General;
using OPUS.UI.Main;
using OPUS.UI.Scheduler;

namespace OPUS.Main
{
	public sealed partial class frmOPUS :frmBase
	{
        #region Diagnosticheringsmeny solo executed
        #region Methodology groups
        #region mnuSubscription_Click


        #endregion
        #region mnuChildrensDentalCare_Click

        /// <summary>
        /// Like the other unwrapped handlers in this file, it calls its Open method with no
        /// try/catch, so an exception leaves the handler instead of going to HandleError.
        /// </summary>
        private void mnuChildrensDentalCare_Click(object sender, EventArgs e)
        {
            OpenChildDentalCare();
        }

        #endregion
        #region mnuLakarIntASV6_Click


        #endregion
        #region mnuLastCheckUps_Click

        /// <summary>
        /// Takes nothing from the click arguments; the opened view decides what to show.
        /// </summary>
        private void mnuLastCheckUps_Click(object sender, EventArgs e)
        {
            OpenLastCheckUps();
        }

        #endregion
        #region mnuDentalRecordSetup_Click


        #endregion
        #region mnuDigtalImgSoftw_Click
        /// <summary>
        /// Opens the workstation setup for digital imaging directly, without the HandleError
        /// wrapper.
        /// </summary>
        private void mnuDigtalImgSoftw_Click(object sender, EventArgs e)
        {
            OpenSetupWorkstationDigitalImaging();
        }

        #endregion
        #region mnuSocialSecurityClaimRate_Click


        #endregion
        #region mnuPopulationRegister_Click


        #endregion
        #region mnuPatientData1_Click


        #endregion
        #region mnuPatientData2_Click


        #endregion
        #region mnuCtakt_Click


        #endregion

        #endregion
        #region Preventive care

        #region mnuDenTool_Click


        #endregion
        #region mnuOralHealth_Click
        /// <summary>
        /// Opens the oral health report view without the HandleError wrapper.
        /// </summary>
        private void mnuOralHealth_Click(object sender, EventArgs e)
        {
            OpenReportsOralHealth();
        }

        #endregion
        #region mnuImpressionTrays_Click
        #endregion

        #endregion
        #region Organization setup
        #region mnuSchools_Click

        #endregion
        #endregion
        #region Invoicing and payment

        #region mnuInvoicePayment_Click
        /// <summary>
        /// Uses the same empty-string and null arguments as mnuInvoicePayment_Click_1, but without
        /// that handler's try/catch.
        /// </summary>
        private void mnuInvoicePayment_Click(object sender, EventArgs e)
        {
            OpenInvoicePayment("", null, "");
        }


        #endregion

        #endregion
        #region Follow-up and reports

        #region mnuActivityAuditing_Click
        /// <summary>
        /// This entry opens the auditing setup, while mnuActivityEventLog_Click opens the auditing
        /// report.
        /// </summary>
        private void mnuActivityAuditing_Click(object sender, EventArgs e)
        {
            OpenSetupAllAuditing();
        }

        #endregion
        #region mnuActivityEventLog_Click
        private void mnuActivityEventLog_Click(object sender, EventArgs e)
        {
            OpenReportsAuditing();
        }

        #endregion
        #region mnuRecieptsInvoices_Click

        #endregion
        #region mnuPaymentSurvey_Click

        /// <summary>
        /// Passes false, as the statistics and loyalty handlers below do for their Open methods.
        /// </summary>
        private void mnuPaymentSurvey_Click(object sender, EventArgs e)
        {
            OpenPaymentSurvey(false);
        }

        #endregion
        #region Statistics




        #endregion

        #endregion
        #region mnuBusinessPassword_Click
        /// <summary>
        /// The business and employee entries call ChangePassword, whereas the Glb entries below
        /// call CheckPassword.
        /// </summary>
        private void mnuBusinessPassword_Click(object sender, EventArgs e)
        {
            new UIMain().ChangePassword(OpusPWType.Business);
        }
        #endregion
        #region Passwords
        /// <summary>
        /// The three Glb handlers pass the same -1 and "-1" arguments and differ only in the
        /// OpusPWType given to CheckPassword; each click creates a new UIMain.
        /// </summary>
        private void mnuGlbBusinessPassword1_Click(object sender, EventArgs e)
        {
            new UIMain().CheckPassword(OpusPWType.Business, -1, "-1", -1, "-1");
        }

        private void mnuGlbBusinessPassword3_Click(object sender, EventArgs e)
        {
            new UIMain().CheckPassword(OpusPWType.Business3, -1, "-1", -1, "-1");
        }

        private void mnuGlbBusinessPassword4_Click(object sender, EventArgs e)
        {
            new UIMain().CheckPassword(OpusPWType.Business4, -1, "-1", -1, "-1");
        }

        private void mnuEmployeePassword_Click(object sender, EventArgs e)
        {
            new UIMain().ChangePassword(OpusPWType.Employee);
        }
        #endregion
        #region Other, Free text record

        #region mnuNotes_Click


        #endregion
        #region mnuTextRecord_Click

        #endregion

        #endregion

        #endregion
        #region PatientFK
        #region cmdFKPatientInfo_Click
        #endregion
        #endregion

        #region mnuHelfoInfo_Click
        #endregion

        #region Patientregistrering solo executed
        #region mnuPatientWaitingList_Click
        #region mnuDeletedPeriodonticsCharts_Click

        #endregion
        #endregion
        #region Monitorlistor
        #region mnuWatchListAll_Click
        /// <summary>
        /// Every watch-list entry goes through OpenWatchList, and only the eWatchList value differs
        /// between these handlers.
        /// </summary>
        private void mnuWatchListAll_Click(object sender, EventArgs e)
        {
            OpenWatchList(eWatchList.All);
        }
        #endregion
        #region mnuAbsenteeAppmnts_Click
        private void mnuAbsenteeAppmnts_Click(object sender, EventArgs e)
        {
            OpenWatchList(eWatchList.AbsenteeAppmnts);
        }
        #endregion
        #region mnuCancelledAppmnts_Click
        private void mnuCancelledAppmnts_Click(object sender, EventArgs e)
        {
            OpenWatchList(eWatchList.CancelledAppmnts);
        }
        #endregion
        #region mnuWatchListWaitingList_Click
        private void mnuWatchListWaitingList_Click(object sender, EventArgs e)
        {
            OpenWatchList(eWatchList.WaitingList);
        }
        #endregion
        #region mnuQCS_Click
        private void mnuQCS_Click(object sender, EventArgs e)
        {
            OpenWatchList(eWatchList.QCS);
        }
        #endregion
        #region mnuPlannedTreatment_Click
        private void mnuPlannedTreatment_Click(object sender, EventArgs e)
        {
            OpenWatchList(eWatchList.PlannedTreatment);
        }
        #endregion
        #endregion
        #region Registreringstekster
        #region mnuPredefinedRecordTexts_Click


        #endregion
        #endregion
        #region mnuHealthDeclaration2
        #endregion
		
		#region mnuEpicrises_Click

		private void mnuEpicrises_Click(object sender, System.EventArgs e)
		{
		}
		#endregion
        #region Messenger


        #region OpusMessenger_ReceivedMessage
        /// <summary>
        /// Each received message opens a new non-modal frmShowMessage, so several messages produce
        /// several windows.
        /// </summary>
        private void OpusMessenger_ReceivedMessage(object sender, MessageArgs e)
        {
            new frmShowMessage().Show(e.OpusMessengerObject);
        }
        #endregion
        #endregion
        #endregion
        #region Tariffer solo executed
        #region mnuPricelist_Click
        /// <summary>
        /// Any exception thrown while opening the price list is passed to HandleError instead of
        /// escaping the click.
        /// </summary>
        private void mnuPricelist_Click(object sender, System.EventArgs e)
        {
            try
            {
                this.OpenPriceList(false);
            }
            catch (Exception exc)
            {
                HandleError(exc);
            }
        }
        #endregion
        #region mnuTreatmentList_Click
        /// <summary>
        /// Wrapped like mnuPricelist_Click, so errors opening the treatment list reach HandleError.
        /// </summary>
        private void mnuTreatmentList_Click(object sender, System.EventArgs e)
        {
            try
            {
                this.OpenTreatmentList();
            }
            catch (Exception exc)
            {
                HandleError(exc);
            }
        }
        #endregion
        #endregion
		#region Setup solo executed
        #region mnuPatientCategories_Click

        #region Discountgroups

        #endregion
        #endregion

        #region mnuPatientMedicines_Click
        #endregion
        #region mnuPasswordAccounting_Click
        private void mnuPasswordAccounting_Click(object sender, System.EventArgs e)
        {
        }
        #endregion
        #region mnuCompanyAffiliation_Click
        private void mnuCompanyAffiliation_Click(object sender, System.EventArgs e)
        {
        }
        #endregion
        #region mnuAppmtsRecallSetup_Click
        private void mnuAppmtsRecallSetup_Click(object sender, System.EventArgs e)
        {
        }
        #endregion
        #region mnuPaymentTerms_Click
        private void mnuPaymentTerms_Click(object sender, System.EventArgs e)
        {
            try
            {
                this.OpenActiveCompany(true);
            }
            catch (Exception exc)
            {
                HandleError(exc);
            }
        }
        #endregion
        #region mnuArchiveSetup_Click
        #endregion

        #region Refresh

        /// <summary>
        /// The toolbar command and the menu item share RefreshAllForms, so both refresh in exactly
        /// the same way.
        /// </summary>
        private void _cmdUpdate_Click(object sender, EventArgs e)
        {
            RefreshAllForms();
        }

        private void mnuUpdate_Click(object sender, EventArgs e)
        {
            RefreshAllForms();
        }

        /// <summary>
        /// Repaints this form first and then asks the global object to refresh all forms, passing
        /// this form. An exception at either step goes to HandleError.
        /// </summary>
        private void RefreshAllForms()
        {
            try
            {
                this.Refresh();
                _objGlobal.DoRefreshAllForms(this);
            }
            catch (Exception exc)
            {
                HandleError(exc);
            }
        }

        #endregion

        #region Window state and settings




        /// <summary>
        /// Reads a current-user registry string and returns "" when that default applies.
        /// </summary>
        private static string ReadRegistryText(string section, string key)
        {
            return OPUS.General.OpusRegistry.ReadCurrentUser(section, key, "");
        }

        /// <summary>
        /// Passes "0" as the default and parses the result with int.Parse. That call throws
        /// FormatException for non-integer text such as "True", and OverflowException for values
        /// outside the Int32 range.
        /// </summary>
        private static int ReadRegistryInt(string section, string key)
        {
            return int.Parse(OPUS.General.OpusRegistry.ReadCurrentUser(section, key, "0"));
        }

        /// <summary>
        /// A non-zero integer becomes true and zero becomes false, so a stored "1" or "-1" reads as
        /// true. Text such as "True" already fails in int.Parse.
        /// </summary>
        private static bool ReadRegistryFlag(string section, string key)
        {
            return Convert.ToBoolean(ReadRegistryInt(section, key));
        }


        /// <summary>
        /// Convert.ToBoolean expects "True" or "False" in any case, and the default is written with
        /// bool.ToString in that same form. A stored "1" throws FormatException here, unlike in
        /// ReadRegistryFlag.
        /// </summary>
        private static bool ReadParodFlag(string key, bool defaultValue)
        {
            return Convert.ToBoolean(OPUS.General.OpusRegistry.ReadCurrentUser("Parod", key, defaultValue.ToString()));
        }

        /// <summary>
        /// The default is given as text and parsed exactly like a stored value, so it must itself
        /// be a valid integer string.
        /// </summary>
        private static int ReadParodInt(string key, string defaultValue)
        {
            return int.Parse(OPUS.General.OpusRegistry.ReadCurrentUser("Parod", key, defaultValue));
        }

        /// <summary>
        /// Turns the default colour into an OLE colour integer written as decimal text; for
        /// example, Color.White becomes "16777215" and Color.Black becomes "0". The value read goes
        /// through the AutoReader registry reader and is returned unparsed.
        /// </summary>
        private static string ReadParodColour(string key, Color defaultColour)
        {
            return OPUS.General.OpusRegistry.ReadCurrentUserAutoReader("Parod", key, ColorTranslator.ToOle(defaultColour).ToString());
        }




        /// <summary>
        /// When CallUpgrade is set, ApplicationSettingsBase.Upgrade takes user-scoped values from a
        /// previous version of the application's settings. Clearing the flag and saving stops the
        /// upgrade from repeating on later starts.
        /// </summary>
        private void LoadSettings()
        {
            if (OPUS.Main.Properties.Settings.Default.CallUpgrade)
            {
                OPUS.Main.Properties.Settings.Default.Upgrade();
                OPUS.Main.Properties.Settings.Default.CallUpgrade = false;
                OPUS.Main.Properties.Settings.Default.Save();
            }
        }

        /// <summary>
        /// Saves Properties.Settings only; the window placement goes to OpusSetting separately,
        /// through SaveWindowState.
        /// </summary>
        private void SaveSettings()
        {
            OPUS.Main.Properties.Settings.Default.Save();
        }

        #endregion

        #region Visualization of 65+ record
        #region mnuRegisterCardFK_Click
        #endregion

        #region mnuFKRecord_Click

        #endregion
        #region mnuFKRecord65_Click
        #endregion

        #region mnuExitOpus_Click
        private void mnuExitOpus_Click(object sender, System.EventArgs e)
        {
            this.Close();
        }

        #endregion
        #region mnuHealthDeclaration1_Click
        #endregion
        #region mnuDentalRecord1_Click
        #endregion

        #region mnuRegCard_Click
        #endregion
        #region mnuAppointmentBook1_Click
        private void mnuAppointmentBook1_Click(object sender, System.EventArgs e)
        {
            try
            {
                OpenScheduler(eSchedulerView.TreatmentSheet, false);
            }
            catch (Exception exc)
            {
                HandleError(exc);
            }
        }
        #endregion
        #region mnuInvoicePayment_Click_1
        private void mnuInvoicePayment_Click_1(object sender, EventArgs e)
        {
            try
            {
                OpenInvoicePayment("", null, "");
            }
            catch (Exception exc)
            {
                HandleError(exc);
            }
        }
        #endregion
        #region mnuPlannedTreatmentInvoicing_Click
        private void mnuPlannedTreatmentInvoicing_Click(object sender, System.EventArgs e)
        {
            try
            {
                OpenInvoice(true);
            }
            catch (Exception exc)
            {
                HandleError(exc);
            }
        }
        #endregion
        #region mnuCashCardPayment_Click
        private void mnuCashCardPayment_Click(object sender, System.EventArgs e)
        {
            try
            {
                OpenCash();
            }
            catch (Exception exc)
            {
                HandleError(exc);
            }
        }
        #endregion
        #region mnuNewCard_Click
        #endregion
        #endregion
        #endregion

        /// <summary>
        /// Restores placement from group 11000, first copying values from the registry when
        /// WindowState is negative. Any non-zero state maximizes the window. Because
        /// SaveWindowState stores (int)FormWindowState, both Minimized (1) and Maximized (2) reopen
        /// maximized, and only Normal (0) uses the saved bounds.
        /// </summary>
        private void SetWindowState()
        {
            OpusSetting setting = new OpusSetting(false);
            OPUS.General.GroupSetting mySettings = setting.GetSettingGroup(11000);

            // This direct (int) cast needs Value to hold a boxed Int32, while the bounds below go
            // through Convert.ToInt32.
            if ((int)mySettings[ComputerSettings.WindowState].Value < 0)
            {
                ReadSettingsFromRegistry(setting, mySettings);
            }

            if ((int)mySettings[ComputerSettings.WindowState].Value != 0)
            {
                this.WindowState = FormWindowState.Maximized;
                return;
            }

            // A manual start position lets the DesktopBounds assignment below decide the placement
            // instead of the system's default location.
            this.StartPosition = FormStartPosition.Manual;

            int height = Convert.ToInt32(mySettings[ComputerSettings.PxHeight].Value);
            int width = Convert.ToInt32(mySettings[ComputerSettings.PxWidth].Value);
            int left = Convert.ToInt32(mySettings[ComputerSettings.PxLeft].Value);
            int top = Convert.ToInt32(mySettings[ComputerSettings.PxTop].Value);

            // All-zero bounds are what SaveWindowState writes when the window was not Normal. They
            // are also what ReadRegistryInt's "0" default produces for missing keys.
            if (height == 0 && width == 0 && left == 0 && top == 0)
            {
                this.WindowState = FormWindowState.Maximized;
                return;
            }

            // Partial overlap with any screen's working area is enough to count as on-screen.
            // Example: bounds at left 2000 with width 800 cover x 2000–2799. On a single screen
            // whose working area spans x 0–1919 they touch nothing, so the window opens maximized.
            Rectangle bounds = new Rectangle(left, top, width, height);
            bool isOnScreen = false;
            foreach (Screen screen in Screen.AllScreens)
            {
                if (screen.WorkingArea.IntersectsWith(bounds))
                {
                    isOnScreen = true;
                    break;
                }
            }

            if (!isOnScreen)
            {
                this.WindowState = FormWindowState.Maximized;
                return;
            }

            this.WindowState = FormWindowState.Normal;
            this.DesktopBounds = bounds;
        }

        /// <summary>
        /// Bounds are stored only in Normal state and zeroed otherwise, which SetWindowState reads
        /// back as "maximize". The whole group, including values not changed here, is saved in one
        /// call.
        /// </summary>
        private void SaveWindowState()
        {
            OpusSetting setting = new OpusSetting(false);
            OPUS.General.GroupSetting mySettings = setting.GetSettingGroup(11000);

            // Stores the enum's integer value: 0 for Normal, 1 for Minimized, 2 for Maximized.
            mySettings[ComputerSettings.WindowState].Value = (int)this.WindowState;
            if (this.WindowState == FormWindowState.Normal)
            {
                mySettings[ComputerSettings.PxHeight].Value = this.DesktopBounds.Height;
                mySettings[ComputerSettings.PxWidth].Value = this.DesktopBounds.Width;
                mySettings[ComputerSettings.PxTop].Value = this.DesktopBounds.Top;
                mySettings[ComputerSettings.PxLeft].Value = this.DesktopBounds.Left;
            }
            else
            {
                mySettings[ComputerSettings.PxHeight].Value = 0;
                mySettings[ComputerSettings.PxWidth].Value = 0;
                mySettings[ComputerSettings.PxTop].Value = 0;
                mySettings[ComputerSettings.PxLeft].Value = 0;
            }

            setting.SaveSettingGroup(mySettings);
        }

        /// <summary>
        /// Copies window, AutoReader, KjOrt, Tekniker and environment values from current-user
        /// registry keys into group 11000 and saves the group. WindowState is overwritten from the
        /// registry with a default of 0, which replaces the negative value that triggered this
        /// call. The copy therefore runs again only if a negative value is stored again.
        /// </summary>
        private void ReadSettingsFromRegistry(OpusSetting setting, OPUS.General.GroupSetting mySettings)
        {
            mySettings[ComputerSettings.WindowState].Value = ReadRegistryInt("Startup", "WindowState");
            mySettings[ComputerSettings.PxHeight].Value = ReadRegistryInt("Startup", "PxHeight");
            mySettings[ComputerSettings.PxWidth].Value = ReadRegistryInt("Startup", "PxWidth");
            mySettings[ComputerSettings.PxTop].Value = ReadRegistryInt("Startup", "PxTop");
            mySettings[ComputerSettings.PxLeft].Value = ReadRegistryInt("Startup", "PxLeft");

            // AutoReader values use a separate registry reader with their own "" and "0" defaults.
            // The report type is parsed with int.Parse and throws on non-numeric text.
            mySettings[ComputerSettings.AutoReaderPath].Value = OPUS.General.OpusRegistry.ReadCurrentUserAutoReader("FileInput", "Path", "");
            mySettings[ComputerSettings.AutoReaderExtension].Value = OPUS.General.OpusRegistry.ReadCurrentUserAutoReader("FileInput", "Extension", "");
            mySettings[ComputerSettings.AutoReaderReportType].Value = int.Parse(OPUS.General.OpusRegistry.ReadCurrentUserAutoReader("ReportSettings", "Type", "0"));

            // These flags are stored as integers in the registry and become bools here, with any
            // non-zero value read as true.
            mySettings[ComputerSettings.KjOrtBetPlan].Value = ReadRegistryFlag("KjOrt", "BetPlan");
            mySettings[ComputerSettings.KjOrtFaktura].Value = ReadRegistryFlag("KjOrt", "Faktura");
            mySettings[ComputerSettings.KjOrtTermin1].Value = ReadRegistryFlag("KjOrt", "Termin1");

            mySettings[ComputerSettings.TeknikerCustomerSSN].Value = ReadRegistryFlag("Tekniker", "CustomerSSN");
            mySettings[ComputerSettings.TeknikerPasFDato].Value = ReadRegistryFlag("Tekniker", "PasFDato");
            mySettings[ComputerSettings.TeknikerPasFTel].Value = ReadRegistryFlag("Tekniker", "PasFTel");
            mySettings[ComputerSettings.TeknikerPasNavn].Value = ReadRegistryFlag("Tekniker", "PasNavn");

            mySettings[ComputerSettings.CompanyTemplate].Value = ReadRegistryText("Environment", "CompanyTemplate");
            mySettings[ComputerSettings.CardTemplate].Value = ReadRegistryText("Environment", "CardTemplate");
            mySettings[ComputerSettings.UserCardsSeekField].Value = ReadRegistryInt("UserCards", "SeekField");
            mySettings[ComputerSettings.DenTool].Value = ReadRegistryText("Environment", "DenTool");
            mySettings[ComputerSettings.CTakt].Value = ReadRegistryText("Environment", "CTakt");
            // Read as an integer, so a non-numeric registry value here throws before the group is
            // saved.
            mySettings[ComputerSettings.CatLastSequenceNumber].Value = ReadRegistryInt("CAT", "LastSequenceNumber");
            mySettings[ComputerSettings.DOFTransferFile].Value = ReadRegistryText("Environment", "DOFTransferFile");
            mySettings[ComputerSettings.DanmarkTransferFile].Value = ReadRegistryText("Environment", "danmarkTransferFile");
            mySettings[ComputerSettings.SETVRTransferFile].Value = ReadRegistryText("Environment", "SETVRTransferFile");

            // The group is saved before setting 9005/4 and the Parod group are handled, so a later
            // failure in those steps does not lose it.
            setting.SaveSettingGroup(mySettings);

            // Only an empty 9005/4 value is filled from the registry; an existing value is kept.
            if (setting.GetSetting(9005, 4).ToString() == "")
            {
                setting.SaveSetting(9005, 4, ReadRegistryText("Galbemex", "Window"));
            }

            // Runs last, reading the Parod keys into group 12000 and saving that group.
            ReadParodSettingsFromRegistry();
        }

        /// <summary>
        /// Steps run in order: command watcher, settings, window placement, menus, then timers. If
        /// any step throws, the catch only maximizes the window, without HandleError. For example,
        /// an exception in SetWindowState means EnableMdiMenuItems, StartTimers and
        /// StartNewMessagesTimer are never called.
        /// </summary>
        private void frmOPUS_Load(object sender, EventArgs e)
        {
            try
            {
                // Test systems get a blinking caption before any other startup step can fail.
                if (_objGlobal.App.TestSystem)
                {
                    this.BlinkingCaption = true;
                }

                StartElderixCommandWatcher();
                LoadSettings();
                SetWindowState();
                EnableMdiMenuItems(true);
                StartTimers();
                StartNewMessagesTimer();
            }
            catch
            {
                this.WindowState = FormWindowState.Maximized;
            }
        }

        /// <summary>
        /// Copies the Parod registry values into group 12000, each with its own default. For
        /// example, ShowDifference, ShowValue, Bleeding and DB, B, MB, DL, L and ML default to
        /// true, while Plaque and Suppuration default to false. RegisterSurface defaults to 4 and
        /// RegisterMethod to 1.
        /// </summary>
        private void ReadParodSettingsFromRegistry()
        {
            OpusSetting setting = new OpusSetting(false);
            OPUS.General.GroupSetting parodSettings = setting.GetSettingGroup(12000);

            parodSettings[ParodSettings.Suppuration].Value = ReadParodFlag("Suppuration", false);
            parodSettings[ParodSettings.SubCalculus].Value = ReadParodFlag("SubCalculus", false);
            parodSettings[ParodSettings.SupraCalculus].Value = ReadParodFlag("SupraCalculus", false);
            parodSettings[ParodSettings.ShowButtonPress].Value = ReadParodFlag("ShowButtonPress", false);
            parodSettings[ParodSettings.ShowDifference].Value = ReadParodFlag("ShowDifference", true);
            parodSettings[ParodSettings.ShowRed].Value = ReadParodFlag("ShowRed", false);
            parodSettings[ParodSettings.ShowValue].Value = ReadParodFlag("ShowValue", true);
            parodSettings[ParodSettings.ShowOneJaw].Value = ReadParodFlag("ShowOneJaw", false);
            parodSettings[ParodSettings.ShowVisualDropsOfBlood].Value = ReadParodFlag("ShowVisualDropsOfBlood", true);
            parodSettings[ParodSettings.AutomaticHalf].Value = ReadParodFlag("AutomaticHalf", true);
            parodSettings[ParodSettings.DB].Value = ReadParodFlag("DB", true);
            parodSettings[ParodSettings.B].Value = ReadParodFlag("B", true);
            parodSettings[ParodSettings.MB].Value = ReadParodFlag("MB", true);
            parodSettings[ParodSettings.DL].Value = ReadParodFlag("DL", true);
            parodSettings[ParodSettings.L].Value = ReadParodFlag("L", true);
            parodSettings[ParodSettings.ML].Value = ReadParodFlag("ML", true);
            parodSettings[ParodSettings.Plaque].Value = ReadParodFlag("Plaque", false);
            parodSettings[ParodSettings.Bleeding].Value = ReadParodFlag("Bleeding", true);
            parodSettings[ParodSettings.Ret].Value = ReadParodFlag("Ret", false);
            parodSettings[ParodSettings.Mob].Value = ReadParodFlag("Mob", false);
            parodSettings[ParodSettings.Inv].Value = ReadParodFlag("Inv", false);
            parodSettings[ParodSettings.AdvInv].Value = ReadParodFlag("AdvInv", false);
            parodSettings[ParodSettings.PLIGI].Value = ReadParodFlag("PLIGI", false);
            parodSettings[ParodSettings.Voxit].Value = ReadParodFlag("Voxit", false);

            // Integer defaults are passed as text and parsed the same way as stored values.
            parodSettings[ParodSettings.Scalestart].Value = ReadParodInt("Scalestart", "0");
            parodSettings[ParodSettings.RegisterSurface].Value = ReadParodInt("RegisterSurface", "4");
            parodSettings[ParodSettings.RegisterMethod].Value = ReadParodInt("RegisterMethod", "1");

            // Colours are kept as OLE colour strings, not as Color objects.
            parodSettings[ParodSettings.NumbersChartBackColour].Value = ReadParodColour("NumbersChartBackColour", SystemColors.ScrollBar);
            parodSettings[ParodSettings.NumbersChartBackColourCells].Value = ReadParodColour("NumbersChartBackColourCells", Color.White);
            parodSettings[ParodSettings.NumbersChartTextColour].Value = ReadParodColour("NumbersChartTextColour", Color.Black);
            parodSettings[ParodSettings.BarChartBackColour].Value = ReadParodColour("BarChartBackColour", SystemColors.ScrollBar);
            parodSettings[ParodSettings.BarChartBackColourCells].Value = ReadParodColour("BarChartBackColourCells", Color.White);
            parodSettings[ParodSettings.BarChartTextColour].Value = ReadParodColour("BarChartTextColour", Color.Black);
            parodSettings[ParodSettings.ToothHistoryBackColour].Value = ReadParodColour("ToothHistoryBackColour", SystemColors.ScrollBar);
            parodSettings[ParodSettings.ToothHistoryBackColourCells].Value = ReadParodColour("ToothHistoryBackColourCells", Color.White);
            parodSettings[ParodSettings.ToothHistoryTextColour].Value = ReadParodColour("ToothHistoryTextColour", Color.Black);

            // VisDialog is read through the AutoReader reader with an empty section name, and
            // PreDefShow from section "PreDef". Both are stored as text rather than parsed.
            parodSettings[ParodSettings.VisDialog].Value = OPUS.General.OpusRegistry.ReadCurrentUserAutoReader("", "VisDialog", "True");
            parodSettings[ParodSettings.PreDefShow].Value = OPUS.General.OpusRegistry.ReadCurrentUser("PreDef", "Show", "0");

            // Saved in one call after all values are set, so an exception while reading any key
            // leaves the group unsaved.
            setting.SaveSettingGroup(parodSettings);
        }

        /// <summary>
        /// Opens the CTakt tool directly, without the HandleError wrapper.
        /// </summary>
        private void mnuCtakt_Click(object sender, EventArgs e)
        {
            OpenToolsCtakt();
        }


        /// <summary>
        /// Looks up customer number -32000. For each returned row with that number, it makes the
        /// row's actor active as Customer65Plus when it differs from the current one, then opens
        /// the customer form. If no row matches, nothing opens and no message is shown.
        /// </summary>
        private void mnuRegisterCardFK_Click(object sender, EventArgs e)
        {
            try
            {
                OpusGlobal objGlobal = OpusGlobal.Instance();
                DataSet dtCustAll = objGlobal.MainWebService.GetCustomerByCustomerNo(-32000);

                foreach (DataRow row in dtCustAll.Tables["Customer"].Rows)
                {
                    //if statement is needed if no records are found in webservice, relative to card choice. 
                    if ((int)row["CustomerNo"] == -32000)
                    {
                        // Comparing actor IDs skips the customer change when the row's actor is
                        // already active.
                        int iOldActorID = objGlobal.ActiveCustomer.ActorID;
                        int iNewActorID = (int)row["ActorID"];

                        if (iNewActorID != iOldActorID)
                            objGlobal.ChangeActiveCustomer(sender, ActorType.Customer65Plus, iNewActorID, false, false, false, false);

                        // Opens the form for whatever customer is active after any change, not for
                        // the row's values directly.
                        this.OpenCustomerFormByID(objGlobal.ActiveCustomer.ActorID, objGlobal.ActiveCustomer.ActorType, true, true, -1, -1);
                    }
                    
                }
            }
            catch (Exception exc)
            {
                HandleError(exc);
            }
        }

        private void mnuRegCard_Click(object sender, System.EventArgs e)
        {
            try
            {
                OpenPatient();
            }
            catch (Exception exc)
            {
                HandleError(exc);
            }
        }

        /// <summary>
        /// Opens the customer form for actor ID 0 as a Patient, not for the active customer.
        /// </summary>
        private void mnuNewCard_Click(object sender, System.EventArgs e)
        {
            try
            {
                OpenCustomerFormByID(0, ActorType.Patient, true, true, -1, -1);
            }
            catch (Exception exc)
            {
                HandleError(exc);
            }
        }

        /// <summary>
        /// Opens the invoices and receipts survey report without the HandleError wrapper.
        /// </summary>
        private void mnuRecieptsInvoices_Click(object sender, EventArgs e)
        {
            OpenReportsInvoicesReceiptsSurvey();
        }

        private void mnuSchools_Click(object sender, EventArgs e)
        {
            OpenSetupAllSchools();
        }

        private void mnuImpressionTrays_Click(object sender, EventArgs e)
        {
            OpenPatientImpressions();
        }

        private void mnuDenTool_Click(object sender, EventArgs e)
        {
            OpenToolsDentool();
        }

        private void mnuLakarIntASV6_Click(object sender, EventArgs e)
        {
            OpenFiDoctorCertificate();
        }


        private void mnuPatientLoyalty_Click(object sender, EventArgs e)
        {
            try
            {
                // Passes false, matching the other statistics-style handlers in this file.
                OpenPatientLoyalty(false);
            }
            catch (Exception exc)
            {
                HandleError(exc);
            }
        }

        private void mnuPatientStatistics_Click(object sender, EventArgs e)
        {
            try
            {
                OpenPatientStatistics(false);
            }
            catch (Exception exc)
            {
                HandleError(exc);
            }
        }

        /// <summary>
        /// Each click creates and shows a new Messenger window.
        /// </summary>
        private void mnuOpusMessenger_Click(object sender, EventArgs e)
        {
            try
            {
                Messenger messenger = new Messenger();
                messenger.Show();
            }
            catch (Exception exc)
            {
                HandleError(exc);
            }
        }

        private void mnuSocialSecurityClaimRate_Click(object sender, EventArgs e)
        {
            OpenSetupAllClaimRates();
        }

        /// <summary>
        /// Returns false only when unresolved SFM tasks exist and the user answers Yes; the
        /// notification view then opens, and the caller cancels the close. Answering No, or having
        /// no tasks, returns true.
        /// </summary>
        private bool OkToCloseEPrescription()
        {
            bool hasUnresolvedTasks = false;
            // The registration refresh reports unresolved tasks through the ref flag.
            _objGlobal.SFMRefreshRegistrations(_objGlobal.GetSfmController(this, EventArgs.Empty), this, ref hasUnresolvedTasks, true);
            if (!hasUnresolvedTasks)
            {
                // The second check, on _sfmController, runs only when the refresh found nothing.
                hasUnresolvedTasks = _objGlobal.SFMCheckAllTasks(_sfmController);
            }

            if (hasUnresolvedTasks && UserMessage.ShowQuestion(OPUS.Main.Properties.Resources.frmOpus_SFMQuestionPatientsHaveUnresolvedTasks) == DialogResult.Yes)
            {
                OpenSFMNotification();
                return false;
            }

            return true;
        }

        /// <summary>
        /// Acts only when the active customer is a Patient; other actor types are ignored without a
        /// message.
        /// </summary>
        private void cmdFKPatientInfo_Click(object sender, EventArgs e)
        {
            try
            {
                if (_objGlobal.ActiveCustomer.ActorType == ActorType.Patient)
                {
                    // Passes the active customer's actor ID in the event arguments.
                    this.OpenFKPatient(this, new OpusFormEventArgs(true, _objGlobal.ActiveCustomer.ActorID));
                }
            }
            catch (Exception exc)
            {
                HandleError(exc);
            }
        }

        private void mnuTextRecord_Click(object sender, EventArgs e)
        {
            OpenCustomerFreeTextRecord();
        }

        private void mnuArchiveSetup_Click(object sender, System.EventArgs e)
        {
            try
            {
                OpenCustomerNoRange();
            }
            catch (Exception exc)
            {
                HandleError(exc);
            }
        }

        private void mnuAppointmentStatistics_Click(object sender, EventArgs e)
        {
            try
            {
                OpenAppointmentStatistics(false);
            }
            catch (Exception exc)
            {
                HandleError(exc);
            }
        }

        /// <summary>
        /// Passes true to OpenPeriodontal for the deleted-charts view.
        /// </summary>
        private void mnuDeletedPeriodonticsCharts_Click(object sender, EventArgs e)
        {
            OpenPeriodontal(true);
        }

        private void mnuSubscription_Click(object sender, EventArgs e)
        {
            OpenSESubscription();
        }

        private void mnuNotes_Click(object sender, EventArgs e)
        {
            OpenPatientNotepad();
        }

        /// <summary>
        /// Opens the dental record of the customer with the given customer number.
        /// </summary>
        private void OpenFKRecord(int customerNo)
        {
            OpusGlobal objGlobal = OpusGlobal.Instance();
            DataSet dtCustAll = objGlobal.MainWebService.GetCustomerByCustomerNo(customerNo);

            // An empty result returns without opening anything or telling the user.
            if (dtCustAll.Tables["Customer"].Rows.Count != 0)
            {
                // Only the first row is used, even if several come back.
                DataRow patrow = dtCustAll.Tables["Customer"].Rows[0];
                int iOldActorID = objGlobal.ActiveCustomer.ActorID;
                int iNewActorID = (int)patrow["ActorID"];

                // Switches the active customer only when the actor differs, always as type
                // Customer65Plus.
                if (iNewActorID != iOldActorID)
                    objGlobal.ChangeActiveCustomer(this, ActorType.Customer65Plus, iNewActorID, false, false, false, false);

                // An already open Journal is brought to the front rather than opening a second
                // one.
                Original.Journal objJournal = (Original.Journal)GetOpenedForm(typeof(Original.Journal));
                if (objJournal == null)
                {
                    this.OpenDentalRecord(false, BusinessLogic.Enums.ElderixJournalFunction.View, -1, new Guid(), -1);
                }
                else
                {
                    objJournal.BringToFront();
                }
            }
        }

        /// <summary>
        /// On error, the exception goes to HandleError and is also shown in an error box with its
        /// stack trace.
        /// </summary>
        private void mnuHealthDeclaration1_Click(object sender, System.EventArgs e)
        {
            try
            {
                OpenHealth();
            }
            catch (Exception exc)
            {
                HandleError(exc);
                UserMessage.ShowError(exc.Message + "\n" + exc.StackTrace);
            }
        }

        /// <summary>
        /// Opens the dental record in View mode with the same -1 and empty Guid arguments that
        /// OpenFKRecord uses.
        /// </summary>
        private void mnuDentalRecord1_Click(object sender, System.EventArgs e)
        {
            try
            {
                OpenDentalRecord(false, BusinessLogic.Enums.ElderixJournalFunction.View, -1, new Guid(), -1);
            }
            catch (Exception exc)
            {
                HandleError(exc);
            }
        }

        /// <summary>
        /// Both FK record entries share OpenFKRecord and differ only in the customer number: -32000
        /// here and -32001 in mnuFKRecord65_Click.
        /// </summary>
        private void mnuFKRecord_Click(object sender, EventArgs e)
        {
            try
            {
                OpenFKRecord(-32000);
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        private void mnuFKRecord65_Click(object sender, System.EventArgs e)
        {
            try
            {
                OpenFKRecord(-32001);
            }
            catch (Exception exc)
            {
                HandleError(exc);
            }
        }

        private void mnuDentalRecordSetup_Click(object sender, EventArgs e)
        {
            OpenSetupEmpDentalRecord();
        }

        private void mnuHealthDeclaration2_Click(object sender, System.EventArgs e)
        {
            OpenPatientToothHealth();
        }

        private void mnuPatientCategories_Click(object sender, System.EventArgs e)
        {
            try
            {
                this.OpenPatientCategories();
            }
            catch (Exception exc)
            {
                HandleError(exc);
            }
        }

        private void mnuPatientMedicines_Click(object sender, System.EventArgs e)
        {
            try
            {
                this.OpenPatientMedicines();
            }
            catch (Exception exc)
            {
                HandleError(exc);
            }
        }

        /// <summary>
        /// IsOpusClosing is set first, so a repeated close skips straight to EprescriptionClose. If
        /// OkToCloseEPrescription returns false, the close is cancelled and the flag is reset, so
        /// the next attempt runs the whole sequence again, including saving.
        /// </summary>
        private void frmOPUS_FormClosing(object sender, FormClosingEventArgs e)
        {
            if (!_objGlobal.IsOpusClosing)
            {
                _objGlobal.IsOpusClosing = true;
                // Application settings are saved whether or not a user is logged in.
                SaveSettings();

                // The window placement is saved only while a user is logged in.
                if (_objGlobal.LoginInfo != null)
                {
                    SaveWindowState();
                }

                if (_objGlobal.LoginInfo != null)
                {
                    if (OkToCloseEPrescription())
                    {
                        // Logout runs before EprescriptionClose below.
                        Logout(true, false, false);
                    }
                    else
                    {
                        // Cancelling here keeps the form open, and the early return skips
                        // EprescriptionClose.
                        e.Cancel = true;
                        _objGlobal.IsOpusClosing = false;
                        return;
                    }
                }
            }

            // Reached whenever the close is not cancelled, including later calls after
            // IsOpusClosing is already true.
            EprescriptionClose();
        }

        private void mnuPatientData2_Click(object sender, EventArgs e)
        {
            OpenToolsExportPatOpus();
        }

        /// <summary>
        /// Errors opening the discount groups go to HandleError.
        /// </summary>
        private void mnuDiscountGroups_Click(object sender, EventArgs e)
        {
            try
            {
                OpenDiscountGroups();
            }
            catch (Exception exc)
            {
                HandleError(exc);
            }
        }

        private void mnuPatientWaitingList_Click(object sender, EventArgs e)
        {
            // Passes false, as the payment survey and statistics handlers do.
            OpenWaitingList(false);
        }

        private void mnuPopulationRegister_Click(object sender, EventArgs e)
        {
            OpenToolsImportPatPopulationRegister();
        }

        private void mnuPatientData1_Click(object sender, EventArgs e)
        {
            OpenToolsImportPatOpus();
        }

        /// <summary>
        /// Passes false, false to OpenRecordText, while OpenPredefinedRecordTextsShowDialog passes
        /// true for the first argument.
        /// </summary>
        private void mnuPredefinedRecordTexts_Click(object sender, System.EventArgs e)
        {
            try
            {
                this.OpenRecordText(false, false);
            }
            catch (Exception exc)
            {
                HandleError(exc);
            }
        }

        private void OpenPredefinedRecordTextsShowDialog(object sender, System.EventArgs e)
        {
            try
            {
                this.OpenRecordText(true, false);
            }
            catch (Exception exc)
            {
                HandleError(exc);
            }
        }

        /// <summary>
        /// For a Patient only, it disables the button, checks both personal numbers, then builds
        /// and sends the request. The button is re-enabled on each early return and in the catch.
        /// On the success path it is not re-enabled here; it is passed to
        /// SendToPartnerAndCheckReply instead.
        /// </summary>
        private void cmdHelfoInfo_Click(object sender, EventArgs e)
        {
            try
            {
                if (_objGlobal.ActiveCustomer.ActorType == ActorType.Patient)
                {
                    //DISABLE BUTTON
                    this.cmdHelfoInfo.Enabled = false;

                    // Hyphens are removed before the length check. For example, "123456-78901"
                    // becomes "12345678901", which has 11 characters and passes, while
                    // "123456-789" becomes 9 characters and is rejected.
                    string customerPersonalNo = _objGlobal.ActiveCustomer.DisplayedPersonalNo.Replace("-", "");
                    if (customerPersonalNo.Length < 11)
                    {
                        OPUS.UI.General.UserMessage.ShowInformation(OPUS.Main.Properties.Resources.OPUS_Helfo_CompletePersonalNoRequired);
                        this.cmdHelfoInfo.Enabled = true;
                        return;
                    }

                    // The logged-in employee's personal number must meet the same 11-character
                    // minimum, again counted without hyphens.
                    if (_objGlobal.ActiveEmployee.DisplayedPersonalNo.Replace("-", "").Length < 11)
                    {
                        OPUS.UI.General.UserMessage.ShowInformation(OPUS.Main.Properties.Resources.OPUS_Helfo_EmployeeCompletePersonalNoRequired);
                        this.cmdHelfoInfo.Enabled = true;
                        return;
                    }

                    NavEgenandelHandler navEgenandelHandler = new NavEgenandelHandler();
                    // The XML is built from the hyphen-free patient number before it is sent.
                    navEgenandelHandler.GetEgenandelXml(customerPersonalNo);
                    navEgenandelHandler.SendToPartnerAndCheckReply(cmdHelfoInfo);

                }
            }
            catch (Exception exc)
            {
                HandleError(exc);
                // Re-enables the button so the user can try again after a failure.
                this.cmdHelfoInfo.Enabled = true;
            }
        }









    }

}
