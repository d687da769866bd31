// The password prompt that PasswordControler shows before a protected action.
// The header and the holder's label and name come from the caller; ShowDialog hands back the password typed.
using System.Windows.Forms;
using OPUS.UI.General;

namespace OPUS.UI.Main
{
	/// <summary>
	/// Asks for the password of one holder (employee, business or login user). The caller checks the
	/// password against the holder (type and ID); the same instance may be shown again with another label and name.
	/// </summary>
	internal class frmPassword : frmBase
	{
		private OpusLabel lblActorLabel;
		private OpusLabel lblActorName;
		private OpusLabel lblPassword;
		private OpusTextBox txtPassword;
		private OpusButton cmdOK;
		private OpusButton cmdCancel;

		public frmPassword(OpusPWType opusPWType, int actorID, string headerText, string actorLabel, string actorName)
		{
			InitializeComponent();
			Translate();
			this.Text = headerText;
			this.ActorLabel = actorLabel;
			this.ActorName = actorName;
		}

		public string ActorLabel
		{
			get { return lblActorLabel.Text; }
			set { lblActorLabel.Text = value; }
		}

		public string ActorName
		{
			get { return lblActorName.Text; }
			set { lblActorName.Text = value; }
		}

		/// <summary>
		/// Shows the prompt with an empty password box; on OK, password holds what was typed.
		/// </summary>
		public DialogResult ShowDialog(ref string password)
		{
			txtPassword.Text = "";
			DialogResult result = this.ShowDialog();
			if (result == DialogResult.OK)
			{
				password = txtPassword.Text;
			}
			return result;
		}

		public override void Translate()
		{
			lblPassword.Text = OPUS.UI.General.Properties.Resources.ResText_Password;
			cmdOK.Text = OPUS.UI.General.Properties.Resources.cmdOK_Text;
			cmdCancel.Text = OPUS.UI.General.Properties.Resources.cmdCancel_Text;
		}

		private void frmPassword_Shown(object sender, System.EventArgs e)
		{
			txtPassword.Select();
		}

		private void InitializeComponent()
		{
			this.lblActorLabel = new OpusLabel();
			this.lblActorName = new OpusLabel();
			this.lblPassword = new OpusLabel();
			this.txtPassword = new OpusTextBox();
			this.cmdOK = new OpusButton();
			this.cmdCancel = new OpusButton();
			this.SuspendLayout();
			this.lblActorLabel.Location = new System.Drawing.Point(12, 15);
			this.lblActorLabel.Name = "lblActorLabel";
			this.lblActorLabel.Size = new System.Drawing.Size(90, 17);
			this.lblActorName.Location = new System.Drawing.Point(108, 15);
			this.lblActorName.Name = "lblActorName";
			this.lblActorName.Size = new System.Drawing.Size(200, 17);
			this.lblPassword.Location = new System.Drawing.Point(12, 44);
			this.lblPassword.Name = "lblPassword";
			this.lblPassword.Size = new System.Drawing.Size(90, 17);
			this.txtPassword.Location = new System.Drawing.Point(108, 41);
			this.txtPassword.Name = "txtPassword";
			this.txtPassword.PasswordChar = '*';
			this.txtPassword.Size = new System.Drawing.Size(200, 20);
			this.txtPassword.TabIndex = 0;
			this.cmdOK.DialogResult = DialogResult.OK;
			this.cmdOK.Location = new System.Drawing.Point(152, 76);
			this.cmdOK.Name = "cmdOK";
			this.cmdOK.Size = new System.Drawing.Size(75, 23);
			this.cmdOK.TabIndex = 1;
			this.cmdCancel.DialogResult = DialogResult.Cancel;
			this.cmdCancel.Location = new System.Drawing.Point(233, 76);
			this.cmdCancel.Name = "cmdCancel";
			this.cmdCancel.Size = new System.Drawing.Size(75, 23);
			this.cmdCancel.TabIndex = 2;
			this.AcceptButton = this.cmdOK;
			this.CancelButton = this.cmdCancel;
			this.ClientSize = new System.Drawing.Size(320, 111);
			this.Controls.Add(this.lblActorLabel);
			this.Controls.Add(this.lblActorName);
			this.Controls.Add(this.lblPassword);
			this.Controls.Add(this.txtPassword);
			this.Controls.Add(this.cmdOK);
			this.Controls.Add(this.cmdCancel);
			this.FormBorderStyle = FormBorderStyle.FixedDialog;
			this.MaximizeBox = false;
			this.MinimizeBox = false;
			this.Name = "frmPassword";
			this.ShowInTaskbar = false;
			this.StartPosition = FormStartPosition.CenterParent;
			this.Shown += new System.EventHandler(this.frmPassword_Shown);
			this.ResumeLayout(false);
			this.PerformLayout();
		}
	}
}
