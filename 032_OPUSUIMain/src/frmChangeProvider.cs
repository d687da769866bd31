/*
 * Reassigns records from one business-and-employee pair to another, with the kind of record chosen
 * by the change type passed to the constructor. A non-empty id hides the old employee label and
 * the old business and employee combos, and shows the caller's label in their place. Load
 * translates the texts and fills both business combos, and each business selection refills its
 * employee combo. OK validates the selections, asks for confirmation, calls the matching web
 * service, reports the outcome and closes.
 */
using System;
using System.Data;
using System.Drawing;
using System.Windows.Forms;
using OPUS.UI.General;
using OPUS.Global;


namespace OPUS.UI.Main
{
	
	
	public class frmChangeProvider
		: frmBase
	{
        /// <summary>
        /// Chooses the service call in cmdOK_Click. Both the switch there and Translate compare for
        /// exact equality, so Registered is the zero default and a combined flag value matches no
        /// case: after validation, OK then does nothing.
        /// </summary>
        [Flags, Serializable]
        public enum eChangeProviderType
        {
            Registered = 0,
            Recall = 1,
            WaitingList = 2,
            MovePlannedRows = 4
        }
        private eChangeProviderType _changeType;

		private System.ComponentModel.IContainer components;

		public OpusComboBox cboOldBus;
		protected internal OpusLabel lblOldBus;
		protected internal OpusLabel lblNewBus;
		public OpusComboBox cboNewBus;
		protected internal OpusButton cmdOK;
		protected internal OpusButton cmdClose;
		public OpusComboBox cboOldEmp;
		public OpusComboBox cboNewEmp;
		protected internal OpusLabel lblOldEmp;
		protected internal OpusLabel lblNewEmp;

		/// <summary>
		/// When empty, both the old business and the old employee must be picked on screen. When
		/// set, Load switches to the label layout, and the value goes to the registered and recall
		/// service calls.
		/// </summary>
		private string _id = "";
		/// <summary>
		/// Takes the place of the old business label text when an id is given. The Recall and
		/// WaitingList prompts begin with this label text.
		/// </summary>
		private string _label = "";


		public frmChangeProvider(string id, string label, eChangeProviderType changeType)
		{
			this._id     = id;
			this._label  = label;
			this._changeType = changeType;

			InitializeComponent();
		}

		private void frmChangeProvider_Load(object sender, System.EventArgs e)
		{
            this.Translate();
			// The label grows to 30 pixels from its designer top of 9, ending at 39, so the combo
			// moves from 27 down to 47 to stay clear of it.
			if (_id.Length != 0)
			{
				this.lblOldBus.Height = 30;
				this.cboOldBus.Top    = 47;
				this.lblOldBus.Text   = this._label;
				this.lblOldEmp.Visible = false;
                this.cboOldBus.Visible = false;
                this.cboOldEmp.Visible = false;
			}

            // The old business list gets true as its first flag and the new list false, matching
            // the split in the two employee loads below.
            OPUS.UI.General.LoadComboBox.LoadCboBusiness(ref this.cboOldBus, true, false, true);
            OPUS.UI.General.LoadComboBox.LoadCboBusiness(ref this.cboNewBus, false, false, true);
        }

        public override void Translate()
        {
            this.lblOldBus.Text = global::OPUS.UI.Main.Properties.Resources.frmChangeProvider_lblOldBus_Text;
            this.lblNewBus.Text = global::OPUS.UI.Main.Properties.Resources.frmChangeProvider_lblNewBus_Text;
            this.lblOldEmp.Text = global::OPUS.UI.Main.Properties.Resources.frmChangeProvider_lblOldEmp_Text;
            this.lblNewEmp.Text = global::OPUS.UI.Main.Properties.Resources.frmChangeProvider_lblNewEmp_Text;
            this.cmdOK.Text = global::OPUS.UI.General.Properties.Resources.cmdOK_Text;
            this.cmdClose.Text = global::OPUS.UI.General.Properties.Resources.cmdClose_Text;

            // Only an exact MovePlannedRows value gets the alternate title; every other value uses
            // the general one.
            if (this._changeType == eChangeProviderType.MovePlannedRows)
            {
                this.Text = global::OPUS.UI.Main.Properties.Resources.frmChangeProvider_lblMovePlannedRows;
            }
            else
            {
                this.Text = global::OPUS.UI.Main.Properties.Resources.frmChangeProvider_Text_Text;
            }
        }

		private void cmdClose_Click(object sender, System.EventArgs e)
		{
			Close();
			// Cancel tells the caller that no service call was made.
			DialogResult = DialogResult.Cancel;
		}

		private void cmdOK_Click(object sender, System.EventArgs e)
		{
			// The error text treats -2 as "nothing chosen". The new pair is required in every
			// mode.
			if ((int)cboNewBus.SelectedValue == -2 || (int)cboNewEmp.SelectedValue == -2)
			{
				UserMessage.ShowError("Du måste välja nytt företag och behandlare");
				return;
			}
			else if (_id.Length == 0)
			{
				// The old pair is checked only when no id was given. With an id, the hidden old
				// combos are not validated, but their values are still passed to the service calls
				// below.
				if ((int)cboOldBus.SelectedValue  == -2 ||
					(int)cboOldEmp.SelectedValue == -2)
				{
					UserMessage.ShowError("Du måste välja tidigare företag och behandlare");
					return;
				}
			}

			switch (this._changeType)
			{
				case eChangeProviderType.Registered:
					// Declining the confirmation leaves the dialog open with no change, so the
					// user can adjust the selections and press OK again.
					if (UserMessage.ShowWarningQuestion(string.Format(Properties.Resources.frmChangeProvider_msgMoveProvider_Text, cboOldBus.Text + ", " + cboOldEmp.Text, cboNewBus.Text + ", " + cboNewEmp.Text) + "\n\n" + Properties.Resources.frmChangeProvider_msgPermanent_Text + " " + this.GetString("ResText_MsgContinue", "Do you want to continue?")) == DialogResult.Yes)
					{
						// The boolean result maps to Yes on success and No on failure, and the
						// caller reads it after Close.
						if (OpusGlobal.Instance().MainWebService.UpdateRegisteredProvider(this._id, (int) cboOldBus.SelectedValue, (int) cboOldEmp.SelectedValue, (int) cboNewBus.SelectedValue, (int) cboNewEmp.SelectedValue))
                            this.DialogResult = DialogResult.Yes;
						else
                            this.DialogResult = DialogResult.No;
                        this.Close();
					}
					break;

				case eChangeProviderType.Recall:
					if (UserMessage.ShowWarningQuestion(this.lblOldBus.Text + "\n" + string.Format(OPUS.UI.Main.Properties.Resources.frmChangeProvider_msgMoveRecallProvider_Text, cboNewBus.Text + ", " + cboNewEmp.Text) + "\n\n" + OPUS.UI.Main.Properties.Resources.frmChangeProvider_msgPermanent_Text + " " + this.GetString("ResText_MsgContinue", "Do you want to continue?")) == DialogResult.Yes)
					{
						int movedCount = OpusGlobal.Instance().SchedulerWebService.UpdateRecallProvider(this._id, (int) cboOldBus.SelectedValue, (int) cboOldEmp.SelectedValue, (int) cboNewBus.SelectedValue, (int) cboNewEmp.SelectedValue);
						// For example, 3 moved rows show the success text, a new line, then "3"
						// followed by the moved-count suffix, and the result is Yes. A count of 0
						// or less shows the failure text and gives No.
						if (movedCount > 0)
						{
							MessageBox.Show(Properties.Resources.frmChangeProvider_Information_Success + Environment.NewLine 
								+ movedCount.ToString() + OPUS.UI.Main.Properties.Resources.frmChangeProvider_Information_MovedCount, 
								Application.ProductName, 
								MessageBoxButtons.OK, 
								MessageBoxIcon.Information);
                            this.DialogResult = DialogResult.Yes;
						}
						else
						{
							MessageBox.Show(Properties.Resources.frmChangeProvider_Information_Failure, 
								Application.ProductName, 
								MessageBoxButtons.OK, 
								MessageBoxIcon.Information);
                            this.DialogResult = DialogResult.No;
						}
                        this.Close();
					}
					break;

				case eChangeProviderType.WaitingList:
					if (UserMessage.ShowWarningQuestion(this.lblOldBus.Text + "\n" + string.Format(OPUS.UI.Main.Properties.Resources.frmChangeProvider_msgMoveWaitinglist_Text, cboNewBus.Text + ", " + cboNewEmp.Text) + "\n\n" + OPUS.UI.Main.Properties.Resources.frmChangeProvider_msgPermanent_Text + " " + this.GetString("ResText_MsgContinue", "Do you want to continue?")) == DialogResult.Yes)
					{
						// Unlike the recall call, no id is sent: the move is defined by the four
						// selected values alone.
						int movedCount = OpusGlobal.Instance().SchedulerWebService.MoveWaitingListProvider((int)cboOldBus.SelectedValue, (int)cboOldEmp.SelectedValue, (int)cboNewBus.SelectedValue, (int)cboNewEmp.SelectedValue);
						if (movedCount > 0)
						{
							MessageBox.Show(Properties.Resources.frmChangeProvider_Information_Success + Environment.NewLine
								+ movedCount.ToString() + OPUS.UI.Main.Properties.Resources.frmChangeProvider_Information_MovedCount_WaitingList,
								Application.ProductName, 
								MessageBoxButtons.OK, 
								MessageBoxIcon.Information);
                            this.DialogResult = DialogResult.Yes;
						}
						else
						{
							MessageBox.Show(OPUS.UI.Main.Properties.Resources.frmChangeProvider_Information_Failure_WaitingList,
								Application.ProductName, 
								MessageBoxButtons.OK, 
								MessageBoxIcon.Information);
                            this.DialogResult = DialogResult.No;
						}
                        this.Close();
					}
					break;

                case eChangeProviderType.MovePlannedRows:
                    // The format arguments run old employee, old business, new employee, new
                    // business, so the resource placeholders must follow that order.
                    if (UserMessage.ShowWarningQuestion(string.Format(OPUS.UI.Main.Properties.Resources.frmChangeProvider_msgMovePlannedRowsReview, new object[] { cboOldEmp.Text, cboOldBus.Text, cboNewEmp.Text, cboNewBus.Text }) + "\n\n" + OPUS.UI.Main.Properties.Resources.frmChangeProvider_msgPermanent_Text + "\n\n" + this.GetString("ResText_MsgContinue", "Do you want to continue?")) == DialogResult.Yes)
                    {
                        int result = OPUS.Global.OpusGlobal.Instance().DentalWebService.SpecialFunctionMovePlannedRows((int)cboOldBus.SelectedValue, (int)cboOldEmp.SelectedValue, (int)cboNewBus.SelectedValue, (int)cboNewEmp.SelectedValue);
                        if (result > 0)
                        {
                            OPUS.UI.General.UserMessage.ShowInformation(string.Format(OPUS.UI.Main.Properties.Resources.frmChangeProvider_msgMovePlannedRowsSuccess, result));
                        }
                        else
                        {
                            OPUS.UI.General.UserMessage.ShowInformation(OPUS.UI.Main.Properties.Resources.frmChangeProvider_msgMovePlannedRowsNothingMoved);
                        }
                        // This branch closes without setting DialogResult, so the caller cannot
                        // tell success from nothing moved through the Yes and No values used by
                        // the other branches.
                        this.Close();
                    }
                    break;
            }
		}

		private void cboOldBus_SelectedIndexChanged(object sender, System.EventArgs e)
		{
			// The old business value is clamped at 0, so a -2 selection loads the employee list
			// for 0 instead.
			OPUS.UI.General.LoadComboBox.LoadCboEmployee(ref this.cboOldEmp, Math.Max(0, (int) this.cboOldBus.SelectedValue), true, false, true, true);
		}

		private void cboNewBus_SelectedIndexChanged(object sender, System.EventArgs e)
		{
			// The new business value is passed unclamped, so a -2 selection reaches the employee
			// loader as -2.
			OPUS.UI.General.LoadComboBox.LoadCboEmployee(ref this.cboNewEmp, (int) this.cboNewBus.SelectedValue, false, false, true, false);
		}

        protected override void Dispose(bool disposing)
        {
            if (disposing && components != null)
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        /// <summary>
        /// Designer layout stacks four label and combo rows from y 9 to 153 above the buttons at
        /// 182. The errorProvider inherited from frmBase is wrapped in BeginInit and EndInit while
        /// every combo is registered as an empty-allowed key field.
        /// </summary>
        private void InitializeComponent()
        {
            this.cboOldBus = new OPUS.UI.General.OpusComboBox();
            this.lblOldBus = new OPUS.UI.General.OpusLabel();
            this.lblNewBus = new OPUS.UI.General.OpusLabel();
            this.cboNewBus = new OPUS.UI.General.OpusComboBox();
            this.cmdOK = new OPUS.UI.General.OpusButton();
            this.cmdClose = new OPUS.UI.General.OpusButton();
            this.cboOldEmp = new OPUS.UI.General.OpusComboBox();
            this.cboNewEmp = new OPUS.UI.General.OpusComboBox();
            this.lblOldEmp = new OPUS.UI.General.OpusLabel();
            this.lblNewEmp = new OPUS.UI.General.OpusLabel();
            this.errorProvider.BeginInit();
            this.SuspendLayout();
            // 
            // cboOldBus
            // 
            this.errorProvider.SetAllowEmpty(this.cboOldBus, true);
            this.cboOldBus.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.errorProvider.SetFieldType(this.cboOldBus, OPUS.UI.General.FieldType.KeyField);
            this.cboOldBus.IntegralHeight = false;
            this.cboOldBus.Location = new System.Drawing.Point(12, 27);
            this.errorProvider.SetMaxSize(this.cboOldBus, 0);
            this.errorProvider.SetMinSize(this.cboOldBus, 0);
            this.cboOldBus.Name = "cboOldBus";
            this.cboOldBus.Size = new System.Drawing.Size(312, 21);
            this.cboOldBus.TabIndex = 142;
            this.cboOldBus.SelectedIndexChanged += new System.EventHandler(this.cboOldBus_SelectedIndexChanged);
            // 
            // lblOldBus
            // 
            this.lblOldBus.BorderColor = System.Drawing.Color.Black;
            this.lblOldBus.BorderWidth = 1;
            this.lblOldBus.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.lblOldBus.Location = new System.Drawing.Point(12, 9);
            this.lblOldBus.Name = "lblOldBus";
            this.lblOldBus.Size = new System.Drawing.Size(300, 15);
            this.lblOldBus.TabIndex = 143;
            this.lblOldBus.Text = "Previous business";
            // 
            // lblNewBus
            // 
            this.lblNewBus.BorderColor = System.Drawing.Color.Black;
            this.lblNewBus.BorderWidth = 1;
            this.lblNewBus.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.lblNewBus.Location = new System.Drawing.Point(12, 93);
            this.lblNewBus.Name = "lblNewBus";
            this.lblNewBus.Size = new System.Drawing.Size(300, 15);
            this.lblNewBus.TabIndex = 145;
            this.lblNewBus.Text = "New business";
            // 
            // cboNewBus
            // 
            this.errorProvider.SetAllowEmpty(this.cboNewBus, true);
            this.cboNewBus.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.errorProvider.SetFieldType(this.cboNewBus, OPUS.UI.General.FieldType.KeyField);
            this.cboNewBus.IntegralHeight = false;
            this.cboNewBus.Location = new System.Drawing.Point(12, 111);
            this.errorProvider.SetMaxSize(this.cboNewBus, 0);
            this.errorProvider.SetMinSize(this.cboNewBus, 0);
            this.cboNewBus.Name = "cboNewBus";
            this.cboNewBus.Size = new System.Drawing.Size(312, 21);
            this.cboNewBus.TabIndex = 144;
            this.cboNewBus.SelectedIndexChanged += new System.EventHandler(this.cboNewBus_SelectedIndexChanged);
            // 
            // cmdOK
            // 
            this.cmdOK.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.cmdOK.BackColor = System.Drawing.Color.Transparent;
            this.cmdOK.DockingControl = null;
            this.cmdOK.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.cmdOK.Location = new System.Drawing.Point(166, 182);
            this.cmdOK.Name = "cmdOK";
            this.cmdOK.Size = new System.Drawing.Size(76, 24);
            this.cmdOK.TabIndex = 147;
            this.cmdOK.Text = "OK";
            this.cmdOK.UseVisualStyleBackColor = false;
            this.cmdOK.Click += new System.EventHandler(this.cmdOK_Click);
            // 
            // cmdClose
            // 
            this.cmdClose.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.cmdClose.BackColor = System.Drawing.Color.Transparent;
            this.cmdClose.DockingControl = null;
            this.cmdClose.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.cmdClose.Location = new System.Drawing.Point(248, 182);
            this.cmdClose.Name = "cmdClose";
            this.cmdClose.Size = new System.Drawing.Size(76, 24);
            this.cmdClose.TabIndex = 146;
            this.cmdClose.Text = "Close";
            this.cmdClose.UseVisualStyleBackColor = false;
            this.cmdClose.Click += new System.EventHandler(this.cmdClose_Click);
            // 
            // cboOldEmp
            // 
            this.errorProvider.SetAllowEmpty(this.cboOldEmp, true);
            this.cboOldEmp.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.errorProvider.SetFieldType(this.cboOldEmp, OPUS.UI.General.FieldType.KeyField);
            this.cboOldEmp.IntegralHeight = false;
            this.cboOldEmp.Location = new System.Drawing.Point(12, 69);
            this.errorProvider.SetMaxSize(this.cboOldEmp, 0);
            this.errorProvider.SetMinSize(this.cboOldEmp, 0);
            this.cboOldEmp.Name = "cboOldEmp";
            this.cboOldEmp.Size = new System.Drawing.Size(312, 21);
            this.cboOldEmp.TabIndex = 148;
            // 
            // cboNewEmp
            // 
            this.errorProvider.SetAllowEmpty(this.cboNewEmp, true);
            this.cboNewEmp.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.errorProvider.SetFieldType(this.cboNewEmp, OPUS.UI.General.FieldType.KeyField);
            this.cboNewEmp.IntegralHeight = false;
            this.cboNewEmp.Location = new System.Drawing.Point(12, 153);
            this.errorProvider.SetMaxSize(this.cboNewEmp, 0);
            this.errorProvider.SetMinSize(this.cboNewEmp, 0);
            this.cboNewEmp.Name = "cboNewEmp";
            this.cboNewEmp.Size = new System.Drawing.Size(312, 21);
            this.cboNewEmp.TabIndex = 149;
            // 
            // lblOldEmp
            // 
            this.lblOldEmp.BorderColor = System.Drawing.Color.Black;
            this.lblOldEmp.BorderWidth = 1;
            this.lblOldEmp.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.lblOldEmp.Location = new System.Drawing.Point(12, 51);
            this.lblOldEmp.Name = "lblOldEmp";
            this.lblOldEmp.Size = new System.Drawing.Size(300, 15);
            this.lblOldEmp.TabIndex = 150;
            this.lblOldEmp.Text = "Previous Employee";
            // 
            // lblNewEmp
            // 
            this.lblNewEmp.BorderColor = System.Drawing.Color.Black;
            this.lblNewEmp.BorderWidth = 1;
            this.lblNewEmp.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.lblNewEmp.Location = new System.Drawing.Point(12, 135);
            this.lblNewEmp.Name = "lblNewEmp";
            this.lblNewEmp.Size = new System.Drawing.Size(300, 15);
            this.lblNewEmp.TabIndex = 151;
            this.lblNewEmp.Text = "New employee";
            // 
            // frmChangeProvider
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(332, 218);
            this.Controls.Add(this.lblNewEmp);
            this.Controls.Add(this.lblOldEmp);
            this.Controls.Add(this.cboNewEmp);
            this.Controls.Add(this.cboOldEmp);
            this.Controls.Add(this.cmdOK);
            this.Controls.Add(this.cmdClose);
            this.Controls.Add(this.lblNewBus);
            this.Controls.Add(this.cboNewBus);
            this.Controls.Add(this.lblOldBus);
            this.Controls.Add(this.cboOldBus);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle;
            this.MaximizeBox = false;
            this.MinimizeBox = false;
            this.Name = "frmChangeProvider";
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
            this.Text = "Change provider";
            this.Load += new System.EventHandler(this.frmChangeProvider_Load);
            this.errorProvider.EndInit();
            this.ResumeLayout(false);
        }
	}
}
