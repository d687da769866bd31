/*
 * Builds the whole dialog in InitializeComponent, which the constructor calls. The multi-select
 * group list sits in opusGroupBox2 on the left. The new group's name box, the comment box and the
 * add button sit in opusGroupBox1 on the right. The button panel, with its navigation buttons
 * hidden, is anchored along the bottom.
 */
using System; 
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;
using OPUS.Main;
using OPUS.Data;
using OPUS.Data.Main;
using OPUS.Global;
using OPUS.UI.General;

namespace OPUS.UI.Main
{
	/// <summary>
	/// Designer-built form for the patient group list and for adding a group with a comment.
	/// </summary>
	public class frmPatientGroups : OPUS.UI.General.frmBase
	{
		#region Controls
		private OPUS.UI.General.ButtonPanel buttonPanel;
		private OPUS.UI.General.OpusListBox lstPatientGroups;
		private System.Windows.Forms.Label lblNewPatientGroup;
		private OPUS.UI.General.OpusGroupBox opusGroupBox1;
		private OPUS.UI.General.OpusTextBox opusTextBox1;
		private OPUS.UI.General.OpusButton opusButton1;
		private OPUS.UI.General.OpusGroupBox opusGroupBox2;
		private OPUS.UI.General.OpusTextBox txtComment;
		private OPUS.UI.General.OpusLabel lblComment;
		#endregion

		#region Constructor
		public frmPatientGroups()
		{
			//
			// Required for Windows Form Designer support
			//
			InitializeComponent();
		}		
		#endregion
		
		#region Windows Form Designer generated code

		/// <summary>
		/// lstPatientGroups and lblNewPatientGroup both sit at (8, 32), but inside different group
		/// boxes, so they do not overlap; both text boxes are registered with the inherited
		/// errorProvider as Text fields with AllowEmpty set.
		/// </summary>
		private void InitializeComponent()
		{
			this.buttonPanel = new OPUS.UI.General.ButtonPanel();
			this.lstPatientGroups = new OPUS.UI.General.OpusListBox();
			this.lblNewPatientGroup = new System.Windows.Forms.Label();
			this.opusGroupBox1 = new OPUS.UI.General.OpusGroupBox();
			this.lblComment = new OPUS.UI.General.OpusLabel();
			this.txtComment = new OPUS.UI.General.OpusTextBox();
			this.opusButton1 = new OPUS.UI.General.OpusButton();
			this.opusTextBox1 = new OPUS.UI.General.OpusTextBox();
			this.opusGroupBox2 = new OPUS.UI.General.OpusGroupBox();
			this.opusGroupBox1.SuspendLayout();
			this.opusGroupBox2.SuspendLayout();
			this.SuspendLayout();
			// 
			// buttonPanel
			// 
			this.buttonPanel.Anchor = ((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left) 
				| System.Windows.Forms.AnchorStyles.Right);
			this.buttonPanel.BackColor = System.Drawing.Color.Transparent;
			this.buttonPanel.Location = new System.Drawing.Point(8, 232);
			this.buttonPanel.Name = "buttonPanel";
			this.buttonPanel.NavigationButtonsVisible = false;
			this.buttonPanel.Size = new System.Drawing.Size(464, 32);
			this.buttonPanel.TabIndex = 0;
			// 
			// lstPatientGroups
			// 
			this.lstPatientGroups.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((System.Byte)(0)));
			this.lstPatientGroups.Location = new System.Drawing.Point(8, 32);
			this.lstPatientGroups.Name = "lstPatientGroups";
			this.lstPatientGroups.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended;
			this.lstPatientGroups.Size = new System.Drawing.Size(120, 173);
			this.lstPatientGroups.TabIndex = 2;
			// 
			// lblNewPatientGroup
			// 
			this.lblNewPatientGroup.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((System.Byte)(0)));
			this.lblNewPatientGroup.Location = new System.Drawing.Point(8, 32);
			this.lblNewPatientGroup.Name = "lblNewPatientGroup";
			this.lblNewPatientGroup.Size = new System.Drawing.Size(112, 16);
			this.lblNewPatientGroup.TabIndex = 3;
			this.lblNewPatientGroup.Text = "New patientgroup:";
			// 
			// opusGroupBox1
			// 
			this.opusGroupBox1.Controls.Add(this.lblComment);
			this.opusGroupBox1.Controls.Add(this.txtComment);
			this.opusGroupBox1.Controls.Add(this.opusButton1);
			this.opusGroupBox1.Controls.Add(this.opusTextBox1);
			this.opusGroupBox1.Controls.Add(this.lblNewPatientGroup);
			this.opusGroupBox1.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((System.Byte)(0)));
			this.opusGroupBox1.Location = new System.Drawing.Point(160, 80);
			this.opusGroupBox1.Name = "opusGroupBox1";
			this.opusGroupBox1.Size = new System.Drawing.Size(312, 144);
			this.opusGroupBox1.TabIndex = 4;
			this.opusGroupBox1.TabStop = false;
			this.opusGroupBox1.Text = "Add patientgroup";
			this.opusGroupBox1.Enter += new System.EventHandler(this.opusGroupBox1_Enter);
			// 
			// lblComment
			// 
			this.lblComment.Location = new System.Drawing.Point(8, 64);
			this.lblComment.Name = "lblComment";
			this.lblComment.Size = new System.Drawing.Size(112, 16);
			this.lblComment.TabIndex = 7;
			this.lblComment.Text = "Comment:";
			// 
			// txtComment
			// 
			this.errorProvider.SetAllowEmpty(this.txtComment, true);
			this.errorProvider.SetFieldType(this.txtComment, OPUS.UI.General.FieldType.Text);
			this.txtComment.Location = new System.Drawing.Point(128, 64);
			this.errorProvider.SetMaxSize(this.txtComment, 0);
			this.errorProvider.SetMinSize(this.txtComment, 0);
			this.txtComment.Multiline = true;
			this.txtComment.Name = "txtComment";
			this.txtComment.Size = new System.Drawing.Size(168, 48);
			this.txtComment.TabIndex = 6;
			this.txtComment.Text = "";
			// 
			// opusButton1
			// 
			this.opusButton1.DockingControl = null;
			this.permissionProvider.SetEntity(this.opusButton1, OPUS.Main.Entity.None);
			this.opusButton1.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((System.Byte)(0)));
			this.opusButton1.Location = new System.Drawing.Point(128, 112);
			this.opusButton1.Name = "opusButton1";
			this.permissionProvider.SetPermission(this.opusButton1, OPUS.Main.Permission.None);
			this.opusButton1.Size = new System.Drawing.Size(168, 23);
			this.opusButton1.TabIndex = 5;
			this.opusButton1.Text = "Add patientgroup";
			// 
			// opusTextBox1
			// 
			this.errorProvider.SetAllowEmpty(this.opusTextBox1, true);
			this.errorProvider.SetFieldType(this.opusTextBox1, OPUS.UI.General.FieldType.Text);
			this.opusTextBox1.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((System.Byte)(0)));
			this.opusTextBox1.Location = new System.Drawing.Point(128, 32);
			this.errorProvider.SetMaxSize(this.opusTextBox1, 0);
			this.errorProvider.SetMinSize(this.opusTextBox1, 0);
			this.opusTextBox1.Name = "opusTextBox1";
			this.opusTextBox1.Size = new System.Drawing.Size(168, 20);
			this.opusTextBox1.TabIndex = 4;
			this.opusTextBox1.Text = "";
			// 
			// opusGroupBox2
			// 
			this.opusGroupBox2.Controls.Add(this.lstPatientGroups);
			this.opusGroupBox2.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((System.Byte)(0)));
			this.opusGroupBox2.Location = new System.Drawing.Point(16, 8);
			this.opusGroupBox2.Name = "opusGroupBox2";
			this.opusGroupBox2.Size = new System.Drawing.Size(136, 216);
			this.opusGroupBox2.TabIndex = 5;
			this.opusGroupBox2.TabStop = false;
			this.opusGroupBox2.Text = "Patientgroups";
			// 
			// frmPatientGroups
			// 
			this.AutoScaleBaseSize = new System.Drawing.Size(5, 13);
			this.ClientSize = new System.Drawing.Size(480, 270);
			this.Controls.Add(this.opusGroupBox2);
			this.Controls.Add(this.opusGroupBox1);
			this.Controls.Add(this.buttonPanel);
			this.Name = "frmPatientGroups";
			this.Text = "Edit patientgroups";
			this.opusGroupBox1.ResumeLayout(false);
			this.opusGroupBox2.ResumeLayout(false);
			this.ResumeLayout(false);

		}
		#endregion

		/// <summary>
		/// Wired to opusGroupBox1.Enter in InitializeComponent. Removing it means removing that
		/// subscription too.
		/// </summary>
		private void opusGroupBox1_Enter(object sender, System.EventArgs e)
		{
		
		}
	}
}
