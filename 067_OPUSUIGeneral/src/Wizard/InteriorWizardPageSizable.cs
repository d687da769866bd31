/*
 * Builds a resizable inner wizard page. The title, subtitle and 16-pixel status picture live
 * inside the header panel, which is docked on top. The header picture and separator are anchored
 * right, so they follow the page width as the host resizes.
 */
namespace OPUS.UI.General.Wizard
{
	using System.Drawing;
	using System.Windows.Forms;

	/// <summary>
	/// Inner page of a WizardFormSizable: a header panel (title, subtitle, status picture) docked on
	/// top, a header picture on the right and a separator under the header; the page fills its host.
	/// </summary>
	public class InteriorWizardPageSizable : WizardPage
	{
		protected OpusPanel panelHeader;
		protected OpusLabel labelTitle;
		protected OpusLabel labelSubtitle;
		protected PictureBox pictureHeaderStatus;
		protected PictureBox pictureHeader;
		protected OpusGroupBox separatorHeader;

		public InteriorWizardPageSizable()
		{
			InitializeComponent();
		}

		private void InitializeComponent()
		{
			this.panelHeader = new OpusPanel();
			this.labelTitle = new OpusLabel();
			this.labelSubtitle = new OpusLabel();
			this.pictureHeaderStatus = new PictureBox();
			this.pictureHeader = new PictureBox();
			this.separatorHeader = new OpusGroupBox();
			this.panelHeader.SuspendLayout();
			((System.ComponentModel.ISupportInitialize)(this.pictureHeaderStatus)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.pictureHeader)).BeginInit();
			this.SuspendLayout();
			// 
			// labelTitle
			// 
			this.labelTitle.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold);
			this.labelTitle.Location = new System.Drawing.Point(20, 10);
			this.labelTitle.Name = "labelTitle";
			this.labelTitle.Size = new System.Drawing.Size(600, 16);
			this.labelTitle.TabIndex = 0;
			this.labelTitle.Text = "Title";
			// 
			// labelSubtitle
			// 
			this.labelSubtitle.Location = new System.Drawing.Point(40, 28);
			this.labelSubtitle.Name = "labelSubtitle";
			this.labelSubtitle.Size = new System.Drawing.Size(580, 26);
			this.labelSubtitle.TabIndex = 1;
			this.labelSubtitle.Text = "Subtitle";
			// 
			// pictureHeaderStatus
			// 
			this.pictureHeaderStatus.Location = new System.Drawing.Point(0, 10);
			this.pictureHeaderStatus.Name = "pictureHeaderStatus";
			this.pictureHeaderStatus.Size = new System.Drawing.Size(16, 16);
			this.pictureHeaderStatus.TabIndex = 2;
			this.pictureHeaderStatus.TabStop = false;
			// 
			// panelHeader
			// 
			this.panelHeader.BackColor = System.Drawing.SystemColors.Window;
			this.panelHeader.Controls.Add(this.labelTitle);
			this.panelHeader.Controls.Add(this.labelSubtitle);
			this.panelHeader.Controls.Add(this.pictureHeaderStatus);
			this.panelHeader.Dock = System.Windows.Forms.DockStyle.Top;
			this.panelHeader.Location = new System.Drawing.Point(0, 0);
			this.panelHeader.Name = "panelHeader";
			this.panelHeader.Size = new System.Drawing.Size(726, 59);
			this.panelHeader.TabIndex = 0;
			// 
			// pictureHeader
			// 
			this.pictureHeader.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
			this.pictureHeader.BackColor = System.Drawing.SystemColors.Window;
			this.pictureHeader.Location = new System.Drawing.Point(673, 5);
			this.pictureHeader.Name = "pictureHeader";
			this.pictureHeader.Size = new System.Drawing.Size(48, 48);
			this.pictureHeader.TabIndex = 1;
			this.pictureHeader.TabStop = false;
			// 
			// separatorHeader
			// 
			this.separatorHeader.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) | System.Windows.Forms.AnchorStyles.Right)));
			this.separatorHeader.Location = new System.Drawing.Point(0, 59);
			this.separatorHeader.Name = "separatorHeader";
			this.separatorHeader.Size = new System.Drawing.Size(726, 3);
			this.separatorHeader.TabIndex = 2;
			this.separatorHeader.TabStop = false;
			// 
			// InteriorWizardPageSizable
			// 
			this.Controls.Add(this.pictureHeader);
			this.Controls.Add(this.separatorHeader);
			this.Controls.Add(this.panelHeader);
			this.Name = "InteriorWizardPageSizable";
			this.Size = new System.Drawing.Size(726, 400);
			this.panelHeader.ResumeLayout(false);
			((System.ComponentModel.ISupportInitialize)(this.pictureHeaderStatus)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.pictureHeader)).EndInit();
			this.ResumeLayout(false);
		}
	}
}
