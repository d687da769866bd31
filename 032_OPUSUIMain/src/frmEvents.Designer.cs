namespace OPUS.UI.Main
{
    partial class frmEvents 
    {
        private System.Windows.Forms.CheckedListBox chkListEvents;
        private UI.General.OpusButton _cmdOk;
        private UI.General.OpusButton _cmdCancel;


        private void InitializeComponent()
        {
            this.chkListEvents = new System.Windows.Forms.CheckedListBox();
            this._cmdOk = new UI.General.OpusButton();
            this._cmdCancel = new UI.General.OpusButton();
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).BeginInit();
            this.SuspendLayout();
            // 
            // chkListEvents
            // 
            this.chkListEvents.CheckOnClick = true;
            this.chkListEvents.Location = new System.Drawing.Point(0, 0);
            this.chkListEvents.Name = "chkListEvents";
            this.chkListEvents.Size = new System.Drawing.Size(296, 274);
            this.chkListEvents.TabIndex = 0;
            // 
            // _cmdOk
            // 
            this._cmdOk.BackColor = System.Drawing.Color.Transparent;
            this._cmdOk.DockingControl = null;
            this.permissionProvider.SetEntity(this._cmdOk, OPUS.Main.Entity.Common);
            this._cmdOk.HasAccess = true;
            this._cmdOk.Location = new System.Drawing.Point(208, 280);
            this._cmdOk.Name = "_cmdOk";
            this.permissionProvider.SetPermission(this._cmdOk, OPUS.Main.Permission.Read);
            this._cmdOk.Size = new System.Drawing.Size(80, 32);
            this._cmdOk.TabIndex = 1;
            this._cmdOk.Text = "OK";
            this._cmdOk.UseVisualStyleBackColor = false;
            // 
            // _cmdCancel
            // 
            this._cmdCancel.BackColor = System.Drawing.Color.Transparent;
            this._cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel;
            this._cmdCancel.DockingControl = null;
            this.permissionProvider.SetEntity(this._cmdCancel, OPUS.Main.Entity.Common);
            this._cmdCancel.HasAccess = true;
            this._cmdCancel.Location = new System.Drawing.Point(208, 290);
            this._cmdCancel.Name = "_cmdCancel";
            this.permissionProvider.SetPermission(this._cmdCancel, OPUS.Main.Permission.Read);
            this._cmdCancel.Size = new System.Drawing.Size(80, 32);
            this._cmdCancel.TabIndex = 2;
            this._cmdCancel.Text = "Cancel";
            this._cmdCancel.UseVisualStyleBackColor = false;
            // 
            // frmEvents
            // 
            this.AutoScaleBaseSize = new System.Drawing.Size(5, 13);
            this.CancelButton = this._cmdCancel;
            this.ClientSize = new System.Drawing.Size(292, 320);
            this.Controls.Add(this._cmdOk);
            this.Controls.Add(this._cmdCancel);
            this.Controls.Add(this.chkListEvents);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog;
            this.MaximizeBox = false;
            this.MinimizeBox = false;
            this.Name = "frmEvents";
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
            this.Text = "Events";
            this.Load += new System.EventHandler(this.frmEvents_Load);
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).EndInit();
            this.ResumeLayout(false);

        }

        public UI.General.OpusButton CmdOk
        {
            get
            {
                return this._cmdOk;
            }
        }
        public UI.General.OpusButton CmdCancel
        {
            get
            {
                return this._cmdCancel;
            }
        }
        public System.Windows.Forms.CheckedListBox EventsList
        {
            get
            {
                return this.chkListEvents;
            }
        }
    }
}
