/*
 * A Windows Forms dialog for listing, creating, copying, saving, deleting and previewing
 * communication templates. A business combo filters the employee combo, and each employee change
 * fetches that actor's templates from the main web service into the list. Picking a list entry
 * passes its GUID to the embedded editor control, which does the actual loading, saving and
 * deleting. The _loadingData flag keeps the combo handlers from cascading while combos are filled
 * in code. After a save or delete the list is refetched and
 * CommunicationTemplateController.OnChanged is raised.
 */
using System;
using OPUS.BusinessLogic.Controllers;
using OPUS.Data.Main;
using OPUS.Global;
using OPUS.Main;
using OPUS.UI.Components;
using OPUS.UI.General;
using System.Windows.Forms;
using OPUS.UI.Main.Properties;

namespace OPUS.UI.Main.Communication
{
    /// <summary>
    /// Funktionen frmCommunicationTemplate indeholder alle metoder til at oprette templates til
    /// udfyldning af information til patienter
    /// </summary>
    public class frmCommunicationTemplate : frmBase, OPUS.BusinessLogic.Interfaces.ICommunicationTemplateProvider
    {
        /// <summary>
        /// Last dataset returned by the web service; only its "CommunicationTemplate" table is
        /// read, for each row's GUID and name.
        /// </summary>
        private System.Data.DataSet _dsList;
        private OpusGlobal _opusGlobal = OpusGlobal.Instance();
        /// <summary>
        /// While true, the business and employee combo handlers return at once, so filling combos
        /// in code does not trigger refills or list loads.
        /// </summary>
        private bool _loadingData;
        private CommunicationCtrlAndTreeConnector _communicationCtrlAndTreeConnector;
        private System.ComponentModel.IContainer components;
        private OpusButton cmdClose;
        private OpusListBox lstCommunicationTemplates;
        private ctrlCommunicationEditor ctrlCommunicationEditor1;
        internal OpusGroupBox grpActor;
        internal OpusComboBox cboEmployee;
        internal OpusComboBox cboBusiness;
        internal OpusLabel lblBusiness;
        internal OpusLabel lblEmployee;
        protected OpusButton cmdNew;
        protected OpusButton cmdSave;
        protected OpusButton cmdDelete;
        private OpusTreeView fraTreeViewTags;
        protected OpusButton cmdCopy;
        private OpusCheckBox chkShowInactiveTemplates;
        protected OpusButton cmdPrint;

        #region Consructor - New, Open, OpenDialog

        /// <summary>
        /// Opens the template editor
        /// </summary>
        public frmCommunicationTemplate()
            : base()
        {
            InitializeComponent();

            // Runs after InitializeComponent so the resource texts replace the English designer
            // texts.
            Translate();

            ctrlCommunicationEditor1.Mode = ctrlCommunicationEditor.CommunicationEditorMode.CommunicationTemplate;
            
            // Setting the flag here stops LoadCboBusiness and the SelectedValue assignment below
            // from running FillCboEmployee through cboBusiness_SelectedIndexChanged, so it runs
            // once, explicitly.
            _loadingData = true;


            LoadComboBox.LoadCboBusiness(ref cboBusiness, true, false, false);
            cboBusiness.SelectedValue = _opusGlobal.ActiveBusiness.ActorID;

            // FillCboEmployee clears _loadingData before it selects the active employee, so that
            // selection fires cboEmployee_SelectedIndexChanged and loads the template list during
            // construction.
            FillCboEmployee();

            _communicationCtrlAndTreeConnector = new CommunicationCtrlAndTreeConnector();
            _communicationCtrlAndTreeConnector.SetUpAndManageConnection(ctrlCommunicationEditor1, fraTreeViewTags);
            _loadingData = false;

            //Rearrange the layout when format type is changed
            ctrlCommunicationEditor1.cboFormatTypeSelectedChanged += ctrlCommunicationEditor1_cboFormatTypeSelectedChanged;

            // Outside this case the checkbox stays hidden and unchecked, so list queries always
            // ask for active templates only.
            if (_opusGlobal.IsNorwayPublicSector())
            {
                chkShowInactiveTemplates.Visible = true;
                ctrlCommunicationEditor1.chkInactive.Visible = true;
            }
        }

        private void ctrlCommunicationEditor1_cboFormatTypeSelectedChanged(object sender, EventArgs e)
        {
            var cbo = sender as OpusComboBox;
            // The sender must be an OpusComboBox whose selected item is a CboItemOpus; its ID is
            // converted to the format enum.
            var templateType = (CommunicationTemplateFormat)Enum.ToObject(typeof(CommunicationTemplateFormat), ((CboItemOpus)cbo.SelectedItem).ID);
            if (templateType == CommunicationTemplateFormat.RecallCard)
            {
                RecallCardGUI();
            }
            else
            {
                this.DefaultGUI();
            }
        }

        private void DefaultGUI()
        {
            // These values match the designer layout: the tag tree sits in a right column beside
            // the editor, and the list keeps its full height of 524.
            fraTreeViewTags.Width = 195;
            fraTreeViewTags.Height = 664;
            fraTreeViewTags.Location = new System.Drawing.Point(897, 19);
            lstCommunicationTemplates.Height = 524;
            ctrlCommunicationEditor1.Height = 687;
        }

        private void RecallCardGUI()
        {
            fraTreeViewTags.Width = 224;
            fraTreeViewTags.Height = 260;
            // The list shrinks to 238 and so ends at y=400 (162+238); the tree moves under it at
            // y=408, leaving room for an 800-high editor.
            fraTreeViewTags.Location = new System.Drawing.Point(12, 408);
            lstCommunicationTemplates.Height = 238;
            ctrlCommunicationEditor1.Height = 800;
        }

        #endregion

        #region Fill controls

        private void FillCboEmployee()
        {
            int busi;
            // No business selected is passed on as -1.
            if (cboBusiness.SelectedValue != null)
                busi = (int)cboBusiness.SelectedValue;
            else
                busi = -1;

            if (!_loadingData)
            {
                _loadingData = true;
            }
            LoadComboBox.LoadCboEmployee(ref cboEmployee, busi, true, false, false, false);
            // Cleared here whether or not this method set it, so employee selection changes after
            // the fill are handled again.
            _loadingData = false;

            cboEmployee.SelectedValue = _opusGlobal.ActiveEmployee.ActorID;

            // If the active employee is not among the loaded items, the first item is selected
            // instead; an empty combo keeps no selection.
            if (cboEmployee.SelectedIndex == -1 && cboEmployee.Items.Count > 0)
                cboEmployee.SelectedIndex = 0;
        }
        #endregion

        #region events

        #region Main buttons
        private void cmdClose_Click(object sender, System.EventArgs e)
        {
            CloseForm();
        }

        private void cmdNew_Click(object sender, System.EventArgs e)
        {
            New();
        }

        #region New, Save, Copy, Delete
        private void New()
        {
            frmCoummunicationTemplateType frm = new frmCoummunicationTemplateType();
            // The editor starts a new template only when the type dialog returns OK;
            // GenericReturnType carries the chosen template type item.
            OpusDialogResult<CboItemOpus<OPUS.Main.CommunicationTemplateType>> res = frm.ShowDialogWithResult();
            if (res.DialogResult == DialogResult.OK)
            {
                ctrlCommunicationEditor1.New(res.GenericReturnType);
            }
        }

        /// <summary>
        /// Copy the content of the selected communication template to a new one
        /// </summary>
        private void CopyCurrentToNew()
        {
            frmCoummunicationTemplateType frm = new frmCoummunicationTemplateType();
            // The editor makes the copy; the list is not refetched until the copy is saved.
            ctrlCommunicationEditor1.CopyCurrentToNew();
        }

        private void CloseForm()
        {
            ctrlCommunicationEditor1.CheckEditing();
            // The handler added in the constructor is removed before closing.
            ctrlCommunicationEditor1.cboFormatTypeSelectedChanged -= ctrlCommunicationEditor1_cboFormatTypeSelectedChanged;
            this.Close();
        }

        private bool Save()
        {
            // The list refetch and change notification below run whatever Save returns; the result
            // is only passed back to the caller.
            var result = ctrlCommunicationEditor1.Save(false, true);
            FillLstCommunicationTemplates();
            CommunicationTemplateController.OnChanged(new EventArgs());
            return result;
        }

        private void Delete()
        {
            ctrlCommunicationEditor1.Delete();
            FillLstCommunicationTemplates();
            CommunicationTemplateController.OnChanged(new EventArgs());
        }

        private void Changed(object sender, EventArgs e)
        {
        }
        #endregion

        #endregion

        #endregion

        #region Private Methods
        #region Actors
        private void FillLstCommunicationTemplates()
        {
            int busi;
            int emp;
            if (cboBusiness.SelectedValue != null)
                busi = (int)cboBusiness.SelectedValue;
            else
                busi = -1;
            if (cboEmployee.SelectedValue != null)
                emp = (int)cboEmployee.SelectedValue;
            else
                emp = -1;

            lstCommunicationTemplates.Items.Clear();

            // A business or employee ID of 0 is sent as -1, the same as no selection.
            if (busi == 0)
                busi = -1;
            if (emp == 0)
                emp = -1;
            var showInactiveTemplates = chkShowInactiveTemplates.Checked;
            // Items are cleared first, so an exception from the call or the loop leaves the list
            // empty.
            _dsList = _opusGlobal.MainWebService.GetCommunicationTemplatesList(busi, emp, showInactiveTemplates);
            
            foreach (System.Data.DataRow row in _dsList.Tables["CommunicationTemplate"].Rows)
            {
                // Each row becomes an item holding the template GUID and name; the designer sets
                // Sorted, so items appear in name order.
                CboItemOpus item = new CboItemOpus((System.Guid)row["CommunicationTemplateGUID"], row["TemplateName"].ToString());
                lstCommunicationTemplates.Items.Add(item);
            }
            lstCommunicationTemplates.DisplayMember = "DisplayedName";
            lstCommunicationTemplates.ValueMember = "GUID";
            lstCommunicationTemplates.SelectedIndex = -1;
        }
        #endregion
        #endregion

        #region Events handlers - Templates
        private void cmdSave_Click(object sender, EventArgs e)
        {
            Save();
        }

        private void lstCommunicationTemplates_SelectedIndexChanged(object sender, EventArgs e)
        {
            try
            {
                // A null selection is replaced by the first item when the list has any, so the
                // editor shows a template whenever one is listed.
                if (lstCommunicationTemplates.SelectedItem == null && lstCommunicationTemplates.Items.Count > 0)
                    lstCommunicationTemplates.SelectedIndex = 0;
                ctrlCommunicationEditor1.CommunicationTemplateGUID = ((CboItemOpus)lstCommunicationTemplates.SelectedItem).GUID;

                // TemplateType is read after the editor takes the new GUID; the delete button is
                // hidden for Recall templates.
                cmdDelete.Visible = !(ctrlCommunicationEditor1.TemplateType == CommunicationTemplateType.Recall);
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }
        #endregion

        #region Events handlers

        private void cmdDelete_Click(object sender, EventArgs e)
        {
            Delete();
        }
        #endregion

        #region Actors
        private void cboBusiness_SelectedIndexChanged(object sender, EventArgs e)
        {
            // The employee combo is refilled only for a user change, not while combos are filled
            // in code.
            if (!_loadingData)
                FillCboEmployee();
        }

        private void cboEmployee_SelectedIndexChanged(object sender, EventArgs e)
        {
            if (!_loadingData)
            {
                // An employee change refetches the template list for the current business,
                // employee and inactive setting.
                FillLstCommunicationTemplates();
            }
        }
        #region Translate

        public override void Translate()
        {
            this.Text = General.Properties.Resources.ResText_CommunicationTemplate;
            lblBusiness.Text = General.Properties.Resources.ResText_Business;
            lblEmployee.Text = General.Properties.Resources.ResText_Employee;
            grpActor.Text = OPUS.UI.Main.Properties.Resources.frmCommunicationTemplateText_Grp_ShowTemplateFor;

            cmdClose.Text = General.Properties.Resources.cmdClose_Text;
            chkShowInactiveTemplates.Text = OPUS.UI.Main.Properties.Resources.frmCommunicationTemplate_chkShowInactiveTemplates;
            cmdPrint.Text = OPUS.UI.Main.Properties.Resources.frmCommunicationTemplate_cmdPreview;
        }
        #endregion
        #endregion

        #region  Windows Forms Designer generated code

        /// <summary>
        /// Disposes the designer container's components before the base form's resources.
        /// </summary>
        protected override void Dispose(bool disposing)
        {
            if (disposing && components != null)
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(frmCommunicationTemplate));
            this.cmdClose = new OpusButton();
            this.lstCommunicationTemplates = new OpusListBox();
            this.grpActor = new OpusGroupBox();
            this.cboEmployee = new OpusComboBox();
            this.cboBusiness = new OpusComboBox();
            this.lblBusiness = new OpusLabel();
            this.lblEmployee = new OpusLabel();
            this.cmdNew = new OpusButton();
            this.cmdSave = new OpusButton();
            this.cmdDelete = new OpusButton();
            this.fraTreeViewTags = new OpusTreeView();
            this.cmdCopy = new OpusButton();
            this.chkShowInactiveTemplates = new OpusCheckBox();
            this.cmdPrint = new OpusButton();
            this.ctrlCommunicationEditor1 = new ctrlCommunicationEditor();
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).BeginInit();
            this.grpActor.SuspendLayout();
            this.SuspendLayout();
            // 
            // cmdClose
            // 
            this.cmdClose.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.cmdClose.BackColor = System.Drawing.Color.Transparent;
            this.cmdClose.DockingControl = null;
            this.cmdClose.Location = new System.Drawing.Point(1014, 689);
            this.cmdClose.Name = "cmdClose";
            this.cmdClose.Size = new System.Drawing.Size(75, 32);
            this.cmdClose.TabIndex = 5;
            this.cmdClose.Text = "Close";
            this.cmdClose.UseVisualStyleBackColor = false;
            this.cmdClose.Click += new System.EventHandler(this.cmdClose_Click);
            // 
            // lstCommunicationTemplates
            // 
            this.lstCommunicationTemplates.FormattingEnabled = true;
            this.lstCommunicationTemplates.Location = new System.Drawing.Point(12, 162);
            this.lstCommunicationTemplates.Name = "lstCommunicationTemplates";
            this.lstCommunicationTemplates.Size = new System.Drawing.Size(224, 524);
            this.lstCommunicationTemplates.Sorted = true;
            this.lstCommunicationTemplates.TabIndex = 9;
            this.lstCommunicationTemplates.SelectedIndexChanged += new System.EventHandler(this.lstCommunicationTemplates_SelectedIndexChanged);
            // 
            // grpActor
            // 
            this.grpActor.Controls.Add(this.cboEmployee);
            this.grpActor.Controls.Add(this.cboBusiness);
            this.grpActor.Controls.Add(this.lblBusiness);
            this.grpActor.Controls.Add(this.lblEmployee);
            this.grpActor.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.grpActor.Location = new System.Drawing.Point(12, 12);
            this.grpActor.Name = "grpActor";
            this.grpActor.Size = new System.Drawing.Size(224, 147);
            this.grpActor.TabIndex = 213;
            this.grpActor.TabStop = false;
            this.grpActor.Text = "Show templates for";
            // 
            // cboEmployee
            // 
            this.errorProvider.SetAllowEmpty(this.cboEmployee, true);
            this.cboEmployee.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.errorProvider.SetFieldType(this.cboEmployee, FieldType.Text);
            this.cboEmployee.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.cboEmployee.IntegralHeight = false;
            this.cboEmployee.ItemHeight = 13;
            this.cboEmployee.Location = new System.Drawing.Point(14, 115);
            this.errorProvider.SetMaxSize(this.cboEmployee, 0);
            this.errorProvider.SetMinSize(this.cboEmployee, 0);
            this.cboEmployee.Name = "cboEmployee";
            this.cboEmployee.Size = new System.Drawing.Size(201, 21);
            this.cboEmployee.TabIndex = 201;
            this.cboEmployee.SelectedIndexChanged += new System.EventHandler(this.cboEmployee_SelectedIndexChanged);
            // 
            // cboBusiness
            // 
            this.errorProvider.SetAllowEmpty(this.cboBusiness, true);
            this.cboBusiness.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.errorProvider.SetFieldType(this.cboBusiness, FieldType.Text);
            this.cboBusiness.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.cboBusiness.IntegralHeight = false;
            this.cboBusiness.ItemHeight = 13;
            this.cboBusiness.Location = new System.Drawing.Point(14, 43);
            this.errorProvider.SetMaxSize(this.cboBusiness, 0);
            this.errorProvider.SetMinSize(this.cboBusiness, 0);
            this.cboBusiness.Name = "cboBusiness";
            this.cboBusiness.Size = new System.Drawing.Size(201, 21);
            this.cboBusiness.TabIndex = 0;
            this.cboBusiness.SelectedIndexChanged += new System.EventHandler(this.cboBusiness_SelectedIndexChanged);
            // 
            // lblBusiness
            // 
            this.lblBusiness.BorderColor = System.Drawing.Color.Black;
            this.lblBusiness.BorderWidth = 1;
            this.lblBusiness.Font = new System.Drawing.Font("Arial", 8F);
            this.lblBusiness.ForeColor = System.Drawing.SystemColors.ControlText;
            this.lblBusiness.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.lblBusiness.Location = new System.Drawing.Point(11, 24);
            this.lblBusiness.Name = "lblBusiness";
            this.lblBusiness.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.lblBusiness.Size = new System.Drawing.Size(100, 16);
            this.lblBusiness.TabIndex = 210;
            this.lblBusiness.Text = "Business:";
            this.lblBusiness.TextAlign = System.Drawing.ContentAlignment.BottomLeft;
            // 
            // lblEmployee
            // 
            this.lblEmployee.BorderColor = System.Drawing.Color.Black;
            this.lblEmployee.BorderWidth = 1;
            this.lblEmployee.Font = new System.Drawing.Font("Arial", 8F);
            this.lblEmployee.ForeColor = System.Drawing.SystemColors.ControlText;
            this.lblEmployee.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.lblEmployee.Location = new System.Drawing.Point(11, 96);
            this.lblEmployee.Name = "lblEmployee";
            this.lblEmployee.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.lblEmployee.Size = new System.Drawing.Size(100, 16);
            this.lblEmployee.TabIndex = 209;
            this.lblEmployee.Text = "Employee:";
            this.lblEmployee.TextAlign = System.Drawing.ContentAlignment.BottomLeft;
            // 
            // cmdNew
            // 
            this.cmdNew.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.cmdNew.BackColor = System.Drawing.Color.Transparent;
            this.cmdNew.DockingControl = null;
            this.cmdNew.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.cmdNew.ForeColor = System.Drawing.Color.Navy;
            this.cmdNew.Image = ((System.Drawing.Image)(resources.GetObject("cmdNew.Image")));
            this.cmdNew.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.cmdNew.Location = new System.Drawing.Point(790, 689);
            this.cmdNew.Name = "cmdNew";
            this.cmdNew.Size = new System.Drawing.Size(32, 32);
            this.cmdNew.TabIndex = 214;
            this.cmdNew.UseVisualStyleBackColor = false;
            this.cmdNew.Click += new System.EventHandler(this.cmdNew_Click);
            // 
            // cmdSave
            // 
            this.cmdSave.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.cmdSave.BackColor = System.Drawing.Color.Transparent;
            this.cmdSave.DockingControl = null;
            this.cmdSave.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.cmdSave.ForeColor = System.Drawing.Color.Navy;
            this.cmdSave.Image = ((System.Drawing.Image)(resources.GetObject("cmdSave.Image")));
            this.cmdSave.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.cmdSave.Location = new System.Drawing.Point(822, 689);
            this.cmdSave.Name = "cmdSave";
            this.cmdSave.Size = new System.Drawing.Size(32, 32);
            this.cmdSave.TabIndex = 215;
            this.cmdSave.UseVisualStyleBackColor = false;
            this.cmdSave.Click += new System.EventHandler(this.cmdSave_Click);
            // 
            // cmdDelete
            // 
            this.cmdDelete.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.cmdDelete.BackColor = System.Drawing.Color.Transparent;
            this.cmdDelete.DockingControl = null;
            this.cmdDelete.ForeColor = System.Drawing.Color.Navy;
            this.cmdDelete.Image = ((System.Drawing.Image)(resources.GetObject("cmdDelete.Image")));
            this.cmdDelete.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.cmdDelete.Location = new System.Drawing.Point(854, 689);
            this.cmdDelete.Name = "cmdDelete";
            this.cmdDelete.Size = new System.Drawing.Size(32, 32);
            this.cmdDelete.TabIndex = 216;
            this.cmdDelete.UseVisualStyleBackColor = false;
            this.cmdDelete.Click += new System.EventHandler(this.cmdDelete_Click);
            // 
            // fraTreeViewTags
            // 
            this.fraTreeViewTags.Enabled = false;
            this.fraTreeViewTags.Location = new System.Drawing.Point(897, 19);
            this.fraTreeViewTags.Name = "fraTreeViewTags";
            this.fraTreeViewTags.Size = new System.Drawing.Size(195, 664);
            this.fraTreeViewTags.TabIndex = 217;
            // 
            // cmdCopy
            // 
            this.cmdCopy.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.cmdCopy.BackColor = System.Drawing.Color.Transparent;
            this.cmdCopy.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center;
            this.cmdCopy.DockingControl = null;
            this.cmdCopy.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.cmdCopy.ForeColor = System.Drawing.Color.Transparent;
            this.cmdCopy.Image = OPUS.UI.Main.Properties.Resources.NewCopy;
            this.cmdCopy.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.cmdCopy.Location = new System.Drawing.Point(758, 689);
            this.cmdCopy.Name = "cmdCopy";
            this.cmdCopy.Size = new System.Drawing.Size(32, 32);
            this.cmdCopy.TabIndex = 218;
            this.cmdCopy.UseVisualStyleBackColor = false;
            this.cmdCopy.Click += new System.EventHandler(this.cmdCopy_Click);
            // 
            // chkShowInactiveTemplates
            // 
            this.chkShowInactiveTemplates.DockingControl = null;
            this.chkShowInactiveTemplates.Location = new System.Drawing.Point(12, 689);
            this.chkShowInactiveTemplates.Name = "chkShowInactiveTemplates";
            this.chkShowInactiveTemplates.Size = new System.Drawing.Size(173, 24);
            this.chkShowInactiveTemplates.TabIndex = 2;
            this.chkShowInactiveTemplates.Text = "Show inactive templates";
            this.chkShowInactiveTemplates.UseVisualStyleBackColor = false;
            this.chkShowInactiveTemplates.Visible = false;
            this.chkShowInactiveTemplates.CheckedChanged += new System.EventHandler(this.chkShowInactiveTemplates_CheckedChanged);
            // 
            // cmdPrint
            // 
            this.cmdPrint.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.cmdPrint.BackColor = System.Drawing.Color.Transparent;
            this.cmdPrint.DockingControl = null;
            this.cmdPrint.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.cmdPrint.ForeColor = System.Drawing.SystemColors.ControlText;
            this.cmdPrint.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.cmdPrint.Location = new System.Drawing.Point(253, 689);
            this.cmdPrint.Name = "cmdPrint";
            this.cmdPrint.Size = new System.Drawing.Size(159, 32);
            this.cmdPrint.TabIndex = 219;
            this.cmdPrint.Text = "Preview and test print";
            this.cmdPrint.UseVisualStyleBackColor = false;
            this.cmdPrint.Click += new System.EventHandler(this.cmdPrint_Click);
            // 
            // ctrlCommunicationEditor1
            // 
            this.ctrlCommunicationEditor1._printTest = false;
            this.ctrlCommunicationEditor1.ActorID = 0;
            this.ctrlCommunicationEditor1.AlternativeRecipientID = 0;
            this.ctrlCommunicationEditor1.AlternativeRecipientName = null;
            this.ctrlCommunicationEditor1.BackColor = System.Drawing.Color.Transparent;
            this.ctrlCommunicationEditor1.DsSearchResult = null;
            this.ctrlCommunicationEditor1.Location = new System.Drawing.Point(242, 12);
            this.ctrlCommunicationEditor1.Mode = ctrlCommunicationEditor.CommunicationEditorMode.CommunicationTemplate;
            this.ctrlCommunicationEditor1.Name = "ctrlCommunicationEditor1";
            this.ctrlCommunicationEditor1.ReplaceTaggs = false;
            this.ctrlCommunicationEditor1.Size = new System.Drawing.Size(620, 687);
            this.ctrlCommunicationEditor1.TabIndex = 11;
            // 
            // frmCommunicationTemplate
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(1101, 730);
            this.Controls.Add(this.chkShowInactiveTemplates);
            this.Controls.Add(this.cmdPrint);
            this.Controls.Add(this.cmdCopy);
            this.Controls.Add(this.fraTreeViewTags);
            this.Controls.Add(this.cmdNew);
            this.Controls.Add(this.cmdSave);
            this.Controls.Add(this.cmdDelete);
            this.Controls.Add(this.grpActor);
            this.Controls.Add(this.lstCommunicationTemplates);
            this.Controls.Add(this.cmdClose);
            this.Controls.Add(this.ctrlCommunicationEditor1);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog;
            this.MaximizeBox = false;
            this.MinimizeBox = false;
            this.Name = "frmCommunicationTemplate";
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
            this.Text = "Communication Template";
            this.FormClosing += new System.Windows.Forms.FormClosingEventHandler(this.frmCommunicationTemplate_FormClosing);
            this.KeyDown += new System.Windows.Forms.KeyEventHandler(this.frmCommunicationTemplate_KeyDown);
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).EndInit();
            this.grpActor.ResumeLayout(false);
            this.ResumeLayout(false);
        }
        #endregion
        private void frmCommunicationTemplate_KeyDown(object sender, KeyEventArgs e)
        {
            switch (e.KeyCode)
            {
                case Keys.F1:
                    {
                        // F1 opens help with the topic key "102"; other keys are ignored.
                        HelpActivator.ShowHelp(this, "102");
                        break;
                    }
            }
        }

        private void frmCommunicationTemplate_FormClosing(object sender, FormClosingEventArgs e)
        {
            // Also runs when the form is closed by the window's close box, not only through
            // cmdClose.
            ctrlCommunicationEditor1.CheckEditing();
        }

        private void cmdCopy_Click(object sender, EventArgs e)
        {
            try
            {
                // Failures while copying go to HandleError instead of escaping the click handler.
                CopyCurrentToNew();
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        private void cmdPrint_Click(object sender, EventArgs e)
        {
            var saved = false;
            // With no new or edited item, the stored template is previewed as it is; otherwise it
            // is saved first, and the preview opens only if Save returns true.
            if (!this.ctrlCommunicationEditor1.NewItem && !this.ctrlCommunicationEditor1.EditingItem)
                saved = true;
            else
                saved = Save();

            if (saved)
            {
                try
                {
                    // The preview form opens for the editor's current template GUID.
                    frmCommunicationItem frm = new frmCommunicationItem(this.ctrlCommunicationEditor1.CommunicationTemplateGUID);
                    frm.ShowDialog();
                }
                catch (Exception ex)
                {
                    HandleError(ex);
                }
            }
        }
        private void chkShowInactiveTemplates_CheckedChanged(object sender, EventArgs e)
        {
            // Refetches the list so the inactive filter is applied at once.
            FillLstCommunicationTemplates();    
        }
    }
}
