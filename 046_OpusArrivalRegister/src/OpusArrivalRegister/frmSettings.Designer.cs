namespace OpusArrivalRegister
{
    partial class frmSettings
    {
        /// <summary> 
        /// Required designer variable.
        /// </summary>
        private System.ComponentModel.IContainer components = null;

        /// <summary> 
        /// Clean up any resources being used.
        /// </summary>
        /// <param name="disposing">true if managed resources should be disposed; otherwise, false.</param>
        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        #region Windows Form Designer generated code

        /// <summary>
        /// Required method for Designer support - do not modify
        /// the contents of this method with the code editor.
        /// </summary>
        private void InitializeComponent()
        {
            this.cmdOK = new OPUS.UI.General.OpusButton();
            this.cmdCancel = new OPUS.UI.General.OpusButton();
            this.grpMain = new OPUS.UI.General.OpusGroupBox();
            this.cmdOpenFileDialog = new OPUS.UI.General.OpusButton();
            this.txtImagePath = new OPUS.UI.General.OpusTextBox();
            this.imageBox = new OPUS.UI.General.OpusPictureBox();
            this.cmdRemovePicture = new OPUS.UI.General.OpusButton();
            this.cmdChangePicture = new OPUS.UI.General.OpusButton();
            this.lblImage = new OPUS.UI.General.OpusLabel();
            this.txtExit = new OPUS.UI.General.OpusTextBox();
            this.lblExit = new OPUS.UI.General.OpusLabel();
            this.txtPassword = new OPUS.UI.General.OpusTextBox();
            this.lblPassword = new OPUS.UI.General.OpusLabel();
            this.txtGreetingTime = new OPUS.UI.General.OpusTextBox();
            this.lblGreetingTime = new OPUS.UI.General.OpusLabel();
            this.opusTextBox1 = new OPUS.UI.General.OpusTextBox();
            this.opusLabel1 = new OPUS.UI.General.OpusLabel();
            this.txtDelay = new OPUS.UI.General.OpusTextBox();
            this.lblDelay = new OPUS.UI.General.OpusLabel();
            this.grpText = new OPUS.UI.General.OpusGroupBox();
            this.txtPatientFound = new OPUS.UI.General.OpusTextBox();
            this.lblPatientFound = new OPUS.UI.General.OpusLabel();
            this.txtCantNotFindPatient = new OPUS.UI.General.OpusTextBox();
            this.lblCanNotFindPatient = new OPUS.UI.General.OpusLabel();
            this.txtNoneAppointment = new OPUS.UI.General.OpusTextBox();
            this.lblNoAppointment = new OPUS.UI.General.OpusLabel();
            this.txtGreeting = new OPUS.UI.General.OpusTextBox();
            this.lblGreeting = new OPUS.UI.General.OpusLabel();
            this.cmdSwedish = new OPUS.UI.General.OpusButton();
            this.cmdEnglish = new OPUS.UI.General.OpusButton();
            this.cmdLocal = new OPUS.UI.General.OpusButton();
            this.cmdStartArrivalRegister = new OPUS.UI.General.OpusButton();
            this.openFileDialog1 = new System.Windows.Forms.OpenFileDialog();
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).BeginInit();
            this.grpMain.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.imageBox)).BeginInit();
            this.grpText.SuspendLayout();
            this.SuspendLayout();
            // 
            // cmdOK
            // 
            this.cmdOK.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.cmdOK.BackColor = System.Drawing.Color.Transparent;
            this.cmdOK.DockingControl = null;
            this.cmdOK.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.cmdOK.Location = new System.Drawing.Point(377, 560);
            this.cmdOK.Name = "cmdOK";
            this.cmdOK.Size = new System.Drawing.Size(76, 24);
            this.cmdOK.TabIndex = 34;
            this.cmdOK.Text = "OK";
            this.cmdOK.UseVisualStyleBackColor = false;
            this.cmdOK.Click += new System.EventHandler(this.cmdOK_Click);
            // 
            // cmdCancel
            // 
            this.cmdCancel.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.cmdCancel.BackColor = System.Drawing.Color.Transparent;
            this.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel;
            this.cmdCancel.DockingControl = null;
            this.cmdCancel.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.cmdCancel.Location = new System.Drawing.Point(464, 560);
            this.cmdCancel.Name = "cmdCancel";
            this.cmdCancel.Size = new System.Drawing.Size(76, 24);
            this.cmdCancel.TabIndex = 35;
            this.cmdCancel.Text = "Cancel";
            this.cmdCancel.UseVisualStyleBackColor = false;
            this.cmdCancel.Click += new System.EventHandler(this.cmdCancel_Click);
            // 
            // grpMain
            // 
            this.grpMain.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left)
                        | System.Windows.Forms.AnchorStyles.Right)));
            this.grpMain.Controls.Add(this.cmdOpenFileDialog);
            this.grpMain.Controls.Add(this.txtImagePath);
            this.grpMain.Controls.Add(this.imageBox);
            this.grpMain.Controls.Add(this.cmdRemovePicture);
            this.grpMain.Controls.Add(this.cmdChangePicture);
            this.grpMain.Controls.Add(this.lblImage);
            this.grpMain.Controls.Add(this.txtExit);
            this.grpMain.Controls.Add(this.lblExit);
            this.grpMain.Controls.Add(this.txtPassword);
            this.grpMain.Controls.Add(this.lblPassword);
            this.grpMain.Controls.Add(this.txtGreetingTime);
            this.grpMain.Controls.Add(this.lblGreetingTime);
            this.grpMain.Controls.Add(this.opusTextBox1);
            this.grpMain.Controls.Add(this.opusLabel1);
            this.grpMain.Controls.Add(this.txtDelay);
            this.grpMain.Controls.Add(this.lblDelay);
            this.grpMain.Location = new System.Drawing.Point(12, 2);
            this.grpMain.Name = "grpMain";
            this.grpMain.Size = new System.Drawing.Size(528, 173);
            this.grpMain.TabIndex = 32;
            this.grpMain.TabStop = false;
            // 
            // cmdOpenFileDialog
            // 
            this.cmdOpenFileDialog.DockingControl = null;
            this.cmdOpenFileDialog.Font = new System.Drawing.Font("Microsoft Sans Serif", 9.75F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.cmdOpenFileDialog.Location = new System.Drawing.Point(478, 137);
            this.cmdOpenFileDialog.Name = "cmdOpenFileDialog";
            this.cmdOpenFileDialog.Size = new System.Drawing.Size(23, 23);
            this.cmdOpenFileDialog.TabIndex = 209;
            this.cmdOpenFileDialog.Text = "...";
            this.cmdOpenFileDialog.UseVisualStyleBackColor = true;
            this.cmdOpenFileDialog.Click += new System.EventHandler(this.cmdOpenFileDialog_Click);
            // 
            // txtImagePath
            // 
            this.errorProvider.SetAllowEmpty(this.txtImagePath, true);
            this.errorProvider.SetFieldType(this.txtImagePath, OPUS.UI.General.FieldType.Text);
            this.txtImagePath.Location = new System.Drawing.Point(185, 137);
            this.errorProvider.SetMaxSize(this.txtImagePath, 0);
            this.errorProvider.SetMinSize(this.txtImagePath, 0);
            this.txtImagePath.Name = "txtImagePath";
            this.txtImagePath.Size = new System.Drawing.Size(287, 20);
            this.txtImagePath.TabIndex = 208;
            this.txtImagePath.TextChanged += new System.EventHandler(this.txtImagePath_TextChanged);
            // 
            // imageBox
            // 
            this.imageBox.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.imageBox.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.imageBox.Location = new System.Drawing.Point(399, 19);
            this.imageBox.Name = "imageBox";
            this.imageBox.Size = new System.Drawing.Size(110, 39);
            this.imageBox.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom;
            this.imageBox.TabIndex = 206;
            this.imageBox.TabStop = false;
            this.imageBox.Visible = false;
            // 
            // cmdRemovePicture
            // 
            this.cmdRemovePicture.DockingControl = null;
            this.cmdRemovePicture.Font = new System.Drawing.Font("Arial", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.cmdRemovePicture.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.cmdRemovePicture.Location = new System.Drawing.Point(363, 67);
            this.cmdRemovePicture.Name = "cmdRemovePicture";
            this.cmdRemovePicture.Size = new System.Drawing.Size(30, 28);
            this.cmdRemovePicture.TabIndex = 207;
            this.cmdRemovePicture.Text = "-";
            this.cmdRemovePicture.Visible = false;
            this.cmdRemovePicture.Click += new System.EventHandler(this.cmdRemovePicture_Click);
            // 
            // cmdChangePicture
            // 
            this.cmdChangePicture.DockingControl = null;
            this.cmdChangePicture.Font = new System.Drawing.Font("Arial", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.cmdChangePicture.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.cmdChangePicture.Location = new System.Drawing.Point(363, 101);
            this.cmdChangePicture.Name = "cmdChangePicture";
            this.cmdChangePicture.Size = new System.Drawing.Size(30, 28);
            this.cmdChangePicture.TabIndex = 205;
            this.cmdChangePicture.Text = "+";
            this.cmdChangePicture.Visible = false;
            this.cmdChangePicture.Click += new System.EventHandler(this.cmdChangePicture_Click);
            // 
            // lblImage
            // 
            this.lblImage.Location = new System.Drawing.Point(10, 142);
            this.lblImage.Name = "lblImage";
            this.lblImage.Size = new System.Drawing.Size(122, 16);
            this.lblImage.TabIndex = 23;
            this.lblImage.Text = "Background image";
            this.lblImage.Visible = false;
            // 
            // txtExit
            // 
            this.errorProvider.SetAllowEmpty(this.txtExit, false);
            this.errorProvider.SetFieldType(this.txtExit, OPUS.UI.General.FieldType.None);
            this.errorProvider.SetIconAlignment(this.txtExit, System.Windows.Forms.ErrorIconAlignment.MiddleLeft);
            this.txtExit.Location = new System.Drawing.Point(185, 110);
            this.txtExit.MaxLength = 6;
            this.errorProvider.SetMaxSize(this.txtExit, 1440);
            this.errorProvider.SetMinSize(this.txtExit, 1);
            this.txtExit.Name = "txtExit";
            this.txtExit.Size = new System.Drawing.Size(93, 20);
            this.txtExit.TabIndex = 21;
            this.txtExit.TextChanged += new System.EventHandler(this.txtExit_TextChanged);
            // 
            // lblExit
            // 
            this.lblExit.Location = new System.Drawing.Point(10, 113);
            this.lblExit.Name = "lblExit";
            this.lblExit.Size = new System.Drawing.Size(115, 16);
            this.lblExit.TabIndex = 22;
            this.lblExit.Text = "Exit code";
            // 
            // txtPassword
            // 
            this.errorProvider.SetAllowEmpty(this.txtPassword, false);
            this.errorProvider.SetFieldType(this.txtPassword, OPUS.UI.General.FieldType.None);
            this.errorProvider.SetIconAlignment(this.txtPassword, System.Windows.Forms.ErrorIconAlignment.MiddleLeft);
            this.txtPassword.Location = new System.Drawing.Point(185, 81);
            this.errorProvider.SetMaxSize(this.txtPassword, 1440);
            this.errorProvider.SetMinSize(this.txtPassword, 1);
            this.txtPassword.Name = "txtPassword";
            this.txtPassword.Size = new System.Drawing.Size(93, 20);
            this.txtPassword.TabIndex = 19;
            this.txtPassword.UseSystemPasswordChar = true;
            this.txtPassword.TextChanged += new System.EventHandler(this.txtPassword_TextChanged);
            // 
            // lblPassword
            // 
            this.lblPassword.Location = new System.Drawing.Point(10, 84);
            this.lblPassword.Name = "lblPassword";
            this.lblPassword.Size = new System.Drawing.Size(115, 16);
            this.lblPassword.TabIndex = 20;
            this.lblPassword.Text = "Password";
            // 
            // txtGreetingTime
            // 
            this.errorProvider.SetAllowEmpty(this.txtGreetingTime, false);
            this.errorProvider.SetFieldType(this.txtGreetingTime, OPUS.UI.General.FieldType.UniversalInt16);
            this.errorProvider.SetIconAlignment(this.txtGreetingTime, System.Windows.Forms.ErrorIconAlignment.MiddleLeft);
            this.txtGreetingTime.Location = new System.Drawing.Point(185, 53);
            this.errorProvider.SetMaxSize(this.txtGreetingTime, 1440);
            this.errorProvider.SetMinSize(this.txtGreetingTime, 1);
            this.txtGreetingTime.Name = "txtGreetingTime";
            this.txtGreetingTime.Size = new System.Drawing.Size(59, 20);
            this.txtGreetingTime.TabIndex = 17;
            this.txtGreetingTime.TextChanged += new System.EventHandler(this.txtGreetingTime_TextChanged);
            // 
            // lblGreetingTime
            // 
            this.lblGreetingTime.Location = new System.Drawing.Point(10, 56);
            this.lblGreetingTime.Name = "lblGreetingTime";
            this.lblGreetingTime.Size = new System.Drawing.Size(187, 16);
            this.lblGreetingTime.TabIndex = 18;
            this.lblGreetingTime.Text = "Time viewing greeting text";
            // 
            // opusTextBox1
            // 
            this.errorProvider.SetAllowEmpty(this.opusTextBox1, false);
            this.errorProvider.SetFieldType(this.opusTextBox1, OPUS.UI.General.FieldType.UniversalInt16);
            this.errorProvider.SetIconAlignment(this.opusTextBox1, System.Windows.Forms.ErrorIconAlignment.MiddleLeft);
            this.opusTextBox1.Location = new System.Drawing.Point(-42, -180);
            this.errorProvider.SetMaxSize(this.opusTextBox1, 1440);
            this.errorProvider.SetMinSize(this.opusTextBox1, 1);
            this.opusTextBox1.Name = "opusTextBox1";
            this.opusTextBox1.Size = new System.Drawing.Size(59, 20);
            this.opusTextBox1.TabIndex = 15;
            // 
            // opusLabel1
            // 
            this.opusLabel1.Location = new System.Drawing.Point(-122, -177);
            this.opusLabel1.Name = "opusLabel1";
            this.opusLabel1.Size = new System.Drawing.Size(83, 16);
            this.opusLabel1.TabIndex = 16;
            this.opusLabel1.Text = "Delay button";
            // 
            // txtDelay
            // 
            this.errorProvider.SetAllowEmpty(this.txtDelay, false);
            this.errorProvider.SetFieldType(this.txtDelay, OPUS.UI.General.FieldType.None);
            this.errorProvider.SetIconAlignment(this.txtDelay, System.Windows.Forms.ErrorIconAlignment.MiddleLeft);
            this.txtDelay.Location = new System.Drawing.Point(185, 23);
            this.errorProvider.SetMaxSize(this.txtDelay, 1440);
            this.errorProvider.SetMinSize(this.txtDelay, 0);
            this.txtDelay.Name = "txtDelay";
            this.txtDelay.Size = new System.Drawing.Size(59, 20);
            this.txtDelay.TabIndex = 1;
            this.txtDelay.TextChanged += new System.EventHandler(this.txtDelay_TextChanged);
            // 
            // lblDelay
            // 
            this.lblDelay.Location = new System.Drawing.Point(10, 26);
            this.lblDelay.Name = "lblDelay";
            this.lblDelay.Size = new System.Drawing.Size(187, 16);
            this.lblDelay.TabIndex = 1;
            this.lblDelay.Text = "Time between button press";
            // 
            // grpText
            // 
            this.grpText.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left)
                        | System.Windows.Forms.AnchorStyles.Right)));
            this.grpText.Controls.Add(this.txtPatientFound);
            this.grpText.Controls.Add(this.lblPatientFound);
            this.grpText.Controls.Add(this.txtCantNotFindPatient);
            this.grpText.Controls.Add(this.lblCanNotFindPatient);
            this.grpText.Controls.Add(this.txtNoneAppointment);
            this.grpText.Controls.Add(this.lblNoAppointment);
            this.grpText.Controls.Add(this.txtGreeting);
            this.grpText.Controls.Add(this.lblGreeting);
            this.grpText.Controls.Add(this.cmdSwedish);
            this.grpText.Controls.Add(this.cmdEnglish);
            this.grpText.Controls.Add(this.cmdLocal);
            this.grpText.Location = new System.Drawing.Point(12, 182);
            this.grpText.Name = "grpText";
            this.grpText.Size = new System.Drawing.Size(528, 369);
            this.grpText.TabIndex = 33;
            this.grpText.TabStop = false;
            this.grpText.Text = "Text";
            // 
            // txtPatientFound
            // 
            this.errorProvider.SetAllowEmpty(this.txtPatientFound, false);
            this.errorProvider.SetFieldType(this.txtPatientFound, OPUS.UI.General.FieldType.None);
            this.errorProvider.SetIconAlignment(this.txtPatientFound, System.Windows.Forms.ErrorIconAlignment.MiddleLeft);
            this.txtPatientFound.Location = new System.Drawing.Point(185, 295);
            this.errorProvider.SetMaxSize(this.txtPatientFound, 1440);
            this.errorProvider.SetMinSize(this.txtPatientFound, 1);
            this.txtPatientFound.Multiline = true;
            this.txtPatientFound.Name = "txtPatientFound";
            this.txtPatientFound.ScrollBars = System.Windows.Forms.ScrollBars.Vertical;
            this.txtPatientFound.Size = new System.Drawing.Size(324, 65);
            this.txtPatientFound.TabIndex = 30;
            // 
            // lblPatientFound
            // 
            this.lblPatientFound.Location = new System.Drawing.Point(10, 295);
            this.lblPatientFound.Name = "lblPatientFound";
            this.lblPatientFound.Size = new System.Drawing.Size(115, 16);
            this.lblPatientFound.TabIndex = 29;
            this.lblPatientFound.Text = "Found patient";
            // 
            // txtCantNotFindPatient
            // 
            this.errorProvider.SetAllowEmpty(this.txtCantNotFindPatient, false);
            this.errorProvider.SetFieldType(this.txtCantNotFindPatient, OPUS.UI.General.FieldType.None);
            this.errorProvider.SetIconAlignment(this.txtCantNotFindPatient, System.Windows.Forms.ErrorIconAlignment.MiddleLeft);
            this.txtCantNotFindPatient.Location = new System.Drawing.Point(185, 215);
            this.errorProvider.SetMaxSize(this.txtCantNotFindPatient, 1440);
            this.errorProvider.SetMinSize(this.txtCantNotFindPatient, 1);
            this.txtCantNotFindPatient.Multiline = true;
            this.txtCantNotFindPatient.Name = "txtCantNotFindPatient";
            this.txtCantNotFindPatient.ScrollBars = System.Windows.Forms.ScrollBars.Vertical;
            this.txtCantNotFindPatient.Size = new System.Drawing.Size(324, 65);
            this.txtCantNotFindPatient.TabIndex = 27;
            this.txtCantNotFindPatient.TextChanged += new System.EventHandler(this.txtCantNotFindPatient_TextChanged);
            // 
            // lblCanNotFindPatient
            // 
            this.lblCanNotFindPatient.Location = new System.Drawing.Point(10, 215);
            this.lblCanNotFindPatient.Name = "lblCanNotFindPatient";
            this.lblCanNotFindPatient.Size = new System.Drawing.Size(115, 16);
            this.lblCanNotFindPatient.TabIndex = 28;
            this.lblCanNotFindPatient.Text = "Can not find patient";
            // 
            // txtNoneAppointment
            // 
            this.errorProvider.SetAllowEmpty(this.txtNoneAppointment, false);
            this.errorProvider.SetFieldType(this.txtNoneAppointment, OPUS.UI.General.FieldType.None);
            this.errorProvider.SetIconAlignment(this.txtNoneAppointment, System.Windows.Forms.ErrorIconAlignment.MiddleLeft);
            this.txtNoneAppointment.Location = new System.Drawing.Point(185, 136);
            this.errorProvider.SetMaxSize(this.txtNoneAppointment, 1440);
            this.errorProvider.SetMinSize(this.txtNoneAppointment, 1);
            this.txtNoneAppointment.Multiline = true;
            this.txtNoneAppointment.Name = "txtNoneAppointment";
            this.txtNoneAppointment.ScrollBars = System.Windows.Forms.ScrollBars.Vertical;
            this.txtNoneAppointment.Size = new System.Drawing.Size(324, 65);
            this.txtNoneAppointment.TabIndex = 25;
            this.txtNoneAppointment.TextChanged += new System.EventHandler(this.txtNoneAppointment_TextChanged);
            // 
            // lblNoAppointment
            // 
            this.lblNoAppointment.Location = new System.Drawing.Point(10, 136);
            this.lblNoAppointment.Name = "lblNoAppointment";
            this.lblNoAppointment.Size = new System.Drawing.Size(115, 16);
            this.lblNoAppointment.TabIndex = 26;
            this.lblNoAppointment.Text = "None appointment";
            // 
            // txtGreeting
            // 
            this.errorProvider.SetAllowEmpty(this.txtGreeting, false);
            this.errorProvider.SetFieldType(this.txtGreeting, OPUS.UI.General.FieldType.None);
            this.errorProvider.SetIconAlignment(this.txtGreeting, System.Windows.Forms.ErrorIconAlignment.MiddleLeft);
            this.txtGreeting.Location = new System.Drawing.Point(185, 55);
            this.errorProvider.SetMaxSize(this.txtGreeting, 1440);
            this.errorProvider.SetMinSize(this.txtGreeting, 1);
            this.txtGreeting.Multiline = true;
            this.txtGreeting.Name = "txtGreeting";
            this.txtGreeting.ScrollBars = System.Windows.Forms.ScrollBars.Vertical;
            this.txtGreeting.Size = new System.Drawing.Size(324, 65);
            this.txtGreeting.TabIndex = 23;
            this.txtGreeting.TextChanged += new System.EventHandler(this.txtGreeting_TextChanged);
            // 
            // lblGreeting
            // 
            this.lblGreeting.Location = new System.Drawing.Point(10, 55);
            this.lblGreeting.Name = "lblGreeting";
            this.lblGreeting.Size = new System.Drawing.Size(115, 16);
            this.lblGreeting.TabIndex = 24;
            this.lblGreeting.Text = "Greeting";
            // 
            // cmdSwedish
            // 
            this.cmdSwedish.BackColor = System.Drawing.Color.Transparent;
            this.cmdSwedish.Cursor = System.Windows.Forms.Cursors.Default;
            this.cmdSwedish.DialogResult = System.Windows.Forms.DialogResult.Cancel;
            this.cmdSwedish.DockingControl = null;
            this.cmdSwedish.ForeColor = System.Drawing.SystemColors.ControlText;
            this.cmdSwedish.Location = new System.Drawing.Point(139, 19);
            this.cmdSwedish.Name = "cmdSwedish";
            this.cmdSwedish.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.cmdSwedish.Size = new System.Drawing.Size(36, 23);
            this.cmdSwedish.TabIndex = 18;
            this.cmdSwedish.Text = "Sv";
            this.cmdSwedish.UseVisualStyleBackColor = false;
            this.cmdSwedish.Visible = false;
            this.cmdSwedish.Click += new System.EventHandler(this.cmdSwedish_Click);
            // 
            // cmdEnglish
            // 
            this.cmdEnglish.BackColor = System.Drawing.Color.Transparent;
            this.cmdEnglish.Cursor = System.Windows.Forms.Cursors.Default;
            this.cmdEnglish.DialogResult = System.Windows.Forms.DialogResult.Cancel;
            this.cmdEnglish.DockingControl = null;
            this.cmdEnglish.ForeColor = System.Drawing.SystemColors.ControlText;
            this.cmdEnglish.Location = new System.Drawing.Point(89, 19);
            this.cmdEnglish.Name = "cmdEnglish";
            this.cmdEnglish.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.cmdEnglish.Size = new System.Drawing.Size(36, 23);
            this.cmdEnglish.TabIndex = 17;
            this.cmdEnglish.Text = "En";
            this.cmdEnglish.UseVisualStyleBackColor = false;
            this.cmdEnglish.Click += new System.EventHandler(this.cmdEnglish_Click);
            // 
            // cmdLocal
            // 
            this.cmdLocal.BackColor = System.Drawing.Color.Transparent;
            this.cmdLocal.Cursor = System.Windows.Forms.Cursors.Default;
            this.cmdLocal.DialogResult = System.Windows.Forms.DialogResult.Cancel;
            this.cmdLocal.DockingControl = null;
            this.cmdLocal.ForeColor = System.Drawing.SystemColors.ControlText;
            this.cmdLocal.Location = new System.Drawing.Point(41, 19);
            this.cmdLocal.Name = "cmdLocal";
            this.cmdLocal.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.cmdLocal.Size = new System.Drawing.Size(36, 23);
            this.cmdLocal.TabIndex = 16;
            this.cmdLocal.Text = "Sv";
            this.cmdLocal.UseVisualStyleBackColor = false;
            this.cmdLocal.Click += new System.EventHandler(this.cmdLocal_Click);
            // 
            // cmdStartArrivalRegister
            // 
            this.cmdStartArrivalRegister.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left)));
            this.cmdStartArrivalRegister.BackColor = System.Drawing.Color.Transparent;
            this.cmdStartArrivalRegister.DockingControl = null;
            this.cmdStartArrivalRegister.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.cmdStartArrivalRegister.Location = new System.Drawing.Point(12, 560);
            this.cmdStartArrivalRegister.Name = "cmdStartArrivalRegister";
            this.cmdStartArrivalRegister.Size = new System.Drawing.Size(162, 24);
            this.cmdStartArrivalRegister.TabIndex = 36;
            this.cmdStartArrivalRegister.Text = "Start Arrival Register";
            this.cmdStartArrivalRegister.UseVisualStyleBackColor = false;
            this.cmdStartArrivalRegister.Click += new System.EventHandler(this.cmdStartArrivalRegister_Click);
            // 
            // openFileDialog1
            // 
            this.openFileDialog1.FileName = "openFileDialog1";
            // 
            // frmSettings
            // 
            this.AcceptButton = this.cmdOK;
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(552, 592);
            this.Controls.Add(this.cmdStartArrivalRegister);
            this.Controls.Add(this.cmdOK);
            this.Controls.Add(this.cmdCancel);
            this.Controls.Add(this.grpMain);
            this.Controls.Add(this.grpText);
            this.Name = "frmSettings";
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen;
            this.Text = "Arrival Register Settings";
            this.Load += new System.EventHandler(this.frmSettings_Load);
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).EndInit();
            this.grpMain.ResumeLayout(false);
            this.grpMain.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.imageBox)).EndInit();
            this.grpText.ResumeLayout(false);
            this.grpText.PerformLayout();
            this.ResumeLayout(false);

        }

        #endregion
        public OPUS.UI.General.OpusButton cmdOK;
        public OPUS.UI.General.OpusButton cmdCancel;
        internal OPUS.UI.General.OpusGroupBox grpMain;
        internal OPUS.UI.General.OpusTextBox txtDelay;
        internal OPUS.UI.General.OpusLabel lblDelay;
        internal OPUS.UI.General.OpusGroupBox grpText;
        public OPUS.UI.General.OpusButton cmdStartArrivalRegister;
        internal OPUS.UI.General.OpusTextBox opusTextBox1;
        internal OPUS.UI.General.OpusLabel opusLabel1;
        internal OPUS.UI.General.OpusTextBox txtGreetingTime;
        internal OPUS.UI.General.OpusLabel lblGreetingTime;
        internal OPUS.UI.General.OpusTextBox txtPassword;
        internal OPUS.UI.General.OpusLabel lblPassword;
        internal OPUS.UI.General.OpusTextBox txtExit;
        internal OPUS.UI.General.OpusLabel lblExit;
        internal OPUS.UI.General.OpusLabel lblImage;
        private OPUS.UI.General.OpusButton cmdSwedish;
        private OPUS.UI.General.OpusButton cmdEnglish;
        private OPUS.UI.General.OpusButton cmdLocal;
        internal OPUS.UI.General.OpusTextBox txtGreeting;
        internal OPUS.UI.General.OpusLabel lblGreeting;
        internal OPUS.UI.General.OpusTextBox txtCantNotFindPatient;
        internal OPUS.UI.General.OpusLabel lblCanNotFindPatient;
        internal OPUS.UI.General.OpusTextBox txtNoneAppointment;
        internal OPUS.UI.General.OpusLabel lblNoAppointment;
        public OPUS.UI.General.OpusPictureBox imageBox;
        public OPUS.UI.General.OpusButton cmdRemovePicture;
        public OPUS.UI.General.OpusButton cmdChangePicture;
        private OPUS.UI.General.OpusTextBox txtImagePath;
        private OPUS.UI.General.OpusButton cmdOpenFileDialog;
        private System.Windows.Forms.OpenFileDialog openFileDialog1;
        internal OPUS.UI.General.OpusTextBox txtPatientFound;
        internal OPUS.UI.General.OpusLabel lblPatientFound;
    }
}
