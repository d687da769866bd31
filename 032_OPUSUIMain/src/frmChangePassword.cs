// PasswordControler's dialog that changes or removes the password of the
// active employee or business. Its OK button asks the caller's entity and right. The service the caller hands the
// values on to (MainWebService.UpdatePWToSourceByID(actorId, type, oldPwd, newPwd)) takes the current password first
// and the new one second, so the dialog gives them back in that order.
using System.Windows.Forms;
using OPUS.Main;
using OPUS.UI.General;

namespace OPUS.UI.Main
{
	/// <summary>
	/// A modal dialog that collects the current password, a new password typed twice, and a flag to
	/// remove the password, and returns them through ref parameters only when the user confirms.
	/// The constructor sets the captions and ties the OK button to the given entity and permission
	/// through permissionProvider. Clicking OK accepts only when the two new-password boxes match
	/// or removal is ticked. The removal box disables both new-password boxes while it is ticked.
	/// </summary>
	internal class frmChangePassword : frmBase
	{
		private OpusLabel lblOldPassword;
		private OpusLabel lblNewPassword;
		private OpusLabel lblConfirmPassword;
		private OpusTextBox txtOldPassword;
		private OpusTextBox txtNewPassword;
		private OpusTextBox txtConfirmPassword;
		private CheckBox chkDeletePassword;
		private OpusButton cmdOK;
		private OpusButton cmdCancel;

		public frmChangePassword(Entity entity, Permission permission)
		{
			InitializeComponent();
			// Translate must follow InitializeComponent, because it writes to the controls that
			// method creates.
			Translate();
			permissionProvider.SetEntity(cmdOK, entity);
			permissionProvider.SetPermission(cmdOK, permission);
		}

		/// <summary>
		/// Shows the values given back last time. On OK: oldPassword is the current password, newPassword the new one
		/// (typed twice alike), deletePassword whether the password is to be removed (then the new one is empty).
		/// </summary>
		public DialogResult ShowDialog(ref string oldPassword, ref string newPassword, ref bool deletePassword)
		{
			txtOldPassword.Text = oldPassword;
			txtNewPassword.Text = newPassword;
			// The confirm box is filled with the same value, so reopening the dialog with the last
			// values passes the match check unchanged.
			txtConfirmPassword.Text = newPassword;
			// Ticking the box here fires CheckedChanged, which disables the new-password boxes
			// before the dialog is shown.
			chkDeletePassword.Checked = deletePassword;
			DialogResult result = this.ShowDialog();
			if (result == DialogResult.OK)
			{
				oldPassword = txtOldPassword.Text;
				// When removal is ticked, the new password comes back empty whatever the disabled
				// box still holds.
				newPassword = chkDeletePassword.Checked ? "" : txtNewPassword.Text;
				deletePassword = chkDeletePassword.Checked;
			}
			return result;
		}

		public override void Translate()
		{
			this.Text = OPUS.UI.Main.Properties.Resources.dialogChangePassword_Text;
			lblOldPassword.Text = OPUS.UI.Main.Properties.Resources.frmChangePassword_lblOldPassword_Text;
			lblNewPassword.Text = OPUS.UI.Main.Properties.Resources.frmChangePassword_lblNewPassword_Text;
			lblConfirmPassword.Text = OPUS.UI.General.Properties.Resources.ResText_ConfirmPassword;
			chkDeletePassword.Text = OPUS.UI.Main.Properties.Resources.frmChangePassword_chkDeletePassword_Text;
			cmdOK.Text = OPUS.UI.General.Properties.Resources.cmdOK_Text;
			cmdCancel.Text = OPUS.UI.General.Properties.Resources.cmdCancel_Text;
		}

		private void cmdOK_Click(object sender, System.EventArgs e)
		{
			// For example, "abc" against "abd" shows the warning, moves focus to the confirm box
			// and returns without setting DialogResult, so the dialog stays open.
			if (!chkDeletePassword.Checked && txtNewPassword.Text != txtConfirmPassword.Text)
			{
				UserMessage.ShowWarning(this, OPUS.UI.Main.Properties.Resources.frmUserResetPassword_NotSame);
				txtConfirmPassword.Select();
				return;
			}
			// cmdOK has no DialogResult of its own, so only this assignment closes the dialog with
			// OK.
			this.DialogResult = DialogResult.OK;
		}

		private void chkDeletePassword_CheckedChanged(object sender, System.EventArgs e)
		{
			txtNewPassword.Enabled = !chkDeletePassword.Checked;
			txtConfirmPassword.Enabled = !chkDeletePassword.Checked;
		}

		private void InitializeComponent()
		{
			this.lblOldPassword = new OpusLabel();
			this.lblNewPassword = new OpusLabel();
			this.lblConfirmPassword = new OpusLabel();
			this.txtOldPassword = new OpusTextBox();
			this.txtNewPassword = new OpusTextBox();
			this.txtConfirmPassword = new OpusTextBox();
			this.chkDeletePassword = new CheckBox();
			this.cmdOK = new OpusButton();
			this.cmdCancel = new OpusButton();
			this.SuspendLayout();
			this.lblOldPassword.Location = new System.Drawing.Point(12, 15);
			this.lblOldPassword.Name = "lblOldPassword";
			this.lblOldPassword.Size = new System.Drawing.Size(120, 17);
			this.lblNewPassword.Location = new System.Drawing.Point(12, 41);
			this.lblNewPassword.Name = "lblNewPassword";
			this.lblNewPassword.Size = new System.Drawing.Size(120, 17);
			this.lblConfirmPassword.Location = new System.Drawing.Point(12, 67);
			this.lblConfirmPassword.Name = "lblConfirmPassword";
			this.lblConfirmPassword.Size = new System.Drawing.Size(120, 17);
			this.txtOldPassword.Location = new System.Drawing.Point(138, 12);
			this.txtOldPassword.Name = "txtOldPassword";
			this.txtOldPassword.PasswordChar = '*';
			this.txtOldPassword.Size = new System.Drawing.Size(170, 20);
			this.txtOldPassword.TabIndex = 0;
			this.txtNewPassword.Location = new System.Drawing.Point(138, 38);
			this.txtNewPassword.Name = "txtNewPassword";
			this.txtNewPassword.PasswordChar = '*';
			this.txtNewPassword.Size = new System.Drawing.Size(170, 20);
			this.txtNewPassword.TabIndex = 1;
			this.txtConfirmPassword.Location = new System.Drawing.Point(138, 64);
			this.txtConfirmPassword.Name = "txtConfirmPassword";
			this.txtConfirmPassword.PasswordChar = '*';
			this.txtConfirmPassword.Size = new System.Drawing.Size(170, 20);
			this.txtConfirmPassword.TabIndex = 2;
			this.chkDeletePassword.Location = new System.Drawing.Point(138, 90);
			this.chkDeletePassword.Name = "chkDeletePassword";
			this.chkDeletePassword.Size = new System.Drawing.Size(170, 20);
			this.chkDeletePassword.TabIndex = 3;
			this.chkDeletePassword.CheckedChanged += new System.EventHandler(this.chkDeletePassword_CheckedChanged);
			this.cmdOK.Location = new System.Drawing.Point(152, 120);
			this.cmdOK.Name = "cmdOK";
			this.cmdOK.Size = new System.Drawing.Size(75, 23);
			this.cmdOK.TabIndex = 4;
			this.cmdOK.Click += new System.EventHandler(this.cmdOK_Click);
			this.cmdCancel.DialogResult = DialogResult.Cancel;
			this.cmdCancel.Location = new System.Drawing.Point(233, 120);
			this.cmdCancel.Name = "cmdCancel";
			this.cmdCancel.Size = new System.Drawing.Size(75, 23);
			this.cmdCancel.TabIndex = 5;
			this.AcceptButton = this.cmdOK;
			this.CancelButton = this.cmdCancel;
			this.ClientSize = new System.Drawing.Size(320, 155);
			this.Controls.Add(this.lblOldPassword);
			this.Controls.Add(this.lblNewPassword);
			this.Controls.Add(this.lblConfirmPassword);
			this.Controls.Add(this.txtOldPassword);
			this.Controls.Add(this.txtNewPassword);
			this.Controls.Add(this.txtConfirmPassword);
			this.Controls.Add(this.chkDeletePassword);
			this.Controls.Add(this.cmdOK);
			this.Controls.Add(this.cmdCancel);
			this.FormBorderStyle = FormBorderStyle.FixedDialog;
			this.MaximizeBox = false;
			this.MinimizeBox = false;
			this.Name = "frmChangePassword";
			this.ShowInTaskbar = false;
			this.StartPosition = FormStartPosition.CenterParent;
			this.ResumeLayout(false);
			this.PerformLayout();
		}
	}
}
