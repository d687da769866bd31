/*
 * Shows a question with Yes and Cancel buttons whose clicks set the dialog result. Enter answers
 * Yes, and Escape or closing the window answers Cancel.
 */
using System.Windows.Forms;

namespace OPUS.UI.General
{
	/// <summary>
	/// Yes/Cancel question (UserMessage.ShowQuestionYesCancel): the dialog result is the button chosen.
	/// </summary>
	public class frmQuestionYesCancel : Form
	{
		private OpusLabel lblQuestion;
		private OpusButton cmdYes;
		private OpusButton cmdCancel;

		public frmQuestionYesCancel(string caption, string question)
		{
			InitializeComponent();
			this.Text = caption;
			this.lblQuestion.Text = question;
		}

		private void InitializeComponent()
		{
			this.lblQuestion = new OpusLabel();
			this.cmdYes = new OpusButton();
			this.cmdCancel = new OpusButton();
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
			this.cmdYes.TabIndex = 1;
			this.cmdYes.Text = Properties.Resources.ResText_Yes;
			// 
			// cmdCancel
			// 
			this.cmdCancel.Anchor = ((AnchorStyles)((AnchorStyles.Bottom | AnchorStyles.Right)));
			this.cmdCancel.DialogResult = DialogResult.Cancel;
			this.cmdCancel.Location = new System.Drawing.Point(297, 76);
			this.cmdCancel.Name = "cmdCancel";
			this.cmdCancel.Size = new System.Drawing.Size(75, 23);
			this.cmdCancel.TabIndex = 2;
			this.cmdCancel.Text = Properties.Resources.cmdCancel_Text;
			// 
			// frmQuestionYesCancel
			// 
			this.AcceptButton = this.cmdYes;
			this.CancelButton = this.cmdCancel;
			this.ClientSize = new System.Drawing.Size(384, 111);
			this.Controls.Add(this.lblQuestion);
			this.Controls.Add(this.cmdYes);
			this.Controls.Add(this.cmdCancel);
			this.FormBorderStyle = FormBorderStyle.FixedDialog;
			this.MaximizeBox = false;
			this.MinimizeBox = false;
			this.Name = "frmQuestionYesCancel";
			this.ShowInTaskbar = false;
			this.StartPosition = FormStartPosition.CenterParent;
			this.ResumeLayout(false);
		}
	}
}
