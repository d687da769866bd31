namespace OPUS.UI.Main
{
    partial class ctrlPermissionRow : OPUS.UI.General.ctrlBase
    {
        private OPUS.UI.General.OpusLabel lblName;
        private OPUS.UI.General.OpusCheckBox chkRead;
        private OPUS.UI.General.OpusCheckBox chkCreate;
        private OPUS.UI.General.OpusCheckBox chkModify;
        private OPUS.UI.General.OpusCheckBox chkDelete;
        private OPUS.UI.General.OpusCheckBox chkView;
        private OPUS.UI.General.OpusCheckBox chkYes;
        private OPUS.UI.General.OpusCheckBox chkOwn;
        private OPUS.UI.General.OpusCheckBox chkAll;
        private OPUS.UI.General.OpusCheckBox chkFullControl;
        #region Component Designer generated code
        
        
        /// <summary>
        /// Required method for Designer support - do not modify
        /// the contents of this method with the code editor.
        /// </summary>
        private void InitializeComponent()
        {
            this.lblName = new OPUS.UI.General.OpusLabel();
            this.chkRead = new OPUS.UI.General.OpusCheckBox();
            this.chkCreate = new OPUS.UI.General.OpusCheckBox();
            this.chkModify = new OPUS.UI.General.OpusCheckBox();
            this.chkDelete = new OPUS.UI.General.OpusCheckBox();
            this.chkView = new OPUS.UI.General.OpusCheckBox();
            this.chkYes = new OPUS.UI.General.OpusCheckBox();
            this.chkOwn = new OPUS.UI.General.OpusCheckBox();
            this.chkAll = new OPUS.UI.General.OpusCheckBox();
            this.chkFullControl = new OPUS.UI.General.OpusCheckBox();
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).BeginInit();
            this.SuspendLayout();
            // 
            // lblName
            // 
            this.lblName.Location = new System.Drawing.Point(30, 8);
            this.lblName.Name = "lblName";
            this.lblName.Size = new System.Drawing.Size(300, 16);
            this.lblName.TabIndex = 0;
            this.lblName.Text = "<Name>";
            // 
            // chkRead
            // 
            this.chkRead.DockingControl = null;
            this.chkRead.Location = new System.Drawing.Point(250, 8);
            this.chkRead.Name = "chkRead";
            this.chkRead.Size = new System.Drawing.Size(70, 16);
            this.chkRead.TabIndex = 1;
            this.chkRead.Text = "<Read>";
            this.chkRead.CheckedChanged += new System.EventHandler(this.chkRead_CheckedChanged);
            // 
            // chkCreate
            // 
            this.chkCreate.DockingControl = null;
            this.chkCreate.Location = new System.Drawing.Point(290, 8);
            this.chkCreate.Name = "chkCreate";
            this.chkCreate.Size = new System.Drawing.Size(70, 16);
            this.chkCreate.TabIndex = 2;
            this.chkCreate.Text = "<Create>";
            this.chkCreate.CheckedChanged += new System.EventHandler(this.chkCreate_CheckedChanged);
            // 
            // chkModify
            // 
            this.chkModify.DockingControl = null;
            this.chkModify.Location = new System.Drawing.Point(330, 8);
            this.chkModify.Name = "chkModify";
            this.chkModify.Size = new System.Drawing.Size(70, 16);
            this.chkModify.TabIndex = 3;
            this.chkModify.Text = "<Modify>";
            this.chkModify.CheckedChanged += new System.EventHandler(this.chkModify_CheckedChanged);
            // 
            // chkDelete
            // 
            this.chkDelete.DockingControl = null;
            this.chkDelete.Location = new System.Drawing.Point(370, 8);
            this.chkDelete.Name = "chkDelete";
            this.chkDelete.Size = new System.Drawing.Size(70, 16);
            this.chkDelete.TabIndex = 4;
            this.chkDelete.Text = "<Delete>";
            this.chkDelete.CheckedChanged += new System.EventHandler(this.chkDelete_CheckedChanged);
            // 
            // chkView
            // 
            this.chkView.DockingControl = null;
            this.chkView.Location = new System.Drawing.Point(410, 8);
            this.chkView.Name = "chkView";
            this.chkView.Size = new System.Drawing.Size(70, 16);
            this.chkView.TabIndex = 5;
            this.chkView.Text = "<View>";
            this.chkView.CheckedChanged += new System.EventHandler(this.chkView_CheckedChanged);
            // 
            // chkYes
            // 
            this.chkYes.DockingControl = null;
            this.chkYes.Location = new System.Drawing.Point(450, 8);
            this.chkYes.Name = "chkYes";
            this.chkYes.Size = new System.Drawing.Size(70, 16);
            this.chkYes.TabIndex = 6;
            this.chkYes.Text = "<Yes>";
            this.chkYes.CheckedChanged += new System.EventHandler(this.chkYes_CheckedChanged);
            // 
            // chkOwn
            // 
            this.chkOwn.DockingControl = null;
            this.chkOwn.Location = new System.Drawing.Point(490, 8);
            this.chkOwn.Name = "chkOwn";
            this.chkOwn.Size = new System.Drawing.Size(70, 16);
            this.chkOwn.TabIndex = 7;
            this.chkOwn.Text = "<Own>";
            this.chkOwn.CheckedChanged += new System.EventHandler(this.chkOwn_CheckedChanged);
            // 
            // chkAll
            // 
            this.chkAll.DockingControl = null;
            this.chkAll.Location = new System.Drawing.Point(530, 8);
            this.chkAll.Name = "chkAll";
            this.chkAll.Size = new System.Drawing.Size(70, 16);
            this.chkAll.TabIndex = 8;
            this.chkAll.Text = "<All>";
            this.chkAll.CheckedChanged += new System.EventHandler(this.chkAll_CheckedChanged);
            // 
            // chkFullControl
            // 
            this.chkFullControl.DockingControl = null;
            this.chkFullControl.Location = new System.Drawing.Point(570, 8);
            this.chkFullControl.Name = "chkFullControl";
            this.chkFullControl.Size = new System.Drawing.Size(160, 16);
            this.chkFullControl.TabIndex = 9;
            this.chkFullControl.Text = "<Fullständig behörighet>";
            this.chkFullControl.CheckedChanged += new System.EventHandler(this.chkFullControl_CheckedChanged);
            // 
            // ctrlPermissionRow
            // 
            this.BackColor = System.Drawing.Color.White;
            this.Controls.Add(this.chkFullControl);
            this.Controls.Add(this.chkAll);
            this.Controls.Add(this.chkOwn);
            this.Controls.Add(this.chkYes);
            this.Controls.Add(this.chkView);
            this.Controls.Add(this.chkDelete);
            this.Controls.Add(this.chkModify);
            this.Controls.Add(this.chkCreate);
            this.Controls.Add(this.chkRead);
            this.Controls.Add(this.lblName);
            this.Name = "ctrlPermissionRow";
            this.Size = new System.Drawing.Size(800, 30);
            this.Load += new System.EventHandler(this.ctrlPermissionRow_Load);
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).EndInit();
            this.ResumeLayout(false);

        }
        #endregion
    }
}
