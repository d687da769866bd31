/*
 * Shows a fixed-size dialog with an office and employee info box and two side-by-side group boxes,
 * one for teams and one for businesses, each holding five hidden radio buttons; the business box
 * also holds a hidden combo box. The constructor builds the controls, replaces their captions with
 * localized resource strings, and then keeps the SelectTeamAndBusinessUI object it is given. OK
 * and Cancel both just close the dialog, each returning its own DialogResult.
 */
using System;
using System.Windows.Forms;
using System.Drawing;
using System.Diagnostics;
using System.ComponentModel;
using OPUS.UI.General;
using OPUS.UI;
using System.Resources;

namespace OPUS.UI.Main
{
    /// <summary>
    /// Summary description for frmSelectTeamAndBusiness.
    /// </summary>
    public class frmSelectTeamAndBusiness : OPUS.UI.General.frmBase
    {
        public OpusGroupBox grpInfo;
        public OpusLabel lblOffice;
        public OpusLabel lblEmployee;
        public OpusLabel lblEmployeeData;
        public OpusLabel lblOfficeData;
        public OpusGroupBox grpTeam;
        /// <summary>
        /// The five team options start hidden and are stacked 23 pixels apart (tops at 19, 42, 65,
        /// 88 and 111); the business options use the same layout.
        /// </summary>
        public OpusRadioButton optTeam1;
        public OpusRadioButton optTeam2;
        public OpusRadioButton optTeam4;
        public OpusRadioButton optTeam3;
        public OpusRadioButton optTeam5;
        public OpusGroupBox grpBusiness;
        public OpusRadioButton optBusiness5;
        public OpusRadioButton optBusiness4;
        public OpusRadioButton optBusiness3;
        public OpusRadioButton optBusiness2;
        public OpusRadioButton optBusiness1;
        public OpusComboBox cboBusiness;
        private OpusButton cmdOK;
        private OpusButton cmdCancel;
        private void InitializeComponent()
        {
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(frmSelectTeamAndBusiness));
            this.grpInfo = new OpusGroupBox();
            this.lblEmployeeData = new OpusLabel();
            this.lblOfficeData = new OpusLabel();
            this.lblEmployee = new OpusLabel();
            this.lblOffice = new OpusLabel();
            this.grpTeam = new OpusGroupBox();
            this.optTeam5 = new OpusRadioButton();
            this.optTeam4 = new OpusRadioButton();
            this.optTeam3 = new OpusRadioButton();
            this.optTeam2 = new OpusRadioButton();
            this.optTeam1 = new OpusRadioButton();
            this.grpBusiness = new OpusGroupBox();
            this.optBusiness5 = new OpusRadioButton();
            this.optBusiness4 = new OpusRadioButton();
            this.optBusiness3 = new OpusRadioButton();
            this.optBusiness2 = new OpusRadioButton();
            this.optBusiness1 = new OpusRadioButton();
            this.cboBusiness = new OpusComboBox();
            this.cmdOK = new OpusButton();
            this.cmdCancel = new OpusButton();
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).BeginInit();
            this.grpInfo.SuspendLayout();
            this.grpTeam.SuspendLayout();
            this.grpBusiness.SuspendLayout();
            this.SuspendLayout();
            // 
            // grpInfo
            // 
            this.grpInfo.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left | System.Windows.Forms.AnchorStyles.Right)));
            this.grpInfo.Controls.Add(this.lblEmployeeData);
            this.grpInfo.Controls.Add(this.lblOfficeData);
            this.grpInfo.Controls.Add(this.lblEmployee);
            this.grpInfo.Controls.Add(this.lblOffice);
            this.grpInfo.Location = new System.Drawing.Point(8, 8);
            this.grpInfo.Name = "grpInfo";
            this.grpInfo.Size = new System.Drawing.Size(441, 72);
            this.grpInfo.TabIndex = 0;
            this.grpInfo.TabStop = false;
            // 
            // lblEmployeeData
            // 
            this.lblEmployeeData.Font = new System.Drawing.Font("Microsoft Sans Serif", 12F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.lblEmployeeData.Location = new System.Drawing.Point(102, 35);
            this.lblEmployeeData.Name = "lblEmployeeData";
            this.lblEmployeeData.Size = new System.Drawing.Size(325, 35);
            this.lblEmployeeData.TabIndex = 3;
            // 
            // lblOfficeData
            // 
            this.lblOfficeData.Font = new System.Drawing.Font("Microsoft Sans Serif", 12F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.lblOfficeData.Location = new System.Drawing.Point(102, 11);
            this.lblOfficeData.Name = "lblOfficeData";
            this.lblOfficeData.Size = new System.Drawing.Size(325, 24);
            this.lblOfficeData.TabIndex = 2;
            // 
            // lblEmployee
            // 
            this.lblEmployee.Font = new System.Drawing.Font("Microsoft Sans Serif", 12F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.lblEmployee.Location = new System.Drawing.Point(8, 35);
            this.lblEmployee.Name = "lblEmployee";
            this.lblEmployee.Size = new System.Drawing.Size(120, 24);
            this.lblEmployee.TabIndex = 1;
            this.lblEmployee.Text = "Employee:";
            // 
            // lblOffice
            // 
            this.lblOffice.Font = new System.Drawing.Font("Microsoft Sans Serif", 12F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.lblOffice.Location = new System.Drawing.Point(8, 11);
            this.lblOffice.Name = "lblOffice";
            this.lblOffice.Size = new System.Drawing.Size(120, 24);
            this.lblOffice.TabIndex = 0;
            this.lblOffice.Text = "Office:";
            // 
            // grpTeam
            // 
            this.grpTeam.Controls.Add(this.optTeam5);
            this.grpTeam.Controls.Add(this.optTeam4);
            this.grpTeam.Controls.Add(this.optTeam3);
            this.grpTeam.Controls.Add(this.optTeam2);
            this.grpTeam.Controls.Add(this.optTeam1);
            this.grpTeam.Location = new System.Drawing.Point(8, 89);
            this.grpTeam.Name = "grpTeam";
            this.grpTeam.Size = new System.Drawing.Size(218, 134);
            this.grpTeam.TabIndex = 1;
            this.grpTeam.TabStop = false;
            this.grpTeam.Text = "Select Team";
            // 
            // optTeam5
            // 
            this.optTeam5.Location = new System.Drawing.Point(10, 111);
            this.optTeam5.Name = "optTeam5";
            this.optTeam5.Size = new System.Drawing.Size(197, 19);
            this.optTeam5.TabIndex = 4;
            this.optTeam5.Visible = false;
            // 
            // optTeam4
            // 
            this.optTeam4.Location = new System.Drawing.Point(10, 88);
            this.optTeam4.Name = "optTeam4";
            this.optTeam4.Size = new System.Drawing.Size(197, 19);
            this.optTeam4.TabIndex = 3;
            this.optTeam4.Visible = false;
            // 
            // optTeam3
            // 
            this.optTeam3.Location = new System.Drawing.Point(10, 65);
            this.optTeam3.Name = "optTeam3";
            this.optTeam3.Size = new System.Drawing.Size(197, 19);
            this.optTeam3.TabIndex = 2;
            this.optTeam3.Visible = false;
            // 
            // optTeam2
            // 
            this.optTeam2.Location = new System.Drawing.Point(10, 42);
            this.optTeam2.Name = "optTeam2";
            this.optTeam2.Size = new System.Drawing.Size(197, 19);
            this.optTeam2.TabIndex = 1;
            this.optTeam2.Visible = false;
            // 
            // optTeam1
            // 
            this.optTeam1.Location = new System.Drawing.Point(10, 19);
            this.optTeam1.Name = "optTeam1";
            this.optTeam1.Size = new System.Drawing.Size(197, 19);
            this.optTeam1.TabIndex = 0;
            this.optTeam1.Visible = false;
            // 
            // grpBusiness
            // 
            this.grpBusiness.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
            this.grpBusiness.Controls.Add(this.optBusiness5);
            this.grpBusiness.Controls.Add(this.optBusiness4);
            this.grpBusiness.Controls.Add(this.optBusiness3);
            this.grpBusiness.Controls.Add(this.optBusiness2);
            this.grpBusiness.Controls.Add(this.optBusiness1);
            this.grpBusiness.Controls.Add(this.cboBusiness);
            this.grpBusiness.Location = new System.Drawing.Point(232, 89);
            this.grpBusiness.Name = "grpBusiness";
            this.grpBusiness.Size = new System.Drawing.Size(218, 134);
            this.grpBusiness.TabIndex = 2;
            this.grpBusiness.TabStop = false;
            this.grpBusiness.Text = "Select Business";
            // 
            // optBusiness5
            // 
            this.optBusiness5.Location = new System.Drawing.Point(10, 111);
            this.optBusiness5.Name = "optBusiness5";
            this.optBusiness5.Size = new System.Drawing.Size(197, 19);
            this.optBusiness5.TabIndex = 4;
            this.optBusiness5.Visible = false;
            // 
            // optBusiness4
            // 
            this.optBusiness4.Location = new System.Drawing.Point(10, 88);
            this.optBusiness4.Name = "optBusiness4";
            this.optBusiness4.Size = new System.Drawing.Size(197, 19);
            this.optBusiness4.TabIndex = 3;
            this.optBusiness4.Visible = false;
            // 
            // optBusiness3
            // 
            this.optBusiness3.Location = new System.Drawing.Point(10, 65);
            this.optBusiness3.Name = "optBusiness3";
            this.optBusiness3.Size = new System.Drawing.Size(197, 19);
            this.optBusiness3.TabIndex = 2;
            this.optBusiness3.Visible = false;
            // 
            // optBusiness2
            // 
            this.optBusiness2.Location = new System.Drawing.Point(10, 42);
            this.optBusiness2.Name = "optBusiness2";
            this.optBusiness2.Size = new System.Drawing.Size(197, 19);
            this.optBusiness2.TabIndex = 1;
            this.optBusiness2.Visible = false;
            // 
            // optBusiness1
            // 
            this.optBusiness1.Location = new System.Drawing.Point(10, 19);
            this.optBusiness1.Name = "optBusiness1";
            this.optBusiness1.Size = new System.Drawing.Size(197, 19);
            this.optBusiness1.TabIndex = 0;
            this.optBusiness1.Visible = false;
            // 
            // cboBusiness
            // 
            this.errorProvider.SetAllowEmpty(this.cboBusiness, true);
            this.errorProvider.SetFieldType(this.cboBusiness, OPUS.UI.General.FieldType.PropertyMessageBox);
            this.cboBusiness.Location = new System.Drawing.Point(8, 20);
            this.errorProvider.SetMaxSize(this.cboBusiness, 0);
            this.errorProvider.SetMinSize(this.cboBusiness, 0);
            this.cboBusiness.Name = "cboBusiness";
            this.cboBusiness.Size = new System.Drawing.Size(200, 21);
            this.cboBusiness.TabIndex = 5;
            this.cboBusiness.Text = "comboBox1";
            this.cboBusiness.Visible = false;
            // 
            // cmdOK
            // 
            this.cmdOK.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.cmdOK.BackColor = System.Drawing.Color.Transparent;
            this.cmdOK.DialogResult = System.Windows.Forms.DialogResult.OK;
            this.cmdOK.DockingControl = null;
            this.permissionProvider.SetEntity(this.cmdOK, OPUS.Main.Entity.Undefined);
            this.cmdOK.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.cmdOK.Location = new System.Drawing.Point(285, 229);
            this.cmdOK.Name = "cmdOK";
            this.permissionProvider.SetPermission(this.cmdOK, OPUS.Main.Permission.Read);
            this.cmdOK.Size = new System.Drawing.Size(76, 24);
            this.cmdOK.TabIndex = 124;
            this.cmdOK.Text = "OK";
            this.cmdOK.UseVisualStyleBackColor = false;
            this.cmdOK.Click += new System.EventHandler(this.cmdOK_Click);
            // 
            // cmdCancel
            // 
            this.cmdCancel.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.cmdCancel.BackColor = System.Drawing.Color.Transparent;
            this.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel;
            this.cmdCancel.DockingControl = null;
            this.permissionProvider.SetEntity(this.cmdCancel, OPUS.Main.Entity.Undefined);
            this.cmdCancel.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.cmdCancel.Location = new System.Drawing.Point(373, 229);
            this.cmdCancel.Name = "cmdCancel";
            this.permissionProvider.SetPermission(this.cmdCancel, OPUS.Main.Permission.Read);
            this.cmdCancel.Size = new System.Drawing.Size(76, 24);
            this.cmdCancel.TabIndex = 123;
            this.cmdCancel.Text = "Cancel";
            this.cmdCancel.UseVisualStyleBackColor = false;
            this.cmdCancel.Click += new System.EventHandler(this.cmdCancel_Click);
            // 
            // frmSelectTeamAndBusiness
            // 
            this.AcceptButton = this.cmdOK;
            this.AutoScaleBaseSize = new System.Drawing.Size(5, 13);
            this.CancelButton = this.cmdCancel;
            this.ClientSize = new System.Drawing.Size(454, 259);
            this.ControlBox = false;
            this.Controls.Add(this.cmdOK);
            this.Controls.Add(this.cmdCancel);
            this.Controls.Add(this.grpBusiness);
            this.Controls.Add(this.grpTeam);
            this.Controls.Add(this.grpInfo);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle;
            this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
            this.MaximizeBox = false;
            this.MinimizeBox = false;
            this.Name = "frmActivateEmployee";
            this.ShowInTaskbar = false;
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
            this.Text = "Select Team and Business";
            this.TopMost = true;
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).EndInit();
            this.grpInfo.ResumeLayout(false);
            this.grpTeam.ResumeLayout(false);
            this.grpBusiness.ResumeLayout(false);
            this.ResumeLayout(false);
        }

        public frmSelectTeamAndBusiness(SelectTeamAndBusinessUI selectTeamAndBusinessUI)
        {
            //
            // Required for Windows Form Designer support
            //
            InitializeComponent();
            // Translate must follow InitializeComponent because it overwrites the designer
            // captions on controls created there.
            Translate();
            _selectTeamAndBusinessUI = selectTeamAndBusinessUI;
        }
        private SelectTeamAndBusinessUI _selectTeamAndBusinessUI;
        protected virtual SelectTeamAndBusinessUI SelectTeamAndBusinessUI
        {
            get { return _selectTeamAndBusinessUI; }
            set { _selectTeamAndBusinessUI = value; }
        }
        private void cmdOK_Click(object sender, System.EventArgs e)
        {
            // The button's DialogResult is OK, so a modal caller sees OK, while Cancel's handler
            // yields Cancel in the same way.
            Close();
        }
        private void cmdCancel_Click(object sender, System.EventArgs e)
        {
            Close();
        }
        public override void Translate()
        {
            try
            {
                // The capitalized word is reused in the title and both group captions, and the
                // words after it are lowercased, giving the form "Select team and business".
                String firstUpper = OPUS.General.Functions.Capitalize(OPUS.UI.General.Properties.Resources.ResText_Select);
                this.Text = string.Format("{0} {1} {2} {3}", firstUpper, OPUS.UI.General.Properties.Resources.ResText_Team.ToLower(),
                    OPUS.UI.General.Properties.Resources.ResText_And.ToLower(), OPUS.UI.General.Properties.Resources.ResText_Business.ToLower());
                this.lblEmployee.Text = OPUS.UI.General.Properties.Resources.ResText_Employee + ":";
                this.lblOffice.Text = OPUS.UI.General.Properties.Resources.ResText_Office + ":";
                this.grpTeam.Text = string.Format("{0} {1}", firstUpper, OPUS.UI.General.Properties.Resources.ResText_Team.ToLower());
                this.grpBusiness.Text = string.Format("{0} {1}", firstUpper, OPUS.UI.General.Properties.Resources.ResText_Business.ToLower());
                this.cmdOK.Text = OPUS.UI.General.Properties.Resources.cmdOK_Text;
                this.cmdCancel.Text = OPUS.UI.General.Properties.Resources.cmdCancel_Text;
            }
            catch (Exception ex)
            {
                // On any failure the remaining captions keep their designer English text, and the
                // error is only traced.
                Trace.WriteLine("Exception: " + ex.Message);
            }
        }
    }
}
