namespace OPUS.UI.Scheduler
{
    partial class frmAppointments
    {
        private Infragistics.Win.UltraWinGrid.UltraGrid ultraGrid1;
        internal OPUS.UI.General.OpusGroupBox grpListType;
        internal OPUS.UI.General.OpusCheckBox chkTo;
        internal OPUS.UI.General.OpusCheckBox chkFrom;
        internal OPUS.UI.General.OpusButton cmdClose;
        internal OPUS.UI.General.OpusButton cmdPrint;
        internal OPUS.UI.General.OpusButton cmdSMS;
        internal OPUS.UI.General.OpusCheckBox chkToday;
        internal OPUS.UI.General.OpusGroupBox grpColumn;
        internal OPUS.UI.General.OpusCheckBox chkAppointmentText;
        internal OPUS.UI.General.OpusCheckBox chkPatient;
        private OPUS.UI.General.OpusContextMenu cmnuAppointments;
        private OPUS.UI.General.OpusMenuItem mnuSelectAppointment;
        private OPUS.UI.General.OpusMenuItem mnuEdit;
        private OPUS.UI.General.OpusMenuItem mnuDelete;
        private OPUS.UI.General.OpusButton cmdPatientPrintout;
        private System.Windows.Forms.MenuItem mnuPrint;
        public OPUS.UI.General.OpusButton cmdSettings;

        #region Windows Form Designer generated code

        private void InitializeComponent()
        {
            Infragistics.Win.Appearance appearance1 = new Infragistics.Win.Appearance();
            Infragistics.Win.UltraWinScrollBar.ScrollBarLook scrollBarLook1 = new Infragistics.Win.UltraWinScrollBar.ScrollBarLook();
            Infragistics.Win.Appearance appearance2 = new Infragistics.Win.Appearance();
            Infragistics.Win.Appearance appearance3 = new Infragistics.Win.Appearance();
            Infragistics.Win.Appearance appearance4 = new Infragistics.Win.Appearance();
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(frmAppointments));
            this.ultraGrid1 = new Infragistics.Win.UltraWinGrid.UltraGrid();
            this.grpListType = new OPUS.UI.General.OpusGroupBox();
            this.chkTo = new OPUS.UI.General.OpusCheckBox();
            this.chkFrom = new OPUS.UI.General.OpusCheckBox();
            this.chkToday = new OPUS.UI.General.OpusCheckBox();
            this.cmdClose = new OPUS.UI.General.OpusButton();
            this.cmdPrint = new OPUS.UI.General.OpusButton();
            this.cmdSMS = new OPUS.UI.General.OpusButton();
            this.grpColumn = new OPUS.UI.General.OpusGroupBox();
            this.chkAppointmentText = new OPUS.UI.General.OpusCheckBox();
            this.chkPatient = new OPUS.UI.General.OpusCheckBox();
            this.cmnuAppointments = new OPUS.UI.General.OpusContextMenu();
            this.mnuSelectAppointment = new OPUS.UI.General.OpusMenuItem();
            this.mnuEdit = new OPUS.UI.General.OpusMenuItem();
            this.mnuDelete = new OPUS.UI.General.OpusMenuItem();
            this.mnuPrint = new System.Windows.Forms.MenuItem();
            this.cmdPatientPrintout = new OPUS.UI.General.OpusButton();
            this.cmdSettings = new OPUS.UI.General.OpusButton();
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.ultraGrid1)).BeginInit();
            this.grpListType.SuspendLayout();
            this.grpColumn.SuspendLayout();
            this.SuspendLayout();
            // 
            // ultraGrid1
            // 
            this.ultraGrid1.AlphaBlendMode = Infragistics.Win.AlphaBlendMode.Standard;
            this.ultraGrid1.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom)
                        | System.Windows.Forms.AnchorStyles.Left)
                        | System.Windows.Forms.AnchorStyles.Right)));
            this.ultraGrid1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None;
            appearance1.BackColor = System.Drawing.Color.Transparent;
            appearance1.BackColor2 = System.Drawing.Color.Transparent;
            appearance1.ForeColor = System.Drawing.SystemColors.ControlText;
            appearance1.ImageBackgroundAlpha = Infragistics.Win.Alpha.Transparent;
            this.ultraGrid1.DisplayLayout.Appearance = appearance1;
            appearance2.ImageBackgroundAlpha = Infragistics.Win.Alpha.Transparent;
            scrollBarLook1.Appearance = appearance2;
            appearance3.ImageBackgroundAlpha = Infragistics.Win.Alpha.Transparent;
            scrollBarLook1.AppearanceHorizontal = appearance3;
            appearance4.BackColor = System.Drawing.Color.Transparent;
            scrollBarLook1.ButtonAppearanceVertical = appearance4;
            this.ultraGrid1.DisplayLayout.ScrollBarLook = scrollBarLook1;
            this.ultraGrid1.Location = new System.Drawing.Point(12, 63);
            this.ultraGrid1.Name = "ultraGrid1";
            this.ultraGrid1.Size = new System.Drawing.Size(817, 489);
            this.ultraGrid1.TabIndex = 236;
            this.ultraGrid1.InitializeLayout += new Infragistics.Win.UltraWinGrid.InitializeLayoutEventHandler(this.ultraGrid1_InitializeLayout);
            this.ultraGrid1.InitializeRow += new Infragistics.Win.UltraWinGrid.InitializeRowEventHandler(this.ultraGrid1_InitializeRow);
            this.ultraGrid1.AfterSelectChange += new Infragistics.Win.UltraWinGrid.AfterSelectChangeEventHandler(this.ultraGrid1_AfterSelectChange);
            this.ultraGrid1.MouseDoubleClick += new System.Windows.Forms.MouseEventHandler(this.ultraGrid1_MouseDoubleClick);
            this.ultraGrid1.Resize += new System.EventHandler(this.ultraGrid1_Resize);
            this.ultraGrid1.MouseDown += new System.Windows.Forms.MouseEventHandler(this.ultraGrid1_MouseDown);
            // 
            // grpListType
            // 
            this.grpListType.Controls.Add(this.chkTo);
            this.grpListType.Controls.Add(this.chkFrom);
            this.grpListType.Controls.Add(this.chkToday);
            this.grpListType.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold);
            this.grpListType.Location = new System.Drawing.Point(12, 12);
            this.grpListType.Name = "grpListType";
            this.grpListType.Size = new System.Drawing.Size(581, 45);
            this.grpListType.TabIndex = 237;
            this.grpListType.TabStop = false;
            this.grpListType.Text = "Data selection";
            // 
            // chkTo
            // 
            this.chkTo.DockingControl = null;
            this.chkTo.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.chkTo.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.chkTo.Location = new System.Drawing.Point(121, 18);
            this.chkTo.Name = "chkTo";
            this.chkTo.Size = new System.Drawing.Size(97, 20);
            this.chkTo.TabIndex = 220;
            this.chkTo.Text = "To today";
            this.chkTo.Click += new System.EventHandler(this.chkTo_Click);
            // 
            // chkFrom
            // 
            this.chkFrom.Checked = true;
            this.chkFrom.CheckState = System.Windows.Forms.CheckState.Checked;
            this.chkFrom.DockingControl = null;
            this.chkFrom.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.chkFrom.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.chkFrom.Location = new System.Drawing.Point(11, 17);
            this.chkFrom.Name = "chkFrom";
            this.chkFrom.Size = new System.Drawing.Size(97, 20);
            this.chkFrom.TabIndex = 219;
            this.chkFrom.Text = "From today";
            this.chkFrom.TextAlign = System.Drawing.ContentAlignment.BottomLeft;
            this.chkFrom.Click += new System.EventHandler(this.chkFrom_Click);
            // 
            // chkToday
            // 
            this.chkToday.DockingControl = null;
            this.chkToday.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.chkToday.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.chkToday.Location = new System.Drawing.Point(224, 17);
            this.chkToday.Name = "chkToday";
            this.chkToday.Size = new System.Drawing.Size(351, 20);
            this.chkToday.TabIndex = 243;
            this.chkToday.Text = "Do not include today\'s appmts.";
            this.chkToday.TextAlign = System.Drawing.ContentAlignment.BottomLeft;
            this.chkToday.Click += new System.EventHandler(this.chkToday_Click);
            // 
            // cmdClose
            // 
            this.cmdClose.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.cmdClose.BackColor = System.Drawing.Color.Transparent;
            this.cmdClose.DockingControl = null;
            this.cmdClose.Location = new System.Drawing.Point(747, 567);
            this.cmdClose.Name = "cmdClose";
            this.cmdClose.Size = new System.Drawing.Size(80, 24);
            this.cmdClose.TabIndex = 239;
            this.cmdClose.Text = "Close";
            this.cmdClose.UseVisualStyleBackColor = false;
            this.cmdClose.Click += new System.EventHandler(this.cmdClose_Click);
            // 
            // cmdPrint
            // 
            this.cmdPrint.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.cmdPrint.BackColor = System.Drawing.Color.Transparent;
            this.cmdPrint.DockingControl = null;
            this.cmdPrint.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.cmdPrint.Location = new System.Drawing.Point(665, 567);
            this.cmdPrint.Name = "cmdPrint";
            this.cmdPrint.Size = new System.Drawing.Size(76, 24);
            this.cmdPrint.TabIndex = 238;
            this.cmdPrint.Text = "Print";
            this.cmdPrint.UseVisualStyleBackColor = false;
            this.cmdPrint.Click += new System.EventHandler(this.cmdPrint_Click);
            // 
            // cmdSMS
            // 
            this.cmdSMS.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left)));
            this.cmdSMS.BackColor = System.Drawing.Color.Transparent;
            this.cmdSMS.DockingControl = null;
            this.cmdSMS.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.cmdSMS.Location = new System.Drawing.Point(62, 567);
            this.cmdSMS.Name = "cmdSMS";
            this.cmdSMS.Size = new System.Drawing.Size(76, 24);
            this.cmdSMS.TabIndex = 240;
            this.cmdSMS.Text = "Send SMS";
            this.cmdSMS.UseVisualStyleBackColor = false;
            this.cmdSMS.Visible = false;
            this.cmdSMS.Click += new System.EventHandler(this.cmdSMS_Click);
            // 
            // grpColumn
            // 
            this.grpColumn.Controls.Add(this.chkAppointmentText);
            this.grpColumn.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold);
            this.grpColumn.Location = new System.Drawing.Point(611, 12);
            this.grpColumn.Name = "grpColumn";
            this.grpColumn.Size = new System.Drawing.Size(216, 45);
            this.grpColumn.TabIndex = 246;
            this.grpColumn.TabStop = false;
            this.grpColumn.Text = "Column selection";
            // 
            // chkAppointmentText
            // 
            this.chkAppointmentText.Checked = true;
            this.chkAppointmentText.CheckState = System.Windows.Forms.CheckState.Checked;
            this.chkAppointmentText.DockingControl = null;
            this.chkAppointmentText.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.chkAppointmentText.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.chkAppointmentText.Location = new System.Drawing.Point(12, 18);
            this.chkAppointmentText.Name = "chkAppointmentText";
            this.chkAppointmentText.Size = new System.Drawing.Size(198, 20);
            this.chkAppointmentText.TabIndex = 247;
            this.chkAppointmentText.Text = "Appmt. text";
            this.chkAppointmentText.TextAlign = System.Drawing.ContentAlignment.BottomLeft;
            this.chkAppointmentText.Click += new System.EventHandler(this.chkAppointmentText_Click);
            // 
            // chkPatient
            // 
            this.chkPatient.DockingControl = null;
            this.chkPatient.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.chkPatient.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.chkPatient.Location = new System.Drawing.Point(376, 571);
            this.chkPatient.Name = "chkPatient";
            this.chkPatient.Size = new System.Drawing.Size(109, 20);
            this.chkPatient.TabIndex = 246;
            this.chkPatient.Text = "Patient printout";
            this.chkPatient.TextAlign = System.Drawing.ContentAlignment.BottomLeft;
            this.chkPatient.Visible = false;
            this.chkPatient.Click += new System.EventHandler(this.chkPatient_Click);
            // 
            // cmnuAppointments
            // 
            this.cmnuAppointments.MenuItems.AddRange(new System.Windows.Forms.MenuItem[] {
            this.mnuSelectAppointment,
            this.mnuEdit,
            this.mnuDelete,
            this.mnuPrint});
            // 
            // mnuSelectAppointment
            // 
            this.mnuSelectAppointment.Index = 0;
            this.mnuSelectAppointment.ItemData = 0;
            this.mnuSelectAppointment.Parent = null;
            this.mnuSelectAppointment.Text = "Select appointment";
            this.mnuSelectAppointment.Click += new System.EventHandler(this.mnuSelectAppointment_Click);
            this.mnuSelectAppointment.Popup += new System.EventHandler(this.mnuSelectAppointment_Popup);
            // 
            // mnuEdit
            // 
            this.mnuEdit.Index = 1;
            this.mnuEdit.ItemData = 0;
            this.mnuEdit.Parent = null;
            this.mnuEdit.Text = "Edit";
            this.mnuEdit.Click += new System.EventHandler(this.mnuEdit_Click);
            this.mnuEdit.Popup += new System.EventHandler(this.mnuEdit_Popup);
            // 
            // mnuDelete
            // 
            this.mnuDelete.Index = 2;
            this.mnuDelete.ItemData = 0;
            this.mnuDelete.Parent = null;
            this.mnuDelete.Text = "Delete";
            this.mnuDelete.Click += new System.EventHandler(this.mnuDelete_Click);
            this.mnuDelete.Popup += new System.EventHandler(this.mnuDelete_Popup);
            // 
            // mnuPrint
            // 
            this.mnuPrint.Index = 3;
            this.mnuPrint.Text = "Print";
            this.mnuPrint.Click += new System.EventHandler(this.mnuPrint_Click);
            this.mnuPrint.Popup += new System.EventHandler(this.mnuPrint_Popup);
            // 
            // cmdPatientPrintout
            // 
            this.cmdPatientPrintout.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.cmdPatientPrintout.BackColor = System.Drawing.Color.Transparent;
            this.cmdPatientPrintout.DockingControl = null;
            this.cmdPatientPrintout.Location = new System.Drawing.Point(557, 567);
            this.cmdPatientPrintout.Name = "cmdPatientPrintout";
            this.cmdPatientPrintout.Size = new System.Drawing.Size(101, 24);
            this.cmdPatientPrintout.TabIndex = 248;
            this.cmdPatientPrintout.Text = "Patient printout";
            this.cmdPatientPrintout.UseVisualStyleBackColor = false;
            this.cmdPatientPrintout.Click += new System.EventHandler(this.cmdPatientPrintout_Click);
            // 
            // cmdSettings
            // 
            this.cmdSettings.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left)));
            this.cmdSettings.BackColor = System.Drawing.Color.Transparent;
            this.cmdSettings.Cursor = System.Windows.Forms.Cursors.Default;
            this.cmdSettings.DockingControl = null;
            this.cmdSettings.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.cmdSettings.ForeColor = System.Drawing.SystemColors.ControlText;
            this.cmdSettings.Image = ((System.Drawing.Image)(resources.GetObject("cmdSettings.Image")));
            this.cmdSettings.Location = new System.Drawing.Point(12, 567);
            this.cmdSettings.Name = "cmdSettings";
            this.cmdSettings.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.cmdSettings.Size = new System.Drawing.Size(23, 23);
            this.cmdSettings.TabIndex = 249;
            this.cmdSettings.UseVisualStyleBackColor = false;
            this.cmdSettings.Click += new System.EventHandler(this.cmdSettings_Click);
            // 
            // frmAppointments
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(839, 603);
            this.Controls.Add(this.cmdSettings);
            this.Controls.Add(this.cmdPatientPrintout);
            this.Controls.Add(this.chkPatient);
            this.Controls.Add(this.grpColumn);
            this.Controls.Add(this.cmdSMS);
            this.Controls.Add(this.cmdClose);
            this.Controls.Add(this.cmdPrint);
            this.Controls.Add(this.grpListType);
            this.Controls.Add(this.ultraGrid1);
            this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
            this.MinimumSize = new System.Drawing.Size(847, 400);
            this.Name = "frmAppointments";
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen;
            this.Text = "Appointments";
            this.KeyDown += new System.Windows.Forms.KeyEventHandler(this.frmAppointments_KeyDown);
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.ultraGrid1)).EndInit();
            this.grpListType.ResumeLayout(false);
            this.grpColumn.ResumeLayout(false);
            this.ResumeLayout(false);
        }

        #endregion
    }
}
