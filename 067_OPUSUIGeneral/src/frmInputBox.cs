/*
 * Shows a small dialog that asks for one line of text. The constructor puts the default value in
 * both the box and Tag. OK copies the typed text into Tag and closes with OK, while Cancel or
 * Escape leaves Tag holding the default.
 */
using System;
using System.Windows.Forms;

namespace OPUS.UI.General
{
	/// <summary>
	/// Asks the user for one line of text (UserMessage.InputBox). On OK the entered text is left
	/// in Tag and the dialog closes with DialogResult.OK.
	/// </summary>
	public class frmInputBox : Form
	{
		private OpusLabel lblMessage;
		private OpusTextBox txtValue;
		private OpusButton cmdOK;
		private OpusButton cmdCancel;

		public frmInputBox(string caption, string message, string defaultValue, HorizontalAlignment ha)
		{
			InitializeComponent();
			this.Text = caption;
			this.lblMessage.Text = message;
			this.txtValue.Text = defaultValue;
			this.txtValue.TextAlign = ha;
			this.Tag = defaultValue;
		}

		/// <summary>
		/// Masks the typed text (for passwords).
		/// </summary>
		public void SetIsPasswordField(bool isPassword)
		{
			this.txtValue.UseSystemPasswordChar = isPassword;
		}

		/// <summary>
		/// Lets only digits (and control keys) into the box.
		/// </summary>
		public void SetNumericOnly(bool numericOnly)
		{
			// Removing the handler first means repeated calls never attach the filter twice, and
			// removing a handler that is not attached does nothing.
			this.txtValue.KeyPress -= txtValue_KeyPressNumeric;
			if (numericOnly)
				this.txtValue.KeyPress += txtValue_KeyPressNumeric;
		}

		private void txtValue_KeyPressNumeric(object sender, KeyPressEventArgs e)
		{
			// Setting Handled to true drops the key, while control characters such as Backspace
			// still pass so the user can edit.
			e.Handled = !char.IsDigit(e.KeyChar) && !char.IsControl(e.KeyChar);
		}

		private void cmdOK_Click(object sender, EventArgs e)
		{
			this.Tag = this.txtValue.Text;
			this.DialogResult = DialogResult.OK;
		}

		private void InitializeComponent()
		{
			this.lblMessage = new OpusLabel();
			this.txtValue = new OpusTextBox();
			this.cmdOK = new OpusButton();
			this.cmdCancel = new OpusButton();
			this.SuspendLayout();
			// 
			// lblMessage
			// 
			this.lblMessage.Anchor = ((AnchorStyles)(((AnchorStyles.Top | AnchorStyles.Left) | AnchorStyles.Right)));
			this.lblMessage.Location = new System.Drawing.Point(12, 9);
			this.lblMessage.Name = "lblMessage";
			this.lblMessage.Size = new System.Drawing.Size(360, 30);
			this.lblMessage.TabIndex = 0;
			// 
			// txtValue
			// 
			this.txtValue.Anchor = ((AnchorStyles)(((AnchorStyles.Bottom | AnchorStyles.Left) | AnchorStyles.Right)));
			this.txtValue.Location = new System.Drawing.Point(12, 45);
			this.txtValue.Name = "txtValue";
			this.txtValue.Size = new System.Drawing.Size(360, 20);
			this.txtValue.TabIndex = 1;
			// 
			// cmdOK
			// 
			this.cmdOK.Anchor = ((AnchorStyles)((AnchorStyles.Bottom | AnchorStyles.Right)));
			this.cmdOK.Location = new System.Drawing.Point(216, 76);
			this.cmdOK.Name = "cmdOK";
			this.cmdOK.Size = new System.Drawing.Size(75, 23);
			this.cmdOK.TabIndex = 2;
			this.cmdOK.Text = "OK";
			this.cmdOK.Click += new System.EventHandler(this.cmdOK_Click);
			// 
			// cmdCancel
			// 
			this.cmdCancel.Anchor = ((AnchorStyles)((AnchorStyles.Bottom | AnchorStyles.Right)));
			this.cmdCancel.DialogResult = DialogResult.Cancel;
			this.cmdCancel.Location = new System.Drawing.Point(297, 76);
			this.cmdCancel.Name = "cmdCancel";
			this.cmdCancel.Size = new System.Drawing.Size(75, 23);
			this.cmdCancel.TabIndex = 3;
			this.cmdCancel.Text = Properties.Resources.cmdCancel_Text;
			// 
			// frmInputBox
			// 
			this.AcceptButton = this.cmdOK;
			this.CancelButton = this.cmdCancel;
			this.ClientSize = new System.Drawing.Size(384, 111);
			this.Controls.Add(this.lblMessage);
			this.Controls.Add(this.txtValue);
			this.Controls.Add(this.cmdOK);
			this.Controls.Add(this.cmdCancel);
			this.MaximizeBox = false;
			this.MinimizeBox = false;
			this.Name = "frmInputBox";
			this.ShowInTaskbar = false;
			this.StartPosition = FormStartPosition.CenterParent;
			this.ResumeLayout(false);
			this.PerformLayout();
		}
	}
}
