/*
 * Handles the main MDI window's menu, button and context-menu events. Most handlers pass straight
 * to Open* helpers elsewhere in this partial class, or show a dialog, and send any exception to
 * HandleError. OpenForm decides whether a form becomes an MDI child, where a non-tab form is
 * placed (through GetCenterToParentPosition or GetUpperLeftToParentPosition), and whether a new
 * instance opens or the open child with the same Name is brought forward. Context-menu items on
 * RadioButtons whose Tag holds a Form maximize, restore or close that form: maximize saves its
 * bounds in an OpusFormTag so restore can put them back. The header and footer setters format text
 * from the shared _objGlobal state and ignore any exception.
 */
using System;
using System.Collections;
using System.Data;
using System.Diagnostics;
using System.Globalization;
using System.Threading;
using System.Windows.Forms;
using OPUS.BusinessLogic;
using OPUS.BusinessLogic.Entities;
using OPUS.BusinessLogic.Enums;
using OPUS.Data.Main;
using OPUS.Global;
using OPUS.UI.General;
using OPUS.UI.Dental;
using OPUS.UI.Main;
using OPUS.UI.Scheduler;
using OPUS.Original;

namespace OPUS.Main
{
    /// <summary>
    /// Main MDI form
    /// </summary>
    public sealed partial class frmOPUS : frmBase
    {
        //Meny and submeny events...











        private void mnuOpusDentalOnline_Click(System.Object eventSender, System.EventArgs eventArgs)
        {
             // Process.Start hands the address to the shell's default handler. Any exception it
             // raises goes to HandleError instead of escaping the click event.
             try
            {
                Process.Start("https://www.dentalsoftware.example/no");
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        private void mnuTechnicalSupportOnline_Click(System.Object eventSender, System.EventArgs eventArgs)
        {
            try
            {
                Process.Start("https://www.dentalsoftware.example/no/support");
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        /// <summary>
        /// Opens its address the same way as the two handlers above.
        /// </summary>
        private void mnuFBDOnline_Click(System.Object eventSender, System.EventArgs eventArgs)
        {
            try
            {
                Process.Start("http://www.proteketonline.no");
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }





        /// <summary>
        /// Window-list menu items carry their Form in Tag, and clicking one brings that form
        /// forward. Senders that are not ToolStripMenuItems are ignored. Tag must hold a Form for
        /// the cast and BringToFront to succeed.
        /// </summary>
        private void BringFormToFront_MenuOnClick(System.Object sender, System.EventArgs e)
        {
            if (sender is ToolStripMenuItem) {
                var frm = (Form)((ToolStripMenuItem)sender).Tag;
                var parent = frm.Parent;
                frm.BringToFront();
            }

        }

        /// <summary>
        /// Brings the sending control forward and gives it focus. The sender must be a Control, or
        /// the cast throws.
        /// </summary>
        private void SenderToFront(object sender, EventArgs e)
        {
            ((Control)sender).BringToFront();
            ((Control)sender).Select();
            
        }

        /// <summary>
        /// Calls the full overload with unique set to true and leftAligned left false. A form whose
        /// Name matches an open MDI child is therefore not opened again; the open child is brought
        /// forward instead.
        /// </summary>
        private void OpenForm(Form frm, bool asTab, bool maximized)
        {
            OpenForm(frm, asTab, maximized, true);
        }

        /// <summary>
        /// Searches Application.OpenForms, which holds every open form of the application and not
        /// only MDI children. Returns the first form whose exact runtime type equals frmType, so
        /// subclasses don't match, or null when there is none. mnuDentalRecord2_Click uses it to
        /// find the Journal that was opened just before.
        /// </summary>
        private Form GetOpenedForm(Type frmType)
        {
            Form fOut = null;
            foreach (Form f in Application.OpenForms)
            {
                if (f.GetType() == frmType) {
                    fOut = f;
                    break;
                }
            }
            return fOut;
        }

        private void OpenForm(Form frm, bool asTab, bool maximized = false, bool unique = true, bool leftAligned = false)
        {
            // A null form is ignored, so callers can pass a form that failed to build without
            // checking it first.
            if (frm == null) return;
            bool exists = false;
            Form formOpened = null;
            // Duplicates are found by Name, and only among MdiChildren. A form shown modally as
            // top-level is never in that list. Example: with unique true and a child already open
            // under the same Name, exists becomes true, the new instance is not shown, and the
            // else branch brings the open child forward.
            foreach (Form form in MdiChildren) {
                if (form.Name == frm.Name) {
                    formOpened = form;
                    exists = true;
                    break;
                }
            }

            if (exists == false || unique == false)
            {
                // Only a top-level form can be given an MdiParent. Setting MdiParent turns
                // TopLevel off, so the TopLevel check further down chooses Show for a new MDI
                // child instead of ShowDialog.
                if (asTab & frm.TopLevel) {
                    frm.MdiParent = this;
                }

                // Placement applies only to forms not shown as tabs. Each branch sets
                // StartPosition to Manual because Windows Forms ignores Location otherwise. The
                // maximized branch and the default branch use the centered point; the leftAligned
                // branch uses the point below the main window's top bars.
                if ((!asTab))
                {
                    if (maximized) {
                        frm.WindowState = FormWindowState.Maximized;
                        frm.StartPosition = FormStartPosition.Manual;
                        frm.Location = GetCenterToParentPosition(this, frm);
                    } else if (leftAligned) {
                        frm.WindowState = FormWindowState.Normal;
                        frm.StartPosition = FormStartPosition.Manual;
                        frm.Location = GetUpperLeftToParentPosition(this, frm);
                    } else {
                        frm.WindowState = FormWindowState.Normal;
                        frm.StartPosition = FormStartPosition.Manual;
                        frm.Location = GetCenterToParentPosition(this, frm);
                    }

                }

                // A form that is still top-level opens modally, owned by this window, and this
                // call blocks until it closes. An MDI child opens modelessly.
                if (frm.TopLevel) {
                    frm.ShowDialog(this);
                } else {
                    frm.Show();
                }
            } else {
                // formOpened is set whenever exists is true. Layout is suspended while the child
                // moves to the front of the z-order.
                if (formOpened != null) {
                    formOpened.SuspendLayout();
                    formOpened.BringToFront();
                    formOpened.ResumeLayout();
                }
            }
        }

        /// <summary>
        /// Centers the child in the parent's client area in screen coordinates. startTop holds the
        /// horizontal offset and startLeft the vertical one. Example: client 1000x700 and child
        /// 400x300 give X offset (1000-400)/2=300 and Y offset (700-300)/2=200. RectangleToScreen
        /// then adds the client area's screen origin: at (50,80) the result is (350,280).
        /// </summary>
        public static System.Drawing.Point GetCenterToParentPosition(Form parent, Form child) {
            System.Drawing.Point location = new System.Drawing.Point();
            long startTop = (long)(parent.ClientRectangle.Width - child.Width) / 2;
            long startLeft = (long)(parent.ClientRectangle.Height - child.Height) / 2;
            var relRect = new System.Drawing.Rectangle((int)startTop, (int)startLeft, child.Width, child.Height);
            var scrRect = parent.RectangleToScreen(relRect);



            location.X = scrRect.X;
            location.Y = scrRect.Y;

            // A child larger than the client area, or a parent partly off the left or top of the
            // screen, can produce negative coordinates. These are clamped to zero.
            if (location.X < 0)
                location.X = 0;
            if (location.Y < 0)
                location.Y = 0;
            return location;
        }

        /// <summary>
        /// Returns a point in parent-relative coordinates, not screen coordinates, unlike
        /// GetCenterToParentPosition. X is the 2-pixel margin. Y is the non-client height (Height
        /// minus ClientSize.Height) plus the menu and both table panels, minus four margins.
        /// Example: 800-770=30, plus menu 24, panels 40 and 30, minus 8, gives (2,116). The
        /// rectangle's size is computed but only its Location is returned.
        /// </summary>
        public static System.Drawing.Point GetUpperLeftToParentPosition(frmOPUS parent, Form child) {
            int margin = 2;

            int topClientHeight = (parent.Height - parent.ClientSize.Height) +
                                  parent.mainMenu1.Height + parent.tableLayoutPanel2.Height + parent.tableLayoutPanel3.Height - (4 * margin);
            var tableRect = new System.Drawing.Rectangle(margin,
                topClientHeight,
                parent.ClientSize.Width - (2 * margin),
                parent.ClientSize.Height - topClientHeight);
            return tableRect.Location;
        }

        /// <summary>
        /// Exposes the static Form.ActiveForm as an instance member. It returns the application's
        /// active top-level form, or null when none of its forms is active.
        /// </summary>
        public Form ActiveForm {
            get { return Form.ActiveForm; }
        }

        /// <summary>
        /// Supports two callers. A context-menu item opened on a RadioButton closes the Form stored
        /// in that button's Tag. A Button closes the active top-level form. The RadioButton test
        /// compares exact types, so subclasses are skipped. The item's parent must be a
        /// ContextMenuStrip, or the cast throws.
        /// </summary>
        private void CloseForm_ToolStripMenuItem_Click(System.Object sender, System.EventArgs e)
        {
            if (sender is ToolStripMenuItem) {
                var menuStrip = (ContextMenuStrip)((ToolStripMenuItem)sender).GetCurrentParent();
                if (menuStrip.SourceControl.GetType() == typeof(RadioButton)) {
                    var frmToClose = (Form)((RadioButton)menuStrip.SourceControl).Tag;
                    frmToClose.Close();
                }
            }
            else if (sender is Button) {
                var frm = this.ActiveForm;
                if (frm != null) {
                    frm.Close();
                }
            }
        }

        

        /// <summary>
        /// Shows a maximized form borderless and filling the MDI client area. Returning it to
        /// Normal gives it a sizable border and undocks it. A minimized form keeps its current
        /// border and dock.
        /// </summary>
        private void frm_MaximizedBoundsChanged(object sender, EventArgs e)
        {
            var frm = (Form)sender;
            if (frm.WindowState == FormWindowState.Maximized) {
                frm.FormBorderStyle = FormBorderStyle.None;
                frm.Dock = DockStyle.Fill;
            }
            else if (frm.WindowState == FormWindowState.Normal) {
                frm.FormBorderStyle = FormBorderStyle.Sizable;
                frm.Dock = DockStyle.None;

            }
        }

        /// <summary>
        /// Shows Maximize or Restore Down for the tagged form depending on whether it is docked
        /// Fill. maximizeToolStripMenuItem_Click sets Dock to Fill and leaves WindowState at
        /// Normal, so Dock marks a maximized form here. If the source control's Tag is not a Form,
        /// both items keep the visibility they last had.
        /// </summary>
        private void cmnuClose_Opening(object sender, System.ComponentModel.CancelEventArgs e)
        {
            try {
                if (sender is ContextMenuStrip) {
                    var menuStrip = (ContextMenuStrip)sender;
                    if (menuStrip.SourceControl.Tag is Form) {
                        if (((Form)menuStrip.SourceControl.Tag).Dock != DockStyle.Fill) {
                            maximizeToolStripMenuItem.Visible = true;
                            restoreDownToolStripMenuItem.Visible = false;
                        } else {
                            maximizeToolStripMenuItem.Visible = false;
                            restoreDownToolStripMenuItem.Visible = true;
                        }
                    }
                }
            } catch (Exception ex) {
                HandleError(ex);
            }
        }
        








        private void frmOpus_MdiChildActivate(System.Object sender, System.EventArgs e)
        {
        }

        /// <summary>
        /// Enables or disables the four window-arrangement items together.
        /// </summary>
        private void EnableMdiMenuItems(bool enable)
        {
            mnuCascade.Enabled = enable;
            mnuTileHorizon.Enabled = enable;
            mnuTileVertical.Enabled = enable;
            mnuArrangeIcons.Enabled = enable;
        }

        private void mnuCascade_Click(System.Object eventSender, System.EventArgs eventArgs)
        {
            LayoutMdi(MdiLayout.Cascade);
        }

        private void mnuTileHorizon_Click(System.Object eventSender, System.EventArgs eventArgs)
        {
            LayoutMdi(MdiLayout.TileHorizontal);
        }

        private void mnuTileVertical_Click(System.Object eventSender, System.EventArgs eventArgs)
        {
            LayoutMdi(MdiLayout.TileVertical);
        }

        private void mnuArrangeIcons_Click(System.Object eventSender, System.EventArgs eventArgs)
        {
            // ArrangeIcons only lines up minimized MDI children. Open children are not moved.
            LayoutMdi(MdiLayout.ArrangeIcons);
        }


        //----------------------Printer------------------------------
        private void mnuPrinterSetup_Click(System.Object sender, System.EventArgs e)
        {
            OpenPrinterSetup();
        }

        /// <summary>
        /// Opens printer settings modally for the current workstation's computer ID, with no owner
        /// window.
        /// </summary>
        private void OpenPrinterSetup()
        {
            var frmPrinterSettings = new frmPrintSettings(OpusGlobal.Instance().ActiveComputer.ComputerID);
            frmPrinterSettings.ShowDialog();
        }

        //-------------------------------------------------------
        private void mnuAppointmentCard_Click(System.Object sender, System.EventArgs e)
        {
        }

        private void mnuInvoices_Click(System.Object sender, System.EventArgs e)
        {
            OpenPrintInvoicesList();
        }

        private void mnuAccountingSoftw_Click(System.Object sender, System.EventArgs e)
        {
            OpenSetupWorkstationAccountingLink();
        }









        private void materialsBondingLinerToolStripMenuItem_Click(System.Object eventSender, System.EventArgs eventArgs)
        {
            OpenMaterials(false);
        }
       





        private void mnuDatabaseConnections_Click(System.Object eventSender, System.EventArgs eventArgs)
        {
            OpenDatabaseConnections();
        }









        /// <summary>
        /// Builds the window title. It starts with an optional "&lt;&lt;TEST&gt;&gt; " prefix and
        /// the application name. The company name in angle brackets is added only when the active
        /// business ActorID is above zero. Today's date comes last, in the current culture's short
        /// format, e.g. "&lt;&lt;TEST&gt;&gt; name - &lt;company&gt; date". Any exception leaves
        /// the previous title in place.
        /// </summary>
        private void SetAppHeader()
        {
            try {
                string strTest = "";

                string appName = "";
                string strDate = DateTime.Today.ToShortDateString();

                if (_objGlobal.App.Internal) {
                    appName = "Opus Internal";
                }
                else
                {
                    appName = UserMessage.OpusCaption;
                }

                if (_objGlobal.App.TestSystem) {
                    strTest = "<<TEST>> ";
                }

                if (_objGlobal.ActiveBusiness.ActorID > 0) {
                    string compName = _objGlobal.ActiveBusiness.CompanyName;
                    Text = string.Format("{0}{1} - <{2}> {3}", strTest, appName, compName, strDate);
                } else {
                    Text = string.Format("{0}{1} - {2}", strTest, appName, strDate);
                }

            } catch {

            }
        }

        /// <summary>
        /// Shows server and database from the login info with localized labels. An exception leaves
        /// the label unchanged.
        /// </summary>
        private void SetDbFooter()
        {
            try {
                lblActiveDB.Text = string.Format("{0}: {1}   {2}: {3}", UI.General.Properties.Resources.ResText_Server, _objGlobal.LoginInfo.DbServer, UI.General.Properties.Resources.ResText_Database, _objGlobal.LoginInfo.DataBase);
            }
            catch (Exception) {

            }
        }

        /// <summary>
        /// The label shows the user's short name, and the tooltip shows the full name.
        /// </summary>
        private void SetUserFooter()
        {
            try {
                lblActiveUser.Text = string.Format("{0}: {1}", UI.General.Properties.Resources.ResText_User, _objGlobal.ActiveUser.ShortName);
                lblActiveUser.ToolTipText = _objGlobal.ActiveUser.FullName;
            }
            catch (Exception) {

            }
        }

        private void SetTeamFooter()
        {
            try {
                lblActiveTeam.Text = string.Format("{0}: {1}", UI.General.Properties.Resources.ResText_Team, _objGlobal.ActiveTeam.TeamName);
            }
            catch (Exception) {

            }
        }

















        /// <summary>
        /// Office ID 0 shows the _resNone text, ID -1 shows "n/a", and any other ID shows the
        /// office name. With the non-short-circuit &amp;, both comparisons are always evaluated.
        /// </summary>
        private void SetOfficeFooter()
        {
            try {
                string offName = "";

                if (_objGlobal.ActiveOffice.OfficeID != 0 &  _objGlobal.ActiveOffice.OfficeID != -1) {
                    offName = _objGlobal.ActiveOffice.OfficeName;
                } else if (_objGlobal.ActiveOffice.OfficeID == 0) {
                    offName = _resNone;
                } else {
                    offName = "n/a";
                }
                lblActiveOffice.Text = string.Format("{0}: {1}", UI.General.Properties.Resources.ResText_Office, offName);
            }
            catch (Exception) {

            }
        }

        private void mnuArrivalRegister_Click(object sender, EventArgs e)
        {
            // The two arrival-register items differ only in the last argument, 0 here and 1 below.
            // OpenArrivalRegister decides what that argument means.
            OpenArrivalRegister(sender, e, 0);
        }

        private void mnuArrivalRegister2_Click(object sender, EventArgs e)
        {
            OpenArrivalRegister(sender, e, 1);
        }

        private void mnuOpusEconomy_Click(System.Object sender, System.EventArgs e)
        {
            OpenOpusEconomy(false);
        }

        private void mnuEmailSettings_Click(System.Object eventSender, System.EventArgs eventArgs)
        {
            try {
                // Email settings are loaded for the active business and shown modally over this
                // window.
                frmEmailSettings frmEmail = new frmEmailSettings(_objGlobal.ActiveBusiness.ActorID);
                frmEmail.ShowDialog(this);
            } catch (Exception ex) {
                HandleError(ex);
            }
        }

        private void mnuSelectPatient_Click(System.Object sender, System.EventArgs e)
        {
            try
            {
                OpenSearch();
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        /// <summary>
        /// Looks up customer number -32001 through the main web service and scans the "Customer"
        /// table. For each matching row, the active customer is switched to that row's ActorID as
        /// an FK65ActorID, unless it is already active. The customer form then opens for whichever
        /// customer is now active. No matching rows means nothing opens; several matching rows
        /// would open the form once per row.
        /// </summary>
        private void mnuRegisterCardFK65_Click(System.Object sender, System.EventArgs e)
        {
            try {
                OpusGlobal objGlobal = OpusGlobal.Instance();
                var dsCust = objGlobal.MainWebService.GetCustomerByCustomerNo(-32001);

                foreach (DataRow resultRow in dsCust.Tables["Customer"].Rows) {
                    if ((int)resultRow["CustomerNo"] == -32001) {
                        int activeCustActorID = objGlobal.ActiveCustomer.ActorID;
                        int resultActorID = (int)resultRow["ActorID"];
                        if (resultActorID != activeCustActorID) {
                            objGlobal.ChangeActiveCustomer(sender, ActorType.FK65ActorID, resultActorID, false, false, false, false);
                        }

                        OpenCustomerFormByID(objGlobal.ActiveCustomer.ActorID, objGlobal.ActiveCustomer.ActorType, true, true, -1, -1);
                    }
                }
            } catch (Exception ex) {
                HandleError(ex);
            }
        }

        private void mnuHourlyRates_Click(System.Object sender, System.EventArgs e)
        {
            OpenSetupAllHourlyRates();
        }

        private void mnuSent_Click(System.Object sender, System.EventArgs e)
        {
            try
            {
                OpenSMSSentList();
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        private void mnuEmailSent_Click(System.Object sender, System.EventArgs e)
        {
            try
            {
                OpenEmailHistory(false);
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        private void mnuRecieved_Click(System.Object sender, System.EventArgs e)
        {
            try
            {
                OpenSMSRecievedList();
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        private void OpenSmsInformation()
        {
            try
            {
                var frmInfo = new frmSMSInfo();
                frmInfo.ShowDialog();
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        /// <summary>
        /// Returns early when checkSMSService is true and the business's SMS service state is not
        /// OK. The dataset loaded for booking ID -1 is the target UpdateSMS writes into. One SMS
        /// for the active patient and employee is created in Editing state. On OK, every entry the
        /// list holds after the dialog is saved.
        /// </summary>
        private void SendPatientSMS(bool checkSMSService)
        {
            var uiSms = new SMS();
            if (checkSMSService)
            {
                if (!uiSms.IsServiceStateOK(_objGlobal.ActiveBusiness.ActorID, true))
                {
                    return;
                }
            }
            ArrayList smsList = new ArrayList(1);
            DataSet dsSMS = uiSms.GetSMSByBookingID(-1);
            DateTime Time = System.DateTime.Now;
            DataSMS objSMS = uiSms.SetupSMS(SMS_Type._NONE, _objGlobal.ActiveCustomer.ActorID, _objGlobal.ActiveEmployee.ActorID, _objGlobal.ActiveBusiness.ActorID, Time, Time, 0M, 0);
            objSMS.SMSStatus = SMS_Status.Editing;
            smsList.Add(objSMS);
            var frmSms = new frmSMS(smsList, false);

            if (frmSms.ShowDialog() == DialogResult.OK)
            {
                foreach (var sms in smsList)
                {
                    uiSms.UpdateSMS(dsSMS, (DataSMS)sms);
                }
            }
        }

        /// <summary>
        /// Same flow as SendPatientSMS, but the receiver actor is 0 and the text and receivers
        /// start empty, so the user fills them in. Only the one created SMS is saved, and the
        /// dialog is owned by this window.
        /// </summary>
        private void SendGeneralSMS(bool checkSMSService)
        {
            var uiSms = new SMS();
            if (checkSMSService)
            {
                if (!uiSms.IsServiceStateOK(_objGlobal.ActiveBusiness.ActorID, true))
                {
                    return;
                }
            }
            ArrayList smsList = new ArrayList(1);
            DataSet dsSMS = uiSms.GetSMSByBookingID(-1);
            DateTime Time = System.DateTime.Now;
            DataSMS objSMS = uiSms.SetupSMS(SMS_Type._NONE, 0, _objGlobal.ActiveEmployee.ActorID, _objGlobal.ActiveBusiness.ActorID, Time, Time, 0M, 0);
            objSMS.SMSText = "";
            objSMS.SMSReceivers = "";
            objSMS.SMSStatus = SMS_Status.Editing;
            smsList.Add(objSMS);
            var frmSms = new frmSMS(smsList);

            if (frmSms.ShowDialog(this) == DialogResult.OK)
            {
                uiSms.UpdateSMS(dsSMS, objSMS);
            }
        }

        private void mnuSMSInfo_Click(System.Object sender, System.EventArgs e)
        {
            OpenSmsInformation();
        }


        private void mnuSendSMS1_Click(System.Object sender, System.EventArgs e)
        {
            try
            {
            	// Repaints the main window before the selection check and the service check. The
            	// SMS opens only when a patient is selected.
            	Refresh();
                if (_objGlobal.CheckIfCustomerIsSelected(ActorType.Patient))
                {
                    SendPatientSMS(true);
                }
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        private void mnuSendSMS2_Click(System.Object sender, System.EventArgs e)
        {
            try
            {
            	Refresh();
                SendGeneralSMS(true);
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        private void mnuSelectEmployee_Click(System.Object sender, System.EventArgs e)
        {
            try
            {
                OpenEmployeeArchive();
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        private void mnuGeneral_Click(System.Object sender, System.EventArgs e)
        {
            OpenSetupWorkstationGeneral();
        }

        private void mnuAnnouncement_Click(object sender, EventArgs e)
        {
            OpenAnnouncement(sender, new OpusAnnouncementEventArgs(AnnouncementType.Manual));
        }



        private void mnuAbsenteeCanceled_Click(System.Object sender, System.EventArgs e)
        {
            OpenWaitingListStatistics(false);
        }

        private void _cmdAppointments_Click(Object eventSender, EventArgs eventArgs)
        {
            // Only the toolbar button records a feature start with PerformanceLogger. The menu
            // item below opens appointments without logging.
            PerformanceLogger.Instance.FeatureStarted("Appointments_FromButton", "_cmdAppointments_Click");
            OpenAppointments();
        }

        private void mnuAppointments_Click(System.Object sender, System.EventArgs e)
        {
            OpenAppointments();
        }

        private void mnuNewPrint_Click(System.Object sender, System.EventArgs e)
        {
            OpenPrintRecallCards();
        }

        private void mnuBatchPrint_Click(System.Object eventSender, System.EventArgs eventArgs)
        {
            OpenGetBatchBookings();
        }

        private void mnuReadFile_Click(System.Object sender, System.EventArgs e)
        {
            OpenAutoReaderReadFile();
        }

        private void mnuShowReports_Click(System.Object sender, System.EventArgs e)
        {
            OpenAutoReaderReports();
        }

        private void mnuCredicare_Click(System.Object sender, System.EventArgs e)
        {
            OpenAutoReaderReadFile(AutoReadEnum.Credicare);
        }

        private void mnuSveaFinans_Click(System.Object sender, System.EventArgs e)
        {
            OpenAutoReaderReadFile(AutoReadEnum.SveaFinans);
        }

        private void mnuPayzmart_Click(System.Object sender, System.EventArgs e)
        {
            OpenAutoReaderReadFile(AutoReadEnum.PayZmart);
        }

        private void mnuPayEx_Click(System.Object sender, System.EventArgs e)
        {
            OpenAutoReaderReadFile(AutoReadEnum.PayEx);
        }

        private void mnuRivr_Click(System.Object sender, System.EventArgs e)
        {
            OpenAutoReaderReadFile(AutoReadEnum.Rivr);
        }

        private void mnuAutomaticRecall_Click(System.Object sender, System.EventArgs e)
        {
            try {
                OpenArchiveList(true, false);
            } catch (Exception ex) {
                HandleError(ex);
            }
        }

        private void mnuPreblock_Click(System.Object eventSender, System.EventArgs eventArgs)
        {
            try
            {
                OpenPreblock();
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }

        }

        private void mnuOptAppointmentBook_Click(System.Object sender, System.EventArgs e)
        {
            try {
                OpenSchedulerSetting();
            } catch (Exception ex) {
                HandleError(ex);
            }
        }

        private void mnuDigitalImaging_Click(System.Object sender, System.EventArgs e)
        {
            try {
                OpenImagingSoftware();
            }
            catch (Exception ex) {
                HandleError(ex);
            }
        }

        private void cmdNBNote_Click(System.Object sender, System.EventArgs e)
        {
            OpenPatientNotepad();
        }

        private void mnuRefEpi_Click(System.Object sender, System.EventArgs e)
        {
            OpenListEpikris();
        }

        private void mnuEmptyHealthDeclaration_Click(System.Object eventSender, System.EventArgs eventArgs)
        {
            OpenEmptyHealth();
        }

        private void mnuDentiGroup2_Click(System.Object sender, System.EventArgs e)
        {
            OpenToolsDentiGroup();
        }

        private void mnuCostEstimate_Click(System.Object sender, System.EventArgs e)
        {
            // Opens the dental record in print mode without the flag that mnuDentalRecord2_Click
            // passes as true. It then shows a three-line message built from resource strings about
            // opening the cost estimate.
            OpenDentalRecord(false, ElderixJournalFunction.OpenJournalForPrint, -1, Guid.Empty, -1);
            UserMessage.ShowInformation(string.Format("{0}\n{1}\n{2}", Properties.Resources.frmOpus_msgOpenCostEstimate, Properties.Resources.frmOpus_msgOpenCostEstimate2, Properties.Resources.frmOpus_msgOpenCostEstimate3));
        }

        private void mnuAccountingSoftware_Click(System.Object sender, System.EventArgs e)
        {
            try {
                OpenAccountingSoftware();
            } catch (Exception ex) {
                HandleError(ex);
            }
        }

        private void mnuWordProcessor_Click(System.Object sender, System.EventArgs e)
        {
            try {
                OpenWordProcessor();
            } catch (Exception ex) {
                HandleError(ex);
            }
        }

        private void _cmdEconomy_Click(System.Object sender, EventArgs e)
        {
            OpenWordProcessor();
        }

        private void mnuPatient_Click(System.Object sender, System.EventArgs e)
        {
            try {
                // Deletion runs only after CheckIfCustomerIsSelected confirms a selected customer.
                if (OpusGlobal.Instance().CheckIfCustomerIsSelected(ActorType.Customer)) {
                    DeletePatient();
                }
            }
            catch (Exception ex) {
                HandleError(ex);
            }
        }

        private void mnuBackupDatabase_Click(System.Object sender, System.EventArgs e)
        {
            BackupDatabase();
        }

        private void mnuRestoreDatabase_Click(System.Object sender, System.EventArgs e)
        {
            RestoreDatabase();
        }

        private void mnuFKTVR2008List_Click(object sender, EventArgs e)
        {
            // Opens the list with false, an empty string and false as its event arguments.
            OpenTVR2008List(new OpenTVR008ListEventArgs(false, "", false));
        }

        private void mnuDentalCareContract2008list_Click(object sender, EventArgs e)
        {
          OpenDentalCareContract2008List(sender, e);
        }

        private void OpenAppointmentBookTexts()
        {
            try
            {
                var frmBookignText = new frmPreDefBookingText();
                frmBookignText.ShowDialog();
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }            
        }

        private void OpenPredefinedBookings()
        {
            try
            {
                // After the booking model dialog closes, appointments are refreshed with a null
                // argument so any model changes show up.
                ObjUIScheduler.OpenBookingModel(this);
                ObjUIScheduler.RefreshAppointments(null);
            }
            catch (Exception ex)
            {                
                HandleError(ex);
            }
        }

        private void mnuPlannerEmployee_Click(System.Object sender, System.EventArgs e)
        {
            OpenPlannerEmployee();
        }

        private void mnuAppointmentBookTexts_Click(object sender, EventArgs e)
        {
            OpenAppointmentBookTexts();
        }

        private void mnuPredefinedBookings_Click(object sender, EventArgs e)
        {
            OpenPredefinedBookings();
        }

        /// <summary>
        /// Maximizes inside the MDI area without WindowState.Maximized: the form becomes
        /// borderless, stays Normal and docks Fill. Its current location and size are saved first
        /// so RestoreDown can bring them back. The tag is written back so the saved values stick
        /// whether OpusFormTag is a class or a struct. A form without an OpusFormTag is filled, but
        /// no bounds are saved for it.
        /// </summary>
        private void maximizeToolStripMenuItem_Click(object sender, EventArgs e)
        {
            if (sender.GetType() == typeof(ToolStripMenuItem)) {
                ContextMenuStrip menu = (ContextMenuStrip)((ToolStripMenuItem)sender).GetCurrentParent();
                if (menu.SourceControl.GetType() == typeof(RadioButton)) {
                    Form frm = (Form)((RadioButton)menu.SourceControl).Tag;
                    if (frm.Tag is OpusFormTag) {
                        OpusFormTag tag = (OpusFormTag)frm.Tag;
                        tag.RestoreLocation = frm.Location;
                        tag.RestoreSize = frm.Size;
                        frm.Tag = tag;
                    }

                    frm.FormBorderStyle = FormBorderStyle.None;
                    frm.WindowState = FormWindowState.Normal;
                    frm.Dock = DockStyle.Fill;
                    frm.BringToFront();
                    frm.Select();
                }
            }
        }

        /// <summary>
        /// Finds the form from a RadioButton context menu or, for a Button, from the active
        /// top-level form. It restores the border and dock and reapplies the saved location. Size
        /// is set only when the saved size is not empty, so a form that never had one saved keeps
        /// its current size. Layout is suspended while these properties change together.
        /// </summary>
        private void RestoreDown_ToolStripMenuItem_Click(System.Object sender, System.EventArgs e)
        {
            Form frm = null;
            if (sender.GetType() == typeof(ToolStripMenuItem)) {
                var menuStrip = (ContextMenuStrip)((ToolStripMenuItem)sender).GetCurrentParent();
                if ((menuStrip.SourceControl as RadioButton) != null) {
                    frm = (Form)((RadioButton)menuStrip.SourceControl).Tag;
                }
            }
            else if (sender is Button) {
                frm = this.ActiveForm;
            }

            if (frm != null) {
                frm.SuspendLayout();
                frm.FormBorderStyle = FormBorderStyle.Sizable;
                frm.Dock = DockStyle.None;
                frm.WindowState = FormWindowState.Normal;
                if (frm.Tag is OpusFormTag) {
                    frm.Location = ((OpusFormTag)frm.Tag).RestoreLocation;
                    var s = ((OpusFormTag)frm.Tag).RestoreSize;
                    if (!s.IsEmpty) {
                        frm.Size = ((OpusFormTag)frm.Tag).RestoreSize;
                    }
                }

                frm.ResumeLayout();
                frm.BringToFront();
                frm.Select();
            }
        }

        /// <summary>
        /// The dialog receives the current UI culture by ref and returns the user's choice in it.
        /// The persisted setting and the running culture are checked separately. Example: saved
        /// "nb-NO", running "en-US", user picks "nb-NO": the setting is not rewritten, but the UI
        /// switches, and the window is retranslated and its selector, user, office and customer
        /// displays are refilled. Only the current thread's UI culture changes.
        /// </summary>
        private void mnuChangeLanguage_Click(object sender, EventArgs e)
        {
            try
            {
                var currentLanguage = CultureInfo.CurrentUICulture;
                var frmLanguage = new frmChangeLanguage();
                var result = frmLanguage.ShowDialog(this, ref currentLanguage);
                if (result == DialogResult.OK)
                {
                    if (currentLanguage.IetfLanguageTag != Properties.Settings.Default.UICulture)
                    {
                        Properties.Settings.Default.UICulture = currentLanguage.IetfLanguageTag;
                        Properties.Settings.Default.Save();
                    }
                    if (currentLanguage.IetfLanguageTag != CultureInfo.CurrentUICulture.IetfLanguageTag)
                    {
                        Thread.CurrentThread.CurrentUICulture = currentLanguage;
                        Translate();
                        UpdateTranslations();
                        FillBusinessSelector();
                        RefreshActiveUserData();
                        RefreshActiveOfficeData();
                        RefreshActiveCustomerData(false, false);
                        RefreshCustomerMenu();
                    }
                }
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        private void mnuInsuranceSettlement_Click(System.Object sender, System.EventArgs e)
        {
            OpenInsurenceSettlementList();


        }

        private void OpenSMSMultipleAppointments()
        {
            Refresh();
            // The multi-appointment SMS window opens modelessly, owned by this window, so work in
            // the main window can continue.
            var frm = new frmSMSMultipleAppointments();
            frm.Show(this);
        }

        private void mnuSMSMultipleAppointments_Click(object sender, EventArgs e)
        {
            try
            {
                OpenSMSMultipleAppointments();
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        private void mnuSMSSetting_Click(System.Object sender, System.EventArgs e)
        {
            try
            {
                OpenSMSSetting(false);
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        private void mnuPaymentTerminal_Click(System.Object sender, System.EventArgs e)
        {
            OpenSetupWorkstationPaymentTerminal();
        }

        private void mnuInitialComp2008_Click(object sender, EventArgs e)
        {
            OpenInitialBalance(BalanceLoadType.ForTVR2008);
        }

        private void mnuDentalRecord2_Click(System.Object sender, System.EventArgs e)
        {
            // Opens the dental record for printing, then looks for an open Journal among all
            // application forms. If none is open, nothing is printed.
            OpenDentalRecord(true, ElderixJournalFunction.OpenJournalForPrint, -1, Guid.Empty, -1);
            Journal frm = (Journal)GetOpenedForm(typeof(Journal));
            if (frm != null) {
                frm.PrintJournal();
            }
        }

        /// <summary>
        /// Prints patient info, appointments, journal, health history, technical and trauma
        /// schemes, referrals, epicrisis and the periodontal chart, in that order. actorID reaches
        /// only the appointment and health-history printouts. The periodontal printout gets
        /// patientID -1, showTeeth true, dialogPeriod false and a null reg. An exception stops the
        /// remaining printouts.
        /// </summary>
        private void PrintPersonalData(int actorID)
        {
            Refresh();
            int patientID = -1;
            bool showTeeth = true;
            bool dialogPeriod = false;
            object reg = null;

            try {
                modPrintOuts.PrintPatientInfo();
                ObjUIScheduler.PrintAppointmentsByPatientID(actorID);
                modPrintOuts.PrintJourn();
                new UIDental().PrintHealthHistoryByPatientID(actorID);
                modPrintOuts.PrintTechnicalScheme();
                modPrintOuts.PrintTraumaScheme();
                modPrintOuts.PrintReferrals();
                modPrintOuts.PrintEpicrisis();
                modPerio.PrintParod(patientID, showTeeth, dialogPeriod, reg);
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        private void PrintPersonalDataActPrintOut()
        {
            try {
                Refresh();
                // Printing starts only when a patient is selected, and uses the active customer's
                // ActorID.
                if (_objGlobal.CheckIfCustomerIsSelected(ActorType.Patient))
                {
                    PrintPersonalData(_objGlobal.ActiveCustomer.ActorID);
                }
            }
            catch (Exception ex)
            {
            	HandleError(ex);
            }
        }

        private void mnuPersDataActPrOut_Click(System.Object sender, System.EventArgs e)
        {
            PrintPersonalDataActPrintOut();
        }

        private void mnuDentiGroup1_Click(System.Object sender, System.EventArgs e)
        {
            OpenToolsExportDentiGroup();
        }


        private void tandenCheckPatientToolStripMenuItem_Click(object sender, EventArgs e)
        {
            try
            {
                // Each click creates a new UISeTVR2008 to run the check, and any failure goes to
                // HandleError.
                new UISeTVR2008().TandenCheckPatient();
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        private void mnuServiceFunctions_Click(System.Object sender, System.EventArgs e)
        {
            OpenServiceFunctions();
        }
    }
}
