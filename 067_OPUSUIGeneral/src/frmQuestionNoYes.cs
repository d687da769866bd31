/*
 * Shows a yes/no question whose buttons set the dialog result, and both Enter and Escape answer
 * No.
 */
using System.Windows.Forms;

namespace OPUS.UI.General
{
	/// <summary>
	/// Yes/No question whose default (Enter and Escape) is No (UserMessage.ShowQuestionNoYes): the dialog result is the button chosen.
	/// </summary>
	public class frmQuestionNoYes : Form
	{
		private OpusLabel lblQuestion;
		private OpusButton cmdYes;
		/// <summary>
		/// Has tab index 1, before Yes, so No also takes the first focus.
		/// </summary>
		private OpusButton cmdNo;

		public frmQuestionNoYes(string caption, string question)
		{
			InitializeComponent();
			this.Text = caption;
			this.lblQuestion.Text = question;
		}

		private void InitializeComponent()
		{
			this.lblQuestion = new OpusLabel();
			this.cmdYes = new OpusButton();
			this.cmdNo = new OpusButton();
			this.SuspendLayout();
			// 
			// lblQuestion
			// 
			this.lblQuestion.Anchor = ((AnchorStyles)((((AnchorStyles.Top | AnchorStyles.Bottom) | AnchorStyles.Left) | AnchorStyles.Right)));
			this.lblQuestion.Location = new System.Drawing.Point(12, 9);
			this.lblQuestion.Name = "lblQuestion";
			this.lblQuestion.Size = new System.Drawing.Size(360, 60);
			this.lblQuestion.TabIndex = 0;
			// 
			// cmdYes
			// 
			this.cmdYes.Anchor = ((AnchorStyles)((AnchorStyles.Bottom | AnchorStyles.Right)));
			this.cmdYes.DialogResult = DialogResult.Yes;
			this.cmdYes.Location = new System.Drawing.Point(216, 76);
			this.cmdYes.Name = "cmdYes";
			this.cmdYes.Size = new System.Drawing.Size(75, 23);
			this.cmdYes.TabIndex = 2;
			this.cmdYes.Text = Properties.Resources.ResText_Yes;
			// 
			// cmdNo
			// 
			this.cmdNo.Anchor = ((AnchorStyles)((AnchorStyles.Bottom | AnchorStyles.Right)));
			this.cmdNo.DialogResult = DialogResult.No;
			this.cmdNo.Location = new System.Drawing.Point(297, 76);
			this.cmdNo.Name = "cmdNo";
			this.cmdNo.Size = new System.Drawing.Size(75, 23);
			this.cmdNo.TabIndex = 1;
			this.cmdNo.Text = Properties.Resources.ResText_No;
			// 
			// frmQuestionNoYes
			// 
			this.AcceptButton = this.cmdNo;
			this.CancelButton = this.cmdNo;
			this.ClientSize = new System.Drawing.Size(384, 111);
			this.Controls.Add(this.lblQuestion);
			this.Controls.Add(this.cmdYes);
			this.Controls.Add(this.cmdNo);
			this.FormBorderStyle = FormBorderStyle.FixedDialog;
			this.MaximizeBox = false;
			this.MinimizeBox = false;
			this.Name = "frmQuestionNoYes";
			this.ShowInTaskbar = false;
			this.StartPosition = FormStartPosition.CenterParent;
			this.ResumeLayout(false);
		}
	}
}
