using System;
using System.Windows.Forms;

namespace OPUS.UI.Main
{
	
	public class frmChangeCustomerNo : OPUS.UI.General.frmBase
	{
		private System.ComponentModel.IContainer components;
		public ProgressBar progressBar;
		public OPUS.UI.General.OpusButton cmdRead;
		public OPUS.UI.General.OpusCheckBox chkDoNotChange;
		public OPUS.UI.General.OpusListBox lstCustomer;
		public OPUS.UI.General.OpusComboBox cboProvider;
		public OPUS.UI.General.OpusComboBox cboProviderTo;
		public OPUS.UI.General.OpusButton cmdChange;
		public OPUS.UI.General.OpusButton cmdClose;
		public OPUS.UI.General.OpusLabel lblCustomer;
		public OPUS.UI.General.OpusLabel lblProviderTo;
		public OPUS.UI.General.OpusLabel lblProvider;
		public frmChangeCustomerNo()
		{
			InitializeComponent();
			Translate();
		}
		private void Translate()
		{
            cmdRead.Text = OPUS.UI.Main.Properties.Resources.frmChangeCustomerNo_cmdRead_Text;
            chkDoNotChange.Text = OPUS.UI.Main.Properties.Resources.frmChangeCustomerNo_chkDoNotChange_Text;
            cmdChange.Text = OPUS.UI.Main.Properties.Resources.frmChangeCustomerNo_cmdChange_Text;
            cmdClose.Text = OPUS.UI.General.Properties.Resources.cmdClose_Text;
            lblCustomer.Text = OPUS.UI.Main.Properties.Resources.frmChangeCustomerNo_lblCustomer_Text;
            lblProviderTo.Text = OPUS.UI.Main.Properties.Resources.frmChangeCustomerNo_lblProviderTo_Text;
            lblProvider.Text = OPUS.UI.Main.Properties.Resources.frmChangeCustomerNo_lblProvider_Text;
            this.Text =  OPUS.UI.Main.Properties.Resources.frmChangeCustomerNo_Text_Text;
        }


        private void frmChangeCustomerNo_Load(System.Object sender, System.EventArgs e)
        {
            OPUS.UI.General.LoadComboBox.LoadCboEmployee(ref cboProviderTo, 0, false, false, false, false);
            cboProviderTo.SelectedValue = OPUS.Global.OpusGlobal.Instance().ActiveEmployee.ActorID;
            OPUS.UI.General.LoadComboBox.LoadCboEmployee(ref cboProvider, 0, false, false, false, false);
            cboProvider.SelectedValue = OPUS.Global.OpusGlobal.Instance().ActiveEmployee.ActorID;
        }

        private void cmdClose_Click(System.Object sender, System.EventArgs e)
        {
            this.Close();
        }

        private void cmdRead_Click(System.Object sender, System.EventArgs e)
        {
            Cursor.Current = Cursors.WaitCursor;
            lstCustomer.Items.Clear();
            foreach ( System.Data.DataRow r in OPUS.Global.OpusGlobal.Instance().MainWebService.GetCustomerByEmployeeID((int)cboProvider.SelectedValue).Tables["Customer"].Rows)
            {
                OPUS.UI.General.CboItemOpus b = new OPUS.UI.General.CboItemOpus((int)r["ActorID"], r["CustomerNo"].ToString() + " " + r["DisplayedName"].ToString());
                lstCustomer.Items.Add(b);
            }
            Cursor.Current = Cursors.Default;
        }

        private void EnableDisableControls(bool enable)
        {
            chkDoNotChange.Enabled = enable;
            cmdChange.Enabled = enable;
            cmdClose.Enabled = enable;
            cmdRead.Enabled = enable;
            cboProviderTo.Enabled = enable;
            cboProvider.Enabled = enable;
        }

        private void cmdChange_Click(System.Object sender, System.EventArgs e)
        {

            if (lstCustomer.SelectedItems.Count > 0 && System.Windows.Forms.DialogResult.Yes == OPUS.UI.General.UserMessage.ShowQuestion(OPUS.UI.Main.Properties.Resources.frmChangeCustomerNo_msgStartAssignment))
            {
                int BusinessID = 0;
                if (!chkDoNotChange.Checked)
                {
                    System.Data.DataRow[] Rows = OPUS.Global.OpusGlobal.Instance().DSControlFiller.BusinessEmployee.Select("Employee_ID = " + cboProviderTo.SelectedValue);
                    if ( Rows.Length == 1)
                    {
                        BusinessID = (int)Rows[0]["Business_ID"];

                    }
                    else if (Rows.Length > 1)
                    {
                        OPUS.Global.OpusEmployeeBusinessTeamEventArgs regBusinessArg = new OPUS.Global.OpusEmployeeBusinessTeamEventArgs((int)cboProviderTo.SelectedValue);
                        if (OPUS.Global.OpusGlobal.Instance().DoActiveEmployeeLinkedToManyBusinesses(this, regBusinessArg))
                        {
                            BusinessID = regBusinessArg.BusinessID;
                        }
                        else
                        {
                            //Should not happen, but it is fail safe
                            throw new Exception("DoActiveEmployeeLinkedToManyBusinesses can not be handled");
                        }

                    }
                    else
                    {
                        throw new Exception("The employee is not conected to any business");
                    }
                }

                int EmployeeID = 0;
                Cursor.Current = Cursors.WaitCursor;
                this.EnableDisableControls(false);
                progressBar.Visible = true;
                progressBar.Minimum = 0;
                progressBar.Value = 0;
                progressBar.Maximum = lstCustomer.SelectedItems.Count;
                string CustomerIDList = "";
                foreach (OPUS.UI.General.CboItemOpus it in lstCustomer.SelectedItems)
                {
                    if (CustomerIDList.Length > 0)
                    {
                        CustomerIDList = CustomerIDList + ", " + it.ID.ToString();
                    }
                    else
                    {
                        CustomerIDList = it.ID.ToString();
                    } 
                }

                if (chkDoNotChange.Checked)
                {
                    EmployeeID = (int)cboProvider.SelectedValue;
                }
                else
                {
                    EmployeeID = (int)cboProviderTo.SelectedValue;
                }

                foreach (System.Data.DataRow r in OPUS.Global.OpusGlobal.Instance().MainWebService.GetCustomerByArraySQLID(CustomerIDList).Tables["CustomerActor"].Rows)
                {
                    OPUS.Global.OpusGlobal.Instance().MainWebService.CreateNewCustomerNo((OPUS.Data.Main.ActorType)1, (int)r["ActorID"], EmployeeID, false);
                    try
                    {
                        progressBar.Value = progressBar.Value + 1;
                    }
                    catch
                    {
                    }
                }

                if (!chkDoNotChange.Checked)
                {
                    OPUS.Global.OpusGlobal.Instance().MainWebService.UpdateRegisteredProvider(CustomerIDList, BusinessID, (int)cboProvider.SelectedValue, BusinessID, (int)cboProviderTo.SelectedValue);

                }

                this.EnableDisableControls(true);
                progressBar.Visible = false;
                Cursor.Current = Cursors.Default;
                OPUS.UI.General.UserMessage.ShowInformation(OPUS.UI.Main.Properties.Resources.frmChangeCustomerNo_msgSuccess);
            }
        }

        protected override void Dispose(bool disposing)
        {
            if (disposing && components != null)
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

		//NOTE: The following procedure is required by the Windows Form Designer
		//It can be modified using the Windows Form Designer.  
		//Do not modify it using the code editor.
		private void InitializeComponent()
		{
            this.progressBar = new System.Windows.Forms.ProgressBar();
            this.cmdRead = new OPUS.UI.General.OpusButton();
            this.chkDoNotChange = new OPUS.UI.General.OpusCheckBox();
            this.lstCustomer = new OPUS.UI.General.OpusListBox();
            this.cboProvider = new OPUS.UI.General.OpusComboBox();
            this.cboProviderTo = new OPUS.UI.General.OpusComboBox();
            this.cmdChange = new OPUS.UI.General.OpusButton();
            this.cmdClose = new OPUS.UI.General.OpusButton();
            this.lblCustomer = new OPUS.UI.General.OpusLabel();
            this.lblProviderTo = new OPUS.UI.General.OpusLabel();
            this.lblProvider = new OPUS.UI.General.OpusLabel();

            ((System.ComponentModel.ISupportInitialize)base.errorProvider).BeginInit();
            this.SuspendLayout();
			// 
			// progressBar
			// 
			this.progressBar.Location = new System.Drawing.Point(6, 306);
			this.progressBar.Name = "progressBar";
			this.progressBar.Size = new System.Drawing.Size(251, 17);
			this.progressBar.TabIndex = 22;
			// 
			// cmdRead
			// 
			this.cmdRead.BackColor = System.Drawing.SystemColors.Control;
			this.cmdRead.Cursor = System.Windows.Forms.Cursors.Default;
			this.cmdRead.DockingControl = null;
			this.cmdRead.ForeColor = System.Drawing.SystemColors.ControlText;
			this.cmdRead.Location = new System.Drawing.Point(220, 69);
			this.cmdRead.Name = "cmdRead";
			this.cmdRead.RightToLeft = System.Windows.Forms.RightToLeft.No;
			this.cmdRead.Size = new System.Drawing.Size(37, 21);
			this.cmdRead.TabIndex = 21;
			this.cmdRead.Text = "&Read";
			this.cmdRead.UseVisualStyleBackColor = false;
			this.cmdRead.Click += new System.EventHandler(this.cmdRead_Click);
			// 
			// chkDoNotChange
			// 
			this.chkDoNotChange.Cursor = System.Windows.Forms.Cursors.Default;
			this.chkDoNotChange.DockingControl = null;
			this.chkDoNotChange.ForeColor = System.Drawing.SystemColors.ControlText;
			this.chkDoNotChange.Location = new System.Drawing.Point(5, 365);
			this.chkDoNotChange.Name = "chkDoNotChange";
			this.chkDoNotChange.RightToLeft = System.Windows.Forms.RightToLeft.No;
			this.chkDoNotChange.Size = new System.Drawing.Size(252, 17);
			this.chkDoNotChange.TabIndex = 20;
			this.chkDoNotChange.Text = "Do NOT change provider";
			this.chkDoNotChange.UseVisualStyleBackColor = false;
			// 
			// lstCustomer
			// 
			this.lstCustomer.BackColor = System.Drawing.SystemColors.Window;
			this.lstCustomer.Cursor = System.Windows.Forms.Cursors.Default;
			this.lstCustomer.Font = new System.Drawing.Font("Courier New", 8.25f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte) (0)));
			this.lstCustomer.ForeColor = System.Drawing.SystemColors.WindowText;
			this.lstCustomer.ItemHeight = 14;
			this.lstCustomer.Location = new System.Drawing.Point(5, 117);
			this.lstCustomer.Name = "lstCustomer";
			this.lstCustomer.RightToLeft = System.Windows.Forms.RightToLeft.No;
			this.lstCustomer.SelectionMode = System.Windows.Forms.SelectionMode.MultiSimple;
			this.lstCustomer.Size = new System.Drawing.Size(252, 186);
			this.lstCustomer.TabIndex = 18;
			// 
			// cboProvider
			// 
			this.errorProvider.SetAllowEmpty(this.cboProvider, true);
			this.cboProvider.BackColor = System.Drawing.SystemColors.Window;
			this.cboProvider.Cursor = System.Windows.Forms.Cursors.Default;
			this.errorProvider.SetFieldType(this.cboProvider, OPUS.UI.General.FieldType.Mandator);
			this.cboProvider.ForeColor = System.Drawing.SystemColors.WindowText;
			this.cboProvider.IntegralHeight = false;
			this.cboProvider.Location = new System.Drawing.Point(5, 69);
			this.errorProvider.SetMaxSize(this.cboProvider, 0);
			this.errorProvider.SetMinSize(this.cboProvider, 0);
			this.cboProvider.Name = "cboProvider";
			this.cboProvider.RightToLeft = System.Windows.Forms.RightToLeft.No;
			this.cboProvider.Size = new System.Drawing.Size(209, 21);
			this.cboProvider.TabIndex = 17;
			// 
			// cboProviderTo
			// 
			this.errorProvider.SetAllowEmpty(this.cboProviderTo, true);
			this.cboProviderTo.BackColor = System.Drawing.SystemColors.Window;
			this.cboProviderTo.Cursor = System.Windows.Forms.Cursors.Default;
			this.errorProvider.SetFieldType(this.cboProviderTo, OPUS.UI.General.FieldType.Mandator);
			this.cboProviderTo.ForeColor = System.Drawing.SystemColors.WindowText;
			this.cboProviderTo.IntegralHeight = false;
			this.cboProviderTo.Location = new System.Drawing.Point(5, 21);
			this.errorProvider.SetMaxSize(this.cboProviderTo, 0);
			this.errorProvider.SetMinSize(this.cboProviderTo, 0);
			this.cboProviderTo.Name = "cboProviderTo";
			this.cboProviderTo.RightToLeft = System.Windows.Forms.RightToLeft.No;
			this.cboProviderTo.Size = new System.Drawing.Size(252, 21);
			this.cboProviderTo.TabIndex = 15;
			// 
			// cmdChange
			// 
			this.cmdChange.BackColor = System.Drawing.Color.Transparent;
			this.cmdChange.Cursor = System.Windows.Forms.Cursors.Default;
			this.cmdChange.DockingControl = null;
			this.cmdChange.ForeColor = System.Drawing.SystemColors.ControlText;
			this.cmdChange.Location = new System.Drawing.Point(63, 333);
			this.cmdChange.Name = "cmdChange";
			this.cmdChange.RightToLeft = System.Windows.Forms.RightToLeft.No;
			this.cmdChange.Size = new System.Drawing.Size(107, 25);
			this.cmdChange.TabIndex = 13;
			this.cmdChange.Text = "&Assign new no.";
			this.cmdChange.UseVisualStyleBackColor = false;
			this.cmdChange.Click += new System.EventHandler(this.cmdChange_Click);
			// 
			// cmdClose
			// 
			this.cmdClose.BackColor = System.Drawing.Color.Transparent;
			this.cmdClose.Cursor = System.Windows.Forms.Cursors.Default;
			this.cmdClose.DockingControl = null;
			this.cmdClose.ForeColor = System.Drawing.SystemColors.ControlText;
			this.cmdClose.Location = new System.Drawing.Point(176, 333);
			this.cmdClose.Name = "cmdClose";
			this.cmdClose.RightToLeft = System.Windows.Forms.RightToLeft.No;
			this.cmdClose.Size = new System.Drawing.Size(81, 25);
			this.cmdClose.TabIndex = 12;
			this.cmdClose.Text = "&Close";
			this.cmdClose.UseVisualStyleBackColor = false;
			this.cmdClose.Click += new System.EventHandler(this.cmdClose_Click);
			// 
			// lblCustomer
			// 
			this.lblCustomer.Cursor = System.Windows.Forms.Cursors.Default;
			this.lblCustomer.ForeColor = System.Drawing.SystemColors.ControlText;
			this.lblCustomer.Location = new System.Drawing.Point(5, 101);
			this.lblCustomer.Name = "lblCustomer";
			this.lblCustomer.RightToLeft = System.Windows.Forms.RightToLeft.No;
			this.lblCustomer.Size = new System.Drawing.Size(252, 17);
			this.lblCustomer.TabIndex = 19;
			this.lblCustomer.Text = "Select the patients that will get new numbers";
			// 
			// lblProviderTo
			// 
			this.lblProviderTo.Cursor = System.Windows.Forms.Cursors.Default;
			this.lblProviderTo.ForeColor = System.Drawing.SystemColors.ControlText;
			this.lblProviderTo.Location = new System.Drawing.Point(5, 53);
			this.lblProviderTo.Name = "lblProviderTo";
			this.lblProviderTo.RightToLeft = System.Windows.Forms.RightToLeft.No;
			this.lblProviderTo.Size = new System.Drawing.Size(252, 17);
			this.lblProviderTo.TabIndex = 16;
			this.lblProviderTo.Text = "Select provider from whom the patients will be selected";
			// 
			// lblProvider
			// 
			this.lblProvider.Cursor = System.Windows.Forms.Cursors.Default;
			this.lblProvider.ForeColor = System.Drawing.SystemColors.ControlText;
			this.lblProvider.Location = new System.Drawing.Point(5, 5);
			this.lblProvider.Name = "lblProvider";
			this.lblProvider.RightToLeft = System.Windows.Forms.RightToLeft.No;
			this.lblProvider.Size = new System.Drawing.Size(252, 17);
			this.lblProvider.TabIndex = 14;
			this.lblProvider.Text = "Select provider to whom patients will be assigned";
			// 
			// frmChangeCustomerNo
			// 
			this.AutoScaleDimensions = new System.Drawing.SizeF(6f, 13f);
			this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
			this.ClientSize = new System.Drawing.Size(269, 387);
			this.Controls.Add(this.progressBar);
			this.Controls.Add(this.cmdRead);
			this.Controls.Add(this.chkDoNotChange);
			this.Controls.Add(this.lstCustomer);
			this.Controls.Add(this.cboProvider);
			this.Controls.Add(this.cboProviderTo);
			this.Controls.Add(this.cmdChange);
			this.Controls.Add(this.cmdClose);
			this.Controls.Add(this.lblCustomer);
			this.Controls.Add(this.lblProviderTo);
			this.Controls.Add(this.lblProvider);
			this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle;
			this.MaximizeBox = false;
			this.MinimizeBox = false;
			this.Name = "frmChangeCustomerNo";
			this.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen;
			this.Text = "Assign new patientnumber";
			this.Load += new System.EventHandler(this.frmChangeCustomerNo_Load);
			((System.ComponentModel.ISupportInitialize)base.errorProvider).EndInit();
			this.ResumeLayout(false);

		}
	}
}
