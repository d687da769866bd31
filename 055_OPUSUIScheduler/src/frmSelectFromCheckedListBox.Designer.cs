#pragma warning disable 1591
using System.ComponentModel;
using System.Windows.Forms;
using OPUS.Main;
using OPUS.UI.General;

namespace OPUS.UI.Scheduler
{
	partial class frmSelectFromCheckedListBox
	{   
		public OpusCheckedListBox chkLst;
		public OpusButton cmdOK;
		public OpusButton cmdCancel;
		public OpusCheckBox chkAll;

		private void InitializeComponent()
		{
			chkLst = new OpusCheckedListBox();
			cmdOK = new OpusButton();
			cmdCancel = new OpusButton();
			chkAll = new OpusCheckBox();
			((ISupportInitialize) errorProvider).BeginInit();
			SuspendLayout();
            // 
			chkLst.CheckOnClick = true;
			chkLst.Location = new System.Drawing.Point(9, 31);
			chkLst.Name = "chkLst";
			chkLst.Size = new System.Drawing.Size(230, 199);
			chkLst.TabIndex = 0;
			// 
            cmdOK.Anchor = AnchorStyles.None;
            cmdOK.DockingControl = null;
			permissionProvider.SetEntity(cmdOK, OPUS.Main.Entity.NA);
			cmdOK.HasAccess = true;
			cmdOK.ImeMode = ImeMode.NoControl;
			cmdOK.Location = new System.Drawing.Point(74, 235);
			cmdOK.Name = "cmdOK";
			permissionProvider.SetPermission(cmdOK, OPUS.Main.Permission.Modify);
			cmdOK.Size = new System.Drawing.Size(76, 24);
			cmdOK.TabIndex = 126;
			cmdOK.Text = "OK";
			cmdOK.Click += new System.EventHandler(cmdOK_Click);
            // 
            cmdCancel.Anchor = AnchorStyles.None;
            cmdCancel.DialogResult = DialogResult.Cancel;
            cmdCancel.DockingControl = null;
			permissionProvider.SetEntity(cmdCancel, OPUS.Main.Entity.NA);
			cmdCancel.HasAccess = true;
			cmdCancel.ImeMode = ImeMode.NoControl;
			cmdCancel.Location = new System.Drawing.Point(162, 235);
			cmdCancel.Name = "cmdCancel";
			permissionProvider.SetPermission(cmdCancel, OPUS.Main.Permission.Modify);
			cmdCancel.Size = new System.Drawing.Size(76, 24);
			cmdCancel.TabIndex = 125;
			cmdCancel.Text = "Cancel";
			cmdCancel.Click += new System.EventHandler(cmdCancel_Click);
            // 
            chkAll.DockingControl = null;
			chkAll.Location = new System.Drawing.Point(10, 11);
			chkAll.Name = "chkAll";
			chkAll.Size = new System.Drawing.Size(57, 15);
			chkAll.TabIndex = 128;
			chkAll.Text = "All";
			chkAll.CheckedChanged += new System.EventHandler(chkAll_CheckedChanged);
            // 
			AutoScaleBaseSize = new System.Drawing.Size(5, 13);
			CancelButton = cmdCancel;
			ClientSize = new System.Drawing.Size(249, 262);
			Controls.Add(chkAll);
			Controls.Add(cmdOK);
			Controls.Add(cmdCancel);
			Controls.Add(chkLst);
			FormBorderStyle = FormBorderStyle.FixedDialog;
			MaximizeBox = false;
			MinimizeBox = false;
			Name = "frmSelectFromCheckedListBox";
            StartPosition = FormStartPosition.CenterParent;
            Text = "frmSelectFromCheckedListBox";
			Load += new System.EventHandler(frmSelectFromCheckedListBox_Load);
			((ISupportInitialize) errorProvider).EndInit();
			ResumeLayout(false);
		}
	}
}
#pragma warning restore 1591
