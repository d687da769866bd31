/*
 * Builds a wizard welcome or closing page with a picture docked on the left and a bold title
 * beside it.
 */
namespace OPUS.UI.General.Wizard
{
	using System.Drawing;
	using System.Windows.Forms;

	/// <summary>
	/// Welcome or closing page of a WizardForm: a watermark picture on the left and a large title.
	/// </summary>
	public class ExteriorWizardPage : WizardPage
	{
		protected OpusLabel m_titleLabel;
		/// <summary>
		/// Docked left and 164 wide, so the title at x 170 starts just clear of it.
		/// </summary>
		protected PictureBox m_watermarkPicture;

		public ExteriorWizardPage()
		{
			InitializeComponent();
		}

		private void InitializeComponent()
		{
			this.m_titleLabel = new OpusLabel();
			this.m_watermarkPicture = new PictureBox();
			((System.ComponentModel.ISupportInitialize)(this.m_watermarkPicture)).BeginInit();
			this.SuspendLayout();
			// 
			// m_titleLabel
			// 
			this.m_titleLabel.Font = new System.Drawing.Font("Verdana", 12F, System.Drawing.FontStyle.Bold);
			this.m_titleLabel.Location = new System.Drawing.Point(170, 13);
			this.m_titleLabel.Name = "m_titleLabel";
			this.m_titleLabel.Size = new System.Drawing.Size(292, 48);
			this.m_titleLabel.TabIndex = 0;
			this.m_titleLabel.Text = "Welcome";
			// 
			// m_watermarkPicture
			// 
			this.m_watermarkPicture.Dock = System.Windows.Forms.DockStyle.Left;
			this.m_watermarkPicture.Location = new System.Drawing.Point(0, 0);
			this.m_watermarkPicture.Name = "m_watermarkPicture";
			this.m_watermarkPicture.Size = new System.Drawing.Size(164, 313);
			this.m_watermarkPicture.TabIndex = 1;
			this.m_watermarkPicture.TabStop = false;
			// 
			// ExteriorWizardPage
			// 
			this.Controls.Add(this.m_titleLabel);
			this.Controls.Add(this.m_watermarkPicture);
			this.Name = "ExteriorWizardPage";
			this.Size = new System.Drawing.Size(497, 313);
			((System.ComponentModel.ISupportInitialize)(this.m_watermarkPicture)).EndInit();
			this.ResumeLayout(false);
		}
	}
}
