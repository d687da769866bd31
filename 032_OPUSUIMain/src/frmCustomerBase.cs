/*
 * A customer form built on the main actor form, adding a header with a limited-access check box, a
 * read-only number box and an employee drop-down, plus a hidden invoice reference button. Captions
 * come from resources after the designer builds the controls. The employee, check box and load
 * events are re-raised as public events for outside code to handle.
 */
using System;
using System.Diagnostics;
using System.Windows.Forms;
using OPUS.UI.General;

namespace OPUS.UI.Main
{
	public class frmCustomerBase : OPUS.UI.Main.frmMainActor
	{
		
		#region windows defined event
		/// <summary>
		/// Each of these events receives the sender and arguments of the control event it
		/// re-raises.
		/// </summary>
		public event System.EventHandler Employee_SelectedIndexChanged;
		public event System.EventHandler Protected_Click;
		public event System.EventHandler CustomerBase_Load;
		
		#endregion
		public frmCustomerBase()
		{
			//This call is required by the Windows Form Designer.
			InitializeComponent();
			// Must follow InitializeComponent, since it writes captions onto controls created
			// there.
			Translate();
		}

		#region Code added to support the windows designer
		internal OPUS.UI.General.OpusGroupBox grpVip;
		internal OPUS.UI.General.OpusCheckBox chkProtected;
		internal OPUS.UI.General.OpusGroupBox fraFirmBaseNo;
		internal OPUS.UI.General.OpusTextBox txtFirmBaseNo;
		internal OPUS.UI.General.OpusGroupBox fraEmployee;
		internal OPUS.UI.General.OpusComboBox cboEmployee;
		public OPUS.UI.General.OpusButton cmdInvoicingRefNo;

		//NOTE: The following procedure is required by the Windows Form Designer
		//It can be modified using the Windows Form Designer.  
		//Do not modify it using the code editor.
		[System.Diagnostics.DebuggerStepThrough()]private void InitializeComponent()
		{
            this.grpVip = new OPUS.UI.General.OpusGroupBox();
            this.chkProtected = new OPUS.UI.General.OpusCheckBox();
            this.fraFirmBaseNo = new OPUS.UI.General.OpusGroupBox();
            this.txtFirmBaseNo = new OPUS.UI.General.OpusTextBox();
            this.fraEmployee = new OPUS.UI.General.OpusGroupBox();
            this.cboEmployee = new OPUS.UI.General.OpusComboBox();
            this.cmdInvoicingRefNo = new OPUS.UI.General.OpusButton();
            this.panel1.SuspendLayout();
            this.opusGroupBox1.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.opusPictureBox1)).BeginInit();
            this.opusGroupBox5.SuspendLayout();
            this.panelOther.SuspendLayout();
            this.grpAddress.SuspendLayout();
            this.grbHeader.SuspendLayout();
            this.grbPicture.SuspendLayout();
            this.fraDetails.SuspendLayout();
            this.grbStatus.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).BeginInit();
            this.grpVip.SuspendLayout();
            this.fraFirmBaseNo.SuspendLayout();
            this.fraEmployee.SuspendLayout();
            this.SuspendLayout();
            // 
            // Frame3
            // 
            this.Frame3.Location = new System.Drawing.Point(892, 8);
            this.Frame3.TabIndex = 0;
            // 
            // txtNotes
            // 
            this.errorProvider.SetAllowEmpty(this.txtNotes, true);
            this.errorProvider.SetFieldType(this.txtNotes, OPUS.UI.General.FieldType.String);
            this.errorProvider.SetMaxSize(this.txtNotes, 0);
            this.errorProvider.SetMinSize(this.txtNotes, 0);
            this.txtNotes.Size = new System.Drawing.Size(223, 61);
            this.txtNotes.TabIndex = 17;
            // 
            // txtFirstName
            // 
            this.errorProvider.SetAllowEmpty(this.txtFirstName, true);
            this.errorProvider.SetFieldType(this.txtFirstName, OPUS.UI.General.FieldType.String);
            this.errorProvider.SetMaxSize(this.txtFirstName, 0);
            this.errorProvider.SetMinSize(this.txtFirstName, 0);
            // 
            // txtLastName
            // 
            this.errorProvider.SetAllowEmpty(this.txtLastName, true);
            this.errorProvider.SetFieldType(this.txtLastName, OPUS.UI.General.FieldType.String);
            this.errorProvider.SetMaxSize(this.txtLastName, 0);
            this.errorProvider.SetMinSize(this.txtLastName, 0);
            // 
            // cboSex
            // 
            this.errorProvider.SetAllowEmpty(this.cboSex, true);
            this.errorProvider.SetFieldType(this.cboSex, OPUS.UI.General.FieldType.String);
            this.cboSex.Location = new System.Drawing.Point(111, 154);
            this.errorProvider.SetMaxSize(this.cboSex, 0);
            this.errorProvider.SetMinSize(this.cboSex, 0);
            // 
            // lblMainActoralNo
            // 
            this.lblMainActoralNo.Location = new System.Drawing.Point(201, 133);
            // 
            // panel1
            // 
            this.panel1.Location = new System.Drawing.Point(6, 68);
            // 
            // buttonPanel1
            // 
            this.buttonPanel1.Location = new System.Drawing.Point(429, 569);
            this.buttonPanel1.Size = new System.Drawing.Size(595, 31);
            // 
            // opusGroupBox1
            // 
            this.opusGroupBox1.Size = new System.Drawing.Size(229, 80);
            // 
            // cmdChangePicture
            // 
            this.cmdChangePicture.TabIndex = 0;
            this.cmdChangePicture.TabStop = false;
            // 
            // txtPostalCode
            // 
            this.txtPostalCode.TabIndex = 15;
            this.txtPostalCode.KeyPress += new System.Windows.Forms.KeyPressEventHandler(this.txtPostalCode_KeyPress);
            // 
            // txtAddress1
            // 
            this.errorProvider.SetAllowEmpty(this.txtAddress1, true);
            this.errorProvider.SetFieldType(this.txtAddress1, OPUS.UI.General.FieldType.String);
            this.errorProvider.SetMaxSize(this.txtAddress1, 0);
            this.errorProvider.SetMinSize(this.txtAddress1, 0);
            this.txtAddress1.TabIndex = 14;
            // 
            // txtInitials
            // 
            this.errorProvider.SetAllowEmpty(this.txtInitials, true);
            this.errorProvider.SetFieldType(this.txtInitials, OPUS.UI.General.FieldType.String);
            this.errorProvider.SetMaxSize(this.txtInitials, 0);
            this.errorProvider.SetMinSize(this.txtInitials, 0);
            // 
            // txtTitle
            // 
            this.errorProvider.SetAllowEmpty(this.txtTitle, true);
            this.errorProvider.SetFieldType(this.txtTitle, OPUS.UI.General.FieldType.String);
            this.errorProvider.SetMaxSize(this.txtTitle, 0);
            this.errorProvider.SetMinSize(this.txtTitle, 0);
            // 
            // Frame4
            // 
            this.Frame4.Location = new System.Drawing.Point(761, 8);
            this.Frame4.TabIndex = 0;
            // 
            // txtCompanyName
            // 
            this.errorProvider.SetAllowEmpty(this.txtCompanyName, true);
            this.errorProvider.SetFieldType(this.txtCompanyName, OPUS.UI.General.FieldType.String);
            this.errorProvider.SetMaxSize(this.txtCompanyName, 0);
            this.errorProvider.SetMinSize(this.txtCompanyName, 0);
            // 
            // txtOrgNo
            // 
            this.errorProvider.SetAllowEmpty(this.txtOrgNo, true);
            this.errorProvider.SetFieldType(this.txtOrgNo, OPUS.UI.General.FieldType.String);
            this.errorProvider.SetMaxSize(this.txtOrgNo, 0);
            this.errorProvider.SetMinSize(this.txtOrgNo, 0);
            // 
            // cmdRemovePicture
            // 
            this.cmdRemovePicture.TabIndex = 0;
            this.cmdRemovePicture.TabStop = false;
            // 
            // grbHeader
            // 
            this.grbHeader.Controls.Add(this.grpVip);
            this.grbHeader.Controls.Add(this.fraFirmBaseNo);
            this.grbHeader.Controls.Add(this.fraEmployee);
            this.grbHeader.Controls.SetChildIndex(this.fraEmployee, 0);
            this.grbHeader.Controls.SetChildIndex(this.fraFirmBaseNo, 0);
            this.grbHeader.Controls.SetChildIndex(this.grpVip, 0);
            this.grbHeader.Controls.SetChildIndex(this.Frame4, 0);
            this.grbHeader.Controls.SetChildIndex(this.Frame3, 0);
            // 
            // txtAccountNumber
            // 
            this.errorProvider.SetAllowEmpty(this.txtAccountNumber, true);
            this.errorProvider.SetFieldType(this.txtAccountNumber, OPUS.UI.General.FieldType.String);
            this.errorProvider.SetMaxSize(this.txtAccountNumber, 0);
            this.errorProvider.SetMinSize(this.txtAccountNumber, 0);
            this.txtAccountNumber.TabIndex = 10;
            // 
            // opusSSN
            // 
            this.opusSSN.Location = new System.Drawing.Point(270, 129);
            // 
            // txtAge
            // 
            this.errorProvider.SetAllowEmpty(this.txtAge, true);
            this.errorProvider.SetFieldType(this.txtAge, OPUS.UI.General.FieldType.String);
            this.errorProvider.SetMaxSize(this.txtAge, 0);
            this.errorProvider.SetMinSize(this.txtAge, 0);
            // 
            // fraDetails
            // 
            this.fraDetails.Controls.Add(this.cmdInvoicingRefNo);
            this.fraDetails.Controls.SetChildIndex(this.txtEmailPRIVILIX, 0);
            this.fraDetails.Controls.SetChildIndex(this.optPlus, 0);
            this.fraDetails.Controls.SetChildIndex(this.txtEmail, 0);
            this.fraDetails.Controls.SetChildIndex(this.txtAccountNumber, 0);
            this.fraDetails.Controls.SetChildIndex(this._lblContact_5, 0);
            this.fraDetails.Controls.SetChildIndex(this.optBank, 0);
            this.fraDetails.Controls.SetChildIndex(this.opusLabel7, 0);
            this.fraDetails.Controls.SetChildIndex(this.lblAccount, 0);
            this.fraDetails.Controls.SetChildIndex(this.txtWorkplace, 0);
            this.fraDetails.Controls.SetChildIndex(this.opusPhone1, 0);
            this.fraDetails.Controls.SetChildIndex(this.cmdInvoicingRefNo, 0);
            // 
            // txtEmail
            // 
            this.errorProvider.SetAllowEmpty(this.txtEmail, true);
            this.errorProvider.SetFieldType(this.txtEmail, OPUS.UI.General.FieldType.String);
            this.errorProvider.SetMaxSize(this.txtEmail, 0);
            this.errorProvider.SetMinSize(this.txtEmail, 0);
            this.txtEmail.TabIndex = 12;
            // 
            // opusPhone1
            // 
            this.opusPhone1.ShowHomeTel = true;
            this.opusPhone1.TabIndex = 11;
            // 
            // txtWorkplace
            // 
            this.errorProvider.SetAllowEmpty(this.txtWorkplace, true);
            this.errorProvider.SetFieldType(this.txtWorkplace, OPUS.UI.General.FieldType.String);
            this.errorProvider.SetMaxSize(this.txtWorkplace, 0);
            this.errorProvider.SetMinSize(this.txtWorkplace, 0);
            this.txtWorkplace.TabIndex = 13;
            // 
            // txtCity
            // 
            this.errorProvider.SetAllowEmpty(this.txtCity, true);
            this.errorProvider.SetFieldType(this.txtCity, OPUS.UI.General.FieldType.String);
            this.errorProvider.SetMaxSize(this.txtCity, 0);
            this.errorProvider.SetMinSize(this.txtCity, 0);
            this.txtCity.TabIndex = 16;
            // 
            // grbStatus
            // 
            this.grbStatus.TabIndex = 18;
            // 
            // chkActive
            // 
            this.chkActive.TabIndex = 19;
            // 
            // txtAddress2
            // 
            this.errorProvider.SetAllowEmpty(this.txtAddress2, true);
            this.errorProvider.SetFieldType(this.txtAddress2, OPUS.UI.General.FieldType.String);
            this.errorProvider.SetMaxSize(this.txtAddress2, 0);
            this.errorProvider.SetMinSize(this.txtAddress2, 0);
            // 
            // txtMunicipalityCode
            // 
            this.errorProvider.SetAllowEmpty(this.txtMunicipalityCode, true);
            this.errorProvider.SetFieldType(this.txtMunicipalityCode, OPUS.UI.General.FieldType.String);
            this.errorProvider.SetMaxSize(this.txtMunicipalityCode, 0);
            this.errorProvider.SetMinSize(this.txtMunicipalityCode, 0);
            // 
            // txtMunicipality
            // 
            this.errorProvider.SetAllowEmpty(this.txtMunicipality, true);
            this.errorProvider.SetFieldType(this.txtMunicipality, OPUS.UI.General.FieldType.String);
            this.errorProvider.SetMaxSize(this.txtMunicipality, 0);
            this.errorProvider.SetMinSize(this.txtMunicipality, 0);
            // 
            // txtEmailPRIVILIX
            // 
            this.errorProvider.SetAllowEmpty(this.txtEmailPRIVILIX, true);
            this.errorProvider.SetFieldType(this.txtEmailPRIVILIX, OPUS.UI.General.FieldType.String);
            this.errorProvider.SetMaxSize(this.txtEmailPRIVILIX, 0);
            this.errorProvider.SetMinSize(this.txtEmailPRIVILIX, 0);
            // 
            // cboMunicipalityCode
            // 
            this.errorProvider.SetAllowEmpty(this.cboMunicipalityCode, true);
            this.errorProvider.SetFieldType(this.cboMunicipalityCode, OPUS.UI.General.FieldType.String);
            this.errorProvider.SetMaxSize(this.cboMunicipalityCode, 0);
            this.errorProvider.SetMinSize(this.cboMunicipalityCode, 0);
            // 
            // grpVip
            // 
            this.grpVip.Controls.Add(this.chkProtected);
            this.grpVip.ForeColor = System.Drawing.Color.Red;
            this.grpVip.Location = new System.Drawing.Point(7, 8);
            this.grpVip.Name = "grpVip";
            this.grpVip.Size = new System.Drawing.Size(132, 44);
            this.grpVip.TabIndex = 0;
            this.grpVip.TabStop = false;
            this.grpVip.Text = "Vip";
            // 
            // chkProtected
            // 
            this.chkProtected.DockingControl = null;
            this.chkProtected.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.chkProtected.Location = new System.Drawing.Point(13, 13);
            this.chkProtected.Name = "chkProtected";
            this.chkProtected.Size = new System.Drawing.Size(114, 28);
            this.chkProtected.TabIndex = 0;
            this.chkProtected.Text = "Limited access";
            this.chkProtected.Click += new System.EventHandler(this.chkProtected_Click);
            // 
            // fraFirmBaseNo
            // 
            this.fraFirmBaseNo.Controls.Add(this.txtFirmBaseNo);
            this.fraFirmBaseNo.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold);
            this.fraFirmBaseNo.Location = new System.Drawing.Point(144, 9);
            this.fraFirmBaseNo.Name = "fraFirmBaseNo";
            this.fraFirmBaseNo.Size = new System.Drawing.Size(84, 43);
            this.fraFirmBaseNo.TabIndex = 0;
            this.fraFirmBaseNo.TabStop = false;
            this.fraFirmBaseNo.Text = "No.";
            // 
            // txtFirmBaseNo
            // 
            this.txtFirmBaseNo.AcceptsReturn = true;
            this.errorProvider.SetAllowEmpty(this.txtFirmBaseNo, true);
            this.txtFirmBaseNo.BackColor = System.Drawing.SystemColors.Window;
            this.txtFirmBaseNo.Cursor = System.Windows.Forms.Cursors.IBeam;
            this.errorProvider.SetFieldType(this.txtFirmBaseNo, OPUS.UI.General.FieldType.String);
            this.txtFirmBaseNo.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.txtFirmBaseNo.ForeColor = System.Drawing.SystemColors.WindowText;
            this.txtFirmBaseNo.Location = new System.Drawing.Point(5, 17);
            this.txtFirmBaseNo.MaxLength = 0;
            this.errorProvider.SetMaxSize(this.txtFirmBaseNo, 0);
            this.errorProvider.SetMinSize(this.txtFirmBaseNo, 0);
            this.txtFirmBaseNo.Name = "txtFirmBaseNo";
            this.txtFirmBaseNo.ReadOnly = true;
            this.txtFirmBaseNo.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.txtFirmBaseNo.Size = new System.Drawing.Size(71, 20);
            this.txtFirmBaseNo.TabIndex = 0;
            // 
            // fraEmployee
            // 
            this.fraEmployee.Controls.Add(this.cboEmployee);
            this.fraEmployee.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold);
            this.fraEmployee.ImeMode = System.Windows.Forms.ImeMode.On;
            this.fraEmployee.Location = new System.Drawing.Point(509, 8);
            this.fraEmployee.Name = "fraEmployee";
            this.fraEmployee.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.fraEmployee.Size = new System.Drawing.Size(246, 43);
            this.fraEmployee.TabIndex = 0;
            this.fraEmployee.TabStop = false;
            this.fraEmployee.Text = "Employee";
            // 
            // cboEmployee
            // 
            this.errorProvider.SetAllowEmpty(this.cboEmployee, true);
            this.cboEmployee.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.errorProvider.SetFieldType(this.cboEmployee, OPUS.UI.General.FieldType.String);
            this.cboEmployee.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.cboEmployee.IntegralHeight = false;
            this.cboEmployee.ItemHeight = 13;
            this.cboEmployee.Location = new System.Drawing.Point(6, 16);
            this.errorProvider.SetMaxSize(this.cboEmployee, 0);
            this.errorProvider.SetMinSize(this.cboEmployee, 0);
            this.cboEmployee.Name = "cboEmployee";
            this.cboEmployee.Size = new System.Drawing.Size(237, 21);
            this.cboEmployee.TabIndex = 0;
            this.cboEmployee.SelectedIndexChanged += new System.EventHandler(this.cboEmployee_SelectedIndexChanged);
            // 
            // cmdInvoicingRefNo
            // 
            this.cmdInvoicingRefNo.DockingControl = null;
            this.cmdInvoicingRefNo.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.cmdInvoicingRefNo.Location = new System.Drawing.Point(285, 90);
            this.cmdInvoicingRefNo.Name = "cmdInvoicingRefNo";
            this.cmdInvoicingRefNo.Size = new System.Drawing.Size(109, 20);
            this.cmdInvoicingRefNo.TabIndex = 213;
            this.cmdInvoicingRefNo.Text = "Invoice ref number";
            this.cmdInvoicingRefNo.UseVisualStyleBackColor = true;
            this.cmdInvoicingRefNo.Visible = false;
            // 
            // frmCustomerBase
            // 
            this.AutoScaleBaseSize = new System.Drawing.Size(5, 13);
            this.ClientSize = new System.Drawing.Size(1030, 608);
            this.Name = "frmCustomerBase";
            this.Text = "Customer";
            this.Load += new System.EventHandler(this.frmCustomerBase_Load);
            this.Click += new System.EventHandler(this.chkProtected_Click);
            this.panel1.ResumeLayout(false);
            this.opusGroupBox1.ResumeLayout(false);
            this.opusGroupBox1.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.opusPictureBox1)).EndInit();
            this.opusGroupBox5.ResumeLayout(false);
            this.opusGroupBox5.PerformLayout();
            this.panelOther.ResumeLayout(false);
            this.grpAddress.ResumeLayout(false);
            this.grpAddress.PerformLayout();
            this.grbHeader.ResumeLayout(false);
            this.grbPicture.ResumeLayout(false);
            this.fraDetails.ResumeLayout(false);
            this.fraDetails.PerformLayout();
            this.grbStatus.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).EndInit();
            this.grpVip.ResumeLayout(false);
            this.fraFirmBaseNo.ResumeLayout(false);
            this.fraFirmBaseNo.PerformLayout();
            this.fraEmployee.ResumeLayout(false);
            this.ResumeLayout(false);

        }
		#endregion

		#region Methods
		
		private void Translate()
		{
            // A missing resource is only traced, so construction still finishes with the designer
            // captions.
            try 
            {
                fraFirmBaseNo.Text = OPUS.UI.General.Properties.Resources.ResText_ShortNumber; 
                chkProtected.Text = Properties.Resources.frmPatientBase_chkProtected_Text; 
                fraEmployee.Text = Properties.Resources.frmPatientBase_Frame2_Text; 

                cmdInvoicingRefNo.Text = Properties.Resources.frmCustomerBase_cmdInvoicingRefNo_Text;
                lblBuyersReference.Text = Properties.Resources.frmCustomerBase_lblBuyersReference + ":";
            }
            catch (Exception exc)
            {
                Trace.WriteLine("Exception: " + exc.Message);
            }
        }

		#endregion

		#region control events

		private void cboEmployee_SelectedIndexChanged(object sender, System.EventArgs e)
		{
			try
			{
				Employee_SelectedIndexChanged(sender, e);
			} 
			catch (Exception ex)
			{
				HandleError(ex);
			}
		}
		
		private void chkProtected_Click(object sender, System.EventArgs e)
		{
			try
			{
				// The form's own Click is wired to this handler too, so this check forwards only
				// clicks on the check box.
				if (sender == chkProtected)
				{
					Protected_Click(sender, e);
				}
			} 
			catch (Exception ex)
			{
				HandleError(ex);
			}
		}

        internal virtual void txtPostalCode_KeyPress(object sender, KeyPressEventArgs e)
        {
            MaskedTextBox txt = sender as MaskedTextBox;
            if (txt != null)
            {
                // Backspace (char 8) always passes; any other key is dropped once the text reaches
                // 9 characters, e.g. typing a digit at length 9 is blocked.
                if (e.KeyChar == 8 || txt.Text.Length < 9)
                {
                    e.Handled = false;
                }
                else
                {
                    e.Handled = true;
                }
            }
        }
		
		private void frmCustomerBase_Load(System.Object sender, System.EventArgs e)
		{
			try
			{
				// Raised only when something has subscribed.
				if (CustomerBase_Load != null)
				{
					CustomerBase_Load(sender, e);
				}
			} 
			catch (Exception ex)
			{
				HandleError(ex);
			}
		}
		#endregion
    }
}
