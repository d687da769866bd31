/*
 * Shows a license profile editing window that does no data work itself. Each wired control event
 * is passed on through one of this form's public events, so code subscribing to them loads the
 * exposed controls and acts on the user's input. The constructor builds the controls, fills their
 * captions from resource strings, then applies the LicenseProfile Update permission. Without that
 * permission both grids become read-only, grid cell changes stop being forwarded and the three
 * permission grids are disabled. Most forwarding handlers catch exceptions and hand them to the
 * base form's HandleError. Two buttons share Classic_Click and are told apart by the Tag each
 * writes before raising it.
 */
using System;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

namespace OPUS.UI.Internal
{
    public class frmLicenseProfile : OPUS.UI.General.frmBase
    {
        /// <summary>
        /// Fields marked internal can be reached by other code in the same assembly, so it can fill
        /// and read these controls directly; private ones are only touched by this form.
        /// </summary>
        internal OPUS.UI.General.OpusListBox lstVersion;
        private OPUS.UI.General.OpusLabel lblVersion;
        private OPUS.UI.General.OpusButton cmdSave;
        private OPUS.UI.General.OpusButton cmdClose;
        private OPUS.UI.General.OpusButton cmdCurrentVersion;
        internal OPUS.UI.General.OpusButton cmdCreateLicense;
        internal System.Windows.Forms.SaveFileDialog saveFileDialog;
        internal OPUS.UI.General.OpusDataGrid gridBusiness;
        internal OPUS.UI.General.OpusDataGrid gridEmployee;
        internal OPUS.UI.Main.ctrlPermissionGrid ctrlPermissionApplication;
        internal OPUS.UI.Main.ctrlPermissionGrid ctrlPermissionBusiness;
        internal OPUS.UI.Main.ctrlPermissionGrid ctrlPermissionEmployee;
        private OPUS.UI.General.OpusLabel lblComputers;
        internal OPUS.UI.General.OpusTextBox txtComputers;
        internal OPUS.UI.General.OpusComboBox cboLanguage;
        internal OPUS.UI.General.OpusComboBox cboEconomy;
        internal OPUS.UI.General.OpusComboBox cboMajor;
        internal OPUS.UI.General.OpusCheckBox chkInternal;
        internal OPUS.UI.General.OpusComboBox cboCountry;
        private OPUS.UI.General.OpusLabel opusLabel1;
        internal OPUS.UI.General.OpusTextBox txtDemo;
        internal OPUS.UI.General.OpusCheckedListBox chkMinor;
        private OPUS.UI.General.OpusLabel opusLabel2;
        private OPUS.UI.General.OpusLabel opusLabel3;
        private OPUS.UI.General.OpusLabel opusLabel4;
        private OPUS.UI.General.OpusLabel opusLabel5;
        private OPUS.UI.General.OpusLabel lblLastModifiedCaption;
        internal OPUS.UI.General.OpusLabel lblLastModified;
        private System.Windows.Forms.TabControl tabMain;
        private System.Windows.Forms.TabPage tabCompEmp;
        private System.Windows.Forms.TabPage tabPermApp;
        private System.Windows.Forms.TabPage tabPermComp;
        private General.OpusButton cmdClassic;
        private System.Windows.Forms.TabPage tabPermEmp;
        private System.ComponentModel.IContainer components;
        private General.OpusLabel lblNotes;
        internal General.OpusTextBox txtNotes;
        private General.OpusLabel lblMaxProviders;
        internal General.OpusTextBox txtMaxProviders;
        private General.OpusButton cmdLicense;
        private General.OpusButton cmdExport;
        private General.OpusButton cmdExcel;

        /// <summary>
        /// Each event below is raised from the matching control handler with the control's own
        /// sender and arguments, so a subscriber can inspect the sending control.
        /// </summary>
        public event EventHandler Version_SelectedIndexChanged;
        public event EventHandler Close_Click;
        public event EventHandler Save_Click;
        public event EventHandler CurrentVersion_Click;
        public event EventHandler CreateLicense_Click;

        public event EventHandler Business_CurrentCellChanged;
        public event EventHandler Employee_CurrentCellChanged;

        /// <summary>
        /// Carries CancelEventArgs from the form's Closing event, so a subscriber can set e.Cancel
        /// to keep the window open.
        /// </summary>
        public event CancelEventHandler Form_Closing;

        public event EventHandler Country_SelectedIndexChanged;

        public event EventHandler Language_SelectedIndexChanged;

        public event EventHandler Major_SelectedIndexChanged;

        public event EventHandler Economy_SelectedIndexChanged;

        public event EventHandler Internal_Click;

        /// <summary>
        /// ItemCheck fires before the item's check state changes, so a subscriber must read
        /// e.NewValue rather than the list's current checked items.
        /// </summary>
        public event ItemCheckEventHandler Minor_ItemCheck;

        public event EventHandler Demo_Leave;

        public event EventHandler Computers_Leave;

        public event EventHandler Providers_Leave;

        public event EventHandler Classic_Click;

        public event EventHandler Export_Click;
        
        public event EventHandler Excel_Click;

        /// <summary>
        /// InitializeComponent must run first: Translate writes to the controls it creates, and
        /// SetPermissions can only detach grid handlers after they have been attached there.
        /// </summary>
        public frmLicenseProfile()
        {
            InitializeComponent();
            Translate();
            SetPermissions();
        }

        /// <summary>
        /// Binds the Save, Create license and classic license buttons to the LicenseProfile
        /// entity's Update permission through the base form's permission provider, then locks the
        /// editing controls when the current user lacks that permission.
        /// </summary>
        private void SetPermissions()
        {
            permissionProvider.SetEntity(cmdSave, OPUS.Main.Entity.LicenseProfile);
            permissionProvider.SetPermission(cmdSave, OPUS.Main.Permission.Update);
            permissionProvider.SetState(cmdSave, true);
            permissionProvider.SetEntity(cmdCreateLicense, OPUS.Main.Entity.LicenseProfile);
            permissionProvider.SetPermission(cmdCreateLicense, OPUS.Main.Permission.Update);
            permissionProvider.SetState(cmdCreateLicense, true);
            permissionProvider.SetEntity(cmdClassic, OPUS.Main.Entity.LicenseProfile);
            permissionProvider.SetPermission(cmdClassic, OPUS.Main.Permission.Update);
            permissionProvider.SetState(cmdClassic, true);

            // The check uses the global permission set for LicenseProfile Update, the same
            // permission the three buttons above are bound to.
            if (permissionProvider.HasAccess(OPUS.Global.OpusGlobal.Instance().Permission, OPUS.Main.Entity.LicenseProfile, OPUS.Main.Permission.Update) == false)
            {
                gridBusiness.ReadOnly = true;
                gridEmployee.ReadOnly = true;
                // Removing the handlers stops cell moves in either grid from raising
                // Business_CurrentCellChanged or Employee_CurrentCellChanged; a newly built
                // delegate matches the attached one because delegate equality compares target and
                // method.
                gridBusiness.CurrentCellChanged -=
                            new System.EventHandler(this.gridBusiness_CurrentCellChanged);
                gridEmployee.CurrentCellChanged -=
                            new System.EventHandler(this.gridEmployee_CurrentCellChanged);
                // Disabling the permission grids blocks all input to them, so application,
                // business and employee permissions cannot be changed.
                ctrlPermissionApplication.Enabled = false;
                ctrlPermissionBusiness.Enabled = false;
                ctrlPermissionEmployee.Enabled = false;
            }
        }

        /// <summary>
        /// Every forwarding handler follows this pattern: raise the public event, and route any
        /// exception a subscriber throws to HandleError so it does not escape the WinForms message
        /// loop.
        /// </summary>
        private void cmdClose_Click(object sender, EventArgs e)
        {
            try
            {
                this.Close_Click(sender, e);
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
            }
        }

        private void cmdSave_Click(object sender, EventArgs e)
        {
            try
            {
                this.Save_Click(sender, e);
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
            }
        }

        private void lstVersion_SelectedIndexChanged(object sender, EventArgs e)
        {
            try
            {
                this.Version_SelectedIndexChanged(sender, e);
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
            }
        }

        private void cmdCurrentVersion_Click(object sender, EventArgs e)
        {
            try
            {
                this.CurrentVersion_Click(sender, e);
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
            }
        }

        private void cmdCreateLicense_Click(object sender, EventArgs e)
        {
            try
            {
                this.CreateLicense_Click(sender, e);
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
            }
        }

        private void gridBusiness_CurrentCellChanged(object sender, EventArgs e)
        {
            try
            {
                this.Business_CurrentCellChanged(sender, e);
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
            }
        }

        private void gridEmployee_CurrentCellChanged(object sender, EventArgs e)
        {
            try
            {
                this.Employee_CurrentCellChanged(sender, e);
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
            }
        }

        /// <summary>
        /// If a subscriber throws, the error is handled and closing goes on with whatever e.Cancel
        /// held at the moment of the throw.
        /// </summary>
        private void frmLicenseProfile_Closing(object sender, System.ComponentModel.CancelEventArgs e)
        {
            try
            {
                this.Form_Closing(sender, e);
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
            }
        }

        private void cboCountry_SelectedIndexChanged(object sender, EventArgs e)
        {
            try
            {
                this.Country_SelectedIndexChanged(sender, e);
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
            }
        }

        private void cboMajor_SelectedIndexChanged(object sender, EventArgs e)
        {
            try
            {
                this.Major_SelectedIndexChanged(sender, e);
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
            }
        }

        private void cboEconomy_SelectedIndexChanged(object sender, EventArgs e)
        {
            try
            {
                this.Economy_SelectedIndexChanged(sender, e);
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
            }
        }

        private void chkInternal_Click(object sender, EventArgs e)
        {
            try
            {
                this.Internal_Click(sender, e);
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
            }
        }

        private void chkMinor_ItemCheck(object sender, ItemCheckEventArgs e)
        {
            try
            {
                this.Minor_ItemCheck(sender, e);
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
            }
        }

        private void txtDemo_Leave(object sender, EventArgs e)
        {
            try
            {
                this.Demo_Leave(sender, e);
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
            }
        }

        private void cboLanguage_SelectedIndexChanged(object sender, EventArgs e)
        {
            try
            {
                this.Language_SelectedIndexChanged(sender, e);
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
            }
        }

        private void txtComputers_Leave(object sender, EventArgs e)
        {
            try
            {
                this.Computers_Leave(sender, e);
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
            }
        }

        /// <summary>
        /// Replaces designer captions with resource strings; shared labels get a colon appended
        /// here. An exception stops the remaining assignments and is swallowed, leaving those
        /// controls with their designer text.
        /// </summary>
        private void Translate()
        {
            try
            {
                this.Text = OPUS.UI.Main.Properties.Resources.frmLicenseProfile_Text_Text;
                this.lblVersion.Text = OPUS.UI.General.Properties.Resources.ResText_Version + ":";
                // The Save button shows only an image, so its localized text goes into a tooltip
                // instead of the button caption.
                this.toolTip.SetToolTip(this.cmdSave, OPUS.UI.General.Properties.Resources.cmdSave_Text);
                this.cmdClose.Text = OPUS.UI.General.Properties.Resources.cmdClose_Text;
                this.cmdCurrentVersion.Text = OPUS.UI.Main.Properties.Resources.frmLicenseProfile_cmdCurrentVersion_Text;
                this.cmdCreateLicense.Text = OPUS.UI.Main.Properties.Resources.frmLicenseProfile_cmdCreateLicense_Text;
                this.lblComputers.Text = OPUS.UI.Main.Properties.Resources.frmLicenseProfile_lblComputers_Text;
                this.lblMaxProviders.Text = OPUS.UI.Main.Properties.Resources.frmLicenseProfile_lblMaxProviders_Text;
                this.opusLabel5.Text = OPUS.UI.General.Properties.Resources.ResText_Economy + ":";
                this.opusLabel4.Text = OPUS.UI.Main.Properties.Resources.frmLicenseProfile_opusLabel4_Text + ":";
                this.opusLabel3.Text = OPUS.UI.Main.Properties.Resources.frmLicenseProfile_opusLabel3_Text + ":";
                this.opusLabel2.Text = OPUS.UI.General.Properties.Resources.ResText_Country + ":";
                this.opusLabel1.Text = OPUS.UI.Main.Properties.Resources.frmLicenseProfile_opusLabel1_Text + ":";
                this.chkInternal.Text = OPUS.UI.General.Properties.Resources.ResText_Internal;
                this.lblLastModifiedCaption.Text = OPUS.UI.Main.Properties.Resources.frmLicenseProfile_lblLastModifiedCaption_Text;
                this.tabCompEmp.Text = OPUS.UI.Main.Properties.Resources.frmLicenseProfile_tabCompEmp_Text;
                this.tabPermEmp.Text = OPUS.UI.Main.Properties.Resources.frmLicenseProfile_tabPermEmp_Text;
                this.tabPermComp.Text = OPUS.UI.Main.Properties.Resources.frmLicenseProfile_tabPermComp_Text;
                this.tabPermApp.Text = OPUS.UI.Main.Properties.Resources.frmLicenseProfile_tabPermApp_Text;
                this.cmdClassic.Text = OPUS.UI.Main.Properties.Resources.frmLicenseProfile_cmdClassic_Text;
            }
            catch
            { }
        }

        /// <summary>
        /// The Tag is written before the event is raised so a subscriber reading the sender's Tag
        /// sees "Bin" for this button.
        /// </summary>
        private void cmdClassic_Click(object sender, EventArgs e)
        {
            try
            {
                this.cmdClassic.Tag = "Bin";
                this.Classic_Click(sender, e);
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
            }
        }

        private void txtMaxProviders_Leave(object sender, EventArgs e)
        {
            try
            {
                this.Providers_Leave(sender, e);
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
            }
        }

        /// <summary>
        /// Raises the same Classic_Click as the classic button; the sender is this button and its
        /// Tag is "Lic", which lets a shared subscriber tell the two apart. The button starts
        /// hidden, so it fires only once other code makes it visible.
        /// </summary>
        private void cmdLicense_Click(object sender, EventArgs e)
        {
            try
            {
                this.cmdLicense.Tag = "Lic";
                this.Classic_Click(sender, e);
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
            }
        }

        /// <summary>
        /// A DataGrid raises CurrentCellChanged only when the current cell moves, so a second click
        /// on the cell at column 0, row 0 would go unreported; on mouse release with that cell
        /// current the business event is raised again. The sender is the grid and e is the
        /// MouseEventArgs.
        /// </summary>
        private void gridBusiness_MouseUp(object sender, MouseEventArgs e)
        {
            // Workaround for syncing column header checkbox with data
            if (gridBusiness.CurrentCell.ColumnNumber == 0)
            {
                if (gridBusiness.CurrentCell.RowNumber == 0)
                {
                    try
                    {
                        this.Business_CurrentCellChanged(sender, e);
                    }
                    catch (Exception ex)
                    {
                        this.HandleError(ex);
                    }
                }
            }
        }
        /// <summary>
        /// Same re-raise as for the business grid, applied to the employee grid's cell at column 0,
        /// row 0.
        /// </summary>
        private void gridEmployee_MouseUp(object sender, MouseEventArgs e)
        {
            // Workaround for syncing column header checkbox with data
            if (gridEmployee.CurrentCell.ColumnNumber == 0)
            {
                if (gridEmployee.CurrentCell.RowNumber == 0)
                {
                    try
                    {
                        this.Employee_CurrentCellChanged(sender, e);
                    }
                    catch (Exception ex)
                    {
                        this.HandleError(ex);
                    }
                }
            }

        }

        /// <summary>
        /// Unlike most handlers here this forwards without try/catch, so a subscriber's exception
        /// is not passed to HandleError.
        /// </summary>
        private void cmdExport_Click(object sender, EventArgs e)
        {
            Export_Click(sender, e);
        }

        /// <summary>
        /// Also forwards without try/catch; the button has only an image and no caption.
        /// </summary>
        private void cmdExcel_Click(object sender, EventArgs e)
        {
            Excel_Click(sender, e);
        }

        /// <summary>
        /// Creates and lays out all controls, attaches every handler the forwarding methods rely
        /// on, and gives the base form's error provider field rules: the computers, demo and max
        /// providers boxes are integer fields that may not be empty, with minimum 5 and maximum
        /// 1440 sizes, while the combo boxes and notes are text fields that may be empty. The three
        /// permission grids start with no data sets, license id 0 and the Application owner type;
        /// nothing in this form changes those values.
        /// </summary>
        private void InitializeComponent()
        {
            this.lstVersion = new OPUS.UI.General.OpusListBox();
            this.lblVersion = new OPUS.UI.General.OpusLabel();
            this.cmdSave = new OPUS.UI.General.OpusButton();
            this.cmdClose = new OPUS.UI.General.OpusButton();
            this.cmdCurrentVersion = new OPUS.UI.General.OpusButton();
            this.cmdCreateLicense = new OPUS.UI.General.OpusButton();
            this.saveFileDialog = new System.Windows.Forms.SaveFileDialog();
            this.lblComputers = new OPUS.UI.General.OpusLabel();
            this.txtComputers = new OPUS.UI.General.OpusTextBox();
            this.opusLabel5 = new OPUS.UI.General.OpusLabel();
            this.opusLabel4 = new OPUS.UI.General.OpusLabel();
            this.opusLabel3 = new OPUS.UI.General.OpusLabel();
            this.opusLabel2 = new OPUS.UI.General.OpusLabel();
            this.chkMinor = new OPUS.UI.General.OpusCheckedListBox();
            this.opusLabel1 = new OPUS.UI.General.OpusLabel();
            this.txtDemo = new OPUS.UI.General.OpusTextBox();
            this.cboLanguage = new OPUS.UI.General.OpusComboBox();
            this.cboEconomy = new OPUS.UI.General.OpusComboBox();
            this.cboMajor = new OPUS.UI.General.OpusComboBox();
            this.chkInternal = new OPUS.UI.General.OpusCheckBox();
            this.cboCountry = new OPUS.UI.General.OpusComboBox();
            this.ctrlPermissionApplication = new OPUS.UI.Main.ctrlPermissionGrid();
            this.ctrlPermissionBusiness = new OPUS.UI.Main.ctrlPermissionGrid();
            this.ctrlPermissionEmployee = new OPUS.UI.Main.ctrlPermissionGrid();
            this.gridBusiness = new OPUS.UI.General.OpusDataGrid();
            this.gridEmployee = new OPUS.UI.General.OpusDataGrid();
            this.lblLastModifiedCaption = new OPUS.UI.General.OpusLabel();
            this.lblLastModified = new OPUS.UI.General.OpusLabel();
            this.tabMain = new System.Windows.Forms.TabControl();
            this.tabCompEmp = new System.Windows.Forms.TabPage();
            this.tabPermApp = new System.Windows.Forms.TabPage();
            this.lblMaxProviders = new OPUS.UI.General.OpusLabel();
            this.txtMaxProviders = new OPUS.UI.General.OpusTextBox();
            this.tabPermComp = new System.Windows.Forms.TabPage();
            this.tabPermEmp = new System.Windows.Forms.TabPage();
            this.cmdClassic = new OPUS.UI.General.OpusButton();
            this.lblNotes = new OPUS.UI.General.OpusLabel();
            this.txtNotes = new OPUS.UI.General.OpusTextBox();
            this.cmdLicense = new OPUS.UI.General.OpusButton();
            this.cmdExport = new OPUS.UI.General.OpusButton();
            this.cmdExcel = new OPUS.UI.General.OpusButton();
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.gridBusiness)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.gridEmployee)).BeginInit();
            this.tabMain.SuspendLayout();
            this.tabCompEmp.SuspendLayout();
            this.tabPermApp.SuspendLayout();
            this.tabPermComp.SuspendLayout();
            this.tabPermEmp.SuspendLayout();
            this.SuspendLayout();
            // 
            // lstVersion
            // 
            this.lstVersion.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
            this.lstVersion.Location = new System.Drawing.Point(783, 88);
            this.lstVersion.Name = "lstVersion";
            this.lstVersion.Size = new System.Drawing.Size(196, 134);
            this.lstVersion.TabIndex = 1;
            this.lstVersion.SelectedIndexChanged += new System.EventHandler(this.lstVersion_SelectedIndexChanged);
            // 
            // lblVersion
            // 
            this.lblVersion.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
            this.lblVersion.BorderColor = System.Drawing.Color.Black;
            this.lblVersion.BorderWidth = 1;
            this.lblVersion.Location = new System.Drawing.Point(783, 72);
            this.lblVersion.Name = "lblVersion";
            this.lblVersion.Size = new System.Drawing.Size(100, 16);
            this.lblVersion.TabIndex = 5;
            this.lblVersion.Text = "Version:";
            // 
            // cmdSave
            // 
            this.cmdSave.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.cmdSave.BackColor = System.Drawing.Color.Transparent;
            this.cmdSave.DockingControl = null;
            this.cmdSave.Image = OPUS.UI.Main.Properties.Resources.Save;
            this.cmdSave.Location = new System.Drawing.Point(858, 686);
            this.cmdSave.Name = "cmdSave";
            this.cmdSave.Size = new System.Drawing.Size(39, 23);
            this.cmdSave.TabIndex = 4;
            this.cmdSave.UseVisualStyleBackColor = false;
            this.cmdSave.Click += new System.EventHandler(this.cmdSave_Click);
            // 
            // cmdClose
            // 
            this.cmdClose.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.cmdClose.BackColor = System.Drawing.Color.Transparent;
            this.cmdClose.DockingControl = null;
            this.cmdClose.Location = new System.Drawing.Point(903, 686);
            this.cmdClose.Name = "cmdClose";
            this.cmdClose.Size = new System.Drawing.Size(75, 23);
            this.cmdClose.TabIndex = 5;
            this.cmdClose.Text = "&Close";
            this.cmdClose.UseVisualStyleBackColor = false;
            this.cmdClose.Click += new System.EventHandler(this.cmdClose_Click);
            // 
            // cmdCurrentVersion
            // 
            this.cmdCurrentVersion.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
            this.cmdCurrentVersion.BackColor = System.Drawing.Color.Transparent;
            this.cmdCurrentVersion.DockingControl = null;
            this.cmdCurrentVersion.Location = new System.Drawing.Point(782, 11);
            this.cmdCurrentVersion.Name = "cmdCurrentVersion";
            this.cmdCurrentVersion.Size = new System.Drawing.Size(200, 23);
            this.cmdCurrentVersion.TabIndex = 8;
            this.cmdCurrentVersion.Text = "&Show current version";
            this.cmdCurrentVersion.UseVisualStyleBackColor = false;
            this.cmdCurrentVersion.Click += new System.EventHandler(this.cmdCurrentVersion_Click);
            // 
            // cmdCreateLicense
            // 
            this.cmdCreateLicense.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.cmdCreateLicense.BackColor = System.Drawing.Color.Transparent;
            this.cmdCreateLicense.DockingControl = null;
            this.cmdCreateLicense.Location = new System.Drawing.Point(748, 686);
            this.cmdCreateLicense.Name = "cmdCreateLicense";
            this.cmdCreateLicense.Size = new System.Drawing.Size(104, 23);
            this.cmdCreateLicense.TabIndex = 10;
            this.cmdCreateLicense.Text = "Create license file";
            this.cmdCreateLicense.UseVisualStyleBackColor = false;
            this.cmdCreateLicense.Click += new System.EventHandler(this.cmdCreateLicense_Click);
            // 
            // saveFileDialog
            // 
            this.saveFileDialog.DefaultExt = "xml";
            this.saveFileDialog.Filter = "Binary files (*.lic)|*.lic|All files (*.*)|*.*";
            this.saveFileDialog.Title = "Save License Profile to File";
            // 
            // lblComputers
            // 
            this.lblComputers.BorderColor = System.Drawing.Color.Black;
            this.lblComputers.BorderWidth = 1;
            this.lblComputers.Location = new System.Drawing.Point(17, 240);
            this.lblComputers.Name = "lblComputers";
            this.lblComputers.Size = new System.Drawing.Size(90, 16);
            this.lblComputers.TabIndex = 99;
            this.lblComputers.Text = "Max computers:";
            // 
            // txtComputers
            // 
            this.errorProvider.SetAllowEmpty(this.txtComputers, false);
            this.errorProvider.SetFieldType(this.txtComputers, OPUS.UI.General.FieldType.Integer);
            this.errorProvider.SetIconAlignment(this.txtComputers, System.Windows.Forms.ErrorIconAlignment.MiddleLeft);
            this.txtComputers.Location = new System.Drawing.Point(107, 241);
            this.errorProvider.SetMaxSize(this.txtComputers, 1440);
            this.errorProvider.SetMinSize(this.txtComputers, 5);
            this.txtComputers.Name = "txtComputers";
            this.txtComputers.Size = new System.Drawing.Size(59, 20);
            this.txtComputers.TabIndex = 98;
            this.txtComputers.Leave += new System.EventHandler(this.txtComputers_Leave);
            // 
            // opusLabel5
            // 
            this.opusLabel5.BorderColor = System.Drawing.Color.Black;
            this.opusLabel5.BorderWidth = 1;
            this.opusLabel5.Location = new System.Drawing.Point(17, 211);
            this.opusLabel5.Name = "opusLabel5";
            this.opusLabel5.Size = new System.Drawing.Size(90, 16);
            this.opusLabel5.TabIndex = 97;
            this.opusLabel5.Text = "Economy:";
            // 
            // opusLabel4
            // 
            this.opusLabel4.BorderColor = System.Drawing.Color.Black;
            this.opusLabel4.BorderWidth = 1;
            this.opusLabel4.Location = new System.Drawing.Point(17, 183);
            this.opusLabel4.Name = "opusLabel4";
            this.opusLabel4.Size = new System.Drawing.Size(90, 16);
            this.opusLabel4.TabIndex = 96;
            this.opusLabel4.Text = "Major:";
            // 
            // opusLabel3
            // 
            this.opusLabel3.BorderColor = System.Drawing.Color.Black;
            this.opusLabel3.BorderWidth = 1;
            this.opusLabel3.Location = new System.Drawing.Point(17, 155);
            this.opusLabel3.Name = "opusLabel3";
            this.opusLabel3.Size = new System.Drawing.Size(90, 16);
            this.opusLabel3.TabIndex = 95;
            this.opusLabel3.Text = "Language:";
            // 
            // opusLabel2
            // 
            this.opusLabel2.BorderColor = System.Drawing.Color.Black;
            this.opusLabel2.BorderWidth = 1;
            this.opusLabel2.Location = new System.Drawing.Point(17, 127);
            this.opusLabel2.Name = "opusLabel2";
            this.opusLabel2.Size = new System.Drawing.Size(90, 16);
            this.opusLabel2.TabIndex = 94;
            this.opusLabel2.Text = "Country:";
            // 
            // chkMinor
            // 
            this.chkMinor.CheckOnClick = true;
            this.chkMinor.Location = new System.Drawing.Point(310, 126);
            this.chkMinor.Name = "chkMinor";
            this.chkMinor.Size = new System.Drawing.Size(191, 214);
            this.chkMinor.TabIndex = 93;
            this.chkMinor.ItemCheck += new System.Windows.Forms.ItemCheckEventHandler(this.chkMinor_ItemCheck);
            // 
            // opusLabel1
            // 
            this.opusLabel1.BorderColor = System.Drawing.Color.Black;
            this.opusLabel1.BorderWidth = 1;
            this.opusLabel1.Location = new System.Drawing.Point(17, 296);
            this.opusLabel1.Name = "opusLabel1";
            this.opusLabel1.Size = new System.Drawing.Size(90, 16);
            this.opusLabel1.TabIndex = 92;
            this.opusLabel1.Text = "Demo:";
            // 
            // txtDemo
            // 
            this.errorProvider.SetAllowEmpty(this.txtDemo, false);
            this.errorProvider.SetFieldType(this.txtDemo, OPUS.UI.General.FieldType.Integer);
            this.errorProvider.SetIconAlignment(this.txtDemo, System.Windows.Forms.ErrorIconAlignment.MiddleLeft);
            this.txtDemo.Location = new System.Drawing.Point(107, 297);
            this.errorProvider.SetMaxSize(this.txtDemo, 1440);
            this.errorProvider.SetMinSize(this.txtDemo, 5);
            this.txtDemo.Name = "txtDemo";
            this.txtDemo.Size = new System.Drawing.Size(59, 20);
            this.txtDemo.TabIndex = 91;
            this.txtDemo.Leave += new System.EventHandler(this.txtDemo_Leave);
            // 
            // cboLanguage
            // 
            this.errorProvider.SetAllowEmpty(this.cboLanguage, true);
            this.cboLanguage.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.errorProvider.SetFieldType(this.cboLanguage, OPUS.UI.General.FieldType.Text);
            this.cboLanguage.IntegralHeight = false;
            this.cboLanguage.Location = new System.Drawing.Point(107, 152);
            this.errorProvider.SetMaxSize(this.cboLanguage, 0);
            this.errorProvider.SetMinSize(this.cboLanguage, 0);
            this.cboLanguage.Name = "cboLanguage";
            this.cboLanguage.Size = new System.Drawing.Size(176, 21);
            this.cboLanguage.TabIndex = 90;
            this.cboLanguage.SelectedIndexChanged += new System.EventHandler(this.cboLanguage_SelectedIndexChanged);
            // 
            // cboEconomy
            // 
            this.errorProvider.SetAllowEmpty(this.cboEconomy, true);
            this.cboEconomy.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.errorProvider.SetFieldType(this.cboEconomy, OPUS.UI.General.FieldType.Text);
            this.cboEconomy.IntegralHeight = false;
            this.cboEconomy.Location = new System.Drawing.Point(107, 210);
            this.errorProvider.SetMaxSize(this.cboEconomy, 0);
            this.errorProvider.SetMinSize(this.cboEconomy, 0);
            this.cboEconomy.Name = "cboEconomy";
            this.cboEconomy.Size = new System.Drawing.Size(176, 21);
            this.cboEconomy.TabIndex = 89;
            this.cboEconomy.SelectedIndexChanged += new System.EventHandler(this.cboEconomy_SelectedIndexChanged);
            // 
            // cboMajor
            // 
            this.errorProvider.SetAllowEmpty(this.cboMajor, true);
            this.cboMajor.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.errorProvider.SetFieldType(this.cboMajor, OPUS.UI.General.FieldType.Text);
            this.cboMajor.IntegralHeight = false;
            this.cboMajor.Location = new System.Drawing.Point(107, 181);
            this.errorProvider.SetMaxSize(this.cboMajor, 0);
            this.errorProvider.SetMinSize(this.cboMajor, 0);
            this.cboMajor.Name = "cboMajor";
            this.cboMajor.Size = new System.Drawing.Size(176, 21);
            this.cboMajor.TabIndex = 88;
            this.cboMajor.SelectedIndexChanged += new System.EventHandler(this.cboMajor_SelectedIndexChanged);
            // 
            // chkInternal
            // 
            this.chkInternal.DockingControl = null;
            this.chkInternal.Location = new System.Drawing.Point(107, 319);
            this.chkInternal.Name = "chkInternal";
            this.chkInternal.Size = new System.Drawing.Size(168, 16);
            this.chkInternal.TabIndex = 87;
            this.chkInternal.Text = "Internal";
            this.chkInternal.Click += new System.EventHandler(this.chkInternal_Click);
            // 
            // cboCountry
            // 
            this.errorProvider.SetAllowEmpty(this.cboCountry, true);
            this.cboCountry.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.errorProvider.SetFieldType(this.cboCountry, OPUS.UI.General.FieldType.Text);
            this.cboCountry.IntegralHeight = false;
            this.cboCountry.Location = new System.Drawing.Point(107, 123);
            this.errorProvider.SetMaxSize(this.cboCountry, 0);
            this.errorProvider.SetMinSize(this.cboCountry, 0);
            this.cboCountry.Name = "cboCountry";
            this.cboCountry.Size = new System.Drawing.Size(176, 21);
            this.cboCountry.TabIndex = 86;
            this.cboCountry.SelectedIndexChanged += new System.EventHandler(this.cboCountry_SelectedIndexChanged);
            // 
            // ctrlPermissionApplication
            // 
            this.ctrlPermissionApplication.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) | System.Windows.Forms.AnchorStyles.Right)));
            this.ctrlPermissionApplication.DsLicense = null;
            this.ctrlPermissionApplication.LicenseId = 0;
            this.ctrlPermissionApplication.Location = new System.Drawing.Point(10, 10);
            this.ctrlPermissionApplication.Name = "ctrlPermissionApplication";
            this.ctrlPermissionApplication.OwnerType = OPUS.Main.PermissionOwnerType.Application;
            this.ctrlPermissionApplication.PermissionDS = null;
            this.ctrlPermissionApplication.Size = new System.Drawing.Size(745, 99);
            this.ctrlPermissionApplication.TabIndex = 0;
            // 
            // ctrlPermissionBusiness
            // 
            this.ctrlPermissionBusiness.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom) | System.Windows.Forms.AnchorStyles.Left) | System.Windows.Forms.AnchorStyles.Right)));
            this.ctrlPermissionBusiness.DsLicense = null;
            this.ctrlPermissionBusiness.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.ctrlPermissionBusiness.LicenseId = 0;
            this.ctrlPermissionBusiness.Location = new System.Drawing.Point(10, 10);
            this.ctrlPermissionBusiness.Name = "ctrlPermissionBusiness";
            this.ctrlPermissionBusiness.OwnerType = OPUS.Main.PermissionOwnerType.Application;
            this.ctrlPermissionBusiness.PermissionDS = null;
            this.ctrlPermissionBusiness.Size = new System.Drawing.Size(745, 619);
            this.ctrlPermissionBusiness.TabIndex = 0;
            // 
            // ctrlPermissionEmployee
            // 
            this.ctrlPermissionEmployee.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom) | System.Windows.Forms.AnchorStyles.Left) | System.Windows.Forms.AnchorStyles.Right)));
            this.ctrlPermissionEmployee.DsLicense = null;
            this.ctrlPermissionEmployee.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.ctrlPermissionEmployee.LicenseId = 0;
            this.ctrlPermissionEmployee.Location = new System.Drawing.Point(10, 10);
            this.ctrlPermissionEmployee.Name = "ctrlPermissionEmployee";
            this.ctrlPermissionEmployee.OwnerType = OPUS.Main.PermissionOwnerType.Application;
            this.ctrlPermissionEmployee.PermissionDS = null;
            this.ctrlPermissionEmployee.Size = new System.Drawing.Size(745, 625);
            this.ctrlPermissionEmployee.TabIndex = 0;
            // 
            // gridBusiness
            // 
            this.gridBusiness.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) | System.Windows.Forms.AnchorStyles.Right)));
            this.gridBusiness.CaptionText = "Business";
            this.gridBusiness.DataMember = "";
            this.gridBusiness.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.gridBusiness.HeaderForeColor = System.Drawing.SystemColors.ControlText;
            this.gridBusiness.Location = new System.Drawing.Point(10, 10);
            this.gridBusiness.Name = "gridBusiness";
            this.gridBusiness.Size = new System.Drawing.Size(750, 150);
            this.gridBusiness.TabIndex = 75;
            this.gridBusiness.CurrentCellChanged += new System.EventHandler(this.gridBusiness_CurrentCellChanged);
            this.gridBusiness.MouseUp += new System.Windows.Forms.MouseEventHandler(this.gridBusiness_MouseUp);
            // 
            // gridEmployee
            // 
            this.gridEmployee.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom) | System.Windows.Forms.AnchorStyles.Left) | System.Windows.Forms.AnchorStyles.Right)));
            this.gridEmployee.CaptionText = "Employee";
            this.gridEmployee.DataMember = "";
            this.gridEmployee.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.gridEmployee.HeaderForeColor = System.Drawing.SystemColors.ControlText;
            this.gridEmployee.Location = new System.Drawing.Point(10, 166);
            this.gridEmployee.Name = "gridEmployee";
            this.gridEmployee.Size = new System.Drawing.Size(750, 470);
            this.gridEmployee.TabIndex = 76;
            this.gridEmployee.CurrentCellChanged += new System.EventHandler(this.gridEmployee_CurrentCellChanged);
            this.gridEmployee.MouseUp += new System.Windows.Forms.MouseEventHandler(this.gridEmployee_MouseUp);
            // 
            // lblLastModifiedCaption
            // 
            this.lblLastModifiedCaption.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
            this.lblLastModifiedCaption.BorderColor = System.Drawing.Color.Black;
            this.lblLastModifiedCaption.BorderWidth = 1;
            this.lblLastModifiedCaption.Location = new System.Drawing.Point(783, 42);
            this.lblLastModifiedCaption.Name = "lblLastModifiedCaption";
            this.lblLastModifiedCaption.Size = new System.Drawing.Size(75, 16);
            this.lblLastModifiedCaption.TabIndex = 93;
            this.lblLastModifiedCaption.Text = "Last modified:";
            // 
            // lblLastModified
            // 
            this.lblLastModified.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
            this.lblLastModified.BorderColor = System.Drawing.Color.Black;
            this.lblLastModified.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D;
            this.lblLastModified.BorderWidth = 1;
            this.lblLastModified.Location = new System.Drawing.Point(868, 41);
            this.lblLastModified.Name = "lblLastModified";
            this.lblLastModified.Size = new System.Drawing.Size(112, 16);
            this.lblLastModified.TabIndex = 94;
            // 
            // tabMain
            // 
            this.tabMain.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom) | System.Windows.Forms.AnchorStyles.Left) | System.Windows.Forms.AnchorStyles.Right)));
            this.tabMain.Controls.Add(this.tabCompEmp);
            this.tabMain.Controls.Add(this.tabPermApp);
            this.tabMain.Controls.Add(this.tabPermComp);
            this.tabMain.Controls.Add(this.tabPermEmp);
            this.tabMain.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.tabMain.Location = new System.Drawing.Point(6, 6);
            this.tabMain.Name = "tabMain";
            this.tabMain.SelectedIndex = 0;
            this.tabMain.Size = new System.Drawing.Size(771, 665);
            this.tabMain.TabIndex = 95;
            // 
            // tabCompEmp
            // 
            this.tabCompEmp.Controls.Add(this.gridEmployee);
            this.tabCompEmp.Controls.Add(this.gridBusiness);
            this.tabCompEmp.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.tabCompEmp.Location = new System.Drawing.Point(4, 22);
            this.tabCompEmp.Name = "tabCompEmp";
            this.tabCompEmp.Size = new System.Drawing.Size(763, 639);
            this.tabCompEmp.TabIndex = 0;
            this.tabCompEmp.Text = "Business/Employee";
            // 
            // tabPermApp
            // 
            this.tabPermApp.Controls.Add(this.lblMaxProviders);
            this.tabPermApp.Controls.Add(this.txtMaxProviders);
            this.tabPermApp.Controls.Add(this.ctrlPermissionApplication);
            this.tabPermApp.Controls.Add(this.opusLabel2);
            this.tabPermApp.Controls.Add(this.opusLabel1);
            this.tabPermApp.Controls.Add(this.txtDemo);
            this.tabPermApp.Controls.Add(this.opusLabel4);
            this.tabPermApp.Controls.Add(this.cboLanguage);
            this.tabPermApp.Controls.Add(this.cboEconomy);
            this.tabPermApp.Controls.Add(this.cboMajor);
            this.tabPermApp.Controls.Add(this.chkInternal);
            this.tabPermApp.Controls.Add(this.cboCountry);
            this.tabPermApp.Controls.Add(this.opusLabel5);
            this.tabPermApp.Controls.Add(this.chkMinor);
            this.tabPermApp.Controls.Add(this.lblComputers);
            this.tabPermApp.Controls.Add(this.txtComputers);
            this.tabPermApp.Controls.Add(this.opusLabel3);
            this.tabPermApp.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.tabPermApp.Location = new System.Drawing.Point(4, 22);
            this.tabPermApp.Name = "tabPermApp";
            this.tabPermApp.Size = new System.Drawing.Size(763, 639);
            this.tabPermApp.TabIndex = 1;
            this.tabPermApp.Text = "Application Permission";
            // 
            // lblMaxProviders
            // 
            this.lblMaxProviders.BorderColor = System.Drawing.Color.Black;
            this.lblMaxProviders.BorderWidth = 1;
            this.lblMaxProviders.Location = new System.Drawing.Point(17, 269);
            this.lblMaxProviders.Name = "lblMaxProviders";
            this.lblMaxProviders.Size = new System.Drawing.Size(90, 16);
            this.lblMaxProviders.TabIndex = 101;
            this.lblMaxProviders.Text = "Max providers:";
            // 
            // txtMaxProviders
            // 
            this.errorProvider.SetAllowEmpty(this.txtMaxProviders, false);
            this.errorProvider.SetFieldType(this.txtMaxProviders, OPUS.UI.General.FieldType.Integer);
            this.errorProvider.SetIconAlignment(this.txtMaxProviders, System.Windows.Forms.ErrorIconAlignment.MiddleLeft);
            this.txtMaxProviders.Location = new System.Drawing.Point(107, 270);
            this.errorProvider.SetMaxSize(this.txtMaxProviders, 1440);
            this.errorProvider.SetMinSize(this.txtMaxProviders, 5);
            this.txtMaxProviders.Name = "txtMaxProviders";
            this.txtMaxProviders.Size = new System.Drawing.Size(59, 20);
            this.txtMaxProviders.TabIndex = 100;
            this.txtMaxProviders.Leave += new System.EventHandler(this.txtMaxProviders_Leave);
            // 
            // tabPermComp
            // 
            this.tabPermComp.Controls.Add(this.ctrlPermissionBusiness);
            this.tabPermComp.Location = new System.Drawing.Point(4, 22);
            this.tabPermComp.Name = "tabPermComp";
            this.tabPermComp.Size = new System.Drawing.Size(763, 639);
            this.tabPermComp.TabIndex = 2;
            this.tabPermComp.Text = "Business Permission";
            // 
            // tabPermEmp
            // 
            this.tabPermEmp.Controls.Add(this.ctrlPermissionEmployee);
            this.tabPermEmp.Location = new System.Drawing.Point(4, 22);
            this.tabPermEmp.Name = "tabPermEmp";
            this.tabPermEmp.Size = new System.Drawing.Size(763, 639);
            this.tabPermEmp.TabIndex = 3;
            this.tabPermEmp.Text = "Employee Permission";
            // 
            // cmdClassic
            // 
            this.cmdClassic.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left)));
            this.cmdClassic.BackColor = System.Drawing.Color.Transparent;
            this.cmdClassic.DockingControl = null;
            this.cmdClassic.Location = new System.Drawing.Point(6, 686);
            this.cmdClassic.Name = "cmdClassic";
            this.cmdClassic.Size = new System.Drawing.Size(133, 23);
            this.cmdClassic.TabIndex = 96;
            this.cmdClassic.Text = "Get classic license file";
            this.cmdClassic.UseVisualStyleBackColor = false;
            this.cmdClassic.Click += new System.EventHandler(this.cmdClassic_Click);
            // 
            // lblNotes
            // 
            this.lblNotes.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
            this.lblNotes.BorderColor = System.Drawing.Color.Black;
            this.lblNotes.BorderWidth = 1;
            this.lblNotes.Location = new System.Drawing.Point(783, 517);
            this.lblNotes.Name = "lblNotes";
            this.lblNotes.Size = new System.Drawing.Size(100, 16);
            this.lblNotes.TabIndex = 98;
            this.lblNotes.Text = "Notes:";
            // 
            // txtNotes
            // 
            this.errorProvider.SetAllowEmpty(this.txtNotes, true);
            this.txtNotes.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
            this.txtNotes.BackColor = System.Drawing.SystemColors.Window;
            this.errorProvider.SetFieldType(this.txtNotes, OPUS.UI.General.FieldType.Text);
            this.txtNotes.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.txtNotes.Location = new System.Drawing.Point(783, 536);
            this.errorProvider.SetMaxSize(this.txtNotes, 0);
            this.errorProvider.SetMinSize(this.txtNotes, 0);
            this.txtNotes.Multiline = true;
            this.txtNotes.Name = "txtNotes";
            this.txtNotes.Size = new System.Drawing.Size(195, 135);
            this.txtNotes.TabIndex = 99;
            // 
            // cmdLicense
            // 
            this.cmdLicense.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left)));
            this.cmdLicense.BackColor = System.Drawing.Color.Transparent;
            this.cmdLicense.DockingControl = null;
            this.cmdLicense.Location = new System.Drawing.Point(171, 686);
            this.cmdLicense.Name = "cmdLicense";
            this.cmdLicense.Size = new System.Drawing.Size(133, 23);
            this.cmdLicense.TabIndex = 100;
            this.cmdLicense.Text = "View license file";
            this.cmdLicense.UseVisualStyleBackColor = false;
            this.cmdLicense.Visible = false;
            this.cmdLicense.Click += new System.EventHandler(this.cmdLicense_Click);
            // 
            // cmdExport
            // 
            this.cmdExport.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left)));
            this.cmdExport.BackColor = System.Drawing.Color.Transparent;
            this.cmdExport.DockingControl = null;
            this.cmdExport.Location = new System.Drawing.Point(324, 686);
            this.cmdExport.Name = "cmdExport";
            this.cmdExport.Size = new System.Drawing.Size(218, 23);
            this.cmdExport.TabIndex = 101;
            this.cmdExport.Text = "Export marked businesses/employees";
            this.cmdExport.UseVisualStyleBackColor = false;
            this.cmdExport.Click += new System.EventHandler(this.cmdExport_Click);
            // 
            // cmdExcel
            // 
            this.cmdExcel.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.cmdExcel.BackColor = System.Drawing.Color.Transparent;
            this.cmdExcel.DockingControl = null;
            this.cmdExcel.Image = OPUS.UI.Main.Properties.Resources.Excel;
            this.cmdExcel.Location = new System.Drawing.Point(703, 686);
            this.cmdExcel.Name = "cmdExcel";
            this.cmdExcel.Size = new System.Drawing.Size(39, 23);
            this.cmdExcel.TabIndex = 4;
            this.cmdExcel.UseVisualStyleBackColor = false;
            this.cmdExcel.Click += new System.EventHandler(this.cmdExcel_Click);
            // 
            // frmLicenseProfile
            // 
            this.AutoScaleBaseSize = new System.Drawing.Size(5, 13);
            this.ClientSize = new System.Drawing.Size(990, 718);
            this.Controls.Add(this.cmdExport);
            this.Controls.Add(this.cmdLicense);
            this.Controls.Add(this.txtNotes);
            this.Controls.Add(this.lblNotes);
            this.Controls.Add(this.cmdClassic);
            this.Controls.Add(this.tabMain);
            this.Controls.Add(this.lblLastModified);
            this.Controls.Add(this.lblLastModifiedCaption);
            this.Controls.Add(this.cmdCreateLicense);
            this.Controls.Add(this.cmdCurrentVersion);
            this.Controls.Add(this.cmdClose);
            this.Controls.Add(this.cmdExcel);
            this.Controls.Add(this.cmdSave);
            this.Controls.Add(this.lblVersion);
            this.Controls.Add(this.lstVersion);
            this.MaximizeBox = false;
            this.Name = "frmLicenseProfile";
            this.ShowInTaskbar = false;
            this.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show;
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
            this.Text = "License Profile";
            this.Closing += new System.ComponentModel.CancelEventHandler(this.frmLicenseProfile_Closing);
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.gridBusiness)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.gridEmployee)).EndInit();
            this.tabMain.ResumeLayout(false);
            this.tabCompEmp.ResumeLayout(false);
            this.tabPermApp.ResumeLayout(false);
            this.tabPermApp.PerformLayout();
            this.tabPermComp.ResumeLayout(false);
            this.tabPermEmp.ResumeLayout(false);
            this.ResumeLayout(false);
            this.PerformLayout();
        }
    }
}
