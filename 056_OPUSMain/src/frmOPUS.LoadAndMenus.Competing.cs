/*
 * Handles the main window's menu and button clicks, mostly by forwarding each one to an Open
 * method of the same form with fixed arguments. It also manages the window's startup and shutdown.
 * On load it runs a one-time user-settings upgrade, restores the saved window placement from the
 * StartUp setting group, and enables the MDI menu items. When the stored window state is negative,
 * it first migrates that group and the Parod group from per-user registry values. On closing it
 * saves settings and, when someone is logged in, the window placement before logging out; the
 * shared IsOpusClosing flag on the global object keeps that sequence from running twice. A few
 * handlers switch the global active customer to a clinic found by customer number before opening a
 * card or record form.
 */
namespace OPUS.Main
{
    #region Using Directives

    using System;
    using System.Data;
    using System.Diagnostics;
    using System.Drawing;
    using System.Management;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;
    using System.Security.Cryptography;
    using System.Windows.Forms;

    using OPUS.BusinessLogic;
    using OPUS.BusinessLogic.Enums;
    using OPUS.BusinessLogic.HealthDeclaration;
    using OPUS.Data;
    using OPUS.Data.ClassIndex;
    using OPUS.Data.Main;
    using OPUS.Data.Opus;
    using OPUS.General;
    using OPUS.Global;
    using OPUS.UI;
    using OPUS.UI.Dental;
    using OPUS.UI.Main;
    using OPUS.UI.Scheduler;
    using OPUS.UI.General;
    using OPUS.Data.TreatmentPlanning;
    using OPUS.ToolBox;

    using OPUS.Original;
    using OPUS.EPrescription.Finnish;

    using OPUS.Reports.Lib;
    using OPUS.ArrivalRegister;
    using OPUS.Main.NavEgenandel;
    using OPUS.Parod;
    using OPUS.Reports.Lib.Formatting;

    #endregion

    /// <summary>
    /// Huvudfönstret i OPUS
    /// </summary>
	public sealed partial class frmOPUS : frmBase
    {
        #region Event handlers

        /// <summary>
        /// These one-line handlers only forward to the matching Open method and have no local
        /// try/catch, so any handling of an error is left to the called method, unlike the handlers
        /// further down that report through HandleError.
        /// </summary>
        private void mnuSubscription_Click(object sender, EventArgs e)
        {
            this.OpenSESubscription();
        }

        private void mnuChildrensDentalCare_Click(object sender, EventArgs e)
        {
            this.OpenChildDentalCare();
        }

        private void mnuLakarIntASV6_Click(object sender, EventArgs e)
        {
            this.OpenFiDoctorCertificate();
        }

        private void mnuLastCheckUps_Click(object sender, EventArgs e)
        {
            this.OpenLastCheckUps();
        }

        private void mnuDentalRecordSetup_Click(object sender, System.EventArgs e)
        {
            this.OpenSetupEmpDentalRecord();
        }

        private void mnuDigtalImgSoftw_Click(object sender, System.EventArgs e)
        {
            this.OpenSetupWorkstationDigitalImaging();
        }

        private void mnuSocialSecurityClaimRate_Click(object sender, System.EventArgs e)
        {
            this.OpenSetupAllClaimRates();
        }

        private void mnuPopulationRegister_Click(object sender, EventArgs e)
        {
            this.OpenToolsImportPatPopulationRegister();
        }

        private void mnuPatientData1_Click(object sender, System.EventArgs e)
        {
            this.OpenToolsImportPatOpus();
        }

        private void mnuPatientData2_Click(object sender, System.EventArgs e)
        {
            this.OpenToolsExportPatOpus();
        }

        private void mnuCtakt_Click(object sender, EventArgs e)
        {
            this.OpenToolsCtakt();
        }

        private void mnuDenTool_Click(object sender, EventArgs e)
        {
            this.OpenToolsDentool();
        }

        private void mnuOralHealth_Click(object sender, EventArgs e)
        {
            this.OpenReportsOralHealth();
        }

        private void mnuImpressionTrays_Click(object sender, System.EventArgs e)
        {
            this.OpenPatientImpressions();
        }

        private void mnuSchools_Click(object sender, EventArgs e)
        {
            this.OpenSetupAllSchools();
        }

        /// <summary>
        /// Passes an empty string, null and an empty string, the same arguments as
        /// mnuInvoicePayment_Click_1, which wraps the same call in a try/catch.
        /// </summary>
        private void mnuInvoicePayment_Click(object sender, EventArgs e)
        {
            OpenInvoicePayment("", null, "");
        }

        private void mnuActivityAuditing_Click(object sender, System.EventArgs e)
        {
            this.OpenSetupAllAuditing();
        }

        private void mnuActivityEventLog_Click(object sender, EventArgs e)
        {
            this.OpenReportsAuditing();
        }
        
        private void mnuRecieptsInvoices_Click(object sender, EventArgs e)
        {
            this.OpenReportsInvoicesReceiptsSurvey();
        }

		private void mnuPaymentSurvey_Click(object sender, System.EventArgs e)
		{
            OpenPaymentSurvey(false);
		}

		private void mnuNotes_Click(object sender, System.EventArgs e)
		{
			this.OpenPatientNotepad();
		}

		private void mnuTextRecord_Click(object sender, EventArgs e)
		{
            this.OpenCustomerFreeTextRecord();
		}

        /// <summary>
        /// Opens the FK patient view only when the active customer is a patient; for any other
        /// actor type the click does nothing. A failing cast to Actor, or a null active customer,
        /// throws inside the try and goes to HandleError.
        /// </summary>
        private void cmdFKPatientInfo_Click(object sender, EventArgs e)
        {
            try
            {
                if (((Actor)_objGlobal.ActiveCustomer).ActorType == OPUS.Data.Main.ActorType.Patient)
                {
                    // The event args carry true and the ActorID of the same active customer that
                    // passed the patient check above.
                    this.OpenFKPatient(this, new OpusFormEventArgs(true, ((Actor)_objGlobal.ActiveCustomer).ActorID));
                }
            }
            catch (Exception exp)
            {
                this.HandleError(exp);
            }
        }

        /// <summary>
        /// Checks both the active patient's and the active employee's personal numbers, then builds
        /// a request from the patient's number with NavEgenandelHandler and sends it. The button is
        /// disabled first so it cannot be clicked again while this runs. It is re-enabled here only
        /// on the two early returns and in the catch block; on the normal path it is handed to the
        /// send call.
        /// </summary>
        private void cmdHelfoInfo_Click(object sender, EventArgs e)
        {
            try
            {
                if (((Actor)_objGlobal.ActiveCustomer).ActorType == OPUS.Data.Main.ActorType.Patient)
                {
                    cmdHelfoInfo.Enabled = false;
                    // Hyphens are removed before the length check. For example, "123456-78901"
                    // becomes "12345678901", which has 11 characters and passes, while
                    // "123456-789" becomes 9 characters and is rejected. The stripped text is what
                    // is later sent.
                    string strPersonalNoPatient = ((MainActor)_objGlobal.ActiveCustomer).DisplayedPersonalNo.Replace("-", "");
                    
                    if (strPersonalNoPatient.Length < 11)
                    {
                        UserMessage.ShowInformation(Properties.Resources.OPUS_Helfo_CompletePersonalNoRequired);
                        cmdHelfoInfo.Enabled = true;
                        return;
                    }
                    // The logged-in employee must also have at least 11 characters after removing
                    // hyphens. The active employee is cast to MainActor, so an object of another
                    // type throws and reaches the catch.
                    if (((MainActor)_objGlobal.ActiveEmployee).DisplayedPersonalNo.Replace("-", "").Length < 11)
                    {
                        UserMessage.ShowInformation(Properties.Resources.OPUS_Helfo_EmployeeCompletePersonalNoRequired);
                        cmdHelfoInfo.Enabled = true;
                        return;
                    }

                    // GetEgenandelXml must run before SendToPartnerAndCheckReply, because the send
                    // call is given no request data of its own, only the button.
                    NavEgenandelHandler handler = new NavEgenandelHandler();
                    handler.GetEgenandelXml(strPersonalNoPatient);
                    handler.SendToPartnerAndCheckReply(cmdHelfoInfo);
                }
            }
            catch (Exception exp)
            {
                // The button is re-enabled after any failure, whether from a cast, the request
                // build or the send, so the user can try again.
                this.HandleError(exp);
                cmdHelfoInfo.Enabled = true;
            }
        }

        private void mnuPatientWaitingList_Click(object sender, EventArgs e)
        {
            OpenWaitingList(false);
        }

		private void mnuDeletedPeriodonticsCharts_Click(object sender, System.EventArgs e)
		{
            OpenPeriodontal(true);
		}

        /// <summary>
        /// The six watch list menu items share OpenWatchList and differ only in the eWatchList
        /// value passed.
        /// </summary>
        private void mnuWatchListAll_Click(object sender, EventArgs e)
        {
            OpenWatchList(eWatchList.WatchListAll);
        }

        private void mnuAbsenteeAppmnts_Click(object sender, EventArgs e)
        {
            OpenWatchList(eWatchList.Absentees);
        }

        private void mnuCancelledAppmnts_Click(object sender, EventArgs e)
        {
            OpenWatchList(eWatchList.Cancellations);
        }
        
        private void mnuWatchListWaitingList_Click(object sender, EventArgs e)
        {
            OpenWatchList(eWatchList.WaitingList);
        }

        private void mnuQCS_Click(object sender, EventArgs e)
        {
            OpenWatchList(eWatchList.QCS);
        }

        private void mnuPlannedTreatment_Click(object sender, EventArgs e)
        {
            OpenWatchList(eWatchList.PlannedTreatment);
        }

		/// <summary>
		/// Opens predefined record texts with both flags false; OpenPredefinedRecordTextsShowDialog
		/// below makes the same call with the first flag set to true.
		/// </summary>
		private void mnuPredefinedRecordTexts_Click(object sender, System.EventArgs e)
		{
            try
            {
                OpenRecordText(false, false);
            }
            catch (Exception exep)
            {
                this.HandleError(exep);
            }
		}

        /// <summary>
        /// Has the event handler signature although it is not named like a menu handler; errors go
        /// to HandleError just as in the menu version above.
        /// </summary>
        private void OpenPredefinedRecordTextsShowDialog(object sender, System.EventArgs e)
        {
            try
            {
                OpenRecordText(true, false);
            }
            catch (Exception exep)
            {
                this.HandleError(exep);
            }
        }

        private void mnuHealthDeclaration2_Click(object sender, EventArgs e)
        {
            this.OpenPatientToothHealth();
        }

		private void mnuEpicrises_Click(object sender, System.EventArgs e)
		{
		}

		/// <summary>
		/// From here on, most handlers wrap their Open call in try/catch and report failures
		/// through HandleError instead of letting the exception leave the event.
		/// </summary>
		private void mnuPricelist_Click(object sender, System.EventArgs e)
        { 
            try
            {
                this.OpenPriceList(false);
            }
            catch (Exception exep)
            {
                this.HandleError(exep);
            }    
           
        }

        private void mnuTreatmentList_Click(object sender, System.EventArgs e)
        {
            try
            {
                this.OpenTreatmentList();
            }
            catch (Exception exep)
            {
                this.HandleError(exep);
            }
        }

        private void mnuPatientCategories_Click(object sender, System.EventArgs e)
        {
            try
            {
                this.OpenPatientCategories();
            }
            catch (Exception exep)
            {
                this.HandleError(exep);
            }
        }

        private void mnuDiscountGroups_Click(object sender, System.EventArgs e)
        {
            try
            {
                this.OpenDiscountGroups();
            }
            catch (Exception exep)
            {
                this.HandleError(exep);
            }
        }

        private void mnuPatientMedicines_Click(object sender, System.EventArgs e)
        {
            try
            {
                this.OpenPatientMedicines();
            }
            catch (Exception exep)
            {
                this.HandleError(exep);
            }
        }

        private void mnuPasswordAccounting_Click(object sender, System.EventArgs e)
        {
        }

        private void mnuCompanyAffiliation_Click(object sender, System.EventArgs e)
        {
        }

        private void mnuAppmtsRecallSetup_Click(object sender, System.EventArgs e)
        {
        }

        /// <summary>
        /// The payment terms item opens the active company form with true as its argument.
        /// </summary>
        private void mnuPaymentTerms_Click(object sender, System.EventArgs e)
        {
            try
            {
                this.OpenActiveCompany(true);
            }
            catch (Exception exep)
            {
                this.HandleError(exep);
            }
        }

        /// <summary>
        /// The archive setup item opens the customer number range form.
        /// </summary>
        private void mnuArchiveSetup_Click(object sender, System.EventArgs e)
        {
            try
            {
                this.OpenCustomerNoRange();
            }
            catch (Exception exep)
            {
                this.HandleError(exep);
            }
        }
        
        /// <summary>
        /// The toolbar button and the menu item both route to RefreshAllForms, so they behave the
        /// same.
        /// </summary>
        private void _cmdUpdate_Click(System.Object sender, System.EventArgs e)
        {
            this.RefreshAllForms();
        }

        private void mnuUpdate_Click(System.Object sender, System.EventArgs e)
        {
            this.RefreshAllForms();
        }

        /// <summary>
        /// Repaints this form first, then asks the global object to refresh all forms, passing this
        /// form as the caller. An exception from either step goes to HandleError; if the repaint
        /// fails, the global refresh is skipped.
        /// </summary>
        private void RefreshAllForms()
        {
            try
            {
                this.Refresh();
                _objGlobal.DoRefreshAllForms(this);
            }
            catch (Exception exep)
            {
                this.HandleError(exep);
            }
        }

        /// <summary>
        /// Writes the window placement into the StartUp setting group that SetWindowState reads on
        /// the next load. Only a Normal window stores its DesktopBounds; a maximized or minimized
        /// window stores all four values as 0. The whole group is written in the single
        /// SaveSettingGroup call at the end.
        /// </summary>
        private void SaveWindowState()
        {
            OpusSetting objOpusSetting = new OpusSetting(false);
            GroupSetting objGroupSetting = objOpusSetting.GetSettingGroup((int)eSetting.StartUp);

            // The FormWindowState enum is stored as its integer value: Normal is 0, Minimized 1
            // and Maximized 2.
            objGroupSetting[ComputerSettings.WindowState].Value = (int)this.WindowState;

            if ((int)this.WindowState == (int)FormWindowState.Normal)
            {
                objGroupSetting[ComputerSettings.PixelHeight].Value = this.DesktopBounds.Height;
                objGroupSetting[ComputerSettings.PixelWidth].Value = this.DesktopBounds.Width;
                objGroupSetting[ComputerSettings.PixelTop].Value = this.DesktopBounds.Top;
                objGroupSetting[ComputerSettings.PixelLeft].Value = this.DesktopBounds.Left;

            }
            else
            {
                // Zeros mark that no normal size is stored. For example, closing while maximized
                // saves state 2 with 0,0,0,0, and the next start is maximized.
                objGroupSetting[ComputerSettings.PixelHeight].Value = 0;
                objGroupSetting[ComputerSettings.PixelWidth].Value = 0;
                objGroupSetting[ComputerSettings.PixelTop].Value = 0;
                objGroupSetting[ComputerSettings.PixelLeft].Value = 0;
            }
            objOpusSetting.SaveSettingGroup(objGroupSetting);
        }

        /// <summary>
        /// Starts the main window. Test systems get a blinking caption; then the settings upgrade,
        /// window placement and MDI menu items are handled in that order.
        /// </summary>
        private void frmOPUS_Load(object sender, System.EventArgs e)
        {
            try
            {
                if(_objGlobal.App.TestSystem)
                {
                    this.BlinkingCaption = true;
                }
             
                LoadSettings();
                SetWindowState();
                EnableMdiMenuItems(true);
                
            }
            catch
            {
                // Any exception from the three steps is swallowed without a message, and the
                // window opens maximized. Any step after the failing one, such as
                // EnableMdiMenuItems, does not run.
                this.WindowState = FormWindowState.Maximized;
            }            
        }
        
        /// <summary>
        /// Restores the saved placement. A negative stored window state triggers a migration from
        /// the registry, which fills the same group object, so the values read below are the
        /// migrated ones.
        /// </summary>
        private void SetWindowState()
        {
            OpusSetting objOpusSetting = new OpusSetting(false);
            GroupSetting objGroupSetting = objOpusSetting.GetSettingGroup((int)eSetting.StartUp);

            if((int)objGroupSetting[ComputerSettings.WindowState].Value<0)
            {                
                ReadSettingsFromRegistry(objOpusSetting, objGroupSetting);
            }
            
            // Only a stored Normal state (0) restores a size. Minimized (1) and Maximized (2) both
            // fall to the final else and start maximized, so the window never starts minimized.
            if((int)objGroupSetting[ComputerSettings.WindowState].Value==(int)FormWindowState.Normal)
            { 
                // A manual start position is needed for the bounds assigned below to be honoured
                // when the form is first shown; otherwise Windows Forms picks its own location.
                this.StartPosition = FormStartPosition.Manual;

                Int32 htPixelHeight = Convert.ToInt32(objGroupSetting[ComputerSettings.PixelHeight].Value);
                Int32 htPixelWidth  = Convert.ToInt32(objGroupSetting[ComputerSettings.PixelWidth].Value);
                Int32 htPixelLeft   = Convert.ToInt32(objGroupSetting[ComputerSettings.PixelLeft].Value);
                Int32 htPixelTop    = Convert.ToInt32(objGroupSetting[ComputerSettings.PixelTop].Value);

                // All four values being zero is the marker SaveWindowState writes when the window
                // was not Normal. It is also what the registry defaults of "0" produce, so both
                // cases start maximized.
                if (htPixelHeight == 0 && htPixelWidth == 0 && htPixelLeft == 0 && htPixelTop == 0)
                {
                    this.WindowState = FormWindowState.Maximized;
                }
                else
                {
                    // Rectangle takes left, top, width and height in that order, so the values are
                    // passed in a different order from the one in which they were read.
                    System.Drawing.Rectangle desktopBounds = new Rectangle(htPixelLeft, htPixelTop, htPixelWidth, htPixelHeight);

                    bool desktopBoundsVisible = false;
                    // The window is placed where it was only if it overlaps the working area of at
                    // least one current screen. Example: bounds saved at left 2000, top 100, 800
                    // by 600 on a second monitor; if only a 1920 by 1040 screen at 0,0 remains,
                    // the span from x 2000 to 2800 does not intersect it, and the window is
                    // maximized instead of opening off-screen. Partial overlap is enough, so a
                    // window that is mostly off-screen still opens at its old bounds.
                    foreach (Screen s in Screen.AllScreens)
                    {
                        if (s.WorkingArea.IntersectsWith(desktopBounds))
                        {
                            desktopBoundsVisible = true;
                            break;
                        }
                    }

                    if (!desktopBoundsVisible)    //maximize window if not visible
                    {
                        this.WindowState = FormWindowState.Maximized;
                    }
                    else                          //show window as configured
                    {
                        this.WindowState = FormWindowState.Normal;
                        this.DesktopBounds = desktopBounds;
                    }
                }
            }
            else
            {
                this.WindowState = FormWindowState.Maximized;
            }
        }

        /// <summary>
        /// Copies per-user registry values into the StartUp setting group and saves it, then does
        /// the same for the Galbemex window and the Parod group. Numeric entries go through
        /// Int32.Parse, so a registry value that is not an integer throws FormatException. That
        /// ends the migration before anything is saved and, via SetWindowState, lands in the load
        /// handler's catch, which maximizes the window.
        /// </summary>
        private void ReadSettingsFromRegistry(OpusSetting setting, GroupSetting mySettings)
        {
            //Read from registry

            mySettings[ComputerSettings.WindowState].Value = Int32.Parse(OpusRegistry.ReadCurrentUser("Startup","WindowState","0"));
            // Missing entries default to "0", so a user with no registry data gets window state 0
            // with all bounds 0, which SetWindowState turns into a maximized window.
            mySettings[ComputerSettings.PixelHeight].Value = Int32.Parse(OpusRegistry.ReadCurrentUser("Startup","PxHeight","0"));
            mySettings[ComputerSettings.PixelWidth].Value  = Int32.Parse(OpusRegistry.ReadCurrentUser("Startup","PxWidth","0"));
            mySettings[ComputerSettings.PixelTop].Value    = Int32.Parse(OpusRegistry.ReadCurrentUser("Startup","PxTop","0"));
            mySettings[ComputerSettings.PixelLeft].Value   = Int32.Parse(OpusRegistry.ReadCurrentUser("Startup","PxLeft","0"));

            // These three entries are read through ReadCurrentUserAutoReader instead of
            // ReadCurrentUser; the path and extension default to empty text.
            mySettings[ComputerSettings.XMLFilePath].Value = OpusRegistry.ReadCurrentUserAutoReader("FileInput","Path","");
            mySettings[ComputerSettings.XMLFileExtension].Value = OpusRegistry.ReadCurrentUserAutoReader("FileInput","Extension","");
            mySettings[ComputerSettings.XMLFileType].Value = Int32.Parse(OpusRegistry.ReadCurrentUserAutoReader("ReportSettings","Type","0"));
            // Flags are stored in the registry as integers and converted with Convert.ToBoolean,
            // so 0 gives false and any other number, such as 1 or -1, gives true.
            mySettings[ComputerSettings.SerialOrder].Value = Convert.ToBoolean(Int32.Parse(OpusRegistry.ReadCurrentUser("KjOrt","BetPlan","0")));
            mySettings[ComputerSettings.SerialInvoice].Value = Convert.ToBoolean(Int32.Parse(OpusRegistry.ReadCurrentUser("KjOrt","Faktura","0")));
            mySettings[ComputerSettings.SerialAppmnt].Value = Convert.ToBoolean(Int32.Parse(OpusRegistry.ReadCurrentUser("KjOrt","Termin1","0")));
            mySettings[ComputerSettings.CustomerSSN].Value = Convert.ToBoolean(Int32.Parse(OpusRegistry.ReadCurrentUser("Tekniker","CustomerSSN","0")));
            mySettings[ComputerSettings.CustomerDate].Value = Convert.ToBoolean(Int32.Parse(OpusRegistry.ReadCurrentUser("Tekniker","PasFDato","0")));
            mySettings[ComputerSettings.CustomerTel].Value = Convert.ToBoolean(Int32.Parse(OpusRegistry.ReadCurrentUser("Tekniker","PasFTel","0")));
            mySettings[ComputerSettings.CustomerName].Value = Convert.ToBoolean(Int32.Parse(OpusRegistry.ReadCurrentUser("Tekniker","PasNavn","0")));
            // Template and transfer-file entries are kept as text with an empty default and are
            // not parsed.
            mySettings[ComputerSettings.CompanyTemplate].Value = OpusRegistry.ReadCurrentUser("Environment","CompanyTemplate","");
            mySettings[ComputerSettings.CardTemplate].Value = OpusRegistry.ReadCurrentUser("Environment","CardTemplate","");
            mySettings[ComputerSettings.UsercardSeekField].Value = Int32.Parse(OpusRegistry.ReadCurrentUser("UserCards","SeekField","0"));
            mySettings[ComputerSettings.DenTool].Value = OpusRegistry.ReadCurrentUser("Environment","DenTool","");
            mySettings[ComputerSettings.CTakt].Value = OpusRegistry.ReadCurrentUser("Environment","CTakt","");
            // The last sequence number is parsed as an integer with default 0, so non-numeric text
            // throws here as well.
            mySettings[ComputerSettings.LastSequenceNumber].Value = Int32.Parse(OpusRegistry.ReadCurrentUser("CAT","LastSequenceNumber","0"));
            mySettings[ComputerSettings.DOFTransferFile].Value = OpusRegistry.ReadCurrentUser("Environment","DOFTransferFile","");
            mySettings[ComputerSettings.DenmarkTransferFile].Value = OpusRegistry.ReadCurrentUser("Environment","danmarkTransferFile","");
            mySettings[ComputerSettings.SETVRTransferFile].Value = OpusRegistry.ReadCurrentUser("Environment","SETVRTransferFile","");

            // Saving writes the migrated group. Unless the registry itself held a negative window
            // state, the next load finds a non-negative value and skips this migration.
            setting.SaveSettingGroup(mySettings);

            // The Galbemex window setting is copied from the registry only when its stored text is
            // empty; a value already stored is kept.
            if(setting.GetSetting((int)eSetting.Galbemex,(byte)eGalbemexSetting.Window).ToString()=="")
            {
                setting.SaveSetting((int)eSetting.Galbemex,(byte)eGalbemexSetting.Window,OpusRegistry.ReadCurrentUser("Galbemex","Window",""));
            }
            // The Parod group is migrated only along this path, so it is read from the registry
            // only when the StartUp window state was negative.
            ReadParodSettingsFromRegistry();

		}

		/// <summary>
		/// Builds the Parod setting group from the registry, each value falling back to its given
		/// default when the entry is absent, and saves the group in one call. It loads its own
		/// OpusSetting rather than using the one held by ReadSettingsFromRegistry.
		/// </summary>
		private void ReadParodSettingsFromRegistry()
		{
			OpusSetting OpusSetting = new OpusSetting(false);
			GroupSetting MyGroupSetting = OpusSetting.GetSettingGroup((int)eSetting.Parod);

			// Convert.ToBoolean on text accepts only "True" or "False" in any letter case; any
			// other stored text throws FormatException, and nothing from this group is saved.
			// Defaults differ per entry: for example, ShowDifference and the six surface flags
			// default to true, while Plaque defaults to false.
			MyGroupSetting[ParodSettings.Suppuration].Value = Convert.ToBoolean(OpusRegistry.ReadCurrentUser("Parod","Suppuration","False"));
            MyGroupSetting[ParodSettings.SubCalculus].Value = Convert.ToBoolean(OpusRegistry.ReadCurrentUser("Parod", "SubCalculus", "False"));
            MyGroupSetting[ParodSettings.SupraCalculus].Value = Convert.ToBoolean(OpusRegistry.ReadCurrentUser("Parod", "SupraCalculus", "False"));
            MyGroupSetting[ParodSettings.ShowButtonPress].Value = Convert.ToBoolean(OpusRegistry.ReadCurrentUser("Parod", "ShowButtonPress", "False"));
            MyGroupSetting[ParodSettings.ShowDifference].Value = Convert.ToBoolean(OpusRegistry.ReadCurrentUser("Parod", "ShowDifference", "True"));
            MyGroupSetting[ParodSettings.ShowRed].Value = Convert.ToBoolean(OpusRegistry.ReadCurrentUser("Parod", "ShowRed", "False"));
            MyGroupSetting[ParodSettings.ShowValue].Value = Convert.ToBoolean(OpusRegistry.ReadCurrentUser("Parod", "ShowValue", "True"));
            MyGroupSetting[ParodSettings.ShowOneJaw].Value = Convert.ToBoolean(OpusRegistry.ReadCurrentUser("Parod", "ShowOneJaw", "False"));
            MyGroupSetting[ParodSettings.ShowVisualDropsOfBlood].Value = Convert.ToBoolean(OpusRegistry.ReadCurrentUser("Parod", "ShowVisualDropsOfBlood", "True"));
            MyGroupSetting[ParodSettings.AutomaticHalf].Value = Convert.ToBoolean(OpusRegistry.ReadCurrentUser("Parod", "AutomaticHalf", "True"));
            MyGroupSetting[ParodSettings.DB].Value = Convert.ToBoolean(OpusRegistry.ReadCurrentUser("Parod", "DB", "True"));
            MyGroupSetting[ParodSettings.B].Value = Convert.ToBoolean(OpusRegistry.ReadCurrentUser("Parod", "B", "True"));
            MyGroupSetting[ParodSettings.MB].Value = Convert.ToBoolean(OpusRegistry.ReadCurrentUser("Parod", "MB", "True"));
            MyGroupSetting[ParodSettings.DL].Value = Convert.ToBoolean(OpusRegistry.ReadCurrentUser("Parod", "DL", "True"));
            MyGroupSetting[ParodSettings.L].Value = Convert.ToBoolean(OpusRegistry.ReadCurrentUser("Parod", "L", "True"));
            MyGroupSetting[ParodSettings.ML].Value = Convert.ToBoolean(OpusRegistry.ReadCurrentUser("Parod", "ML", "True"));
            MyGroupSetting[ParodSettings.Plaque].Value = Convert.ToBoolean(OpusRegistry.ReadCurrentUser("Parod", "Plaque", "False"));
            MyGroupSetting[ParodSettings.Bleeding].Value = Convert.ToBoolean(OpusRegistry.ReadCurrentUser("Parod", "Bleeding", "True"));
            MyGroupSetting[ParodSettings.Ret].Value = Convert.ToBoolean(OpusRegistry.ReadCurrentUser("Parod", "Ret", "False"));
            MyGroupSetting[ParodSettings.Mob].Value = Convert.ToBoolean(OpusRegistry.ReadCurrentUser("Parod", "Mob", "False"));
            MyGroupSetting[ParodSettings.Inv].Value = Convert.ToBoolean(OpusRegistry.ReadCurrentUser("Parod", "Inv", "False"));
            MyGroupSetting[ParodSettings.AdvInv].Value = Convert.ToBoolean(OpusRegistry.ReadCurrentUser("Parod", "AdvInv", "False"));
            MyGroupSetting[ParodSettings.PLIGI].Value = Convert.ToBoolean(OpusRegistry.ReadCurrentUser("Parod", "PLIGI", "False"));
            MyGroupSetting[ParodSettings.Voxit].Value = Convert.ToBoolean(OpusRegistry.ReadCurrentUser("Parod", "Voxit", "False"));
            // Scalestart, RegisterSurface and RegisterMethod are integers with defaults 0, 4 and
            // 1; non-numeric text throws from int.Parse.
            MyGroupSetting[ParodSettings.Scalestart].Value = int.Parse(OpusRegistry.ReadCurrentUser("Parod", "Scalestart", "0"));
            MyGroupSetting[ParodSettings.RegisterSurface].Value = int.Parse(OpusRegistry.ReadCurrentUser("Parod", "RegisterSurface", "4"));
            MyGroupSetting[ParodSettings.RegisterMethod].Value = int.Parse(OpusRegistry.ReadCurrentUser("Parod", "RegisterMethod", "1"));

			// Colour defaults are stored as the decimal text of an OLE colour from
			// ColorTranslator.ToOle. For example, white gives 16777215 and black gives 0, while
			// the system ScrollBar colour gives a system-colour value rather than a fixed RGB.
			MyGroupSetting[ParodSettings.NumbersChartBackColour].Value = OpusRegistry.ReadCurrentUserAutoReader("Parod", "NumbersChartBackColour", 
				(ColorTranslator.ToOle(SystemColors.ScrollBar).ToString()));

			MyGroupSetting[ParodSettings.NumbersChartBackColourCells].Value = OpusRegistry.ReadCurrentUserAutoReader("Parod", "NumbersChartBackColourCells", 
				(ColorTranslator.ToOle(Color.White).ToString()));

			MyGroupSetting[ParodSettings.NumbersChartTextColour].Value = OpusRegistry.ReadCurrentUserAutoReader("Parod", "NumbersChartTextColour", 
				(ColorTranslator.ToOle(Color.Black).ToString()));

			MyGroupSetting[ParodSettings.BarChartBackColour].Value = OpusRegistry.ReadCurrentUserAutoReader("Parod", "BarChartBackColour", 
				(ColorTranslator.ToOle(SystemColors.ScrollBar).ToString()));

			MyGroupSetting[ParodSettings.BarChartBackColourCells].Value = OpusRegistry.ReadCurrentUserAutoReader("Parod", "BarChartBackColourCells", 
				(ColorTranslator.ToOle(Color.White).ToString()));

			MyGroupSetting[ParodSettings.BarChartTextColour].Value = OpusRegistry.ReadCurrentUserAutoReader("Parod", "BarChartTextColour", 
				(ColorTranslator.ToOle(Color.Black).ToString()));

			MyGroupSetting[ParodSettings.ToothHistoryBackColour].Value = OpusRegistry.ReadCurrentUserAutoReader("Parod", "ToothHistoryBackColour", 
				(ColorTranslator.ToOle(SystemColors.ScrollBar).ToString()));

			MyGroupSetting[ParodSettings.ToothHistoryBackColourCells].Value = OpusRegistry.ReadCurrentUserAutoReader("Parod", "ToothHistoryBackColourCells", 
				(ColorTranslator.ToOle(Color.White).ToString()));

			MyGroupSetting[ParodSettings.ToothHistoryTextColour].Value = OpusRegistry.ReadCurrentUserAutoReader("Parod", "ToothHistoryTextColour", 
				(ColorTranslator.ToOle(Color.Black).ToString()));

			// ParodVisDialog is read with an empty section name and stored as text, not converted
			// to a boolean like the flags above.
			MyGroupSetting[ParodSettings.ParodVisDialog].Value = OpusRegistry.ReadCurrentUserAutoReader("", "VisDialog", "True");
            // PreDefRecordShow is also kept as text, with default "0".
            MyGroupSetting[ParodSettings.PreDefRecordShow].Value = OpusRegistry.ReadCurrentUser("PreDef", "Show", "0");

			OpusSetting.SaveSettingGroup(MyGroupSetting);
		}

        /// <summary>
        /// Runs the close sequence once: IsOpusClosing is set first, so a FormClosing raised again
        /// while the sequence is running skips all of it. Application settings are saved whenever
        /// the sequence runs; window placement and logout need a logged-in user.
        /// </summary>
        private void frmOPUS_FormClosing(object sender, FormClosingEventArgs e)
        {
            if (!_objGlobal.IsOpusClosing)
            {
                _objGlobal.IsOpusClosing = true;
                SaveSettings();

                if (_objGlobal.LoginInfo != null)
                {
                    // Placement is written before the logout below.
                    SaveWindowState();
                }

                if (_objGlobal.LoginInfo != null)
                {
                    if (OkToCloseEPrescription())
                    {
                        // Logout is called with true, false, false only after settings and
                        // placement have been written.
                        this.Logout(true, false, false);
                    }
                    else
                    {
                        // Cancelling the close resets IsOpusClosing, so a later close attempt runs
                        // the whole sequence again, including saving settings a second time.
                        e.Cancel = true;
                        _objGlobal.IsOpusClosing = false;
                        return;
                    }
                }
            }
        }

        private Boolean OkToCloseEPrescription()
        {
            return true;
        }

        /// <summary>
        /// Upgrade brings previously stored user settings into the current ones. Then CallUpgrade
        /// is cleared and saved, so later starts skip the upgrade.
        /// </summary>
        private void LoadSettings()
        {
            if (Properties.Settings.Default.CallUpgrade)
            {
                Properties.Settings.Default.Upgrade();
                Properties.Settings.Default.CallUpgrade = false;
                Properties.Settings.Default.Save();
            }
        }

        /// <summary>
        /// Called from FormClosing before the login check, so settings are saved even when nobody
        /// is logged in.
        /// </summary>
        private void SaveSettings()
        {
            Properties.Settings.Default.Save();
        }

		/// <summary>
		/// Each password item creates a new UIMain per click; the two change items differ only in
		/// the OpusPWType passed.
		/// </summary>
		private void mnuBusinessPassword_Click(object sender, System.EventArgs e)
		{
			UIMain objOpus = new UIMain();
			objOpus.ChangePassword(OpusPWType.Kontorslosenord);
		}

        /// <summary>
        /// The three check items pass the same fixed -1 and "-1" arguments and differ only in the
        /// password type.
        /// </summary>
        private void mnuGlbBusinessPassword1_Click(object sender, EventArgs e)
        {
            UIMain uiMain = new UIMain();
            uiMain.CheckPassword(OpusPWType.Kontorslosenord, -1, "-1", -1, "-1");
        }

        private void mnuGlbBusinessPassword3_Click(object sender, EventArgs e)
        {
            UIMain uiMain = new UIMain();
            uiMain.CheckPassword(OpusPWType.RegisteringCardView, -1, "-1", -1, "-1");
        }
        private void mnuGlbBusinessPassword4_Click(object sender, EventArgs e)
        {
            UIMain uiMain = new UIMain();
            uiMain.CheckPassword(OpusPWType.MainPassword, -1, "-1", -1, "-1");
        }

		private void mnuEmployeePassword_Click(object sender, System.EventArgs e)
		{
			UIMain objOpus = new UIMain();
			objOpus.ChangePassword(OpusPWType.Personalosenord);
		}

        /// <summary>
        /// Creates a new Messenger object on every click and shows it; a failure while creating or
        /// showing it goes to HandleError.
        /// </summary>
        private void mnuOpusMessenger_Click(object sender, EventArgs e)
        {
            try
            {
                Messenger objOpusMessenger = new Messenger();

                objOpusMessenger.Show();
            }
            catch (Exception exep)
            {
                this.HandleError(exep);
            }
        }

        /// <summary>
        /// Opens a new frmShowMessage for every received message, passing the messenger object
        /// carried in the event args.
        /// </summary>
        private void OpusMessenger_ReceivedMessage(object sender, MessageArgs e)
        {
            frmShowMessage frmShowMessage = new frmShowMessage();
            frmShowMessage.Show(e.OpusMessengerObject);
        }

         /// <summary>
         /// The three statistics items pass false to their Open methods and report failures through
         /// HandleError.
         /// </summary>
         private void mnuPatientStatistics_Click(object sender, System.EventArgs e)
        {
            try
            {
                this.OpenPatientStatistics(false);
            }
            catch (Exception exep)
            {
                this.HandleError(exep);
            }
        }

        private void mnuAppointmentStatistics_Click(object sender, System.EventArgs e)
        {
            try
            {
                this.OpenAppointmentStatistics(false);
            }
            catch (Exception exep)
            {
                this.HandleError(exep);
            }
        }

        private void mnuPatientLoyalty_Click(object sender, System.EventArgs e)
        {
            try
            {
                this.OpenPatientLoyalty(false);
            }
            catch (Exception exep)
            {
                this.HandleError(exep);
            }
        }


        /// <summary>
        /// Switches to the customer whose number is -32000 and opens its card. Each returned
        /// Customer row is checked for that number, and every match switches the active customer if
        /// needed and opens the form; with no match nothing happens.
        /// </summary>
        private void mnuRegisterCardFK_Click(object sender, System.EventArgs e)
        {
            try
            {
                OpusGlobal objGlobal = OpusGlobal.Instance();

                MainWebService objMainWebService = objGlobal.MainWebService;
                DataSet objData = objMainWebService.GetCustomerByCustomerNo(-32000);
                foreach (DataRow dataRow in objData.Tables["Customer"].Rows)
                {
                    // The (int) cast unboxes, so the CustomerNo column must hold an Int32; any
                    // other type throws InvalidCastException, which goes to HandleError.
                    if ((int)dataRow["CustomerNo"] == -32000)
                    {
                        int intActiveClinicActorID = ((Actor)(objGlobal.ActiveCustomer)).ActorID;
                        int intDestinationActorID = (int)dataRow["ActorID"];

                        // The active customer is changed only when it differs from the
                        // destination; sender is passed on as the source of the change.
                        if (intDestinationActorID != intActiveClinicActorID)
                        {
                            objGlobal.ChangeActiveCustomer(sender, ActorType.Clinic, intDestinationActorID, false, false, false, false);
                        }

                        // ActiveCustomer is read again after the possible switch, so the card
                        // opened is for the actor that is now active.
                        this.OpenCustomerFormByID(((Actor)(objGlobal.ActiveCustomer)).ActorID,
                            ((Actor)(objGlobal.ActiveCustomer)).ActorType, true, true, -1, -1);
                    }
                }
            }
            catch (Exception exep)
            {
                this.HandleError(exep);
            }

        }

        /// <summary>
        /// The two record menu items differ only in the customer number passed to OpenFKRecord:
        /// -32000 or -32001.
        /// </summary>
        private void mnuFKRecord_Click(object sender, EventArgs e)
        {
            try
            {
                OpenFKRecord(-32000);
            }
            catch (Exception exep)
            {
                this.HandleError(exep);
            }
        }

        /// <summary>
        /// Looks up the customer by number. When the Customer table has rows, it makes the first
        /// row's actor the active clinic, then shows the dental record. An empty result does
        /// nothing and shows no message. The switch happens before the record form is opened or
        /// brought forward.
        /// </summary>
        private void OpenFKRecord(Int32 customerNo)
        {
            OpusGlobal objGlobal = OpusGlobal.Instance();

            DataSet objData = OpusGlobal.Instance().MainWebService.GetCustomerByCustomerNo(customerNo);

            if (objData.Tables["Customer"].Rows.Count != 0)
            {
                DataRow dataRow = objData.Tables["Customer"].Rows[0];

                int intActiveClinicActorID = ((Actor)(objGlobal.ActiveCustomer)).ActorID;
                int intDestinationActorID = (int)dataRow["ActorID"];

                if (intDestinationActorID != intActiveClinicActorID)
                {
                    objGlobal.ChangeActiveCustomer(this, ActorType.Clinic, intDestinationActorID, false, false, false, false);
                }

                // If a Journal form is already open, it is brought to the front instead of opening
                // a second one; a null result from GetOpenedForm casts to null and leads to the
                // open call.
                Journal _journal = (Journal)GetOpenedForm(typeof(OPUS.Original.Journal));
                if(_journal == null)
                {
                    // Uses the same arguments as mnuDentalRecord1_Click: false, function 0, -1, an
                    // empty Guid and -1.
                    this.OpenDentalRecord(false, (ElderixJournalFunction)0, -1, Guid.Empty, -1);
                }
                else
                {
                    _journal.BringToFront();
                }
            }
        }

        private void mnuFKRecord65_Click(object sender, EventArgs e)
        {
            try
            {
                OpenFKRecord(-32001);
            }
            catch (Exception exep)
            {
                this.HandleError(exep);
            }
        }

        /// <summary>
        /// Close raises FormClosing, so exiting from the menu runs the same save and logout
        /// sequence, which can still cancel the close.
        /// </summary>
        private void mnuExitOpus_Click(object sender, EventArgs e)
        {
            this.Close();
        }

		private void mnuHealthDeclaration1_Click(object sender, System.EventArgs e)
		{
            try
            {
                OpenHealth();
            }
            catch (Exception exep)
            {
                // Besides HandleError, the error is shown to the user with its message and stack
                // trace on separate lines.
                HandleError(exep);
                UserMessage.ShowError(exep.Message + "\n" + exep.StackTrace);
            }
		}
 
		private void mnuDentalRecord1_Click(object sender, System.EventArgs e)
		{
            try
            {
                OpenDentalRecord(false, (ElderixJournalFunction)0, -1, Guid.Empty, -1);
            }
            catch (Exception exep)
            {
                this.HandleError(exep);
            }	
		}
 
		private void mnuRegCard_Click(object sender, EventArgs e)
		{
            try
            {
                OpenPatient();
            }
            catch (Exception exep)
            {
                this.HandleError(exep);
            }	
		}

        private void mnuAppointmentBook1_Click(object sender, EventArgs e)
        {
            try
            {
                // The appointment book opens in the day-column view.
                OpenScheduler(eSchedulerView.DayColumn, false);
            }
            catch (Exception exep)
            {
                this.HandleError(exep);
            }
        }

        private void mnuInvoicePayment_Click_1(object sender, System.EventArgs e)
        {
            try
            {
                OpenInvoicePayment("", null, "");
            }
            catch (Exception exep)
            {
                this.HandleError(exep);
            }
        }

		private void mnuPlannedTreatmentInvoicing_Click(object sender, System.EventArgs e)
		{
            try
            {
                // Planned treatment invoicing opens the invoice form with true as its argument.
                this.OpenInvoice(true);
            }
            catch (Exception exep)
            {
                this.HandleError(exep);
            }
		}

        private void mnuCashCardPayment_Click(object sender, System.EventArgs e)
        {
            try
            {
                this.OpenCash();
            }
            catch (Exception exep)
            {
                this.HandleError(exep);
            }
        }

        private void mnuNewCard_Click(object sender, EventArgs e)
        {
            try
            {
                // Unlike mnuRegisterCardFK, no customer lookup or active-customer switch is done;
                // the customer form is opened with ActorID 0 and ActorType.Patient.
                this.OpenCustomerFormByID(0, ActorType.Patient, true, true, -1, -1);
            }
            catch (Exception exep)
            {
                this.HandleError(exep);
            }
        }

        private void mnuSelectEmployee_Click(object sender, EventArgs e)
        {
            try
            {
                this.OpenEmployeeArchive();
            }
            catch (Exception exep)
            {
                this.HandleError(exep);
            }
        }

        private void mnuSelectPatient_Click(object sender, EventArgs e)
        {
            try
            {
                this.OpenSearch();
            }
            catch (Exception exep)
            {
                this.HandleError(exep);
            }
        }

        private void mnuSMSSetting_Click(object sender, EventArgs e)
        {
            try
            {
                this.OpenSMSSetting(false);
            }
            catch (Exception exep)
            {
                this.HandleError(exep);
            }
        }

        #endregion Event Handlers
    }
}
