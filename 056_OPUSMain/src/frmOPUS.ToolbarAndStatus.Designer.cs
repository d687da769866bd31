namespace OPUS.Main
{
    public sealed partial class frmOPUS : OPUS.UI.General.frmBase
    {
        private void InitializeComponentPart4()
        {
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(frmOPUS));
            this._cmdCash.MinimumSize = new System.Drawing.Size(50, 24);
            this._cmdCash.Name = "_cmdCash";
            this._cmdCash.Size = new System.Drawing.Size(50, 24);
            this._cmdCash.TabIndex = 37;
            this._cmdCash.Text = "Cash";
            this._cmdCash.Click += new System.EventHandler(this._cmdCash_Click);
            // 
            // _cmdInvoice
            // 
            this._cmdInvoice.Anchor = System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left | System.Windows.Forms.AnchorStyles.Right;
            this._cmdInvoice.DockingControl = null;
            this._cmdInvoice.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold);
            this._cmdInvoice.ForeColor = System.Drawing.Color.Black;
            this._cmdInvoice.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this._cmdInvoice.Location = new System.Drawing.Point(402, 2);
            this._cmdInvoice.Margin = new System.Windows.Forms.Padding(0, 2, 0, 0);
            this._cmdInvoice.MaximumSize = new System.Drawing.Size(90, 24);
            this._cmdInvoice.MinimumSize = new System.Drawing.Size(50, 24);
            this._cmdInvoice.Name = "_cmdInvoice";
            this._cmdInvoice.Padding = new System.Windows.Forms.Padding(2);
            this._cmdInvoice.Size = new System.Drawing.Size(50, 24);
            this._cmdInvoice.TabIndex = 27;
            this._cmdInvoice.Text = "Invoice";
            this._cmdInvoice.Click += new System.EventHandler(this._cmdInvoice_Click);
            // 
            // _cmdEconomy
            // 
            this._cmdEconomy.Anchor = System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left | System.Windows.Forms.AnchorStyles.Right;
            this._cmdEconomy.DockingControl = null;
            this._cmdEconomy.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold);
            this._cmdEconomy.ForeColor = System.Drawing.Color.Black;
            this._cmdEconomy.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this._cmdEconomy.Location = new System.Drawing.Point(482, 2);
            this._cmdEconomy.Margin = new System.Windows.Forms.Padding(0, 2, 0, 0);
            this._cmdEconomy.MaximumSize = new System.Drawing.Size(90, 24);
            this._cmdEconomy.MinimumSize = new System.Drawing.Size(50, 24);
            this._cmdEconomy.Name = "_cmdEconomy";
            this._cmdEconomy.Padding = new System.Windows.Forms.Padding(2);
            this._cmdEconomy.Size = new System.Drawing.Size(50, 24);
            this._cmdEconomy.TabIndex = 32;
            this._cmdEconomy.Text = "Economy";
            this._cmdEconomy.Click += new System.EventHandler(this._cmdEconomy_Click);
            this._cmdEconomy.EnabledChanged += new System.EventHandler(this._cmdEconomy_EnabledChanged);
            // 
            // _cmdPayment
            // 
            this._cmdPayment.Anchor = System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left | System.Windows.Forms.AnchorStyles.Right;
            this._cmdPayment.DockingControl = null;
            this._cmdPayment.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold);
            this._cmdPayment.ForeColor = System.Drawing.Color.Black;
            this._cmdPayment.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this._cmdPayment.Location = new System.Drawing.Point(442, 2);
            this._cmdPayment.Margin = new System.Windows.Forms.Padding(0, 2, 0, 0);
            this._cmdPayment.MaximumSize = new System.Drawing.Size(90, 24);
            this._cmdPayment.MinimumSize = new System.Drawing.Size(50, 24);
            this._cmdPayment.Name = "_cmdPayment";
            this._cmdPayment.Padding = new System.Windows.Forms.Padding(2);
            this._cmdPayment.Size = new System.Drawing.Size(50, 24);
            this._cmdPayment.TabIndex = 33;
            this._cmdPayment.Text = "Payment";
            this._cmdPayment.Click += new System.EventHandler(this._cmdPayment_Click);
            // 
            // tableLayoutPanel1
            // 
            this.tableLayoutPanel1.AutoSize = true;
            this.tableLayoutPanel1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.tableLayoutPanel1.BackColor = System.Drawing.Color.Lavender;
            this.tableLayoutPanel1.ColumnCount = 20;
            this.tableLayoutPanel1.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 2F));
            this.tableLayoutPanel1.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 5.498005F));
            this.tableLayoutPanel1.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 5.498005F));
            this.tableLayoutPanel1.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 5.498005F));
            this.tableLayoutPanel1.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 5.498005F));
            this.tableLayoutPanel1.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 5.498005F));
            this.tableLayoutPanel1.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 5.498005F));
            this.tableLayoutPanel1.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 5.498005F));
            this.tableLayoutPanel1.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 5.498005F));
            this.tableLayoutPanel1.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 5.498005F));
            this.tableLayoutPanel1.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 5.498005F));
            this.tableLayoutPanel1.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 5.498005F));
            this.tableLayoutPanel1.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 5.498005F));
            this.tableLayoutPanel1.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 5.498005F));
            this.tableLayoutPanel1.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 5.494367F));
            this.tableLayoutPanel1.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 5.495546F));
            this.tableLayoutPanel1.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 5.495546F));
            this.tableLayoutPanel1.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 1.048881F));
            this.tableLayoutPanel1.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 5.495794F));
            this.tableLayoutPanel1.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 5.495794F));
            this.tableLayoutPanel1.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20F));
            this.tableLayoutPanel1.Controls.Add(this._cmdPatient, 1, 0);
            this.tableLayoutPanel1.Controls.Add(this._cmdHealth, 2, 0);
            this.tableLayoutPanel1.Controls.Add(this._cmdRecord, 3, 0);
            this.tableLayoutPanel1.Controls.Add(this._cmdAppointmentBook, 4, 0);
            this.tableLayoutPanel1.Controls.Add(this._cmdArchive, 5, 0);
            this.tableLayoutPanel1.Controls.Add(this._cmdTodays, 6, 0);
            this.tableLayoutPanel1.Controls.Add(this._cmdRecall, 7, 0);
            this.tableLayoutPanel1.Controls.Add(this._cmdAppointments, 8, 0);
            this.tableLayoutPanel1.Controls.Add(this._cmdCash, 9, 0);
            this.tableLayoutPanel1.Controls.Add(this._cmdInvoice, 11, 0);
            this.tableLayoutPanel1.Controls.Add(this._cmdPayment, 12, 0);
            this.tableLayoutPanel1.Controls.Add(this._cmdEconomy, 13, 0);
            this.tableLayoutPanel1.Controls.Add(this._cmdUpdate, 14, 0);
            this.tableLayoutPanel1.Controls.Add(this._cmdCard, 10, 0);
            this.tableLayoutPanel1.Controls.Add(this._cmdALVENIAStatus, 15, 0);
            this.tableLayoutPanel1.Controls.Add(this._cmdALVENIASearch, 16, 0);
            this.tableLayoutPanel1.Controls.Add(this._cmdSFMNotifications, 17, 0);
            this.tableLayoutPanel1.Controls.Add(this._cmdFMNotifications, 18, 0);
            this.tableLayoutPanel1.Controls.Add(this._cmdMessageCentral, 19, 0);
            this.tableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill;
            this.tableLayoutPanel1.Location = new System.Drawing.Point(0, 0);
            this.tableLayoutPanel1.Margin = new System.Windows.Forms.Padding(0);
            this.tableLayoutPanel1.Name = "tableLayoutPanel1";
            this.tableLayoutPanel1.RowCount = 1;
            this.tableLayoutPanel1.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100F));
            this.tableLayoutPanel1.Size = new System.Drawing.Size(744, 27);
            this.tableLayoutPanel1.TabIndex = 20;
            // 
            // _cmdUpdate
            // 
            this._cmdUpdate.Anchor = System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left | System.Windows.Forms.AnchorStyles.Right;
            this._cmdUpdate.DockingControl = null;
            this._cmdUpdate.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold);
            this._cmdUpdate.ForeColor = System.Drawing.Color.Black;
            this._cmdUpdate.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this._cmdUpdate.Location = new System.Drawing.Point(522, 2);
            this._cmdUpdate.Margin = new System.Windows.Forms.Padding(0, 2, 0, 0);
            this._cmdUpdate.MaximumSize = new System.Drawing.Size(90, 24);
            this._cmdUpdate.MinimumSize = new System.Drawing.Size(50, 24);
            this._cmdUpdate.Name = "_cmdUpdate";
            this._cmdUpdate.Padding = new System.Windows.Forms.Padding(2);
            this._cmdUpdate.Size = new System.Drawing.Size(50, 24);
            this._cmdUpdate.TabIndex = 38;
            this._cmdUpdate.Text = "Update";
            this._cmdUpdate.Click += new System.EventHandler(this._cmdUpdate_Click);
            // 
            // _cmdCard
            // 
            this._cmdCard.Anchor = System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left | System.Windows.Forms.AnchorStyles.Right;
            this._cmdCard.DockingControl = null;
            this._cmdCard.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold);
            this._cmdCard.ForeColor = System.Drawing.Color.Black;
            this._cmdCard.Location = new System.Drawing.Point(362, 2);
            this._cmdCard.Margin = new System.Windows.Forms.Padding(0, 2, 0, 0);
            this._cmdCard.MaximumSize = new System.Drawing.Size(90, 24);
            this._cmdCard.MinimumSize = new System.Drawing.Size(50, 24);
            this._cmdCard.Name = "_cmdCard";
            this._cmdCard.Size = new System.Drawing.Size(50, 24);
            this._cmdCard.TabIndex = 39;
            this._cmdCard.Text = "Card";
            this._cmdCard.UseVisualStyleBackColor = false;
            this._cmdCard.Click += new System.EventHandler(this._cmdCard_Click);
            // 
            // _cmdALVENIAStatus
            // 
            this._cmdALVENIAStatus.Anchor = System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left | System.Windows.Forms.AnchorStyles.Right;
            this._cmdALVENIAStatus.BackColor = System.Drawing.Color.Transparent;
            this._cmdALVENIAStatus.DockingControl = null;
            this._cmdALVENIAStatus.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this._cmdALVENIAStatus.ForeColor = System.Drawing.Color.Black;
            this._cmdALVENIAStatus.Location = new System.Drawing.Point(562, 2);
            this._cmdALVENIAStatus.Margin = new System.Windows.Forms.Padding(0, 2, 0, 0);
            this._cmdALVENIAStatus.MaximumSize = new System.Drawing.Size(90, 24);
            this._cmdALVENIAStatus.MinimumSize = new System.Drawing.Size(50, 24);
            this._cmdALVENIAStatus.Name = "_cmdALVENIAStatus";
            this._cmdALVENIAStatus.Padding = new System.Windows.Forms.Padding(2);
            this._cmdALVENIAStatus.Size = new System.Drawing.Size(50, 24);
            this._cmdALVENIAStatus.TabIndex = 40;
            this._cmdALVENIAStatus.Text = "Status";
            this._cmdALVENIAStatus.UseVisualStyleBackColor = false;
            this._cmdALVENIAStatus.Visible = false;
            this._cmdALVENIAStatus.Click += new System.EventHandler(this.mnuAlveniaPatientStatusToolStripMenuItem_Click);
            // 
            // _cmdALVENIASearch
            // 
            this._cmdALVENIASearch.Anchor = System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left | System.Windows.Forms.AnchorStyles.Right;
            this._cmdALVENIASearch.BackColor = System.Drawing.Color.Transparent;
            this._cmdALVENIASearch.DockingControl = null;
            this._cmdALVENIASearch.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this._cmdALVENIASearch.ForeColor = System.Drawing.Color.Black;
            this._cmdALVENIASearch.Location = new System.Drawing.Point(602, 2);
            this._cmdALVENIASearch.Margin = new System.Windows.Forms.Padding(0, 2, 0, 0);
            this._cmdALVENIASearch.MaximumSize = new System.Drawing.Size(90, 24);
            this._cmdALVENIASearch.MinimumSize = new System.Drawing.Size(50, 24);
            this._cmdALVENIASearch.Name = "_cmdALVENIASearch";
            this._cmdALVENIASearch.Padding = new System.Windows.Forms.Padding(2);
            this._cmdALVENIASearch.Size = new System.Drawing.Size(50, 24);
            this._cmdALVENIASearch.TabIndex = 41;
            this._cmdALVENIASearch.Text = "Search";
            this._cmdALVENIASearch.UseVisualStyleBackColor = false;
            this._cmdALVENIASearch.Visible = false;
            this._cmdALVENIASearch.Click += new System.EventHandler(this.mnuAlveniaStatusSearchToolStripMenuItem_Click);
            // 
            // _cmdSFMNotifications
            // 
            this._cmdSFMNotifications.Anchor = System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left | System.Windows.Forms.AnchorStyles.Right;
            this._cmdSFMNotifications.BackColor = System.Drawing.Color.Transparent;
            this._cmdSFMNotifications.DockingControl = null;
            this._cmdSFMNotifications.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this._cmdSFMNotifications.ForeColor = System.Drawing.Color.Black;
            this._cmdSFMNotifications.Location = new System.Drawing.Point(642, 2);
            this._cmdSFMNotifications.Margin = new System.Windows.Forms.Padding(0, 2, 0, 0);
            this._cmdSFMNotifications.MaximumSize = new System.Drawing.Size(120, 24);
            this._cmdSFMNotifications.MinimumSize = new System.Drawing.Size(75, 24);
            this._cmdSFMNotifications.Name = "_cmdSFMNotifications";
            this._cmdSFMNotifications.Padding = new System.Windows.Forms.Padding(2);
            this._cmdSFMNotifications.Size = new System.Drawing.Size(75, 24);
            this._cmdSFMNotifications.TabIndex = 43;
            this._cmdSFMNotifications.Text = "SFM Inbox";
            this._cmdSFMNotifications.UseVisualStyleBackColor = false;
            this._cmdSFMNotifications.Visible = false;
            this._cmdSFMNotifications.Click += new System.EventHandler(this._cmdSFMNotifications_Click);
            // 
            // _cmdFMNotifications
            // 
            this._cmdFMNotifications.Anchor = System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left | System.Windows.Forms.AnchorStyles.Right;
            this._cmdFMNotifications.BackColor = System.Drawing.Color.Transparent;
            this._cmdFMNotifications.DockingControl = null;
            this._cmdFMNotifications.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this._cmdFMNotifications.ForeColor = System.Drawing.Color.Black;
            this._cmdFMNotifications.Location = new System.Drawing.Point(649, 2);
            this._cmdFMNotifications.Margin = new System.Windows.Forms.Padding(0, 2, 0, 0);
            this._cmdFMNotifications.MaximumSize = new System.Drawing.Size(90, 24);
            this._cmdFMNotifications.MinimumSize = new System.Drawing.Size(50, 24);
            this._cmdFMNotifications.Name = "_cmdFMNotifications";
            this._cmdFMNotifications.Padding = new System.Windows.Forms.Padding(2);
            this._cmdFMNotifications.Size = new System.Drawing.Size(50, 24);
            this._cmdFMNotifications.TabIndex = 43;
            this._cmdFMNotifications.Text = "FM Inbox";
            this._cmdFMNotifications.UseVisualStyleBackColor = false;
            this._cmdFMNotifications.Visible = false;
            this._cmdFMNotifications.Click += new System.EventHandler(this._cmdFMNotifications_Click);
            // 
            // _cmdMessageCentral
            // 
            this._cmdMessageCentral.Anchor = System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left | System.Windows.Forms.AnchorStyles.Right;
            this._cmdMessageCentral.BackColor = System.Drawing.Color.Transparent;
            this._cmdMessageCentral.DockingControl = null;
            this._cmdMessageCentral.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this._cmdMessageCentral.ForeColor = System.Drawing.Color.Black;
            this._cmdMessageCentral.Location = new System.Drawing.Point(689, 2);
            this._cmdMessageCentral.Margin = new System.Windows.Forms.Padding(0, 2, 0, 0);
            this._cmdMessageCentral.MaximumSize = new System.Drawing.Size(90, 24);
            this._cmdMessageCentral.MinimumSize = new System.Drawing.Size(50, 24);
            this._cmdMessageCentral.Name = "_cmdMessageCentral";
            this._cmdMessageCentral.Padding = new System.Windows.Forms.Padding(2);
            this._cmdMessageCentral.Size = new System.Drawing.Size(55, 24);
            this._cmdMessageCentral.TabIndex = 42;
            this._cmdMessageCentral.Text = "In- /Outbox";
            this._cmdMessageCentral.UseVisualStyleBackColor = false;
            this._cmdMessageCentral.Visible = false;
            this._cmdMessageCentral.Click += new System.EventHandler(this._cmdMessageCentral_Click);
            // 
            // tableLayoutPanel2
            // 
            this.tableLayoutPanel2.BackColor = System.Drawing.Color.Lavender;
            this.tableLayoutPanel2.ColumnCount = 2;
            this.tableLayoutPanel2.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle());
            this.tableLayoutPanel2.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle());
            this.tableLayoutPanel2.Controls.Add(this.flowLayoutPanel1, 1, 0);
            this.tableLayoutPanel2.Controls.Add(this.lblPatient, 0, 0);
            this.tableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Top;
            this.tableLayoutPanel2.Location = new System.Drawing.Point(0, 24);
            this.tableLayoutPanel2.Name = "tableLayoutPanel2";
            this.tableLayoutPanel2.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.tableLayoutPanel2.RowCount = 1;
            this.tableLayoutPanel2.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100F));
            this.tableLayoutPanel2.Size = new System.Drawing.Size(1016, 23);
            this.tableLayoutPanel2.TabIndex = 24;
            // 
            // lblPatient
            // 
            this.lblPatient.Anchor = System.Windows.Forms.AnchorStyles.None;
            this.lblPatient.AutoSize = true;
            this.lblPatient.Font = new System.Drawing.Font("Microsoft Sans Serif", 9.75F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.lblPatient.ForeColor = System.Drawing.Color.FromArgb(((int)(((byte)(0)))), ((int)(((byte)(0)))), ((int)(((byte)(255)))));
            this.lblPatient.Location = new System.Drawing.Point(3, 3);
            this.lblPatient.Name = "lblPatient";
            this.lblPatient.Size = new System.Drawing.Size(143, 16);
            this.lblPatient.TabIndex = 6;
            this.lblPatient.Text = "No patient selected";
            this.lblPatient.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // tableLayoutPanel3
            // 
            this.tableLayoutPanel3.AutoSize = true;
            this.tableLayoutPanel3.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.tableLayoutPanel3.BackColor = System.Drawing.Color.Lavender;
            this.tableLayoutPanel3.ColumnCount = 3;
            this.tableLayoutPanel3.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 75F));
            this.tableLayoutPanel3.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25F));
            this.tableLayoutPanel3.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 24F));
            this.tableLayoutPanel3.Controls.Add(this.tableLayoutPanel1, 0, 0);
            this.tableLayoutPanel3.Controls.Add(this.cboEmployee, 1, 0);
            this.tableLayoutPanel3.Controls.Add(this.cmdBusiness, 2, 0);
            this.tableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Top;
            this.tableLayoutPanel3.Location = new System.Drawing.Point(0, 47);
            this.tableLayoutPanel3.Name = "tableLayoutPanel3";
            this.tableLayoutPanel3.RowCount = 1;
            this.tableLayoutPanel3.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100F));
            this.tableLayoutPanel3.Size = new System.Drawing.Size(1016, 27);
            this.tableLayoutPanel3.TabIndex = 25;
            // 
            // statusStrip2
            // 
            this.statusStrip2.BackColor = System.Drawing.SystemColors.Control;
            this.statusStrip2.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.lblActiveDB,
            this.lblActiveUser,
            this.lblActiveTeam,
            this.lblActiveOffice});
            this.statusStrip2.Location = new System.Drawing.Point(0, 796);
            this.statusStrip2.Name = "statusStrip2";
            this.statusStrip2.ShowItemToolTips = true;
            this.statusStrip2.Size = new System.Drawing.Size(1016, 24);
            this.statusStrip2.TabIndex = 23;
            this.statusStrip2.Text = "statusStrip2";
            // 
            // lblActiveDB
            // 
            this.lblActiveDB.Name = "lblActiveDB";
            this.lblActiveDB.Size = new System.Drawing.Size(25, 19);
            this.lblActiveDB.Text = "DB:";
            // 
            // lblActiveUser
            // 
            this.lblActiveUser.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.Left;
            this.lblActiveUser.Name = "lblActiveUser";
            this.lblActiveUser.Size = new System.Drawing.Size(37, 19);
            this.lblActiveUser.Text = "User:";
            // 
            // lblActiveTeam
            // 
            this.lblActiveTeam.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.Left;
            this.lblActiveTeam.Name = "lblActiveTeam";
            this.lblActiveTeam.Size = new System.Drawing.Size(44, 19);
            this.lblActiveTeam.Text = "Team:";
            // 
            // lblActiveOffice
            // 
            this.lblActiveOffice.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.Left;
            this.lblActiveOffice.Name = "lblActiveOffice";
            this.lblActiveOffice.Size = new System.Drawing.Size(46, 19);
            this.lblActiveOffice.Text = "Office:";
            // 
            // cmdCloseForm
            // 
            this.cmdCloseForm.BackColor = System.Drawing.SystemColors.Control;
            this.cmdCloseForm.FlatAppearance.BorderSize = 0;
            this.cmdCloseForm.FlatAppearance.MouseDownBackColor = System.Drawing.SystemColors.ControlDark;
            this.cmdCloseForm.FlatAppearance.MouseOverBackColor = System.Drawing.SystemColors.ControlDark;
            this.cmdCloseForm.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.cmdCloseForm.Image = ((System.Drawing.Image)(resources.GetObject("cmdCloseForm.Image")));
            this.cmdCloseForm.Location = new System.Drawing.Point(20, 0);
            this.cmdCloseForm.Margin = new System.Windows.Forms.Padding(0);
            this.cmdCloseForm.Name = "cmdCloseForm";
            this.cmdCloseForm.Size = new System.Drawing.Size(18, 18);
            this.cmdCloseForm.TabIndex = 1;
            this.cmdCloseForm.UseVisualStyleBackColor = false;
            this.cmdCloseForm.Click += new System.EventHandler(this.CloseForm_ToolStripMenuItem_Click);
            // 
            // cmdRestoreForm
            // 
            this.cmdRestoreForm.BackColor = System.Drawing.SystemColors.Control;
            this.cmdRestoreForm.FlatAppearance.BorderSize = 0;
            this.cmdRestoreForm.FlatAppearance.MouseDownBackColor = System.Drawing.SystemColors.ControlDark;
            this.cmdRestoreForm.FlatAppearance.MouseOverBackColor = System.Drawing.SystemColors.ControlDark;
            this.cmdRestoreForm.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.cmdRestoreForm.Image = ((System.Drawing.Image)(resources.GetObject("cmdRestoreForm.Image")));
            this.cmdRestoreForm.Location = new System.Drawing.Point(2, 0);
            this.cmdRestoreForm.Margin = new System.Windows.Forms.Padding(0);
            this.cmdRestoreForm.Name = "cmdRestoreForm";
            this.cmdRestoreForm.Size = new System.Drawing.Size(18, 18);
            this.cmdRestoreForm.TabIndex = 0;
            this.cmdRestoreForm.UseVisualStyleBackColor = false;
            this.cmdRestoreForm.Click += new System.EventHandler(this.RestoreDown_ToolStripMenuItem_Click);
            // 
            // cmnuClose
            // 
            this.cmnuClose.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.closeToolStripMenuItem,
            this.restoreDownToolStripMenuItem,
            this.maximizeToolStripMenuItem});
            this.cmnuClose.Name = "cmnuClose";
            this.cmnuClose.Size = new System.Drawing.Size(125, 70);
            this.cmnuClose.Opening += new System.ComponentModel.CancelEventHandler(this.cmnuClose_Opening);
            // 
            // closeToolStripMenuItem
            // 
            this.closeToolStripMenuItem.Name = "closeToolStripMenuItem";
            this.closeToolStripMenuItem.Size = new System.Drawing.Size(124, 22);
            this.closeToolStripMenuItem.Text = "Close";
            this.closeToolStripMenuItem.Click += new System.EventHandler(this.CloseForm_ToolStripMenuItem_Click);
            // 
            // restoreDownToolStripMenuItem
            // 
            this.restoreDownToolStripMenuItem.Name = "restoreDownToolStripMenuItem";
            this.restoreDownToolStripMenuItem.Size = new System.Drawing.Size(124, 22);
            this.restoreDownToolStripMenuItem.Text = "Restore";
            this.restoreDownToolStripMenuItem.Click += new System.EventHandler(this.RestoreDown_ToolStripMenuItem_Click);
            // 
            // maximizeToolStripMenuItem
            // 
            this.maximizeToolStripMenuItem.Name = "maximizeToolStripMenuItem";
            this.maximizeToolStripMenuItem.Size = new System.Drawing.Size(124, 22);
            this.maximizeToolStripMenuItem.Text = "Maximize";
            this.maximizeToolStripMenuItem.Click += new System.EventHandler(this.maximizeToolStripMenuItem_Click);
            // 
            // toolStrip1
            // 
            this.toolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden;
            this.toolStrip1.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.toolStripButton1,
            this.toolStripButton2,
            this.toolStripButton3,
            this.toolStripButton4,
            this.toolStripButton5,
            this.toolStripButton6,
            this.toolStripButton7,
            this.toolStripButton8,
            this.toolStripButton9,
            this.toolStripButton10,
            this.toolStripButton11,
            this.toolStripButton12,
            this.toolStripButtonP2P,
            this.toolStripComboBox1,
            this.toolStripButton13});
            this.toolStrip1.Location = new System.Drawing.Point(0, 74);
            this.toolStrip1.Name = "toolStrip1";
            this.toolStrip1.Size = new System.Drawing.Size(1016, 25);
            this.toolStrip1.TabIndex = 27;
            this.toolStrip1.Text = "toolStrip1";
            this.toolStrip1.Visible = false;
            // 
            // toolStripButton1
            // 
            this.toolStripButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text;
            this.toolStripButton1.Image = ((System.Drawing.Image)(resources.GetObject("toolStripButton1.Image")));
            this.toolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.toolStripButton1.Name = "toolStripButton1";
            this.toolStripButton1.Size = new System.Drawing.Size(48, 22);
            this.toolStripButton1.Text = "Patient";
            // 
            // toolStripButton2
            // 
            this.toolStripButton2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text;
            this.toolStripButton2.Image = ((System.Drawing.Image)(resources.GetObject("toolStripButton2.Image")));
            this.toolStripButton2.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.toolStripButton2.Name = "toolStripButton2";
            this.toolStripButton2.Size = new System.Drawing.Size(46, 22);
            this.toolStripButton2.Text = "Health";
            // 
            // toolStripButton3
            // 
            this.toolStripButton3.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text;
            this.toolStripButton3.Image = ((System.Drawing.Image)(resources.GetObject("toolStripButton3.Image")));
            this.toolStripButton3.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.toolStripButton3.Name = "toolStripButton3";
            this.toolStripButton3.Size = new System.Drawing.Size(48, 22);
            this.toolStripButton3.Text = "Record";
            // 
            // toolStripButton4
            // 
            this.toolStripButton4.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text;
            this.toolStripButton4.Image = ((System.Drawing.Image)(resources.GetObject("toolStripButton4.Image")));
            this.toolStripButton4.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.toolStripButton4.Name = "toolStripButton4";
            this.toolStripButton4.Size = new System.Drawing.Size(63, 22);
            this.toolStripButton4.Text = "App.book";
            // 
            // toolStripButton5
            // 
            this.toolStripButton5.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text;
            this.toolStripButton5.Image = ((System.Drawing.Image)(resources.GetObject("toolStripButton5.Image")));
            this.toolStripButton5.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.toolStripButton5.Name = "toolStripButton5";
            this.toolStripButton5.Size = new System.Drawing.Size(51, 22);
            this.toolStripButton5.Text = "Archive";
            // 
            // toolStripButton6
            // 
            this.toolStripButton6.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text;
            this.toolStripButton6.Image = ((System.Drawing.Image)(resources.GetObject("toolStripButton6.Image")));
            this.toolStripButton6.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.toolStripButton6.Name = "toolStripButton6";
            this.toolStripButton6.Size = new System.Drawing.Size(52, 22);
            this.toolStripButton6.Text = "Today\'s";
            // 
            // toolStripButton7
            // 
            this.toolStripButton7.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text;
            this.toolStripButton7.Image = ((System.Drawing.Image)(resources.GetObject("toolStripButton7.Image")));
            this.toolStripButton7.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.toolStripButton7.Name = "toolStripButton7";
            this.toolStripButton7.Size = new System.Drawing.Size(42, 22);
            this.toolStripButton7.Text = "Recall";
            // 
            // toolStripButton8
            // 
            this.toolStripButton8.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text;
            this.toolStripButton8.Image = ((System.Drawing.Image)(resources.GetObject("toolStripButton8.Image")));
            this.toolStripButton8.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.toolStripButton8.Name = "toolStripButton8";
            this.toolStripButton8.Size = new System.Drawing.Size(63, 22);
            this.toolStripButton8.Text = "Appmnts.";
            // 
            // toolStripButton9
            // 
            this.toolStripButton9.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text;
            this.toolStripButton9.Image = ((System.Drawing.Image)(resources.GetObject("toolStripButton9.Image")));
            this.toolStripButton9.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.toolStripButton9.Name = "toolStripButton9";
            this.toolStripButton9.Size = new System.Drawing.Size(37, 22);
            this.toolStripButton9.Text = "Cash";
            // 
            // toolStripButton10
            // 
            this.toolStripButton10.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text;
            this.toolStripButton10.Image = ((System.Drawing.Image)(resources.GetObject("toolStripButton10.Image")));
            this.toolStripButton10.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.toolStripButton10.Name = "toolStripButton10";
            this.toolStripButton10.Size = new System.Drawing.Size(36, 22);
            this.toolStripButton10.Text = "Card";
            // 
            // toolStripButton11
            // 
            this.toolStripButton11.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text;
            this.toolStripButton11.Image = ((System.Drawing.Image)(resources.GetObject("toolStripButton11.Image")));
            this.toolStripButton11.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.toolStripButton11.Name = "toolStripButton11";
            this.toolStripButton11.Size = new System.Drawing.Size(49, 22);
            this.toolStripButton11.Text = "Invoice";
            // 
            // toolStripButton12
            // 
            this.toolStripButton12.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text;
            this.toolStripButton12.Image = ((System.Drawing.Image)(resources.GetObject("toolStripButton12.Image")));
            this.toolStripButton12.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.toolStripButton12.Name = "toolStripButton12";
            this.toolStripButton12.Size = new System.Drawing.Size(58, 22);
            this.toolStripButton12.Text = "Payment";
            // 
            // toolStripButtonP2P
            // 
            this.toolStripButtonP2P.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text;
            this.toolStripButtonP2P.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.toolStripButtonP2P.Name = "toolStripButtonP2P";
            this.toolStripButtonP2P.Size = new System.Drawing.Size(31, 22);
            this.toolStripButtonP2P.Text = "P2P";
            this.toolStripButtonP2P.ToolTipText = "Communicate with others over P2P";
            // 
            // toolStripComboBox1
            // 
            this.toolStripComboBox1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.toolStripComboBox1.Name = "toolStripComboBox1";
            this.toolStripComboBox1.Size = new System.Drawing.Size(240, 25);
            // 
            // toolStripButton13
            // 
            this.toolStripButton13.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text;
            this.toolStripButton13.Image = ((System.Drawing.Image)(resources.GetObject("toolStripButton13.Image")));
            this.toolStripButton13.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.toolStripButton13.Name = "toolStripButton13";
            this.toolStripButton13.Size = new System.Drawing.Size(23, 22);
            this.toolStripButton13.Text = "...";
            // 
            // frmOPUS
            // 
            this.AutoScaleBaseSize = new System.Drawing.Size(5, 13);
            this.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(244)))), ((int)(((byte)(244)))), ((int)(((byte)(248)))));
            this.ClientSize = new System.Drawing.Size(1016, 820);
            this.Controls.Add(this.toolStrip1);
            this.Controls.Add(this.statusStrip2);
            this.Controls.Add(this.tableLayoutPanel3);
            this.Controls.Add(this.tableLayoutPanel2);
            this.Controls.Add(this.mainMenu1);
            this.HelpButton = true;
            this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
            this.IsMdiContainer = true;
            this.MainMenuStrip = this.mainMenu1;
            this.Name = "frmOPUS";
            this.Text = "OPUS";
            this.Paint += new System.Windows.Forms.PaintEventHandler(this.frmOPUS_Paint);
            this.KeyUp += new System.Windows.Forms.KeyEventHandler(this.frmOPUS_KeyUp);
            this.FormClosing += new System.Windows.Forms.FormClosingEventHandler(this.frmOPUS_FormClosing);
            this.Load += new System.EventHandler(this.frmOPUS_Load);
            this.MdiChildActivate += new System.EventHandler(this.frmOpus_MdiChildActivate);
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).EndInit();
            this.mainMenu1.ResumeLayout(false);
            this.mainMenu1.PerformLayout();
            this.flowLayoutPanel1.ResumeLayout(false);
            this.flowLayoutPanel1.PerformLayout();
            this.tableLayoutPanel1.ResumeLayout(false);
            this.tableLayoutPanel2.ResumeLayout(false);
            this.tableLayoutPanel2.PerformLayout();
            this.tableLayoutPanel3.ResumeLayout(false);
            this.tableLayoutPanel3.PerformLayout();
            this.statusStrip2.ResumeLayout(false);
            this.statusStrip2.PerformLayout();
            this.cmnuClose.ResumeLayout(false);
            this.toolStrip1.ResumeLayout(false);
            this.toolStrip1.PerformLayout();
            this.ResumeLayout(false);
            this.PerformLayout();

        }
    }
}
