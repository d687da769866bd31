/*
 * Handles the main window's menu and toolbar clicks for this partial form class. Most handlers do
 * one of three things: open a dialog or MDI child directly, call a classic Original.Norsk form
 * printer, or post an event-args object to MessageBroker so that a subscriber opens the view. Most
 * errors go to HandleError, but the Norwegian printers show the full exception text and the
 * notification openers swallow errors. WndProc records whether the application is active and
 * invalidates the form, and the Paint that follows runs the clipboard check, which stashes and
 * clears clipboard text while the app is inactive and restores it on reactivation. The
 * e-prescription flow builds agent and patient records from the active employee and customer,
 * opens a browser session, and writes the prescriptions it returns to the journal.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using System.Runtime.InteropServices;
using System.Security.Permissions;
using System.Threading;
using System.Timers;
using System.Windows.Forms;
using Microsoft.Win32;
using OPUS.BusinessLogic.Coordinators;
using OPUS.BusinessLogic.EventArg;
using OPUS.BusinessLogic.EventArg.OpenView;
using OPUS.BusinessLogic.Helpers;
using OPUS.OtherCompanies.EventArg.OpenView;
using OPUS.Data.Main;
using OPUS.Global;
using OPUS.UI.General;

namespace OPUS.Main
{
    public sealed partial class frmOPUS : frmBase
    {
        public OpusGlobal.CloseFKFileAttachment OpusGlobal_CloseFKFileAttachment { get; set; }
        
        #region [ Classic ERP ]

        private void mnuContents_Click(object sender, EventArgs e)
        {
            // Help is not opened here. A HelpRequestedEventArgs is posted through the broker, and
            // its subscriber shows the help. Both catch blocks report through HandleError, but the
            // OpusException clause must stay before the general Exception clause, because C#
            // rejects a catch clause that an earlier one already covers.
            try
            {
                MessageBroker.Instance().PostMessage(this, new BusinessLogic.EventArg.HelpRequestedEventArgs());
            }
            catch (OPUS.General.OpusException ex)
            {
                HandleError(ex);
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }


        // 28-04-05: open dental contract

        // Open treatment period from other software








        // Open treatment period from other software


        // _cmdEconomy has changed from enabled to disabled and vice versa













        private void mnuRecallSettingsToolStripMenuItem_Click(object sender, EventArgs e)
        {
            try
            {
                // Opens the same recall settings dialog as recallSettingsToolStripMenuItem_Click
                // below, but with UpdateForType.Employee instead of Actor. ShowDialog blocks until
                // the user closes it.
                UI.Scheduler.frmReCallingSettings frmReCallingSettings =
                    new UI.Scheduler.frmReCallingSettings(UI.Scheduler.frmReCallingSettings.UpdateForType.Employee);
                frmReCallingSettings.ShowDialog();
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        private void recallSettingsToolStripMenuItem_Click(object sender, EventArgs e)
        {
            try
            {
                // Actor scope of the recall settings dialog. Apart from the UpdateForType value,
                // it matches the employee variant above.
                UI.Scheduler.frmReCallingSettings frmReCallingSettings =
                    new UI.Scheduler.frmReCallingSettings(UI.Scheduler.frmReCallingSettings.UpdateForType.Actor);
                frmReCallingSettings.ShowDialog();
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        #endregion [ Classic ERP ]

        #region [ E-PRESCRIPTION ]

        // Create electronic prescription


        private string getEPrescriptionPatientPersonalNumber()
        {
            // The pattern is anchored with $, so a match started at index 7 succeeds when the
            // string has a digit at its very end and that final digit run lies at or after index
            // 7.
            System.Text.RegularExpressions.Regex regex = new System.Text.RegularExpressions.Regex("[0-9]+$");
            
            // Dashes are removed before testing. The result must have at least 8 characters,
            // because a shorter value makes IsMatch or Substring throw.
            string actorPersonalNo = OpusGlobal.Instance().ActiveCustomer.DisplayedPersonalNo.Replace("-", "");

            // A trailing digit keeps the whole number, and anything else keeps only the first 8
            // characters. Example: "12345678-1234" becomes "123456781234", which ends in a digit,
            // so all 12 characters are returned. "12345678AB" ends in a letter, so "12345678" is
            // returned. OpenEprescriptionCreateNew picks the id scheme from this length.
            if (!regex.IsMatch(actorPersonalNo, 7))
            {
                return actorPersonalNo.Substring(0, 8);
            }
            else
            {
                return actorPersonalNo;
            }
        }





        #endregion [ E-PRESCRIPTION ]

        #region [ AlveNia GUI ]

        // Use status search in ALVENIA menu




        private void mnuAlveniaNewEmployeeToolStripMenuItem_Click(object sender, EventArgs e)
        {
            // Posts the request only. The broker's subscriber opens the new-employee screen, and
            // this handler has no error handling of its own.
            MessageBroker.Instance().PostMessage(this, new OpenALVENIANewEmployeeEventArgs());
        }

        #region [ Helfo ]





        #endregion [ Helfo ]

        #endregion [ AlveNia GUI ]

        #region [ TANNLEGEVAKTEN ]


        #endregion

        #region [ Pediatric ]

        private void cmdPediatric_Click(object sender, EventArgs e)
        {
            // Like the other broker handlers, this one only posts the event args and leaves
            // opening the view to the subscriber.
            MessageBroker.Instance().PostMessage(this, new OpenPediatricResponsibilityEventArgs());
        }

        private void mnuChildrenDentalCareStatistics_Click(object sender, EventArgs e)
        {
            OpenPediatricStatisticsEventArgs args = new OpenPediatricStatisticsEventArgs();
            // The same event-args type carries an OpenSettings flag, and this menu item always
            // sends it as false.
            args.OpenSettings = false;
            MessageBroker.Instance().PostMessage(this, args);
        }

        #endregion

        #region [MessageCentral]
        private void _cmdMessageCentral_Click(object sender, EventArgs e)
        {
            try
            {
                OpenMessageCentralEventArgs args = new OpenMessageCentralEventArgs();
                // The view's size is the client area with the heights of the tool strip and two
                // layout panels subtracted, and the width is kept. Example: a 1200×900 client area
                // with a 25-pixel strip and 40- and 30-pixel panels gives 1200×805.
                args.size = new System.Drawing.Size(ClientSize.Width, ClientSize.Height - toolStrip1.Height - tableLayoutPanel3.Height - tableLayoutPanel2.Height);
                // default(MessageQueues) passes the enum's zero value as the queue argument, as
                // the county invoicing and statistics handlers also do.
                MessageBroker.Instance().PostMessage(this, args, default(MessageQueues));
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        #endregion

        #region [SFM]


        #endregion

        #region [Message Central]
        #endregion

        #region [County Invoicing]
        private void mnuCountyInvoicing_Click(object sender, EventArgs e)
        {
            MessageBroker.Instance().PostMessage(this, new OpenCountyInvoicingEventArgs(), default(MessageQueues));
        }
        #endregion

        #region [Economic Survey 2]
        private void mnuEconomicSchedularStatistics_Click(object sender, EventArgs e)
        {
            // The menu path passes false. Only OpenEconomickSchedularStatisticsFromElderix passes
            // true, and it does so after its licence check.
            OpenEconomickSchedularStatistics(false);
        }
        private void OpenEconomickSchedularStatistics(bool isStartedFromElderix=false)
        {
            OpenEconomicScedularStatisticsEventArgs args = new OpenEconomicScedularStatisticsEventArgs();
            // The flag travels in the event args, so the subscriber that opens the statistics can
            // tell which entry point was used.
            args.IsStartedFromElderix = isStartedFromElderix;
            MessageBroker.Instance().PostMessage(this,args, default(MessageQueues));
        }

        /// <summary>
        /// Open Economic schedular statistics from Elderix.
        /// This method is specific to Elderix since we need check
        /// thæt user have permission to open.
        /// </summary>
        private void OpenEconomickSchedularStatisticsFromElderix()
        {
            // Without the economic timebook statistics licence, an information message is shown
            // and no event is posted.
            if (OpusGlobal.Instance().HasEconomicTimebookStatisticsLicence())
            {
                OpenEconomickSchedularStatistics(true);
            }
            else
            {
                UI.General.UserMessage.ShowInformation("You don't have the permission to access this report.");
            }
        }
        #endregion

        //MLHIDE - These method names and strings used for interaction with classic Original.dll.
        #region [Samleregning Trygdekontor]










       
        #endregion
        #region [Skjema Tannbehandlingsplan]








        #endregion


        private void mnuTannlegevakt_Click(object sender, EventArgs e)
        {
            OpenTannlegevakten();
        }

        private void mnuTannlegevakten_Click(object sender, EventArgs e)
        {
            OpenTannlegevakten();
        }

        private void OpenTannlegevakten()
        {
            try
            {
                this.Refresh();
                // The classic service returns the form to show, or null, in which case nothing is
                // opened and no message appears.
                Form f = ClassicServiceObject.GetTannlegeVaktenForm();

                if (f != null)
                    OpenForm(f, true, false, true);
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        private void mnuAlveniaTreatmentGroupsToolStripMenuItem_Click(object sender, EventArgs e)
        {
            // Shown modally, with no try/catch, so an exception goes to the caller of the click
            // handler.
            OPUS.Original.frm_BehGrupper frmBehGrupp = new OPUS.Original.frm_BehGrupper();
            frmBehGrupp.ShowDialog();
        }

        /// <summary>
        /// Kan välja att öppna icke-nyckel form från huvudmenyn
        /// </summary>
        private void mnuTurnoverSurvey2_Click(object sender, EventArgs e)
        {
            OpenTurnoverSurvey2();
        }

        private void OpenEditTemplates()
        {
            try
            {
                // The provider object is cast to the concrete template form. If it holds another
                // type, the cast throws InvalidCastException, which HandleError reports.
                UI.Main.Communication.frmCommunicationTemplate f = (UI.Main.Communication.frmCommunicationTemplate)
                    OPUS.BusinessLogic.Facade.CommunicationTemplateManagement.CommunicationProvider;

                f.ShowDialog();
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        private void mnuEditTemplates_Click(object sender, EventArgs e)
        {
            OpenEditTemplates();
        }

        private void OpenSFMNotification()
        {
            try
            {
                var form = new OPUS.UI.Main.frmSFMNotifications();
                // Setting StartPosition to Manual is what makes the Location below take effect, so
                // the form opens at the top-left of its container. Any exception while creating or
                // opening the form is swallowed, and the user sees nothing.
                form.StartPosition = FormStartPosition.Manual;
                form.Location = new Point(0, 0);
                this.OpenForm(form, true, false, true);
            }
            catch
            {
            }
        }

        /// <summary>
        /// Open SFM notifications.
        /// </summary>
        private void _cmdSFMNotifications_Click(object sender, EventArgs e)
        {
            OpenSFMNotification();
        }

        private void _cmdFMNotifications_Click(object sender, EventArgs e)
        {
            // Open windows are closed before the form is created. This call sits outside the try,
            // so an error here goes to the caller, while errors inside the try are swallowed.
            CloseOpenWindows();

            try
            {
                UI.Main.frmFMNotifications form = new UI.Main.frmFMNotifications();
                form.StartPosition = FormStartPosition.Manual;
                form.Location = new Point(0, 0);
                this.OpenForm(form, true, false, true);
            }
            catch
            {
            }

        }

        private void mnuPreDefDentalContract_Click(object sender, EventArgs e)
        {
            // Passes the sender and event args through unchanged.
            OpenPreDefDentalContract(sender, e);
        }

        private void mnuAlveniaPatientStatusToolStripMenuItem_Click(object sender, EventArgs e)
        {
            OpenAlveniaPatientStatus();
        }

        private void mnuAlveniaStatusSearchToolStripMenuItem_Click(object sender, EventArgs e)
        {
            Original.frm_StatusSok frm = new Original.frm_StatusSok();
            // Shown non-modally, with the main form as owner.
            frm.Show(this);
        }

        private void hELFOApplikasjonskvitteringerToolStripMenuItem_Click(object sender, EventArgs e)
        {
            try
            {
                this.Refresh();

                // Same null-check pattern as OpenTannlegevakten: a null form means nothing is
                // opened.
                Form f = ClassicServiceObject.GetGalbemexLinkAppRec();

                if (f != null)
                    OpenForm(f, true, false, true);
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        /// <summary>
        /// Link settings form
        /// </summary>
        private void galbemexSamhandlingLinkToolStripMenuItem_Click(object sender, EventArgs e)
        {
            try
            {
                this.Refresh();
                // The classic service supplies the link settings form. Null means nothing opens,
                // and exceptions go to HandleError.
                Form f = ClassicServiceObject.GetHELFOLinkSettings();

                if (f != null)
                    OpenForm(f, true, false, true);
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }

        }

        private void mnuClaimFK_FK65Plus_Patient_Click(object sender, EventArgs e)
        {
            OpenClaimFK_FK65Plus_Patient();
        }

        private void mnuSkjemaTandbhdl14_Click(object sender, EventArgs e)
        {
            try
            {
                // The arguments 0, true and false are passed as they stand to the classic printer.
                // Failures show the full exception text, stack included, in an error box instead
                // of going through HandleError. The other form-year handlers below follow this
                // pattern.
                Original.Norsk.SkrivNoTrygdSkjema14(0, true, false);
            }
            catch (Exception ex)
            {
                UI.General.UserMessage.ShowError(this, ex.ToString());
            }
        }

        /// <summary>
        /// This is a code access security demand: callers up the stack must hold full trust for the
        /// override to run.
        /// </summary>
        [PermissionSet(SecurityAction.Demand, Name = "FullTrust")]
        protected override void WndProc(ref Message m)
        {
            switch (m.Msg)
            {
                // For this message, WParam is read as a flag, and any nonzero value sets
                // appActive. Invalidate forces a repaint, so frmOPUS_Paint runs
                // CheckDisableClipboard with the new state.
                case 0x1C:
                    appActive = ((int)m.WParam != 0);
                    Invalidate();
                    break;
                case 0x4A:
                    // WM_COPYDATA
                    OPUS.BusinessLogic.Controllers.VisiQuickImageReceiverController controller= OPUS.BusinessLogic.Controllers.VisiQuickImageReceiverController.Instance();
                    // Only copy-data messages that the controller recognises as coming from
                    // VisiQuick are handled. Its OutPath and OutFormat are read for the global
                    // image event only after NewImageReceived has processed the data that LParam
                    // points to.
                    if (controller.SenderIsVisiQuick(m))
                    {
                        controller.NewImageReceived(m.LParam);
                        OpusGlobal.Instance().OnVisiQuickImageReceived(this, controller.OutPath, controller.OutFormat);
                    }
                    break;
            }
            // base.WndProc runs for every message, including the two handled above, so default
            // processing still happens.
            base.WndProc(ref m);
        }

        private bool CheckPassword()
        {
            UI.Main.UIMain main = new UI.Main.UIMain();
            // Asks for the prescription password, passing the -1 and "-1" arguments as they stand.
            // Both e-prescription entry points stop when this returns false.
            return main.CheckPassword(UI.Main.OpusPWType.Prescription, -1, "-1", -1, "-1");
        }

        private void mnuSamleregningTrygdekontor13_Click(object sender, EventArgs e)
        {
            try
            {
                // Each collective-invoice handler passes 0, true and an insurance-system value to
                // its classic printer. Errors are shown with full exception text rather than
                // through HandleError.
                Original.Norsk.SkrivNoSamleregning13(0, true, Original.Norsk.OpusNInsuranceSystem.IS2013);
            }
            catch (Exception ex)
            {
                UI.General.UserMessage.ShowError(this, ex.ToString());
            }
        }

        private void mnuSamleregningTrygdekontor14_Click(object sender, EventArgs e)
        {
            try
            {
                // Same pattern as the 2013 handler above, with its own printer method and
                // insurance-system value.
                Original.Norsk.SkrivNoSamleregning14(0, true, Original.Norsk.OpusNInsuranceSystem.IS2014);
            }
            catch (Exception ex)
            {
                UI.General.UserMessage.ShowError(this, ex.ToString());
            }
        }

        private void mnuSamleregningTrygdekontor15_Click(object sender, EventArgs e)
        {
            try
            {
                Original.Norsk.SkrivNoSamleregning15(0, true, Original.Norsk.OpusNInsuranceSystem.IS2015);
            }
            catch (Exception ex)
            {
                UI.General.UserMessage.ShowError(this, ex.ToString());
            }
        }

        private void mnuSamleregningTrygdekontor16_Click(object sender, EventArgs e)
        {
            try
            {
                Original.Norsk.SkrivNoSamleregning16(0, true, Original.Norsk.OpusNInsuranceSystem.IS2016);
            }
            catch (Exception ex)
            {
                UI.General.UserMessage.ShowError(this, ex.ToString());
            }
        }

        private void mnuSamleregningTrygdekontor17_Click(object sender, EventArgs e)
        {
            try
            {
                Original.Norsk.SkrivNoSamleregning17(0, true, Original.Norsk.OpusNInsuranceSystem.IS2017);
            }
            catch (Exception ex)
            {
                UI.General.UserMessage.ShowError(this, ex.ToString());
            }
        }

        private void mnuSamleregningTrygdekontor18_Click(object sender, EventArgs e)
        {
            try
            {
                Original.Norsk.SkrivNoSamleregning18(0, true, Original.Norsk.OpusNInsuranceSystem.IS2018);
            }
            catch (Exception ex)
            {
                UI.General.UserMessage.ShowError(this, ex.ToString());
            }
        }

        /// <summary>
        /// Samleregninger gjeldende fra 01.01.19
        /// </summary>
        private void mnuSamleregningTrygdekontor19_Click(object sender, EventArgs e)
        {
            try
            {
                Original.Norsk.SkrivNoSamleregning19(0, true, Original.Norsk.OpusNInsuranceSystem.IS2019);
            }
            catch (Exception ex)
            {
                UI.General.UserMessage.ShowError(this, ex.ToString());
            }
        }

        /// <summary>
        /// Samleregninger gjeldende fra 01.01.20
        /// </summary>
        private void mnuSamleregningTrygdekontor20_Click(object sender, EventArgs e)
        {
            try
            {
                Original.Norsk.SkrivNoSamleregning20(0, true, Original.Norsk.OpusNInsuranceSystem.IS2020);
            }
            catch (Exception ex)
            {
                UI.General.UserMessage.ShowError(this, ex.ToString());
            }
        }

        /// <summary>
        /// Samleregninger gjeldende fra 01.01.21
        /// </summary>
        private void mnuSamleregningTrygdekontor21_Click(object sender, EventArgs e)
        {
            try
            {
                Original.Norsk.SkrivNoSamleregning21(0, true, Original.Norsk.OpusNInsuranceSystem.IS2021);
            }
            catch (Exception ex)
            {
                UI.General.UserMessage.ShowError(this, ex.ToString());
            }
        }

        /// <summary>
        /// Samleregninger gjeldende fra 01.01.22
        /// </summary>
        private void mnuSamleregningTrygdekontor22_Click(object sender, EventArgs e)
        {
            try
            {
                Original.Norsk.SkrivNoSamleregning22(0, true, Original.Norsk.OpusNInsuranceSystem.IS2021);
            }
            catch (Exception ex)
            {
                UI.General.UserMessage.ShowError(this, ex.ToString());
            }
        }

        private void mnuSkjemaTandbhdl13_Click(object sender, EventArgs e)
        {
            try
            {
                Original.Norsk.SkrivNoTrygdSkjema13(0, true, false);
            }
            catch (Exception ex)
            {
                UI.General.UserMessage.ShowError(this, ex.ToString());
            }
        }

        private void mnuSkjemaTandbhdl15_Click(object sender, EventArgs e)
        {
            try
            {
                Original.Norsk.SkrivNoTrygdSkjema15(0, true, false);
            }
            catch (Exception ex)
            {
                UI.General.UserMessage.ShowError(this, ex.ToString());
            }
        }

        private void mnuSkjemaTandbhdl16_Click(object sender, EventArgs e)
        {
            try
            {
                Original.Norsk.SkrivNoTrygdSkjema16(0, true, false);
            }
            catch (Exception ex)
            {
                UI.General.UserMessage.ShowError(this, ex.ToString());
            }
        }

        private void mnuSkjemaTandbhdl17_Click(object sender, EventArgs e)
        {
            try
            {
                Original.Norsk.SkrivNoTrygdSkjema17(0, true, false);
            }
            catch (Exception ex)
            {
                UI.General.UserMessage.ShowError(this, ex.ToString());
            }
        }

        private void mnuSkjemaTandbhdl18_Click(object sender, EventArgs e)
        {
            try
            {
                Original.Norsk.SkrivNoTrygdSkjema18(0, true, false);
            }
            catch (Exception ex)
            {
                UI.General.UserMessage.ShowError(this, ex.ToString());
            }
        }

        private void mnuSkjemaTandbhdl19_Click(object sender, EventArgs e)
        {
            try
            {
                Original.Norsk.SkrivNoTrygdSkjema19(0, true, false);
            }
            catch (Exception ex)
            {
                UI.General.UserMessage.ShowError(this, ex.ToString());
            }
        }

        private void mnuSkjemaTandbhdl20_Click(object sender, EventArgs e)
        {
            try
            {
                Original.Norsk.SkrivNoTrygdSkjema20(0, true, false);
            }
            catch (Exception ex)
            {
                UI.General.UserMessage.ShowError(this, ex.ToString());
            }
        }

        private void _cmdEconomy_EnabledChanged(object sender, EventArgs e)
        {
            // The cast requires this handler to be wired only to OpusButton controls.
            // ToggleEconomyButton runs only when the button becomes enabled, not when it is
            // disabled.
            if (((OpusButton)sender).Enabled)
            {
                ToggleEconomyButton();
            }
        }

        /// <summary>
        /// Lock patient dental record
        /// </summary>
        private void mnuPatientLockDentalRecord_Click(object sender, EventArgs e)
        {
            // Nothing happens unless the active customer has a nonzero ActorID and is a person.
            if (OpusGlobal.Instance().ActiveCustomer.ActorID == 0)
                return;

            if (OpusGlobal.Instance().ActiveCustomer.ActorType != ActorType.Person)
                return;

            // Only a successful lock refreshes the active customer and the dental forms. Those
            // refreshes run before CloseAndResetOpus(true) resets the main window.
            if (OpusGlobal_LockPatient())
            {
                OpusGlobal.Instance().RefreshActiveCustomer(this);
                OpusGlobal.Instance().DoRefreshDentalForms(this);

                CloseAndResetOpus(true);
            }
        }

        private void OpenEprescriptionCreateNew()
        {
            // A null active customer returns before the try, because every later step dereferences
            // it.
            if (OpusGlobal.Instance().ActiveCustomer == null)
                return;
            try
            {
                if (OpusGlobal.Instance().ActiveCustomer.ActorType != ActorType.Person)
                    return;

                // The password check comes after the person check, so non-person customers are
                // never prompted.
                if (!CheckPassword())
                    return;

                var hca = new OPUS.BusinessLogic.ServiceAlfaErecept.HealthCareAgent();
                var patient = new OPUS.BusinessLogic.ServiceAlfaErecept.Patient();

                // Dashes are stripped from the employee's number, but unlike the patient's number
                // it is not trimmed.
                hca.PersonalNumber = OpusGlobal.Instance().ActiveEmployee.DisplayedPersonalNo.Replace("-", "");
                patient.PNR = getEPrescriptionPatientPersonalNumber();
                // The id scheme follows the length returned by
                // getEPrescriptionPatientPersonalNumber. More than 8 characters gives Norwegian,
                // and 8 or fewer gives Finnish. Count() is the LINQ extension over the string's
                // characters, so it equals Length.
                patient.IdScheme = (patient.PNR.Count() > 8 ? OPUS.BusinessLogic.ServiceAlfaErecept.IdScheme.Norwegian : OPUS.BusinessLogic.ServiceAlfaErecept.IdScheme.Finnish);
                patient.FirstGivenName = OpusGlobal.Instance().ActiveCustomer.FirstName;
                patient.FamilyName = OpusGlobal.Instance().ActiveCustomer.LastName;
                patient.StreetName = OpusGlobal.Instance().ActiveCustomer.Address1;
                patient.City = OpusGlobal.Instance().ActiveCustomer.City;
                patient.PostalCode = OpusGlobal.Instance().ActiveCustomer.PostalCode;
                patient.Sex = OpusGlobal.Instance().ActiveCustomer.Sex.ToString();

                // Remember employee and provider numbers
                var employeeNo = OpusGlobal.Instance().ActiveEmployee.ELID;      // Employee number    
                // These values are read before the browser window opens, so the journal record is
                // written for the employee, business and patient that were active when the
                // prescription was started.
                var businessNo = OpusGlobal.Instance().ActiveBusiness.BLID;      // Provider number    
                var actorId = OpusGlobal.Instance().ActiveCustomer.ActorID;     // Patient OPUS id-number

                // An empty GUID means no session was started, for example because the browser
                // version check failed. In that case nothing else is done, and the cursor was
                // already reset inside the helper.
                Guid sessionGuid = OpenEPrescriptionBrowserWindow(hca, patient);

                if (sessionGuid != Guid.Empty)
                {
                    List<OPUS.BusinessLogic.ServiceAlfaErecept.PrescriptionItem> prescriptionList =
                        ExternalServices.GetEreceptServiceInstance().GetPrescriptionBySessionGuid(sessionGuid);

                    // A null or empty list skips saving, but the cursor reset and the dental form
                    // refresh below still run.
                    if (prescriptionList != null && prescriptionList.Count > 0)
                    {
                        this.Cursor = Cursors.WaitCursor;

                        // Save created electronic prescriptions to journal
                        int ePrescriptionId = ExternalServices.CreateEreceptJournalRecord(prescriptionList, employeeNo, businessNo, actorId);

                        // CreateEreceptJournalRecord returns the new journal id. Any value of -1
                        // or lower means no record was created, so no items are stored.
                        if (ePrescriptionId > -1)
                        {
                            foreach (OPUS.BusinessLogic.ServiceAlfaErecept.PrescriptionItem prescriptionItem in prescriptionList)
                            {
                                // Each item is inserted against the journal id. The result is only
                                // written to the console, and a failed row does not stop the rest.
                                if (ExternalServices.CreateEPrescriptionItems(prescriptionItem, ePrescriptionId) > 0)
                                {
                                    Console.WriteLine("Row has been inserted.");
                                }
                                else
                                {
                                    Console.WriteLine("Row has not been inserted.");
                                }
                            }
                        }
                    }

                    // These run whenever a session GUID came back, whether or not prescriptions
                    // were saved.
                    this.Cursor = Cursors.Default;
                    OpusGlobal.Instance().DoRefreshDentalForms(this);
                }
            }
            catch (Exception ex)
            {
                // If any step throws, including inside the browser helper, the wait cursor is
                // reset here and only the exception message is shown.
                this.Cursor = Cursors.Default;
                UserMessage.ShowError(ex.Message);
            }
        }

        private void OpenEPrescriptionHistory()
        {
            if (!CheckPassword())
                return;

            try
            {
                OPUS.BusinessLogic.ServiceAlfaErecept.HealthCareAgent hca = new OPUS.BusinessLogic.ServiceAlfaErecept.HealthCareAgent();
                hca.PersonalNumber = OpusGlobal.Instance().ActiveEmployee.DisplayedPersonalNo.Replace("-", "");

                // Only the employee's dash-free personal number is sent. The status window needs
                // no patient data.
                ExternalServices.CreateEReceptStatusBrowserWindow(hca);
            }
            catch (Exception ex)
            {
                // Errors are only written to the console, so the user sees no message.
                Console.WriteLine(ex.Message);
            }
        }

        private Guid OpenEPrescriptionBrowserWindow(OPUS.BusinessLogic.ServiceAlfaErecept.HealthCareAgent agent, OPUS.BusinessLogic.ServiceAlfaErecept.Patient patient)
        {
            // Requires an installed browser with major version 10 or higher.
            // ManageIEBrowserEmulation runs only after this check passes.
            if (OpusGlobal.Instance().GetInstalledIEVersion().Major < 10)
            {
                UserMessage.ShowError(Main.Properties.Resources.Alfa_Erecept_Error_Must_Install_IE_Browser_V10_Or_Higher);
                return Guid.Empty;
            }

            OpusGlobal.Instance().ManageIEBrowserEmulation();

            // If AddPatient or the window creation throws, the wait cursor stays on until the
            // caller's catch resets it.
            this.Cursor = Cursors.WaitCursor;

            string resultUrl = ExternalServices.GetEreceptServiceInstance().AddPatient(agent, patient);
            // The session id starts just after "guid=", at that index plus the 5 characters of the
            // marker, and 36 characters is the hyphenated text form of a GUID. Example: with
            // "guid=" at index 40, characters 45 through 80 are read.
            int guidStartIndex = resultUrl.IndexOf("guid=") + 5;
            string sesionGuidString = resultUrl.Substring(guidStartIndex, 36);
            // The browser window is opened at 1100×800 with the title "E-recept" before the GUID
            // is parsed.
            ExternalServices.CreateBrowserWindow(resultUrl, "E-recept", 1100, 800);

            this.Cursor = Cursors.Default;

            if (sesionGuidString.Length == 36)
                return new Guid(sesionGuidString);
            else
                return Guid.Empty;
        }

        private void mnuCreateEprescription_Click(object sender, EventArgs e)
        {
            OpenEprescriptionCreateNew();
        }

        private void mnuViewEPrescriptionHistory_Click(object sender, EventArgs e)
        {
            OpenEPrescriptionHistory();
        }

        private void cboEmployee_DrawItem(object sender, DrawItemEventArgs e)
        {
            // While the logout flag is set, items are not drawn at all.
            if(_elderixPerformingLogout)
            {
                return;
            }

            // DrawItem can arrive with index -1, for example for an empty selection area. That
            // case and any out-of-range index draw nothing.
            if (e.Index < 0 ||
                e.Index > cboEmployee.Items.Count - 1)
                return;

            // Items must be DataRowViews with DisplayedName and Employee_ID columns, and
            // Employee_ID must hold an int for the cast. Any other item type is not drawn.
            var drv = cboEmployee.Items[e.Index] as System.Data.DataRowView;
            if (drv == null)
                return;

            var actName = drv["DisplayedName"].ToString();
            var employeeId = (int)drv["Employee_ID"];

            Color foreground = Color.Black;
            Color background = Color.White;

            bool hasSpecialColor = false;
            try
            {
                // The setting is read again for every item drawn. If reading or casting it fails,
                // the catch leaves hasSpecialColor false, and the item is drawn black on white.
                if ((bool)new OpusSetting(false).GetSettingGroup(10000)[GeneralGUISettings.SETTINGS_GeneralGUI_useEmployeeColorOnBackground].Value)
                    hasSpecialColor = true;
            }
            catch { }

            // SetColorOnEmployee receives both colours by ref and can replace either one.
            if (hasSpecialColor)
                _objGlobal.SetColorOnEmployee(employeeId, ref foreground, ref background);

            // The background fills the whole item bounds, then the name is drawn at the top-left
            // corner in the combo's own font. New brushes are created for each item.
            e.Graphics.FillRectangle(new SolidBrush(background), e.Bounds);
            e.Graphics.DrawString(actName, ((ComboBox)sender).Font, new SolidBrush(foreground), e.Bounds.X, e.Bounds.Y);
        }

        /// <summary>
        /// Open Scheduler with view by NBStatus
        /// </summary>
        private void cmdNBStatus_Click(object sender, EventArgs e)
        {
            try
            {
                // Without read access to ALVENIA_NewWaitingList, the click does nothing and no
                // message is shown.
                if (OpusGlobal.Instance().Permission.HasAccess(Entity.ALVENIA_NewWaitingList, Permission.Read))
                {
                    OpenScheduler(eSchedulerView.NBStatus, false);

                    
                    // After the scheduler opens, every scheduler MDI child goes through three
                    // steps. Its waiting-list button is unchecked, then a click on that button is
                    // passed to toolStrip_ItemClicked as if the strip had raised it, and then the
                    // button is checked again.
                    foreach (Form f in MdiChildren)
                    {   if (f is UI.Scheduler.frmScheduler)
                        {
                            ((UI.Scheduler.frmScheduler)f).toolStripButtonWaitingList.Checked = false;

                            ((UI.Scheduler.frmScheduler)f).toolStrip_ItemClicked(this, new ToolStripItemClickedEventArgs(((UI.Scheduler.frmScheduler)f).toolStripButtonWaitingList));

                            ((UI.Scheduler.frmScheduler)f).toolStripButtonWaitingList.Checked = true;
                        }
                            
                    }
                }
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        private void CheckDisableClipboard()
        {
            // Any exception is swallowed so that painting goes on. This includes the
            // ExternalException that Clipboard throws when another process holds it open.
            try
            {
                // While the app is inactive and the user lacks the No2 permission on OPUS,
                // clipboard text is saved to tempClipBoard and the clipboard is cleared.
                // clipboardCleared limits this to once per deactivation, so text copied in another
                // application in the meantime is neither cleared nor saved over the stash.
                if (!appActive)
                {
                    if (!OpusGlobal.Instance().Permission.HasAccess(Entity.OPUS, Permission.No2))
                    {
                        if (Clipboard.GetText().Length > 0)
                        {
                            if (!clipboardCleared)
                            {
                                tempClipBoard = Clipboard.GetText();
                                Clipboard.Clear();
                                clipboardCleared = true;
                            }
                        }
                    }
                }
                else if (appActive)
                {
                    // On reactivation, the saved text replaces whatever is on the clipboard, and
                    // the flag is cleared. An empty stash is never restored, but tempClipBoard is
                    // only filled with non-empty text anyway.
                    if (clipboardCleared)
                    {
                        if (tempClipBoard.Length > 0)
                        {
                            Clipboard.SetText(tempClipBoard);
                            clipboardCleared = false;
                        }
                    }
                }
            }
            catch
            {
            }
        }

        /// <summary>
        /// Open external services for the active provider
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void mnuExternalServicesThisProvider_Click(object sender, EventArgs e)
        {
            try
            {
                // Actor scope, keyed by the active employee's ActorID. The database variant below
                // passes -1, and OpenExternalService passes the active business's ActorID.
                UI.Main.frmExternalService frmExternalService =
                    new UI.Main.frmExternalService(ExternalServiceValidFor.Actor,
                    OpusGlobal.Instance().ActiveEmployee.ActorID);
                frmExternalService.ShowDialog();
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        /// <summary>
        /// Open external services under database
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void mnuExternalServicesDatabase_Click(object sender, EventArgs e)
        {
            try
            {
                UI.Main.frmExternalService frmExternalService =
                    new UI.Main.frmExternalService(ExternalServiceValidFor.Database, -1);
                frmExternalService.ShowDialog();
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        private void OpenExternalService()
        {
            try
            {
                UI.Main.frmExternalService frmExternalService =
                    new UI.Main.frmExternalService(ExternalServiceValidFor.Business,
                    OpusGlobal.Instance().ActiveBusiness.ActorID);
                frmExternalService.ShowDialog();
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        /// <summary>
        /// Open external services under ALVENIA
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void mnuExternalServicesBusiness_Click(object sender, EventArgs e)
        {
            OpenExternalService();
        }

        private void frmOPUS_Paint(object sender, PaintEventArgs e)
        {
            // This runs on every repaint. WndProc's Invalidate on an activation change is what
            // brings the clipboard check up to date.
            CheckDisableClipboard();
        }

        private void pivotReportsToolStripMenuItem_Click(object sender, EventArgs e)
        {
            OpenPrivotReport();
        }

        private void mnuTreatmentPeriodTVR2008_Click(object sender, EventArgs e)
        {
            // Each treatment-period item maps to one BalanceLoadType and goes through
            // OpenInitialBalance, which refreshes the window and reports errors through
            // HandleError.
            OpenInitialBalance(BalanceLoadType.TVR2008);
        }

        private void mnuTreatmentPeriod2_Click(object sender, EventArgs e)
        {
            OpenInitialBalance(BalanceLoadType.InheritedBalance2);
        }

        // Handlers of menu items the designer wires, as their siblings above: Accounting >
        // Initial balance and the two initial high-cost-protection amounts, by the load types of the same names.
        private void menuInitialBalance_Click(object sender, EventArgs e)
        {
            OpenInitialBalance(BalanceLoadType.InitialBalance);
        }

        private void mnuInitialComp1_Click(object sender, EventArgs e)
        {
            OpenInitialBalance(BalanceLoadType.InitialQualifyingAmount);
        }

        private void mnuInitialComp2_Click(object sender, EventArgs e)
        {
            OpenInitialBalance(BalanceLoadType.InitialQualifyingAmount65);
        }

        private void OpenPredefinedMacros()
        {
            // The macro dialog receives this main form in its constructor and is shown modally,
            // with no error handling here.
            UI.Main.frmMacro f = new UI.Main.frmMacro(this);
            f.ShowDialog();
        }

        private void mnuEditMacros_Click(object sender, EventArgs e)
        {
            OpenPredefinedMacros();
        }

        private void mnuInfoChannel_Click(object sender, EventArgs e)
        {
            OpenInfoChannel();
        }

        private void OpenAuthorizationAssignment()
        {
            try
            {
                UI.Main.frmAuthorizationAssignment frm = new UI.Main.frmAuthorizationAssignment();
                frm.ShowDialog();
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        public void TimerEventProcessor(Object myObject,
                                        EventArgs myEventArgs)
        {
            try
            {
                // The timer callback fetches the unread message count for the active business as
                // of now and stores it on the form in NumberOfUnreadMessages.
                NumberOfUnreadMessages = OPUS.BusinessLogic.Facade.ExternalMessages.GetAllUnreadMessages(
                        _objGlobal.ActiveBusiness.ActorID,
                        DateTime.Now);

                // A count of 0 or less gives black text and the plain caption, and a positive
                // count gives red text with the count appended. Example: 3 unread messages produce
                // the caption followed by "(3)".
                if ((NumberOfUnreadMessages) <= 0)
                {
                    _cmdMessageCentral.ForeColor = Color.Black;
                    _cmdMessageCentral.Text = Main.Properties.Resources.OPUS_cmdMessageCentral_Text;
                }
                else if ((NumberOfUnreadMessages) > 0)
                {
                    _cmdMessageCentral.ForeColor = Color.Red;
                    _cmdMessageCentral.Text = Main.Properties.Resources.OPUS_cmdMessageCentral_Text + "(" + (NumberOfUnreadMessages).ToString() + ")";
                }
            }
            catch (Exception ex)
            {
                // Failures are logged and then rethrown, so the exception reaches whatever raised
                // the timer event.
                _logger.Error("_NewMessagesTimer - Trying to find new Messages in MessageCentral", ex);
                throw;
            }

        }

        private void mnuAuthorizationAssignment_Click(object sender, EventArgs e)
        {
            OpenAuthorizationAssignment();
        }
    }
}
