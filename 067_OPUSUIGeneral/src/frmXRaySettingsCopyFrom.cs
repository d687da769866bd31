/*
 * A dialog that picks the source or the targets for copying X-ray settings. The mode passed in as
 * dialogueMode decides which. Mode 1 fills one combo from the web service's copy-from list and
 * leaves out the current computer/user pair; any other mode fills one combo with computers and a
 * second with users. Each combo item keeps the index of the dataset row it came from. After the
 * dialog closes, the caller reads IDs with GetCopyFromResult or GetCopyToResult, matching the
 * mode, before calling clear. Translate sets the texts and, in mode 1, hides the second list and
 * shrinks the form.
 */
using System;
using System.Data;
using System.Drawing;
using System.ComponentModel;
using System.Windows.Forms;
using OPUS.Global;
using OPUS.General;
using OPUS.UI.General.Properties;

namespace OPUS.UI.General
{
    public class frmXRaySettingsCopyFrom : frmBase
    {

        #region Fields
        private int _computerID = 0;
        private int _userID = 0;
        private System.ComponentModel.IContainer components;
        private OpusButton cmdOk;
        private System.Windows.Forms.ToolTip toolTip;
        private PermissionProvider permissionProvider;
        private OpusLabel lblWarning;
        OpusComboBox cboCommonList1;
        OpusButton cmdCancel;
        OpusComboBox cboCommonList2;
        OpusLabel lblList1Heading;
        OpusLabel lblList2Heading;
        /// <summary>
        /// 1 selects copy-from; any other value selects copy-to.
        /// </summary>
        private int _dMode;
        DataSet _copyFromDS = null;
        DataSet _userDS = null;
        DataSet _computerDS = null;
        #endregion

        public frmXRaySettingsCopyFrom(int dialogueMode, int computerID, int userID)
        {
         _dMode = dialogueMode;
         _computerID = computerID;
         _userID = userID;
         InitializeComponent();
         // The lists are filled before Translate, and both depend on _dMode.
         if (_dMode == 1)
            InitializeCopyFrom();
         else
            InitializeCopyTo();
            Translate();
        }
        private void InitializeCopyFrom()
        {
            Cursor.Current = Cursors.WaitCursor;
            try
            {
                OpusGlobal _global = OpusGlobal.Instance();
                _copyFromDS = _global.MainWebService.GetXRaySettingsCopyFromList();
                string compName = Resources.ResText_Computer;
                string userName = Resources.ResText_User;
                // The item ID is the row index i, not a database ID. For example, row 3 kept here
                // becomes item ID 3, and GetCopyFromResult reads row 3 back from _copyFromDS. Rows
                // with a DBNull User_ID are skipped.
                for (int i = 0; i < _copyFromDS.Tables[0].Rows.Count; i++)
                {
                    DataRow dRow = _copyFromDS.Tables[0].Rows[i];
                    if (!(dRow["User_ID"] is DBNull))
                    {
                        // A row is left out only when both its user and its computer match the
                        // current ones. The same user on another computer is still listed.
                        if ((int)dRow["User_ID"] != _userID || (int)dRow["Computer_ID"] != _computerID)
                            cboCommonList1.Items.Add(new CboItemOpus(i, compName + ": " + dRow["ComputerName"].ToString() + " / " + userName + ": " + dRow["FullName"].ToString()));
                    }
                }
                cboCommonList1.DisplayMember = "DisplayedName";
                cboCommonList1.ValueMember = "ID";
            }
            catch (Exception ex)
            {
                // Load errors go to HandleError and the constructor carries on, so the combo may
                // be empty or only partly filled.
                HandleError(ex);
            }
            finally
            {
                // The finally block restores the cursor even when loading fails.
                Cursor.Current = Cursors.Default;
            }
        }
        private void InitializeCopyTo()
        {
            Cursor.Current = Cursors.WaitCursor;
            try
            {
                OpusGlobal _global = OpusGlobal.Instance();
                _computerDS = _global.MainWebService.GetComputerList(true);
                _userDS = _global.MainWebService.GetUserList(false);
                // Computer and user items also carry their row index in their own dataset. Rows
                // with a null ID are skipped, so gaps in the indexes are possible.
                for (int i = 0; i < _computerDS.Tables[0].Rows.Count; i++)
                {
                    DataRow dRow = _computerDS.Tables[0].Rows[i];
                    if (!(dRow["ComputerID"] is DBNull))
                    {
                        cboCommonList1.Items.Add(new CboItemOpus(i, dRow["ComputerName"].ToString()));
                    }
                }
                cboCommonList1.DisplayMember = "DisplayedName";
                cboCommonList1.ValueMember = "ID";
                for (int i = 0; i < _userDS.Tables[0].Rows.Count; i++)
                {
                    DataRow dRow = _userDS.Tables[0].Rows[i];
                    if (!(dRow["UserID"] is DBNull))
                    {
                        cboCommonList2.Items.Add(new CboItemOpus(i, dRow["FullName"].ToString()));
                    }
                }
                cboCommonList2.DisplayMember = "DisplayedName";
                cboCommonList2.ValueMember = "ID";
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
            finally
            {
                Cursor.Current = Cursors.Default;
            }
        }

        public override void Translate()
        {

            if (_dMode == 1)
            {
                this.Text = Resources.frmPrintSettingSelectComputers_Text2_XRay;
                lblList1Heading.Text = Resources.ResText_Computer + " / " + Resources.ResText_User + ":";
                // In mode 1 only one list is shown. The buttons move up from the designer's 140 to
                // 80 and the form height drops to 150.
                lblList2Heading.Visible = false;
                cboCommonList2.Visible = false;
                this.Height = 150;
                cmdOk.Top = 80;
                cmdCancel.Top = 80;
            }
            else
            {
                this.Text = Resources.frmPrintSettingSelectComputers_Text_XRay;
                lblList1Heading.Text = Resources.ResText_Computer + ":";
                lblList2Heading.Text = Resources.ResText_User + ":";
            }
            cmdOk.Text = Resources.cmdOK_Text;
            cmdCancel.Text = Resources.cmdCancel_Text;
        }

        private void cmdCancel_Click(object sender, System.EventArgs e)
        {
            this.DialogResult = DialogResult.Cancel;
            this.Close();
        }

        /// <summary>
        /// Drops the loaded datasets. Read results first, because both Get methods index into these
        /// datasets.
        /// </summary>
        public void clear()
        {
            _copyFromDS = null;
            _userDS = null;
            _computerDS = null;
        }

        private void cmdOk_Click(object sender, System.EventArgs e)
        {
            this.DialogResult = DialogResult.OK;
            this.Close();
        }

 
        /// <summary>
        /// Meaningful only in mode 1, since only InitializeCopyFrom loads _copyFromDS. With no
        /// selection, only ok is set to false and the other ref values keep what the caller passed.
        /// </summary>
        public void GetCopyFromResult(ref bool ok, ref int fromComputer, ref int fromUser)
        {
            if (cboCommonList1.SelectedItem == null)
            {
                ok = false;
                return;
            }
            int rowid = ((CboItemOpus)cboCommonList1.SelectedItem).ID;
            fromComputer = (int)_copyFromDS.Tables[0].Rows[rowid]["Computer_ID"];
            fromUser = (int)_copyFromDS.Tables[0].Rows[rowid]["User_ID"];
            ok = true;
        }

        /// <summary>
        /// Both a computer and a user must be selected. Each item's row index is looked up in its
        /// own dataset, so this is valid only in the copy-to mode.
        /// </summary>
        public void GetCopyToResult(ref bool ok, ref int toComputer, ref int toUser)
        {
            if (cboCommonList1.SelectedItem == null || cboCommonList2.SelectedItem == null)
            {
                ok = false;
                return;
            }
            int rowid = ((CboItemOpus)cboCommonList1.SelectedItem).ID;
            toComputer = (int)_computerDS.Tables[0].Rows[rowid]["ComputerID"];
            rowid = ((CboItemOpus)cboCommonList2.SelectedItem).ID;
            toUser = (int)_userDS.Tables[0].Rows[rowid]["UserID"];
            ok = true;
        }

        #region Windows Form Designer generated code
        /// <summary>
        /// Disposes the designer container before the base form.
        /// </summary>
        protected override void Dispose( bool disposing )
        {
            if ( disposing )
            {
                if (components != null) 
                {
                    components.Dispose();
                }
            }
            base.Dispose( disposing );
        }

        private void InitializeComponent()
        {
            this.cmdOk = new OPUS.UI.General.OpusButton();
            this.lblWarning = new OPUS.UI.General.OpusLabel();
            this.cboCommonList1 = new OPUS.UI.General.OpusComboBox();
            this.cmdCancel = new OPUS.UI.General.OpusButton();
            this.cboCommonList2 = new OPUS.UI.General.OpusComboBox();
            this.lblList1Heading = new OPUS.UI.General.OpusLabel();
            this.lblList2Heading = new OPUS.UI.General.OpusLabel();
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).BeginInit();
            this.SuspendLayout();
            // 
            // cmdOk
            // 
            this.cmdOk.BackColor = System.Drawing.Color.Transparent;
            this.cmdOk.DockingControl = null;
            this.cmdOk.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.cmdOk.Location = new System.Drawing.Point(185, 140);
            this.cmdOk.Name = "cmdOk";
            this.cmdOk.Size = new System.Drawing.Size(75, 23);
            this.cmdOk.TabIndex = 1;
            this.cmdOk.Text = "&OK";
            this.cmdOk.UseVisualStyleBackColor = false;
            this.cmdOk.Click += new System.EventHandler(this.cmdOk_Click);
            // 
            // lblWarning
            // 
            this.lblWarning.BorderColor = System.Drawing.Color.Black;
            this.lblWarning.BorderWidth = 1;
            this.lblWarning.ForeColor = System.Drawing.Color.Red;
            this.lblWarning.Location = new System.Drawing.Point(5, 287);
            this.lblWarning.Name = "lblWarning";
            this.lblWarning.Size = new System.Drawing.Size(239, 39);
            this.lblWarning.TabIndex = 2;
            this.lblWarning.Visible = false;
            // 
            // cboCommonList1
            // 
            this.errorProvider.SetAllowEmpty(this.cboCommonList1, true);
            this.errorProvider.SetFieldType(this.cboCommonList1, OPUS.UI.General.FieldType.General);
            this.cboCommonList1.FormattingEnabled = true;
            this.cboCommonList1.IntegralHeight = false;
            this.cboCommonList1.Location = new System.Drawing.Point(15, 37);
            this.errorProvider.SetMaxSize(this.cboCommonList1, 0);
            this.errorProvider.SetMinSize(this.cboCommonList1, 0);
            this.cboCommonList1.Name = "cboCommonList1";
            this.cboCommonList1.Size = new System.Drawing.Size(335, 21);
            this.cboCommonList1.TabIndex = 3;
            // 
            // cmdCancel
            // 
            this.cmdCancel.BackColor = System.Drawing.Color.Transparent;
            this.cmdCancel.DockingControl = null;
            this.cmdCancel.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.cmdCancel.Location = new System.Drawing.Point(275, 140);
            this.cmdCancel.Name = "cmdCancel";
            this.cmdCancel.Size = new System.Drawing.Size(75, 23);
            this.cmdCancel.TabIndex = 4;
            this.cmdCancel.Text = "&Cancel";
            this.cmdCancel.UseVisualStyleBackColor = false;
            this.cmdCancel.Click += new System.EventHandler(this.cmdCancel_Click);
            // 
            // cboCommonList2
            // 
            this.errorProvider.SetAllowEmpty(this.cboCommonList2, true);
            this.errorProvider.SetFieldType(this.cboCommonList2, OPUS.UI.General.FieldType.General);
            this.cboCommonList2.FormattingEnabled = true;
            this.cboCommonList2.IntegralHeight = false;
            this.cboCommonList2.Location = new System.Drawing.Point(15, 91);
            this.errorProvider.SetMaxSize(this.cboCommonList2, 0);
            this.errorProvider.SetMinSize(this.cboCommonList2, 0);
            this.cboCommonList2.Name = "cboCommonList2";
            this.cboCommonList2.Size = new System.Drawing.Size(335, 21);
            this.cboCommonList2.TabIndex = 5;
            // 
            // lblList1Heading
            // 
            this.lblList1Heading.AutoSize = true;
            this.lblList1Heading.BorderColor = System.Drawing.Color.Black;
            this.lblList1Heading.BorderWidth = 1;
            this.lblList1Heading.Location = new System.Drawing.Point(12, 21);
            this.lblList1Heading.Name = "lblList1Heading";
            this.lblList1Heading.Size = new System.Drawing.Size(62, 13);
            this.lblList1Heading.TabIndex = 6;
            this.lblList1Heading.Text = "opusLabel1";
            // 
            // lblList2Heading
            // 
            this.lblList2Heading.AutoSize = true;
            this.lblList2Heading.BorderColor = System.Drawing.Color.Black;
            this.lblList2Heading.BorderWidth = 1;
            this.lblList2Heading.Location = new System.Drawing.Point(12, 75);
            this.lblList2Heading.Name = "lblList2Heading";
            this.lblList2Heading.Size = new System.Drawing.Size(62, 13);
            this.lblList2Heading.TabIndex = 7;
            this.lblList2Heading.Text = "opusLabel2";
            // 
            // frmXRaySettingsCopyFrom
            // 
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit;
            this.ClientSize = new System.Drawing.Size(367, 184);
            this.Controls.Add(this.cboCommonList2);
            this.Controls.Add(this.cboCommonList1);
            this.Controls.Add(this.lblList2Heading);
            this.Controls.Add(this.lblList1Heading);
            this.Controls.Add(this.cmdCancel);
            this.Controls.Add(this.lblWarning);
            this.Controls.Add(this.cmdOk);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog;
            this.MaximizeBox = false;
            this.MinimizeBox = false;
            this.Name = "frmXRaySettingsCopyFrom";
            this.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide;
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
            this.Text = "frmPrintSettingSelectComputers";
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).EndInit();
            this.ResumeLayout(false);
            this.PerformLayout();

        }

        #endregion

    }
}
