/*
 * Main MDI window code that turns menu and toolbar clicks into calls to Open* helpers, wrapping
 * most of them in try/catch so errors go to HandleError instead of escaping the event. OpenForm
 * decides how a form is shown: as an MDI child or as a modal dialog, at most one per form Name
 * unless told otherwise, and positioned with the two placement helpers. Child forms are maximized
 * and restored through a context menu on RadioButtons whose Tag holds the form. A RallavikFormTag
 * on the form stores the bounds to restore, so the maximize handler must run before restore can
 * bring them back. Title-bar and status-bar text, SMS sending and the personal-data printout all
 * read the active business, user, office and customer from the shared _objGlobal.
 */
using System;
using System.Windows.Forms;
using System.Diagnostics;
using System.ComponentModel;
using System.Drawing;
using System.Management;
using RALLAVIK.Global;
using RALLAVIK.UI;
using RALLAVIK.Data;
using RALLAVIK.BusinessLogic.Coordinators;
using RALLAVIK.UI.Dental;
using RALLAVIK.General;
using RALLAVIK.UI.Scheduler;
using RALLAVIK.BusinessLogic;
using Rallavik.EPrescription;
using RALLAVIK.Original;
using RALLAVIK.ArrivalRegister;
using RALLAVIK.UI.DBManager;
using System.Data;
using System.Data.SqlClient;
using System.Runtime.InteropServices;
using System.Diagnostics.CodeAnalysis;
using System.Collections;
using System.IO.Compression;
using System.Globalization;
using System.Threading;
using RALLAVIK.UI.DBTool;
using System.Linq;
using Rallavik.ERecept;
using Infragistics.Win.UltraWinGrid;
using RALLAVIK.AutoReader;
using RALLAVIK.AutoReader.PayEx;
using RALLAVIK.UI.General.BankMatch;
using DagsAvslut;
using RALLAVIK.PayTerminals;
using RALLAVIK.UI.Main;
using RALLAVIK.BusinessLogic.Common;
using RALLAVIK.Helfo;
using RALLAVIK.UI.DBTool.APIWebService;
using RALLAVIK.UI.Wpf.AccountModel;
using Rallavik.DentalInfoIntegration.ModelBridging;
using RALLAVIK.GalbemexLink;
using Rallavik.KRR.KRRLibraryProxy;

namespace RALLAVIK.Main
{
    /// <summary>
    /// Form for RALLAVIK.
    /// </summary>
    public sealed partial class frmRALLAVIK : RALLAVIK.UI.General.frmBase
    {
        #region Public methods

        #region Constructor

        /// <summary>
        /// Most menu handlers here share this shape: the work is delegated, and any exception is
        /// passed to HandleError so it does not escape the click event.
        /// </summary>
        private void mnuSMSMultipleAppointments_Click(object sender, System.EventArgs e)
        {
            try
            {
                OpenSMSMultipleAppointments();
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
            }
        }

        private void OpenSMSMultipleAppointments()
        {
            // Refresh forces the main window to repaint before the new form is created. Show(this)
            // is modeless with this window as owner, so the call returns at once.
            this.Refresh();
            new RALLAVIK.UI.Main.frmSMSMultipleAppointments().Show(this);
        }

        private void mnuSent_Click(object sender, System.EventArgs e)
        {
            try
            {
                OpenSMSSentList();
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
            }
        }

        private void mnuEmailSent_Click(object sender, System.EventArgs e)
        {
            try
            {
                OpenEmailHistory(false);
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
            }
        }

        private void mnuRecieved_Click(object sender, System.EventArgs e)
        {
            try
            {
                OpenSMSRecievedList();
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
            }
        }

        private void _cmdAppointments_Click(object sender, System.EventArgs e)
        {
            // Only the toolbar path records a performance feature start; the menu handler below
            // calls OpenAppointments without it.
            PerformanceLogger.Instance.FeatureStarted("Appointments_FromButton", "_cmdAppointments_Click");
            this.OpenAppointments();
        }

        private void mnuAppointments_Click(object sender, System.EventArgs e)
        {
            this.OpenAppointments();
        }

        private void mnuRallavikDentalOnline_Click(object sender, System.EventArgs e)
        {
            try
            {
                // Process.Start hands the address to the shell, which opens it with the default
                // handler. A start failure, such as no registered handler, is caught and reported
                // through HandleError. The two handlers below work the same way.
                Process.Start("https://www.clinicsoft.example/se");
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
            }
        }

        private void mnuTechnicalSupportOnline_Click(object sender, System.EventArgs e)
        {
            try
            {
                Process.Start("https://www.clinicsoft.example/se/support");
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
            }

        }

        private void mnuFBDOnline_Click(object sender, System.EventArgs e)
        {
            try
            {
                Process.Start("http://www.fd.se");
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
            }
        }

        private void mnuPreblock_Click(object sender, System.EventArgs e)
        {
            try
            {
                this.OpenPreblock();
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
            }
        }

        private void mnuGeneral_Click(object sender, EventArgs e)
        {
            this.OpenSetupWorkstationGeneral();
        }

        private void mnuAccountingSoftw_Click(object sender, EventArgs e)
        {
            this.OpenSetupWorkstationAccountingLink();
        }

        /// <summary>
        /// Menu items wired to this handler carry their target form in Tag. Any sender that is not
        /// a ToolStripMenuItem is ignored.
        /// </summary>
        private void BringFormToFront_MenuOnClick(object sender, System.EventArgs e)
        {
            if (sender is ToolStripMenuItem)
            {
                Form frm = (Form)((ToolStripMenuItem)sender).Tag;

                frm.BringToFront();
                
            }
        }

        /// <summary>
        /// The sender is cast without a check, so this handler may only be attached to Controls.
        /// Select after BringToFront also gives that control focus.
        /// </summary>
        private void SenderToFront(object sender, System.EventArgs e)
        {
            ((Control)sender).BringToFront();
            ((Control)sender).Select();
        }

        /// <summary>
        /// This overload always opens uniquely and never left-aligned. A call with exactly three
        /// arguments binds here rather than to the five-parameter overload, because C# prefers the
        /// candidate that needs no omitted optional parameters.
        /// </summary>
        private void OpenForm(Form frm, bool asTab, bool maximized)
        {
            OpenForm(frm, asTab, maximized, true, false);
        }

        /// <summary>
        /// Searches every open form in the application, not only MDI children, and compares the
        /// exact runtime type, so a derived form type does not match. Returns the first hit, or
        /// null when none is open.
        /// </summary>
        private Form GetOpenedForm(Type frmType)
        {
            Form frm = null;
            foreach (Form f in System.Windows.Forms.Application.OpenForms)
            {
                if (f.GetType() == frmType)
                {
                    frm = f;
                    break;
                }
            }
            return frm;
        }
        /// <summary>
        /// Opens a form in Rallavik main window..
        /// </summary>
        /// <param name="frm">The Form to open.</param>
        /// <param name="asTab">True if the form should open as a tab, otherwise false.</param>
        /// <param name="maximized">True if the form should open in a maximized mode, otherwise false.</param>
        private void OpenForm(Form frm, bool asTab, bool maximized = false, bool unique = true, bool leftAligned = false)
        {
            // A null form is ignored without error.
            if (frm != null)
            {
                bool flg = false;
                Form frmOpened = null;
                //Check to see if the form is already open, do not allow more then one instance of same type..
                foreach (Form f in this.MdiChildren)
                {
                    // Uniqueness is decided by Name, not by type: forms of different types that
                    // share a Name count as the same form. The loop stops at the first MDI child
                    // that matches.
                    if (f.Name == frm.Name)
                    {
                        frmOpened = f; //Get a reference..
                        flg = true;
                        break;
                    }
                }
                // The new form is shown when no match was found, or whenever unique is false. For
                // example, with unique false, a second form with the same Name opens beside the
                // first.
                if (flg == false || !unique)
                {
                    // Assigning MdiParent turns the form into an MDI child, which makes TopLevel
                    // false, so the show step below takes the modeless Show branch. A form that is
                    // already not top-level gets no parent.
                    if (asTab && frm.TopLevel)
                    {
                        frm.MdiParent = this;
                    }
                    // Placement only applies to forms that are not opened as tabs; tab forms keep
                    // the position the MDI parent gives them.
                    if (!asTab)
                    {
                        if (maximized)
                        {
                            frm.WindowState = FormWindowState.Maximized;
                            // Manual start position makes the Location set next take effect
                            // instead of a system-chosen position.
                            frm.StartPosition = FormStartPosition.Manual;
                            frm.Location = GetCenterToParentPosition(this, frm);
                        }
                        else if (leftAligned)
                        {
                            frm.WindowState = FormWindowState.Normal;
                            frm.StartPosition = FormStartPosition.Manual;
                            frm.Location = GetUpperLeftToParentPosition(this, frm);
                        }
                        else
                        {
                            frm.WindowState = FormWindowState.Normal;
                            frm.StartPosition = FormStartPosition.Manual;
                            frm.Location = GetCenterToParentPosition(this, frm);
                        }
                    }                  

                    // Top-level forms are shown modal with this window as owner, so the call
                    // blocks until they close. MDI children and other non-top-level forms are
                    // shown modeless and the call returns at once.
                    if (frm.TopLevel)
                        frm.ShowDialog(this);
                    else
                        frm.Show();
                }
                else
                {
                    // This branch is reached only when a form with the same Name is already open
                    // and unique is true, so frmOpened is set. The existing form is brought
                    // forward and the form passed in is not shown.
                    if (frmOpened != null)
                    {
                        frmOpened.SuspendLayout();
                        frmOpened.BringToFront();
                        frmOpened.ResumeLayout();
                    }
                }
            }
        }

        /// <summary>
        /// Method for calculating the center point of a child relative to a parent.
        /// </summary>
        /// <param name="parent">The parent form.</param>
        /// <param name="child">The child form.</param>
        /// <returns>A 'child'-point relative to 'parent' lying in the center..</returns>
        public static System.Drawing.Point GetCenterToParentPosition(Form parent, Form child)
        {
            System.Drawing.Point pt = new System.Drawing.Point();

            // Example: client area 1000x800 and child 400x300 give x = 300, y = 250 in client
            // coordinates. A child wider than the client area gives a negative offset, e.g. width
            // 1200 in 1000 gives x = -100.
            int x = (parent.ClientRectangle.Width - child.Width) / 2;
            int y = (parent.ClientRectangle.Height - child.Height) / 2;

            Rectangle rec = new Rectangle(x, y, child.Width, child.Height);
            // RectangleToScreen adds the client area's screen origin. With that origin at (50,80),
            // the centered point (300,250) becomes (350,330).
            Rectangle recS = parent.RectangleToScreen(rec);

            pt.X = recS.X;
            pt.Y = recS.Y;

            //Make sure that the location isnt outside the screenbounds.
            if (pt.X < 0)
            {
                pt.X = 0;
            }
            if (pt.Y < 0)
            {
                pt.Y = 0;
            }

            return pt;
        }

        /// <summary>
        /// Returns a point two pixels in from the left, just below the main menu and the two table
        /// layout panels. It is built from the parent's sizes only, not from its screen position.
        /// </summary>
        public static System.Drawing.Point GetUpperLeftToParentPosition(frmRALLAVIK parent, Form child)
        {
            int padding = 2;

            // Height minus ClientSize.Height is the non-client height (title bar and borders).
            // Example: Height 900, client height 860, menu 24, panels 30 and 40 gives 40 + 24 + 30
            // + 40 - 8 = 126, so the result is (2,126).
            int topPosition = parent.Height - parent.ClientSize.Height + parent.mainMenu1.Height + parent.tableLayoutPanel2.Height + parent.tableLayoutPanel3.Height - (4 * padding);
            // Only the rectangle's Location is returned, so the width and height given here do not
            // change the result.
            Rectangle rec = new Rectangle(padding, topPosition, parent.ClientSize.Width - (2 * padding), parent.ClientSize.Height - topPosition);
            return rec.Location;
        }

        #endregion

        #region Properties

        /// <summary>
        /// Gets the currently active form.
        /// </summary>
        public Form ActiveForm
        {
            // Returns the static Form.ActiveForm, the application's active top-level form. When an
            // MDI child has focus that is this main window, and it is null when the application is
            // not active.
            get
            {
                return Form.ActiveForm;
            }
        }

        #endregion Properties

        /// <summary>
        /// From the context menu, the form held in the right-clicked RadioButton's Tag is closed.
        /// The exact-type test means a control derived from RadioButton does not match. From a
        /// Button, the active form is closed.
        /// </summary>
        private void CloseForm_ToolStripMenuItem_Click(object sender, System.EventArgs e)
        {
            //In case that the sender is a toolstrip.
            if (sender is ToolStripMenuItem)
            {
                // GetCurrentParent returns the strip hosting the item. Casting it to
                // ContextMenuStrip gives access to SourceControl, the control the menu was opened
                // on.
                ContextMenuStrip cmnu = (ContextMenuStrip)((ToolStripMenuItem)sender).GetCurrentParent();
                if (cmnu.SourceControl.GetType() == typeof(RadioButton))
                {
                    ((Form)((RadioButton)cmnu.SourceControl).Tag).Close();
                }
            }
                //In case that the sender is a normal button such as the system-close-button of the main rallavik.
            else if (sender is Button)
            {
                Form activeFrm = ActiveForm;
                if (activeFrm != null)
                {
                    activeFrm.Close();
                }
            }
        }
        /// <summary>
        /// Undoes maximizeToolStripMenuItem_Click: the border is set back to Sizable, the Dock to
        /// None and the state to Normal, then the saved bounds are applied. The target form comes
        /// from the right-clicked RadioButton or, for a Button sender, from ActiveForm; with
        /// neither, nothing happens.
        /// </summary>
        private void RestoreDown_ToolStripMenuItem_Click(object sender, System.EventArgs e)
        {
            Form activeFrm = null;

            if (sender.GetType() == typeof(ToolStripMenuItem))
            {
                ContextMenuStrip cmnu = (ContextMenuStrip)((ToolStripMenuItem)sender).GetCurrentParent();

                if (cmnu.SourceControl is RadioButton)
                {
                    activeFrm = (Form)((RadioButton)cmnu.SourceControl).Tag;
                }

            }
            else if (sender is Button)
            {
                activeFrm = ActiveForm;
            }

            if (activeFrm != null)
            {
                // SuspendLayout and ResumeLayout wrap the border, dock, state and bounds changes
                // so layout runs once after all of them.
                activeFrm.SuspendLayout();
                activeFrm.FormBorderStyle = FormBorderStyle.Sizable;
                activeFrm.Dock = DockStyle.None;
                activeFrm.WindowState = FormWindowState.Normal;

                // The values come from the RallavikFormTag written by the maximize handler. An
                // empty saved size leaves the current size unchanged, but the location is always
                // applied.
                if (activeFrm.Tag is RallavikFormTag)
                {
                    activeFrm.Location = ((RallavikFormTag)activeFrm.Tag).RestoreLocation;

                    Size frmSize = ((RallavikFormTag)activeFrm.Tag).RestoreSize;
                    if (!frmSize.IsEmpty)
                    {
                        activeFrm.Size = ((RallavikFormTag)activeFrm.Tag).RestoreSize;
                    }
                }

                activeFrm.ResumeLayout();
                // The form is brought forward and selected only after layout resumes, so the
                // restored form ends up on top with focus.
                activeFrm.BringToFront();
                activeFrm.Select();
            }
        }

        /// <summary>
        /// "Maximize" here means borderless and docked to fill the MDI client area, not WindowState
        /// Maximized. cmnuClose_Opening checks for Dock Fill to decide whether to offer maximize or
        /// restore.
        /// </summary>
        private void maximizeToolStripMenuItem_Click(object sender, System.EventArgs e)
        {
            if (sender.GetType() == typeof(ToolStripMenuItem))
            {
                ContextMenuStrip cmnu = (ContextMenuStrip)((ToolStripMenuItem)sender).GetCurrentParent();

                if (cmnu.SourceControl.GetType() == typeof(RadioButton))
                {
                    Form frm = ((Form)((RadioButton)cmnu.SourceControl).Tag);

                    // RadioButton.Tag holds the form, and the form's own Tag holds the
                    // RallavikFormTag. Only forms carrying that tag remember where to restore to.
                    if (frm.Tag is RallavikFormTag)
                    {
                        // The bounds are saved before the dock changes below, because Dock Fill
                        // resizes and moves the form; saving afterwards would make restore bring
                        // back the filled size.
                        RallavikFormTag tag = (RallavikFormTag)frm.Tag;
                        //Save the restore-sizes..
                        tag.RestoreLocation = frm.Location;
                        tag.RestoreSize = frm.Size;
                        // Writing the tag back keeps the saved values whether RallavikFormTag is a
                        // class or a struct.
                        frm.Tag = tag;
                    }

                    // The border is removed and the state forced to Normal before docking, so Fill
                    // sizes a normal window to the client area.
                    frm.FormBorderStyle = FormBorderStyle.None;
                    frm.WindowState = FormWindowState.Normal;
                    frm.Dock = DockStyle.Fill;
                    frm.BringToFront();
                    frm.Select(); //Since there is alot that controls this. e.g Datetimepicker may depend on the select..
                }
            }
        }

        /// <summary>
        /// Turns a real maximize into borderless Fill docking, and a return to Normal into a
        /// sizable, undocked window. The early return keeps the maximized case from reaching the
        /// Normal check; a minimized form is left unchanged.
        /// </summary>
        private void frm_MaximizedBoundsChanged(object sender, System.EventArgs e)
        {
            Form frm = (Form)sender;

            if (frm.WindowState == FormWindowState.Maximized)
            {
                frm.FormBorderStyle = FormBorderStyle.None; //controls the close-button
                frm.Dock = DockStyle.Fill;
                return;
            }
        
            if (frm.WindowState == FormWindowState.Normal)
            {
                frm.FormBorderStyle = FormBorderStyle.Sizable;
                frm.Dock = DockStyle.None;
            }
        }

        /// <summary>
        /// Decides which one of maximize and restore is visible just before the menu opens. A form
        /// docked Fill, as the maximize handler leaves it, offers restore; any other dock offers
        /// maximize. If the source control's Tag is not a Form, both items keep their previous
        /// visibility.
        /// </summary>
        private void cmnuClose_Opening(object sender, System.ComponentModel.CancelEventArgs e)
        {
            try
            {
                if (sender is ContextMenuStrip)
                {
                    ContextMenuStrip CurrContextMenu = (ContextMenuStrip)sender;


                    if (CurrContextMenu.SourceControl.Tag is Form)
                    {
                        if (((Form)CurrContextMenu.SourceControl.Tag).Dock != DockStyle.Fill)
                        {
                            maximizeToolStripMenuItem.Visible = true;
                            restoreDownToolStripMenuItem.Visible = false;
                        }
                        else
                        {
                            maximizeToolStripMenuItem.Visible = false;
                            restoreDownToolStripMenuItem.Visible = true;
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
            }
        }

        private void mnuAutomaticRecall_Click(object sender, System.EventArgs e)
        {
            try
            {
                this.OpenArchiveList(true, false);
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        private void mnuOptAppointmentBook_Click(object sender, System.EventArgs e)
        {
            try
            {
                this.OpenSchedulerSetting();
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
            }
        }

        private void mnuWordProcessor_Click(object sender, System.EventArgs e)
        {
            try
            {
                this.OpenWordProcessor();
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
            }
        }

        private void mnuAccountingSoftware_Click(object sender, System.EventArgs e)
        {
            try
            {
                this.OpenAccountingSoftware();
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
            }
        }
        private void mnuPatient_Click(object sender, System.EventArgs e)
        {
            try
            {
                // The selection check goes through the global instance. When no patient is
                // selected, the handler returns without calling DeletePatient.
                if (!RALLAVIK.Global.RallavikGlobal.Instance().CheckIfCustomerIsSelected(RALLAVIK.Data.Main.ActorType.Patient))
                {
                    return;
                }
                this.DeletePatient();
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
            }
        }
        private void mnuDigitalImaging_Click(object sender, System.EventArgs e)
        {
            try
            {
                this.OpenImagingSoftware();
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
            }
        }

        private void _cmdEconomy_Click(object sender, EventArgs e)
        {
            // The application's economy type decides the target: either cash-register type opens
            // the accounting software, and every other type opens the word processor.
            EconomyType economy = this._objGlobal.App.EconomyType;

            if (economy == EconomyType.CashRegister || economy == EconomyType.ExternalCashRegister)
            {
                this.OpenAccountingSoftware();
            }
            else
            {
                this.OpenWordProcessor();
            }


        }
        private void frmRallavik_MdiChildActivate(object sender, EventArgs e)
        {
        }

        /// <summary>
        /// The four MDI layout menu items are always enabled or disabled together.
        /// </summary>
        private void EnableMdiMenuItems(bool enable)
        {
            this.mnuCascade.Enabled = enable;
            this.mnuTileHorizon.Enabled = enable;
            this.mnuTileVertical.Enabled = enable;
            this.mnuArrangeIcons.Enabled = enable;
        }
        private void mnuCascade_Click(object sender, EventArgs e)
        {
            // LayoutMdi arranges only the MDI children of this form; the three handlers below
            // differ only in the layout passed.
            this.LayoutMdi(System.Windows.Forms.MdiLayout.Cascade);
        }

        private void mnuTileHorizon_Click(object sender, EventArgs e)
        {
            this.LayoutMdi(System.Windows.Forms.MdiLayout.TileHorizontal);
        }

        private void mnuTileVertical_Click(object sender, EventArgs e)
        {
            this.LayoutMdi(System.Windows.Forms.MdiLayout.TileVertical);
        }

        private void mnuArrangeIcons_Click(object sender, EventArgs e)
        {
            this.LayoutMdi(System.Windows.Forms.MdiLayout.ArrangeIcons);
        }

        private void mnuPrinterSetup_Click(object sender, EventArgs e)
        {
            OpenPrinterSetup();
        }

        private void OpenPrinterSetup()
        {
            // Print settings are opened for the active computer's ID, as a modal dialog with no
            // owner passed.
            System.Windows.Forms.Form frmPrinterSettings = new RALLAVIK.UI.General.frmPrintSettings(RallavikGlobal.Instance().ActiveComputer.ComputerID);
            frmPrinterSettings.ShowDialog();
        }

        private void mnuAppointmentCard_Click(object sender, EventArgs e)
        {
        }

        private void cmdNBNote_Click(object sender, EventArgs e)
        {
            OpenPatientNotepad();
        }

        private void mnuRefEpi_Click(object sender, EventArgs e)
        {
            OpenListEpikris();
        }

        private void mnuNewPrint_Click(object sender, EventArgs e)
        {
            OpenPrintRecallCards();
        }

        private void mnuEmptyHealthDeclaration_Click(object sender, EventArgs e)
        {

            OpenEmptyHealth();


        }

        private void mnuBatchPrint_Click(object sender, System.EventArgs e)
        {
            OpenGetBatchBookings();
        }


        private void materialsBondingLinerToolStripMenuItem_Click(object sender, EventArgs e)
        {
            OpenMaterials(false);
        }

        private void mnuReadFile_Click(object sender, EventArgs e)
        {
            // Each read-file menu entry calls OpenAutoReaderReadFile with its own AutoReadEnum
            // value; this entry uses AutoPay.
            OpenAutoReaderReadFile(RALLAVIK.BusinessLogic.Enums.AutoReadEnum.AutoPay);
        }

        private void mnuShowReports_Click(object sender, EventArgs e)
        {
            OpenAutoReaderReports();
        }

        private void mnuCredicare_Click(object sender, EventArgs e)
        {
            OpenAutoReaderReadFile(RALLAVIK.BusinessLogic.Enums.AutoReadEnum.Credicare);
        }

        private void mnuSveaFinans_Click(object sender, EventArgs e)
        {
            OpenAutoReaderReadFile(RALLAVIK.BusinessLogic.Enums.AutoReadEnum.SveaFinans);
        }

        private void mnuPayzmart_Click(object sender, EventArgs e)
        {
            OpenAutoReaderReadFile(RALLAVIK.BusinessLogic.Enums.AutoReadEnum.Payzmart);
        }

        private void mnuPayEx_Click(object sender, EventArgs e)
        {
            OpenAutoReaderReadFile(RALLAVIK.BusinessLogic.Enums.AutoReadEnum.PayEx);
        }
        
        private void mnuRivr_Click(object sender, EventArgs e)
        {
            OpenAutoReaderReadFile(RALLAVIK.BusinessLogic.Enums.AutoReadEnum.Rivr);
        }

        private void mnuPaymentTerminal_Click(object sender, EventArgs e)
        {
            this.OpenSetupWorkstationPaymentTerminal();
        }

        private void mnuDentiGroup1_Click(object sender, EventArgs e)
        {
            OpenToolsExportDentiGroup();
        }

        private void mnuDentiGroup2_Click(object sender, EventArgs e)
        {
            OpenToolsDentiGroup();
        }

        private void mnuBackupDatabase_Click(object sender, EventArgs e)
        {
            this.BackupDatabase();
        }

        private void mnuRestoreDatabase_Click(object sender,EventArgs e)
        {
            this.RestoreDatabase();
        }

        private void mnuDatabaseConnections_Click(object sender, EventArgs e)
        {
            this.OpenDatabaseConnections();
        }

        private void mnuHourlyRates_Click(object sender, EventArgs e)
        {
            OpenSetupAllHourlyRates();
        }

        private void mnuArrivalRegister_Click(object sender, EventArgs e)
        {
            // The two arrival register entries differ only in the last argument, 0 or 1.
            OpenArrivalRegister(sender, e, 0);
        }

        private void mnuArrivalRegister2_Click(object sender, EventArgs e)
        {
            OpenArrivalRegister(sender, e, 1);
        }

        private void mnuAbsenteeCanceled_Click(object sender, EventArgs e)
        {
            OpenWaitingListStatistics(false);
        }

        private void mnuServiceFunctions_Click(object sender, EventArgs e)
        {
            this.OpenServiceFunctions();
        }

        private void mnuAppointmentBookTexts_Click(object sender, EventArgs e)
        {
            this.OpenAppointmentBookTexts();
        }
        /// <summary>
        /// Errors are handled inside this method, so the caller needs no try block.
        /// base.HandleError is the frmBase handler, the same one this.HandleError reaches unless it
        /// is overridden here.
        /// </summary>
        private void OpenAppointmentBookTexts()
        {
            try
            {
                RALLAVIK.UI.Scheduler.frmPreDefBookingText frm = new RALLAVIK.UI.Scheduler.frmPreDefBookingText();
                frm.ShowDialog();

            }
            catch (Exception ex)
            {
                base.HandleError(ex);
            }
        }

        private void mnuPredefinedBookings_Click(object sender, EventArgs e)
        {
            this.OpenPredefinedBookings();
        }
        private void OpenPredefinedBookings()
        {
            try
            {
                // RefreshAppointments(null) runs only after OpenBookingModel returns; an exception
                // from either call skips the rest and goes to HandleError.
                ObjUIScheduler.OpenBookingModel(this);
                ObjUIScheduler.RefreshAppointments(null);
            }

            catch (Exception ex)
            {
                this.HandleError(ex);
            }
        }

        private void mnuChangeLanguage_Click(object sender, EventArgs e)
        {
            try
            {
                //First get the current culture.
                CultureInfo culture = System.Threading.Thread.CurrentThread.CurrentUICulture;
                //Open the changelang towards the ci where the language is set.
                RALLAVIK.UI.Main.frmChangeLanguage frm = new RALLAVIK.UI.Main.frmChangeLanguage();
                //If everything is ok then the ci will be reset:)
                if (frm.ShowDialog(this, ref culture) == System.Windows.Forms.DialogResult.OK)
                {
                    // The saved setting and the running thread are compared separately. Example:
                    // saved "sv-SE", thread "sv-SE", choice "nb-NO": the setting is saved and the
                    // UI is rebuilt. Choosing "sv-SE" again does neither.
                    if (culture.IetfLanguageTag != Properties.Settings.Default.UICulture)
                    {
                        Properties.Settings.Default.UICulture = culture.IetfLanguageTag;
                        Properties.Settings.Default.Save();
                    }
                    if (culture.IetfLanguageTag != System.Threading.Thread.CurrentThread.CurrentUICulture.IetfLanguageTag)
                    {
                        // The thread culture is set before Translate and the refresh calls so that
                        // all of them read the new UI culture.
                        System.Threading.Thread.CurrentThread.CurrentUICulture = culture;

                        Translate();
                        UpdateTranslations();

                        //Update connections culture 
                        FillBusinessSelector();
                        //Update current user culture
                        RefreshActiveUserData();
                        //Update current office culture
                        RefreshActiveOfficeData();
                        //Update activecustomer, current treatment etc:)
                        RefreshActiveCustomerData(false, false);
                        RefreshCustomerMenu();
                    }
                }
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
            }
        }

        private void mnuPlannerEmployee_Click(object sender, EventArgs e)
        {
            OpenPlannerEmployee();
        }

        private void mnuDentalRecord2_Click(object sender, EventArgs e)
        {
            // After the dental record opens, the Journal is looked up across all open forms by
            // exact type. PrintJournal runs only if a Journal form is open at that point.
            OpenDentalRecord(true, RALLAVIK.BusinessLogic.Enums.ElderixJournalFunction.Normal, -1, Guid.Empty, -1);
            Journal frm = (Journal)GetOpenedForm(typeof(Journal));
            if (frm != null)
            {
                frm.PrintJournal();
            }
        }

        private void mnuInsuranceSettlement_Click(object sender, EventArgs e)
        {
            OpenInsurenceSettlementList();
        }

        private void mnuRallavikEconomy_Click(object sender, EventArgs e)
        {
            OpenRallavikEconomy(false);
        }

        private void SetAppHeader()
        {
            try
            {
                // Title layout: optional "<<TEST>> " prefix, the caption, then "<company name>"
                // when a business is active, then today's short date in the current culture.
                // Example for a test system with an active business: "<<TEST>> caption - <name>
                // date".
                string app = "";
                System.String strTestSystem = "";
                System.String strDate = System.DateTime.Today.ToShortDateString();



                if (_objGlobal.App.Internal)
                {
                    app = "Rallavik Internal";
                }
                else
                {
                    app = RALLAVIK.UI.General.UserMessage.RallavikCaption;
                }

                //TestRelease
                if (_objGlobal.App.TestSystem)
                {
                    strTestSystem = "<<TEST>> ";
                }

                //Set text on MainWindow
                if (((RALLAVIK.Data.Main.Actor)this._objGlobal.ActiveBusiness).ActorID > 0)
                {
                    string bName = ((RALLAVIK.Data.Main.MainActor)this._objGlobal.ActiveBusiness).CompanyName;
                    this.Text = string.Format("{0}{1} - <{2}> {3}", strTestSystem, app, bName, strDate);
                }
                else
                {
                    this.Text = string.Format("{0}{1} - {2}", strTestSystem, app, strDate);
                }


            }//try
            catch
            {
                //For design 
            }
        }

        private void SetDbFooter()
        {
            try
            {
                // The label shows the server and database from LoginInfo with their resource
                // captions. Like the other footers, any exception is swallowed and the label keeps
                // its previous text.
                lblActiveDB.Text = string.Format("{0}: {1}   {2}: {3}", RALLAVIK.UI.General.Properties.Resources.ResText_Server, _objGlobal.LoginInfo.DbServer, RALLAVIK.UI.General.Properties.Resources.ResText_Database, _objGlobal.LoginInfo.DataBase);
            }
            catch (Exception ex)
            {

            }
        }

        private void SetUserFooter()
        {
            try
            {
                // The label shows the short name, and the full name is shown only as the tooltip.
                lblActiveUser.Text = string.Format("{0}: {1}", RALLAVIK.UI.General.Properties.Resources.ResText_User, _objGlobal.ActiveUser.ShortName);
                lblActiveUser.ToolTipText = _objGlobal.ActiveUser.FullName;
            }

            catch (Exception ex)
            {

            }
        }

        private void SetTeamFooter()
        {
            try
            {
                lblActiveTeam.Text = string.Format("{0}: {1}", RALLAVIK.UI.General.Properties.Resources.ResText_Team, _objGlobal.ActiveTeam.TeamName);
            }
            catch (Exception ex)
            {
            }
        }

        /// <summary>
        /// Sets StatusLabel text to show active office.
        /// Note that OfficeID = 0 states No office selected. OfficeID = -1 states not yet assigned...
        /// </summary>
        private void SetOfficeFooter()
        {
            try
            {
                string text = "";
                // Only 0 and -1 are special. Any other ID, including other negative values such as
                // -2, shows the office name.
                if (_objGlobal.ActiveOffice.OfficeID != 0 && _objGlobal.ActiveOffice.OfficeID != -1)
                {
                    text = _objGlobal.ActiveOffice.OfficeName;
                }
                else if (_objGlobal.ActiveOffice.OfficeID == 0)
                {
                    text = _resNone;
                }
                else
                {
                    text = "n/a";
                }
                this.lblActiveOffice.Text = string.Format("{0}: {1}", RALLAVIK.UI.General.Properties.Resources.ResText_Office, text);
            }
            catch (Exception ex)
            {
            }
        }

        private void mnuAnnouncement_Click(object sender, EventArgs e)
        {
            // Passing AnnouncementOpenManual tells OpenAnnouncement that the user asked for it
            // from the menu.
            OpenAnnouncement(sender, new RallavikAnnouncementEventArgs(RallavikEvent.AnnouncementOpenManual));
        }

        private void mnuSMSInfo_Click(object sender, EventArgs e)
        {
            this.OpenSmsInformation();
        }

        private void OpenSmsInformation()
        {
            try
            {
                RALLAVIK.UI.Main.frmSMSInfo frm = new RALLAVIK.UI.Main.frmSMSInfo();
                frm.ShowDialog();
            }

            catch (Exception ex)
            {
                base.HandleError(ex);
            }
        }


        private void mnuSendSMS1_Click(object sender, EventArgs e)
        {
            try
            {
                Refresh();
                // The patient SMS is offered only when a customer is selected; the service check
                // runs inside SendPatientSMS.
                if (_objGlobal.CheckIfCustomerIsSelected(RALLAVIK.Data.Main.ActorType.Customer))
                {
                    SendPatientSMS(true);
                }
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }
        private void mnuSendSMS2_Click(object sender, EventArgs e)
        {
            try
            {
                Refresh();
                SendGeneralSMS(true); //True; check if sms service is online when opening..
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        /// <summary>
        /// Method for printing a list of the currently selected patients personal data.
        /// </summary>
        /// <param name="sender">Standard parameter indicating the sender of the method.</param>
        /// <param name="e">Standard parameter.</param>
        private void mnuPersDataActPrOut_Click(object sender, EventArgs e)
        {
            PrintPersonalDataActPrintOut();
        }

        /// <summary>
        /// Method for printing a list of the currently selected patients personal data.
        /// </summary>
        private void PrintPersonalDataActPrintOut()
        {
            try
            {
                Refresh();
                // Nothing is printed unless a customer is selected, and only that customer's
                // ActorID is passed on.
                if (_objGlobal.CheckIfCustomerIsSelected(RALLAVIK.Data.Main.ActorType.Customer))
                {

                    PrintPersonalData(_objGlobal.ActiveCustomer.ActorID);

                }
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        /// <summary>
        /// Prints each personal-data section in a fixed order, inside one try. If any print throws,
        /// the sections after it are skipped and the error goes to HandleError.
        /// </summary>
        private void PrintPersonalData(int actorID)
        {
            Refresh();


            int DentalRecordID = -1;
            bool CheckPrint = true;
            bool CheckIfReadOnly = false;
            object Res = null;
            try
            {
                // Only the appointment and health-history prints receive actorID; the other print
                // calls take no patient argument.
                RALLAVIK.Original.modPrintOuts.PrintPatientInfo();
                ObjUIScheduler.PrintAppointmentsByPatientID(actorID);
                modPrintOuts.PrintJourn();

                new RALLAVIK.UI.Dental.UIDental().PrintHealthHistoryByPatientID(actorID);

                RALLAVIK.Original.modPrintOuts.PrintTechnicalScheme();
                RALLAVIK.Original.modPrintOuts.PrintTraumaScheme();
                RALLAVIK.Original.modPrintOuts.PrintReferrals();
                RALLAVIK.Original.modPrintOuts.PrintEpicrisis();

                // Passes -1 for the dental record ID, true for print, false for read-only, and a
                // null result object.
                modPerio.PrintParod(DentalRecordID, CheckPrint, CheckIfReadOnly, Res);

            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }




        /// <summary>
        /// Sends a patient-bound SMS.
        /// </summary>
        /// <param name="checkSMSService">Check the state of the SMS service.</param>
        private void SendPatientSMS(bool checkSMSService)
        {
            // Builds one scheduled SMS for the active customer, lets the user edit it in frmSMS,
            // and saves it only when the dialog returns OK.
            RALLAVIK.UI.Main.SMS objSMS = new RALLAVIK.UI.Main.SMS();
            if (checkSMSService)
            {
                // With checkSMSService true, a service state that is not OK ends the method before
                // any dialog opens.
                if (!objSMS.IsServiceStateOK(_objGlobal.ActiveBusiness.ActorID, true))
                {
                    return;
                }
            }
            System.Collections.ArrayList lstInData = new System.Collections.ArrayList(1);
            // The dataset fetched for booking ID -1 is the target that UpdateSMS writes into after
            // the dialog.
            System.Data.DataSet ds = objSMS.GetSMSByBookingID(-1);
            System.DateTime now = System.DateTime.Now;
            // Receiver is the active customer, sender the active employee, within the active
            // business. Start and end are both set to the same now, and the amount is zero.
            RALLAVIK.Data.Main.DataSMS dataSMS = objSMS.SetupSMS(SMS_Type.Generate, _objGlobal.ActiveCustomer.ActorID, _objGlobal.ActiveEmployee.ActorID, _objGlobal.ActiveBusiness.ActorID, now, now, decimal.Zero, 0);
            dataSMS.SMSStatus = SMS_Status.Scheduled;
            lstInData.Add(dataSMS);


            RALLAVIK.UI.Main.frmSMS frm = new RALLAVIK.UI.Main.frmSMS(lstInData, false);
            // frmSMS works on the list it was given. On OK, each entry in the list is saved
            // through UpdateSMS; any other result saves nothing.
            if (frm.ShowDialog() == System.Windows.Forms.DialogResult.OK)
            {
                foreach (RALLAVIK.Data.Main.DataSMS data in lstInData)
                {
                    objSMS.UpdateSMS(ds, data);
                }
            }
        }

        /// <summary>
        /// Sends a SMS to any reciever.
        /// </summary>
        /// <param name="checkSMSService">Check the state of the SMS service.</param>
        private void SendGeneralSMS(bool checkSMSService)
        {
            // Same flow as SendPatientSMS, but with no receiver actor, so the user enters the
            // receivers in the dialog.
            RALLAVIK.UI.Main.SMS objSMS = new RALLAVIK.UI.Main.SMS();
            if (checkSMSService)
            {
                if (!objSMS.IsServiceStateOK(_objGlobal.ActiveBusiness.ActorID, true))
                {
                    return;
                }
            }
            System.Collections.ArrayList lstInData = new System.Collections.ArrayList(1);
            System.Data.DataSet ds = objSMS.GetSMSByBookingID(-1);
            System.DateTime now = System.DateTime.Now;
            // Receiver actor 0, plus the blank text and receiver list set next, leave the message
            // for the user to fill in.
            RALLAVIK.Data.Main.DataSMS dataSMS = objSMS.SetupSMS(SMS_Type.Generate, 0, _objGlobal.ActiveEmployee.ActorID, _objGlobal.ActiveBusiness.ActorID, now, now, decimal.Zero, 0);
            dataSMS.SMSText = "";
            dataSMS.SMSReceivers = "";
            dataSMS.SMSStatus = SMS_Status.Scheduled;
            lstInData.Add(dataSMS);


            RALLAVIK.UI.Main.frmSMS frm = new RALLAVIK.UI.Main.frmSMS(lstInData);
            if (frm.ShowDialog(this) == System.Windows.Forms.DialogResult.OK)
            {
                // Only the single dataSMS object is saved here, not each entry in the list.
                objSMS.UpdateSMS(ds, dataSMS);
            }
        }

        private void mnuCostEstimate_Click(object sender, EventArgs e)
        {
            //Start Patient Card/Journal
            OpenDentalRecord(false, RALLAVIK.BusinessLogic.Enums.ElderixJournalFunction.Normal, -1, Guid.Empty, -1);
            // The information message is shown after OpenDentalRecord returns, with its three
            // resource lines joined by newlines.
            RALLAVIK.UI.General.UserMessage.ShowInformation(string.Format("{0}\n{1}\n{2}",
                                                    Properties.Resources.frmRallavik_msgOpenCostEstimate,
                                                    Properties.Resources.frmRallavik_msgOpenCostEstimate2,
                                                    Properties.Resources.frmRallavik_msgOpenCostEstimate3));

        }

        private void mnuRegisterCardFK65_Click(object sender, EventArgs e)
        {
            try
            {
                RallavikGlobal _objGlobal = RallavikGlobal.Instance();
                // Looks up the fixed customer number -32001 and checks each returned row against
                // that same number again.
                DataSet ds = _objGlobal.MainWebService.GetCustomerByCustomerNo(-32001);
                foreach (DataRow row in ds.Tables["Customer"].Rows)
                {
                    if ((int)row["CustomerNo"] == -32001)
                    {
                        int cActorID = _objGlobal.ActiveCustomer.ActorID;
                        int aActorID = (int)row["ActorID"];
                        // The active customer is switched only when it differs. Example: active
                        // ActorID 10 and row ActorID 25 switch to 25, then open the form; if both
                        // are 25, the form opens directly. The form is opened once for each
                        // matching row.
                        if (aActorID != cActorID)
                        {
                            _objGlobal.ChangeActiveCustomer(sender, RALLAVIK.Data.Main.ActorType.Undefined, aActorID, false, false, false, false);
                        }
                        this.OpenCustomerFormByID(_objGlobal.ActiveCustomer.ActorID, _objGlobal.ActiveCustomer.ActorType, true, true);
                    }
                }
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
            }

        }

        private void mnuEmailSettings_Click(object sender, EventArgs e)
        {
            try
            {
                RALLAVIK.UI.Main.frmEmailSettings frm = new RALLAVIK.UI.Main.frmEmailSettings(_objGlobal.ActiveBusiness.ActorID);
                frm.ShowDialog(this);
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        private void mnuInvoices_Click(object sender, EventArgs e)
        {
            OpenPrintInvoicesList();
        }

        private void tandenCheckPatientToolStripMenuItem_Click(object sender, EventArgs e)
        {
            try
            {
                new RALLAVIK.UI.Dental.UISeTVR2008().TandenCheckPatient();
           
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
            }
        }
        private void mnuInitialComp2008_Click(object sender, EventArgs e)
        {
            OpenInitialBalance(BalanceLoadType.IC008);
        }

        private void mnuFKTVR2008List_Click(object sender, EventArgs e)
        {
            // The list arguments are built with false, an empty string and false.
            RALLAVIK.Global.OpenTVR008ListEventArgs tvr008EArgs = new OpenTVR008ListEventArgs(false, "", false);
            OpenTVR2008List(tvr008EArgs);
        }

        private void mnuMunicipalityTypeSupport_Click(object sender, EventArgs e)
        {
            OpenMunicipalityTypeSupport();
        }

        private void mnuDentalCareContract2008list_Click(object sender, EventArgs e)
        {
            OpenDentalCareContract2008List(sender, e);
        }

        private void mnuContents_Click(object sender, EventArgs e)
        {
            try
            {
                // Help is requested by posting HelpRequestedEventArgs to the message broker rather
                // than opened here. Both catch blocks report through HandleError in the same way.
                MessageBroker.Instance().PostMessage(this, new RALLAVIK.BusinessLogic.EventArg.HelpRequestedEventArgs());
            }
            catch (RallavikException ex)
            {
                this.HandleError(ex);
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
            }
        }

        
        private void mnuInfoChannel_Click(object sender, EventArgs e)
        {
            this.OpenInfoChannel();
        }
        #endregion
    }
}
