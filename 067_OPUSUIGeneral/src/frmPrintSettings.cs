/*
 * Shows a fixed dialog for editing one computer's printer settings for ten document types, each
 * held by a ctrlPrintSettings docked on its own tab page. The constructor removes the tabs that
 * the running build does not use, loads every control's settings for the given computer id, then
 * applies permissions and translated texts. Save writes the controls back, either through their
 * own parameterless Save or to the active computer after settings were fetched from another
 * computer with "Get from". "Copy to" writes the same ten settings to every computer chosen in a
 * selection dialog. Each control reports whether its printer is installed; the form marks affected
 * tabs with a leading "*" and, while any tab carries one, shows a warning label and disables Save.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;
using System.Resources;
using OPUS.Global;
using OPUS.Main;
using OPUS.UI.General.Properties;
using System.Drawing;
namespace OPUS.UI.General
{
    public class frmPrintSettings : frmBase
    {
        #region Constructor / destructor
        /// <summary>
        /// Shared application singleton, read for the country, the build and the active computer
        /// id.
        /// </summary>
        private OpusGlobal _opusGlobal = OpusGlobal.Instance();
        /// <summary>
        /// InitializeComponent must run first because it creates every control used below;
        /// ShowTinyBox is set before the settings are loaded. The prescription control is true in
        /// the designer but ends up false outside Norway.
        /// </summary>
        public frmPrintSettings(int computerId)
        {
            InitializeComponent();

            // Set ShowTinyBox = true for the following printer types
            this.ctrlReceipt.ShowTinyBox = true;
            this.ctrlAppmtCard.ShowTinyBox = true;

            // Set ShowTinyBox = true for the following printer types in Norway only
            this.ctrlPrescription.ShowTinyBox = _opusGlobal.App.Country == OpusCountry.Norway;

            // Dental keeps TVR and Gathered Invoice; VT keeps only Gathered Invoice; Physio keeps
            // Record and Name Label; every other build removes all four, leaving six tabs.
            switch (_opusGlobal.App.Build)
            {
                // Dental
                case OpusBuild.Dental:
                    HideTabRecordLabel();
                    HideTabNameLabel();
                    break;
                // Vision therapy
                case OpusBuild.VT:
                    HideTabTVR();
                    HideTabRecordLabel();
                    HideTabNameLabel();
                    break;
                // Physiotherapy
                case OpusBuild.Physio:
                    HideTabTVR(); // Have no therapyservicetimes for physio yet
                    HideTabGatheredInvoice();
                    break;
                // Several
                default :
                    HideTabTVR();
                    HideTabGatheredInvoice();
                    HideTabRecordLabel();
                    HideTabNameLabel();
                    break;
            }

            // Controls on removed tabs are still loaded here and saved later; only their tab page
            // is gone. An exception from any load skips the remaining loads, SetPermissions and
            // Translate.
            try
            {
                ctrlInvoice.LoadSetting(computerId);
                ctrlReceipt.LoadSetting(computerId);
                ctrlPrescription.LoadSetting(computerId);
                ctrlAppmtCard.LoadSetting(computerId);
                ctrlRecallCard.LoadSetting(computerId);
                ctrlStandard.LoadSetting(computerId);
                ctrlTVR.LoadSetting(computerId);
                ctrlGatheredInvoice.LoadSetting(computerId);
                ctrlRecordLabel.LoadSetting(computerId);
                ctrlNameLabel.LoadSetting(computerId);

                this.SetPermissions();
                Translate();
                // Starts in "own settings" mode so Save uses each control's parameterless Save.
                bolForeignSettingsImported = false;
            }
            catch (Exception e)
            {
                this.HandleError(e);
            }

        }

        /// <summary>
        /// Each Hide helper checks Contains first, so calling it twice does nothing; removing the
        /// page drops it from the TabPages loops in the printer event handlers.
        /// </summary>
        private void HideTabNameLabel()
        {
            if (this.tabPrinter.TabPages.Contains(this.tabNameLabel))
            {
                this.tabPrinter.TabPages.Remove(this.tabNameLabel);
            }
        }

        private void HideTabRecordLabel()
        {
            if (this.tabPrinter.TabPages.Contains(this.tabRecordLabel))
            {
                this.tabPrinter.TabPages.Remove(this.tabRecordLabel);
            }
        }

        private void HideTabTVR()
        {
            if (this.tabPrinter.TabPages.Contains(this.tabTVR))
            {
                this.tabPrinter.TabPages.Remove(this.tabTVR);
            }
        }

        private void HideTabGatheredInvoice()
        {
            if (this.tabPrinter.TabPages.Contains(this.tabGatheredInvoice))
            {
                this.tabPrinter.TabPages.Remove(this.tabGatheredInvoice);
            }
        }

        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }
        #endregion
        #region Private methods

        #region Windows Form Designer generated code
        private OpusButton cmdSave;
        private OpusButton cmdClose;
        private OpusButton cmdCopyToManyAndSave;
        private OpusTabControl tabPrinter;
        private System.Windows.Forms.TabPage tabInvoice;
        private System.Windows.Forms.TabPage tabReceipt;
        private System.Windows.Forms.TabPage tabPrescription;
        private System.Windows.Forms.TabPage tabTVR;
        private System.Windows.Forms.TabPage tabStandard;
        private System.Windows.Forms.TabPage tabRecallCard;
        private System.Windows.Forms.TabPage tabGatheredInvoice;
        private System.Windows.Forms.TabPage tabAppmtCard;
        private System.Windows.Forms.TabPage tabRecordLabel;
        private System.Windows.Forms.TabPage tabNameLabel;
        /// <summary>
        /// Each control is named "ctrl" plus the same suffix as its tab "tab" plus suffix; the
        /// printer event handlers depend on this pairing to find the tab.
        /// </summary>
        private ctrlPrintSettings ctrlInvoice;
        private ctrlPrintSettings ctrlReceipt;
        private ctrlPrintSettings ctrlPrescription;
        private ctrlPrintSettings ctrlTVR;
        private ctrlPrintSettings ctrlStandard;
        private ctrlPrintSettings ctrlRecallCard;
        private ctrlPrintSettings ctrlGatheredInvoice;
        private ctrlPrintSettings ctrlAppmtCard;
        private ctrlPrintSettings ctrlRecordLabel;
        private ctrlPrintSettings ctrlNameLabel;
        private OpusButton cmdGetSettingsCopyToThis;
        private OpusLabel lblMessage;



        /// <summary>
        /// Initialize the Windows Form designer
        /// </summary>
        private void InitializeComponent()
        {
            this.tabPrinter = new OpusTabControl();
            this.tabInvoice = new System.Windows.Forms.TabPage();
            this.ctrlInvoice = new OPUS.UI.General.ctrlPrintSettings();
            this.tabReceipt = new System.Windows.Forms.TabPage();
            this.ctrlReceipt = new OPUS.UI.General.ctrlPrintSettings();
            this.tabPrescription = new System.Windows.Forms.TabPage();
            this.ctrlPrescription = new OPUS.UI.General.ctrlPrintSettings();
            this.tabAppmtCard = new System.Windows.Forms.TabPage();
            this.ctrlAppmtCard = new OPUS.UI.General.ctrlPrintSettings();
            this.tabRecallCard = new System.Windows.Forms.TabPage();
            this.ctrlRecallCard = new OPUS.UI.General.ctrlPrintSettings();
            this.tabStandard = new System.Windows.Forms.TabPage();
            this.ctrlStandard = new OPUS.UI.General.ctrlPrintSettings();
            this.tabTVR = new System.Windows.Forms.TabPage();
            this.ctrlTVR = new OPUS.UI.General.ctrlPrintSettings();
            this.tabGatheredInvoice = new System.Windows.Forms.TabPage();
            this.ctrlGatheredInvoice = new OPUS.UI.General.ctrlPrintSettings();
            this.tabRecordLabel = new System.Windows.Forms.TabPage();
            this.ctrlRecordLabel = new OPUS.UI.General.ctrlPrintSettings();
            this.tabNameLabel = new System.Windows.Forms.TabPage();
            this.ctrlNameLabel = new OPUS.UI.General.ctrlPrintSettings();
            this.cmdSave = new OPUS.UI.General.OpusButton();
            this.cmdClose = new OPUS.UI.General.OpusButton();
            this.cmdCopyToManyAndSave = new OPUS.UI.General.OpusButton();
            this.cmdGetSettingsCopyToThis = new OPUS.UI.General.OpusButton();
            this.lblMessage = new OPUS.UI.General.OpusLabel();
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).BeginInit();
            this.tabPrinter.SuspendLayout();
            this.tabInvoice.SuspendLayout();
            this.tabReceipt.SuspendLayout();
            this.tabPrescription.SuspendLayout();
            this.tabAppmtCard.SuspendLayout();
            this.tabRecallCard.SuspendLayout();
            this.tabStandard.SuspendLayout();
            this.tabTVR.SuspendLayout();
            this.tabGatheredInvoice.SuspendLayout();
            this.tabRecordLabel.SuspendLayout();
            this.tabNameLabel.SuspendLayout();
            this.SuspendLayout();
            // 
            // tabPrinter
            // 
            this.tabPrinter.Controls.Add(this.tabInvoice);
            this.tabPrinter.Controls.Add(this.tabReceipt);
            this.tabPrinter.Controls.Add(this.tabPrescription);
            this.tabPrinter.Controls.Add(this.tabAppmtCard);
            this.tabPrinter.Controls.Add(this.tabRecallCard);
            this.tabPrinter.Controls.Add(this.tabStandard);
            this.tabPrinter.Controls.Add(this.tabTVR);
            this.tabPrinter.Controls.Add(this.tabGatheredInvoice);
            this.tabPrinter.Controls.Add(this.tabRecordLabel);
            this.tabPrinter.Controls.Add(this.tabNameLabel);
            this.tabPrinter.ItemSize = new System.Drawing.Size(67, 18);
            this.tabPrinter.Location = new System.Drawing.Point(5, 26);
            this.tabPrinter.Margin = new System.Windows.Forms.Padding(0);
            this.tabPrinter.Name = "tabPrinter";
            this.tabPrinter.SelectedIndex = 0;
            this.tabPrinter.Size = new System.Drawing.Size(588, 249);
            this.tabPrinter.TabIndex = 0;
            // 
            // tabInvoice
            // 
            this.tabInvoice.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(217)))), ((int)(((byte)(220)))), ((int)(((byte)(234)))));
            this.tabInvoice.Controls.Add(this.ctrlInvoice);
            this.tabInvoice.Location = new System.Drawing.Point(4, 22);
            this.tabInvoice.Margin = new System.Windows.Forms.Padding(0, 0, 0, 4);
            this.tabInvoice.Name = "tabInvoice";
            this.tabInvoice.Size = new System.Drawing.Size(580, 223);
            this.tabInvoice.TabIndex = 0;
            this.tabInvoice.Text = "Invoice";
            this.tabInvoice.UseVisualStyleBackColor = true;
            // 
            // ctrlInvoice
            // 
            this.ctrlInvoice.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(217)))), ((int)(((byte)(220)))), ((int)(((byte)(234)))));
            this.ctrlInvoice.Dock = System.Windows.Forms.DockStyle.Fill;
            this.ctrlInvoice.Location = new System.Drawing.Point(0, 0);
            this.ctrlInvoice.Margin = new System.Windows.Forms.Padding(0);
            this.ctrlInvoice.Name = "ctrlInvoice";
            this.ctrlInvoice.PrintType = OPUS.UI.General.PrintType.Invoice;
            this.ctrlInvoice.ShowTinyBox = false;
            this.ctrlInvoice.Size = new System.Drawing.Size(580, 223);
            this.ctrlInvoice.TabIndex = 0;
            this.ctrlInvoice.PrinterNotFoundInstalledOnSystem += new System.EventHandler(this.ctrlPrintSetting_PrinterNotFound);
            this.ctrlInvoice.PrinterFoundInstalledOnSystem += new System.EventHandler(this.ctrlPrintSetting_PrinterFoundInstalledOnSystem);
            // 
            // tabReceipt
            // 
            this.tabReceipt.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(217)))), ((int)(((byte)(220)))), ((int)(((byte)(234)))));
            this.tabReceipt.Controls.Add(this.ctrlReceipt);
            this.tabReceipt.Location = new System.Drawing.Point(4, 22);
            this.tabReceipt.Name = "tabReceipt";
            this.tabReceipt.Size = new System.Drawing.Size(580, 223);
            this.tabReceipt.TabIndex = 1;
            this.tabReceipt.Text = "Receipt";
            this.tabReceipt.UseVisualStyleBackColor = true;
            // 
            // ctrlReceipt
            // 
            this.ctrlReceipt.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(217)))), ((int)(((byte)(220)))), ((int)(((byte)(234)))));
            this.ctrlReceipt.Dock = System.Windows.Forms.DockStyle.Fill;
            this.ctrlReceipt.Location = new System.Drawing.Point(0, 0);
            this.ctrlReceipt.Margin = new System.Windows.Forms.Padding(0);
            this.ctrlReceipt.Name = "ctrlReceipt";
            this.ctrlReceipt.PrintType = OPUS.UI.General.PrintType.Receipt;
            this.ctrlReceipt.ShowTinyBox = true;
            this.ctrlReceipt.Size = new System.Drawing.Size(580, 223);
            this.ctrlReceipt.TabIndex = 0;
            this.ctrlReceipt.PrinterNotFoundInstalledOnSystem += new System.EventHandler(this.ctrlPrintSetting_PrinterNotFound);
            this.ctrlReceipt.PrinterFoundInstalledOnSystem += new System.EventHandler(this.ctrlPrintSetting_PrinterFoundInstalledOnSystem);
            // 
            // tabPrescription
            // 
            this.tabPrescription.Controls.Add(this.ctrlPrescription);
            this.tabPrescription.Location = new System.Drawing.Point(4, 22);
            this.tabPrescription.Name = "tabPrescription";
            this.tabPrescription.Size = new System.Drawing.Size(580, 223);
            this.tabPrescription.TabIndex = 3;
            this.tabPrescription.Text = "tabPrescription";
            this.tabPrescription.UseVisualStyleBackColor = true;
            // 
            // ctrlPrescription
            // 
            this.ctrlPrescription.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(217)))), ((int)(((byte)(220)))), ((int)(((byte)(234)))));
            this.ctrlPrescription.Dock = System.Windows.Forms.DockStyle.Fill;
            this.ctrlPrescription.Location = new System.Drawing.Point(0, 0);
            this.ctrlPrescription.Margin = new System.Windows.Forms.Padding(0);
            this.ctrlPrescription.Name = "ctrlPrescription";
            this.ctrlPrescription.PrintType = OPUS.UI.General.PrintType.Prescription;
            this.ctrlPrescription.ShowTinyBox = true;
            this.ctrlPrescription.Size = new System.Drawing.Size(580, 223);
            this.ctrlPrescription.TabIndex = 1;
            this.ctrlPrescription.PrinterNotFoundInstalledOnSystem += new System.EventHandler(this.ctrlPrintSetting_PrinterNotFound);
            this.ctrlPrescription.PrinterFoundInstalledOnSystem += new System.EventHandler(this.ctrlPrintSetting_PrinterFoundInstalledOnSystem);
            // 
            // tabAppmtCard
            // 
            this.tabAppmtCard.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(217)))), ((int)(((byte)(220)))), ((int)(((byte)(234)))));
            this.tabAppmtCard.Controls.Add(this.ctrlAppmtCard);
            this.tabAppmtCard.Location = new System.Drawing.Point(4, 22);
            this.tabAppmtCard.Name = "tabAppmtCard";
            this.tabAppmtCard.Size = new System.Drawing.Size(580, 223);
            this.tabAppmtCard.TabIndex = 2;
            this.tabAppmtCard.Text = "Appmt Card";
            this.tabAppmtCard.UseVisualStyleBackColor = true;
            // 
            // ctrlAppmtCard
            // 
            this.ctrlAppmtCard.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(217)))), ((int)(((byte)(220)))), ((int)(((byte)(234)))));
            this.ctrlAppmtCard.Dock = System.Windows.Forms.DockStyle.Fill;
            this.ctrlAppmtCard.Location = new System.Drawing.Point(0, 0);
            this.ctrlAppmtCard.Margin = new System.Windows.Forms.Padding(0);
            this.ctrlAppmtCard.Name = "ctrlAppmtCard";
            this.ctrlAppmtCard.PrintType = OPUS.UI.General.PrintType.AppmtCard;
            this.ctrlAppmtCard.ShowTinyBox = true;
            this.ctrlAppmtCard.Size = new System.Drawing.Size(580, 223);
            this.ctrlAppmtCard.TabIndex = 0;
            this.ctrlAppmtCard.PrinterNotFoundInstalledOnSystem += new System.EventHandler(this.ctrlPrintSetting_PrinterNotFound);
            this.ctrlAppmtCard.PrinterFoundInstalledOnSystem += new System.EventHandler(this.ctrlPrintSetting_PrinterFoundInstalledOnSystem);
            // 
            // tabRecallCard
            // 
            this.tabRecallCard.Controls.Add(this.ctrlRecallCard);
            this.tabRecallCard.Location = new System.Drawing.Point(4, 22);
            this.tabRecallCard.Name = "tabRecallCard";
            this.tabRecallCard.Size = new System.Drawing.Size(580, 223);
            this.tabRecallCard.TabIndex = 6;
            this.tabRecallCard.Text = "Recall card";
            this.tabRecallCard.UseVisualStyleBackColor = true;
            // 
            // ctrlRecallCard
            // 
            this.ctrlRecallCard.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(217)))), ((int)(((byte)(220)))), ((int)(((byte)(234)))));
            this.ctrlRecallCard.Dock = System.Windows.Forms.DockStyle.Fill;
            this.ctrlRecallCard.Location = new System.Drawing.Point(0, 0);
            this.ctrlRecallCard.Margin = new System.Windows.Forms.Padding(0);
            this.ctrlRecallCard.Name = "ctrlRecallCard";
            this.ctrlRecallCard.PrintType = OPUS.UI.General.PrintType.RecallCard;
            this.ctrlRecallCard.ShowTinyBox = false;
            this.ctrlRecallCard.Size = new System.Drawing.Size(580, 223);
            this.ctrlRecallCard.TabIndex = 1;
            this.ctrlRecallCard.PrinterNotFoundInstalledOnSystem += new System.EventHandler(this.ctrlPrintSetting_PrinterNotFound);
            this.ctrlRecallCard.PrinterFoundInstalledOnSystem += new System.EventHandler(this.ctrlPrintSetting_PrinterFoundInstalledOnSystem);
            // 
            // tabStandard
            // 
            this.tabStandard.Controls.Add(this.ctrlStandard);
            this.tabStandard.Location = new System.Drawing.Point(4, 22);
            this.tabStandard.Name = "tabStandard";
            this.tabStandard.Size = new System.Drawing.Size(580, 223);
            this.tabStandard.TabIndex = 5;
            this.tabStandard.Text = "Standard";
            this.tabStandard.UseVisualStyleBackColor = true;
            // 
            // ctrlStandard
            // 
            this.ctrlStandard.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(217)))), ((int)(((byte)(220)))), ((int)(((byte)(234)))));
            this.ctrlStandard.Dock = System.Windows.Forms.DockStyle.Fill;
            this.ctrlStandard.Location = new System.Drawing.Point(0, 0);
            this.ctrlStandard.Margin = new System.Windows.Forms.Padding(0);
            this.ctrlStandard.Name = "ctrlStandard";
            this.ctrlStandard.PrintType = OPUS.UI.General.PrintType.Standard;
            this.ctrlStandard.ShowTinyBox = false;
            this.ctrlStandard.Size = new System.Drawing.Size(580, 223);
            this.ctrlStandard.TabIndex = 1;
            this.ctrlStandard.PrinterNotFoundInstalledOnSystem += new System.EventHandler(this.ctrlPrintSetting_PrinterNotFound);
            this.ctrlStandard.PrinterFoundInstalledOnSystem += new System.EventHandler(this.ctrlPrintSetting_PrinterFoundInstalledOnSystem);
            // 
            // tabTVR
            // 
            this.tabTVR.Controls.Add(this.ctrlTVR);
            this.tabTVR.Location = new System.Drawing.Point(4, 22);
            this.tabTVR.Name = "tabTVR";
            this.tabTVR.Size = new System.Drawing.Size(580, 223);
            this.tabTVR.TabIndex = 4;
            this.tabTVR.Text = "TVR";
            this.tabTVR.UseVisualStyleBackColor = true;
            // 
            // ctrlTVR
            // 
            this.ctrlTVR.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(217)))), ((int)(((byte)(220)))), ((int)(((byte)(234)))));
            this.ctrlTVR.Dock = System.Windows.Forms.DockStyle.Fill;
            this.ctrlTVR.Location = new System.Drawing.Point(0, 0);
            this.ctrlTVR.Margin = new System.Windows.Forms.Padding(0);
            this.ctrlTVR.Name = "ctrlTVR";
            this.ctrlTVR.PrintType = OPUS.UI.General.PrintType.TVR;
            this.ctrlTVR.ShowTinyBox = false;
            this.ctrlTVR.Size = new System.Drawing.Size(580, 223);
            this.ctrlTVR.TabIndex = 1;
            this.ctrlTVR.PrinterNotFoundInstalledOnSystem += new System.EventHandler(this.ctrlPrintSetting_PrinterNotFound);
            this.ctrlTVR.PrinterFoundInstalledOnSystem += new System.EventHandler(this.ctrlPrintSetting_PrinterFoundInstalledOnSystem);
            // 
            // tabGatheredInvoice
            // 
            this.tabGatheredInvoice.Controls.Add(this.ctrlGatheredInvoice);
            this.tabGatheredInvoice.Location = new System.Drawing.Point(4, 22);
            this.tabGatheredInvoice.Name = "tabGatheredInvoice";
            this.tabGatheredInvoice.Size = new System.Drawing.Size(580, 223);
            this.tabGatheredInvoice.TabIndex = 7;
            this.tabGatheredInvoice.Text = "Gathered Invoice";
            this.tabGatheredInvoice.UseVisualStyleBackColor = true;
            // 
            // ctrlGatheredInvoice
            // 
            this.ctrlGatheredInvoice.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(217)))), ((int)(((byte)(220)))), ((int)(((byte)(234)))));
            this.ctrlGatheredInvoice.Dock = System.Windows.Forms.DockStyle.Fill;
            this.ctrlGatheredInvoice.Location = new System.Drawing.Point(0, 0);
            this.ctrlGatheredInvoice.Margin = new System.Windows.Forms.Padding(0);
            this.ctrlGatheredInvoice.Name = "ctrlGatheredInvoice";
            this.ctrlGatheredInvoice.PrintType = OPUS.UI.General.PrintType.GatheredInvoice;
            this.ctrlGatheredInvoice.ShowTinyBox = false;
            this.ctrlGatheredInvoice.Size = new System.Drawing.Size(580, 223);
            this.ctrlGatheredInvoice.TabIndex = 1;
            this.ctrlGatheredInvoice.PrinterNotFoundInstalledOnSystem += new System.EventHandler(this.ctrlPrintSetting_PrinterNotFound);
            this.ctrlGatheredInvoice.PrinterFoundInstalledOnSystem += new System.EventHandler(this.ctrlPrintSetting_PrinterFoundInstalledOnSystem);
            // 
            // tabRecordLabel
            // 
            this.tabRecordLabel.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(217)))), ((int)(((byte)(220)))), ((int)(((byte)(234)))));
            this.tabRecordLabel.Controls.Add(this.ctrlRecordLabel);
            this.tabRecordLabel.Location = new System.Drawing.Point(4, 22);
            this.tabRecordLabel.Name = "tabRecordLabel";
            this.tabRecordLabel.Size = new System.Drawing.Size(580, 223);
            this.tabRecordLabel.TabIndex = 9;
            this.tabRecordLabel.Text = "Record label";
            this.tabRecordLabel.UseVisualStyleBackColor = true;
            // 
            // ctrlRecordLabel
            // 
            this.ctrlRecordLabel.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(217)))), ((int)(((byte)(220)))), ((int)(((byte)(234)))));
            this.ctrlRecordLabel.Dock = System.Windows.Forms.DockStyle.Fill;
            this.ctrlRecordLabel.Location = new System.Drawing.Point(0, 0);
            this.ctrlRecordLabel.Margin = new System.Windows.Forms.Padding(0);
            this.ctrlRecordLabel.Name = "ctrlRecordLabel";
            this.ctrlRecordLabel.PrintType = OPUS.UI.General.PrintType.RecordLabel;
            this.ctrlRecordLabel.ShowTinyBox = false;
            this.ctrlRecordLabel.Size = new System.Drawing.Size(580, 223);
            this.ctrlRecordLabel.TabIndex = 1;
            this.ctrlRecordLabel.PrinterNotFoundInstalledOnSystem += new System.EventHandler(this.ctrlPrintSetting_PrinterNotFound);
            this.ctrlRecordLabel.PrinterFoundInstalledOnSystem += new System.EventHandler(this.ctrlPrintSetting_PrinterFoundInstalledOnSystem);
            // 
            // tabNameLabel
            // 
            this.tabNameLabel.Controls.Add(this.ctrlNameLabel);
            this.tabNameLabel.Location = new System.Drawing.Point(4, 22);
            this.tabNameLabel.Name = "tabNameLabel";
            this.tabNameLabel.Size = new System.Drawing.Size(580, 223);
            this.tabNameLabel.TabIndex = 8;
            this.tabNameLabel.Text = "Name Label";
            this.tabNameLabel.UseVisualStyleBackColor = true;
            // 
            // ctrlNameLabel
            // 
            this.ctrlNameLabel.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(217)))), ((int)(((byte)(220)))), ((int)(((byte)(234)))));
            this.ctrlNameLabel.Dock = System.Windows.Forms.DockStyle.Fill;
            this.ctrlNameLabel.Location = new System.Drawing.Point(0, 0);
            this.ctrlNameLabel.Margin = new System.Windows.Forms.Padding(0);
            this.ctrlNameLabel.Name = "ctrlNameLabel";
            this.ctrlNameLabel.PrintType = OPUS.UI.General.PrintType.NameLabel;
            this.ctrlNameLabel.ShowTinyBox = false;
            this.ctrlNameLabel.Size = new System.Drawing.Size(580, 223);
            this.ctrlNameLabel.TabIndex = 1;
            this.ctrlNameLabel.PrinterNotFoundInstalledOnSystem += new System.EventHandler(this.ctrlPrintSetting_PrinterNotFound);
            this.ctrlNameLabel.PrinterFoundInstalledOnSystem += new System.EventHandler(this.ctrlPrintSetting_PrinterFoundInstalledOnSystem);
            // 
            // cmdSave
            // 
            this.cmdSave.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.cmdSave.BackColor = System.Drawing.Color.Transparent;
            this.cmdSave.DockingControl = null;
            this.cmdSave.Location = new System.Drawing.Point(437, 287);
            this.cmdSave.Name = "cmdSave";
            this.cmdSave.Size = new System.Drawing.Size(75, 23);
            this.cmdSave.TabIndex = 1;
            this.cmdSave.Text = "&Save";
            this.cmdSave.UseVisualStyleBackColor = false;
            this.cmdSave.Click += new System.EventHandler(this.btnSave_Click);
            // 
            // cmdClose
            // 
            this.cmdClose.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.cmdClose.BackColor = System.Drawing.Color.Transparent;
            this.cmdClose.DockingControl = null;
            this.cmdClose.Location = new System.Drawing.Point(518, 287);
            this.cmdClose.Name = "cmdClose";
            this.cmdClose.Size = new System.Drawing.Size(75, 23);
            this.cmdClose.TabIndex = 2;
            this.cmdClose.Text = "&Close";
            this.cmdClose.UseVisualStyleBackColor = false;
            this.cmdClose.Click += new System.EventHandler(this.btnCancel_Click);
            // 
            // cmdCopyToManyAndSave
            // 
            this.cmdCopyToManyAndSave.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left)));
            this.cmdCopyToManyAndSave.BackColor = System.Drawing.Color.Transparent;
            this.cmdCopyToManyAndSave.DockingControl = null;
            this.cmdCopyToManyAndSave.Location = new System.Drawing.Point(5, 287);
            this.cmdCopyToManyAndSave.Name = "cmdCopyToManyAndSave";
            this.cmdCopyToManyAndSave.Size = new System.Drawing.Size(75, 23);
            this.cmdCopyToManyAndSave.TabIndex = 3;
            this.cmdCopyToManyAndSave.Text = "Copy &to . .";
            this.cmdCopyToManyAndSave.UseVisualStyleBackColor = false;
            this.cmdCopyToManyAndSave.Click += new System.EventHandler(this.cmdSaveSpecial_Click);
            // 
            // cmdGetSettingsCopyToThis
            // 
            this.cmdGetSettingsCopyToThis.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left)));
            this.cmdGetSettingsCopyToThis.BackColor = System.Drawing.Color.Transparent;
            this.cmdGetSettingsCopyToThis.DockingControl = null;
            this.cmdGetSettingsCopyToThis.Location = new System.Drawing.Point(86, 287);
            this.cmdGetSettingsCopyToThis.Name = "cmdGetSettingsCopyToThis";
            this.cmdGetSettingsCopyToThis.Size = new System.Drawing.Size(75, 23);
            this.cmdGetSettingsCopyToThis.TabIndex = 4;
            this.cmdGetSettingsCopyToThis.Text = "Get &from . .";
            this.cmdGetSettingsCopyToThis.UseVisualStyleBackColor = false;
            this.cmdGetSettingsCopyToThis.Click += new System.EventHandler(this.cmdGetSettingsCopyToThis_Click);
            // 
            // lblMessage
            // 
            this.lblMessage.BorderColor = System.Drawing.Color.Black;
            this.lblMessage.BorderWidth = 1;
            this.lblMessage.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.lblMessage.ForeColor = System.Drawing.Color.Red;
            this.lblMessage.Location = new System.Drawing.Point(2, 4);
            this.lblMessage.Name = "lblMessage";
            this.lblMessage.Size = new System.Drawing.Size(580, 18);
            this.lblMessage.TabIndex = 5;
            this.lblMessage.Visible = false;
            // 
            // frmPrintSettings
            // 
            this.AutoScaleBaseSize = new System.Drawing.Size(5, 13);
            this.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(217)))), ((int)(((byte)(220)))), ((int)(((byte)(234)))));
            this.ClientSize = new System.Drawing.Size(598, 318);
            this.Controls.Add(this.lblMessage);
            this.Controls.Add(this.cmdGetSettingsCopyToThis);
            this.Controls.Add(this.cmdCopyToManyAndSave);
            this.Controls.Add(this.cmdClose);
            this.Controls.Add(this.cmdSave);
            this.Controls.Add(this.tabPrinter);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog;
            this.MaximizeBox = false;
            this.MinimizeBox = false;
            this.Name = "frmPrintSettings";
            this.ShowInTaskbar = false;
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
            this.Text = "Printer Settings";
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).EndInit();
            this.tabPrinter.ResumeLayout(false);
            this.tabInvoice.ResumeLayout(false);
            this.tabReceipt.ResumeLayout(false);
            this.tabPrescription.ResumeLayout(false);
            this.tabAppmtCard.ResumeLayout(false);
            this.tabRecallCard.ResumeLayout(false);
            this.tabStandard.ResumeLayout(false);
            this.tabTVR.ResumeLayout(false);
            this.tabGatheredInvoice.ResumeLayout(false);
            this.tabRecordLabel.ResumeLayout(false);
            this.tabNameLabel.ResumeLayout(false);
            this.ResumeLayout(false);

        }
        #endregion

        /// <summary>
        /// Set by cmdGetSettingsCopyToThis_Click; when true, Save targets the active computer id
        /// instead of each control's own target.
        /// </summary>
        private bool bolForeignSettingsImported;

        /// <summary>
        /// Closes without saving; unsaved edits are discarded.
        /// </summary>
        private void btnCancel_Click(object sender, EventArgs e)
        {
            this.Close();
        }

        /// <summary>
        /// The form stays open after saving. A failure in one control's Save skips the controls
        /// after it and is passed to HandleError.
        /// </summary>
        private void btnSave_Click(object sender, EventArgs e)
        {
            int activeCompId = _opusGlobal.ActiveComputer.ComputerID;

            try
            {
                // After an import the loaded values came from another computer, so they are
                // written explicitly to the active computer id rather than through the
                // parameterless Save.
                if (!bolForeignSettingsImported)
                {
                    //Save on current computer
                    ctrlInvoice.Save();
                    ctrlReceipt.Save();
                    ctrlPrescription.Save();
                    ctrlAppmtCard.Save();
                    ctrlRecallCard.Save();
                    ctrlStandard.Save();
                    ctrlTVR.Save();
                    ctrlGatheredInvoice.Save();
                    ctrlRecordLabel.Save();
                    ctrlNameLabel.Save();
                }
                else
                {
                    ctrlInvoice.Save(activeCompId);
                    ctrlReceipt.Save(activeCompId);
                    ctrlPrescription.Save(activeCompId);
                    ctrlAppmtCard.Save(activeCompId);
                    ctrlRecallCard.Save(activeCompId);
                    ctrlStandard.Save(activeCompId);
                    ctrlTVR.Save(activeCompId);
                    ctrlGatheredInvoice.Save(activeCompId);
                    ctrlRecordLabel.Save(activeCompId);
                    ctrlNameLabel.Save(activeCompId);
                }
            }
            catch (Exception f)
            {
                this.HandleError(f);
            }
        }

        /// <summary>
        /// Replaces designer texts with resource strings; the warning label gets its text here even
        /// while hidden.
        /// </summary>
        private void Translate()
        {
            this.Text = Resources.frmPrintSettings_Text;
            this.tabInvoice.Text = Resources.frmPrintSettings_tabInvoice_Text;
            this.tabReceipt.Text = Resources.frmPrintSettings_tabReceipt_Text;
            this.tabPrescription.Text = Resources.frmPrintSettings_tabPrescription_Text;
            this.tabAppmtCard.Text = Resources.frmPrintSettings_tabAppmtCard_Text;
            this.tabRecallCard.Text = Resources.frmPrintSettings_tabRecallCard_Text;
            this.tabStandard.Text = Resources.frmPrintSettings_tabStandard_Text;
            this.tabTVR.Text = Resources.frmPrintSettings_tabTVR_Text;
            this.tabGatheredInvoice.Text = Resources.frmPrintSettings_tabGatheredInvoice_Text;
            this.tabRecordLabel.Text = Resources.frmPrintSettings_tabRecordLabel_Text;
            this.tabNameLabel.Text = Resources.frmPrintSettings_tabNameLabel;
            this.cmdSave.Text = Resources.cmdSave_Text;
            this.cmdClose.Text = Resources.cmdClose_Text;
            this.cmdCopyToManyAndSave.Text = Resources.frmPrintSettings_CopyToManyAndSaveButton_Text;
            this.cmdGetSettingsCopyToThis.Text = Resources.frmPrintSettings_GetSettingsCopyToThis_Text;
            this.lblMessage.Text = Resources.frmPrintSettingSelectComputers_Warning3;
        }

        /// <summary>
        /// Both copy buttons are registered as Admin-only on the Other entity; ApplyPermissions
        /// must come after all registrations to take effect.
        /// </summary>
        private void SetPermissions()
        {
            try
            {
                this.PermissionProvider.SetState(this.cmdCopyToManyAndSave, true);
                this.PermissionProvider.SetEntity(this.cmdCopyToManyAndSave, Main.Entity.Other);
                this.PermissionProvider.SetPermission(this.cmdCopyToManyAndSave, Main.Permission.Admin);

                this.PermissionProvider.SetState(this.cmdGetSettingsCopyToThis, true);
                this.PermissionProvider.SetEntity(this.cmdGetSettingsCopyToThis, Main.Entity.Other);
                this.PermissionProvider.SetPermission(this.cmdGetSettingsCopyToThis, Main.Permission.Admin);

                this.PermissionProvider.ApplyPermissions();
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
            }
        }

        /// <summary>
        /// Opens the selection dialog in "To" mode. With, for example, three computers chosen, the
        /// question reads start text, "3", end text and the continue prompt; nothing is saved
        /// unless the user answers Yes.
        /// </summary>
        private void cmdSaveSpecial_Click(object sender, EventArgs e)
        {
            frmPrintSettingSelectComputers frmForm = new frmPrintSettingSelectComputers(eMoveFromTo.To, eCaller.PrintSettings);
            frmForm.ShowDialog(this);
            if (frmForm.SelectedCompIds.Count > 0)
            {
                string strWarningStart = Resources.frmPrintSettingSelectComputers_warningstart_Text + " ";
                string strWarningEnd = " " + Resources.frmPrintSettingSelectComputers_warningend_Text + " "
                    + Resources.ResText_MsgContinue;

                if (UserMessage.ShowWarningQuestion(strWarningStart + frmForm.SelectedCompIds.Count.ToString() + strWarningEnd) == DialogResult.Yes)
                {
                    foreach (int selectedCompId in frmForm.SelectedCompIds)
                    {

                        // The try is per computer: a failure stops the remaining controls for that
                        // computer, is reported, and the loop moves on to the next id.
                        try
                        {
                            ctrlInvoice.Save(selectedCompId);
                            ctrlReceipt.Save(selectedCompId);
                            ctrlPrescription.Save(selectedCompId);
                            ctrlAppmtCard.Save(selectedCompId);
                            ctrlRecallCard.Save(selectedCompId);
                            ctrlStandard.Save(selectedCompId);
                            ctrlTVR.Save(selectedCompId);
                            ctrlGatheredInvoice.Save(selectedCompId);
                            ctrlRecordLabel.Save(selectedCompId);
                            ctrlNameLabel.Save(selectedCompId);
                        }
                        catch (Exception ex)
                        {
                            HandleError(ex);
                        }

                    }
                }

            }
            // Runs whether or not anything was selected or saved.
            frmForm.Close();
        }

        /// <summary>
        /// Opens the selection dialog in "From" mode and reloads all ten controls from the chosen
        /// computer; nothing is saved until Save is pressed.
        /// </summary>
        private void cmdGetSettingsCopyToThis_Click(object sender, EventArgs e)
        {
            int result = -1;
            frmPrintSettingSelectComputers frmForm = new frmPrintSettingSelectComputers(eMoveFromTo.From, eCaller.PrintSettings);
            frmForm.ShowDialog(this);
            if (frmForm.SelectedCompIds.Count > 0)
            {
                // Only the first selected id is used, even if several were chosen.
                result = frmForm.SelectedCompIds[0];

                ctrlInvoice.LoadSetting(result);
                ctrlReceipt.LoadSetting(result);
                ctrlPrescription.LoadSetting(result);
                ctrlAppmtCard.LoadSetting(result);
                ctrlRecallCard.LoadSetting(result);
                ctrlStandard.LoadSetting(result);
                ctrlTVR.LoadSetting(result);
                ctrlGatheredInvoice.LoadSetting(result);
                ctrlRecordLabel.LoadSetting(result);
                ctrlNameLabel.LoadSetting(result);
            }
            else
            {
                UserMessage.ShowInformation(Resources.frmPrintSettingSelectComputers_Warning2);
            }
            // Set even when nothing was selected, so after any use of this button Save writes to
            // the active computer id.
            bolForeignSettingsImported = true;
        }

        /// <summary>
        /// Substring(4) strips the "ctrl" prefix, e.g. "ctrlReceipt" gives "Receipt", matching tab
        /// "tabReceipt", whose text gets a leading "*". Tabs already removed are not in TabPages
        /// and are not marked.
        /// </summary>
        private void ctrlPrintSetting_PrinterNotFound(object sender, EventArgs e)
        {
            string strPrinterTabName = "";
            strPrinterTabName = ((ctrlPrintSettings)sender).Name.Substring(4);
            foreach (TabPage tp in tabPrinter.TabPages)
            {
                if (tp.Name == "tab" + strPrinterTabName)
                {
                    tp.Text = "*" + tp.Text;
                }
            }
            SetWarningMessage();
        }

        /// <summary>
        /// Removes one leading "*" from the matching tab, e.g. "*Receipt" becomes "Receipt", then
        /// re-evaluates the warning.
        /// </summary>
        private void ctrlPrintSetting_PrinterFoundInstalledOnSystem(object sender, EventArgs e)
        {
            string strPrinterTabName = "";
            strPrinterTabName = ((ctrlPrintSettings)sender).Name.Substring(4);
            foreach (TabPage tp in tabPrinter.TabPages)
            {
                if (tp.Name == "tab" + strPrinterTabName && tp.Text.StartsWith("*"))
                {
                    tp.Text = tp.Text.Substring(1);
                }
            }
            SetWarningMessage();
        }

        /// <summary>
        /// The "*" prefix on tab texts is the only state read here: one starred tab anywhere is
        /// enough to show the warning and block saving.
        /// </summary>
        private void SetWarningMessage()
        {
            bool bolTpTextHasStar = false;
            foreach (object o in tabPrinter.TabPages)
            {
                if (((TabPage)o).Text.StartsWith("*"))
                {
                    bolTpTextHasStar = true;
                    break;
                }
            }
            // Tab control y 30 leaves room for the warning label at y 4, which is 18 high.
            if (bolTpTextHasStar)
            {
                // de denne peker til er ikke i synlig omrade, og lblMessabe overlapper, sa sett tabcontrols y-posisjon til 30
                if (tabPrinter.Location.Y != 30)
                {
                    tabPrinter.Location = new Point(tabPrinter.Location.X, 30);
                }

                lblMessage.Visible = true;
                cmdSave.Enabled = false;
            }
            else
            {
                // Without a warning, y is set to 20, the label is hidden and Save is enabled
                // again.
                if (tabPrinter.Location.X != 20)
                {
                    tabPrinter.Location = new Point(tabPrinter.Location.X, 20);
                }
                lblMessage.Visible = false;
                cmdSave.Enabled = true;
            }
        }
        #endregion
    }
}
