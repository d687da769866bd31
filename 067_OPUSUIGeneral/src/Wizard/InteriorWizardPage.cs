/*
 * Builds an inner wizard page with a white header strip. The title, subtitle and picture are added
 * before the docked header panel, so they draw over it.
 */
namespace OPUS.UI.General.Wizard
{
	using System.Drawing;
	using System.Windows.Forms;

	/// <summary>
	/// Inner page of a WizardForm: a white header with title, subtitle and picture above a separator.
	/// </summary>
	public class InteriorWizardPage : WizardPage
	{
		protected OpusPanel m_headerPanel;
		/// <summary>
		/// Placed at y 58, just under the 58-high header panel.
		/// </summary>
		protected OpusGroupBox m_headerSeparator;
		protected OpusLabel m_titleLabel;
		protected OpusLabel m_subtitleLabel;
		protected PictureBox m_headerPicture;

		public InteriorWizardPage()
		{
			InitializeComponent();
		}

		private void InitializeComponent()
		{
			this.m_headerPanel = new OpusPanel();
			this.m_headerSeparator = new OpusGroupBox();
			this.m_titleLabel = new OpusLabel();
			this.m_subtitleLabel = new OpusLabel();
			this.m_headerPicture = new PictureBox();
			((System.ComponentModel.ISupportInitialize)(this.m_headerPicture)).BeginInit();
			this.SuspendLayout();
			// 
			// m_headerPanel
			// 
			this.m_headerPanel.BackColor = System.Drawing.SystemColors.Window;
			this.m_headerPanel.Dock = System.Windows.Forms.DockStyle.Top;
			this.m_headerPanel.Location = new System.Drawing.Point(0, 0);
			this.m_headerPanel.Name = "m_headerPanel";
			this.m_headerPanel.Size = new System.Drawing.Size(497, 58);
			this.m_headerPanel.TabIndex = 0;
			// 
			// m_headerSeparator
			// 
			this.m_headerSeparator.Location = new System.Drawing.Point(0, 58);
			this.m_headerSeparator.Name = "m_headerSeparator";
			this.m_headerSeparator.Size = new System.Drawing.Size(497, 2);
			this.m_headerSeparator.TabIndex = 1;
			this.m_headerSeparator.TabStop = false;
			// 
			// m_titleLabel
			// 
			this.m_titleLabel.BackColor = System.Drawing.SystemColors.Window;
			this.m_titleLabel.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold);
			this.m_titleLabel.Location = new System.Drawing.Point(20, 10);
			this.m_titleLabel.Name = "m_titleLabel";
			this.m_titleLabel.Size = new System.Drawing.Size(400, 16);
			this.m_titleLabel.TabIndex = 2;
			this.m_titleLabel.Text = "Title";
			// 
			// m_subtitleLabel
			// 
			this.m_subtitleLabel.BackColor = System.Drawing.SystemColors.Window;
			this.m_subtitleLabel.Location = new System.Drawing.Point(40, 26);
			this.m_subtitleLabel.Name = "m_subtitleLabel";
			this.m_subtitleLabel.Size = new System.Drawing.Size(380, 30);
			this.m_subtitleLabel.TabIndex = 3;
			this.m_subtitleLabel.Text = "Subtitle";
			// 
			// m_headerPicture
			// 
			this.m_headerPicture.BackColor = System.Drawing.SystemColors.Window;
			this.m_headerPicture.Location = new System.Drawing.Point(440, 5);
			this.m_headerPicture.Name = "m_headerPicture";
			this.m_headerPicture.Size = new System.Drawing.Size(48, 48);
			this.m_headerPicture.TabIndex = 4;
			this.m_headerPicture.TabStop = false;
			// 
			// InteriorWizardPage
			// 
			this.Controls.Add(this.m_headerPicture);
			this.Controls.Add(this.m_subtitleLabel);
			this.Controls.Add(this.m_titleLabel);
			this.Controls.Add(this.m_headerSeparator);
			this.Controls.Add(this.m_headerPanel);
			this.Name = "InteriorWizardPage";
			this.Size = new System.Drawing.Size(497, 313);
			((System.ComponentModel.ISupportInitialize)(this.m_headerPicture)).EndInit();
			this.ResumeLayout(false);
		}
	}
}
