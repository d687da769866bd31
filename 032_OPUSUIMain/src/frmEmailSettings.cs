/*
 * Edits the one e-mail settings row of a business, loaded from and saved back through the main web
 * service, and can send a test message with those settings. The constructor loads the row, adding
 * a blank one if none exists, binds the text boxes and check boxes to the EmailSetting table, then
 * applies permissions and translated captions. The SMTP password is kept out of data binding. It
 * is decrypted into its text box on load, tracked by the _dirty flag, and encrypted back into the
 * row only in Save. Close and Send test first pass through CheckChanges, which may save, discard
 * or abort. After every save, the dataset returned by the service replaces the old one and all
 * bindings are rebuilt.
 */
namespace OPUS.UI.Main
{
    using OPUS.Data.Main;
    using OPUS.Crypto;
    using OPUS.General;
    using OPUS.Global;
    using OPUS.Main;
    using OPUS.UI;
    using OPUS.UI.General;
    using OPUS.UI.Main.Properties;
    using System;
    using System.Data;
    using System.Drawing;
    using System.Net.Mail;
    using System.Text;
    using System.Windows.Forms;

    public class frmEmailSettings : frmBase
    {
        /// <summary>
        /// Holds the EmailSetting table. It is swapped for the service's returned dataset on each
        /// save, so bindings and the binding manager made on the old instance must be recreated.
        /// </summary>
        private DataSet _dsSettings;
        private int _business_ID;
        /// <summary>
        /// Marks a password edit. The password is not bound, so HasChanges alone cannot see it.
        /// </summary>
        private bool _dirty;
        /// <summary>
        /// Position manager for the EmailSetting table. Save commits pending edits through it, and
        /// Save reads its Current row.
        /// </summary>
        protected BindingManagerBase _bmSettings;
        private System.ComponentModel.IContainer components;
        private OpusGroupBox groupBox2;
        private OpusTextBox txtSendername;
        private OpusTextBox txtSmtpserver;
        private OpusLabel lblSendername;
        private OpusLabel lblSmtpserver;
        private OpusButton cmdCancel;
        private OpusButton cmdSave;
        private OpusLabel lblSenderEmail;
        private OpusTextBox txtOutPort;
        private OpusLabel lblOutPort;
        private OpusTextBox txtSenderEmail;
        private OpusGroupBox groupBoxAdditionalOptions;
        private OpusTextBox txtHiddenCopy;
        private OpusLabel lblHiddenCopy;
        private OpusCheckBox chkVerification;
        private OpusLabel lblUsername;
        private OpusLabel lblPassword;
        private OpusTextBox txtUsername;
        private OpusTextBox txtPassword;
        private OpusGroupBox groupBox1;
        private OpusTextBox txtCopy;
        private OpusLabel lblCopy;
        private OpusCheckBox chkSSL;
        private OpusLabel lblEmailreceiver;
        private OpusTextBox txtEmailreceiverTest;
        private OpusButton btnTest;
        private OpusLabel lblProxyPort;
        private OpusLabel lblProxyServer;
        private OpusTextBox txtProxyPort;
        private OpusTextBox txtProxyServer;

        /// <summary>
        /// The order matters. InitializeComponent creates the controls that loadSettings writes to.
        /// loadSettings assigns _bmSettings before Position is set. Setting txtPassword.Text during
        /// load raises TextChanged and sets _dirty, so _dirty is reset afterwards.
        /// </summary>
        public frmEmailSettings(int business_ID)
        {
            InitializeComponent();
            _business_ID = business_ID;
            loadSettings();
            setDataBindings();
            _dirty = false;
            _bmSettings.Position = 1;
            SetPermissions();
            Translate();
        }

        /// <summary>
        /// Registers each editable control and the Save button under the e-mail settings entity
        /// with AddEdit permission. Any failure goes to HandleError rather than aborting the form's
        /// construction.
        /// </summary>
        private void SetPermissions()
        {
            try
            {
                // Standard save
                base.PermissionProvider.SetState(cmdSave, true);
                base.PermissionProvider.SetEntity(cmdSave, Entity.Settings_EmailSettings);
                base.PermissionProvider.SetPermission(cmdSave, Permission.AddEdit);

                base.PermissionProvider.SetState(txtSendername, true);
                base.PermissionProvider.SetEntity(txtSendername, Entity.Settings_EmailSettings);
                base.PermissionProvider.SetPermission(txtSendername, Permission.AddEdit);

                base.PermissionProvider.SetState(txtSenderEmail, true);
                base.PermissionProvider.SetEntity(txtSenderEmail, Entity.Settings_EmailSettings);
                base.PermissionProvider.SetPermission(txtSenderEmail, Permission.AddEdit);

                base.PermissionProvider.SetState(txtSmtpserver, true);
                base.PermissionProvider.SetEntity(txtSmtpserver, Entity.Settings_EmailSettings);
                base.PermissionProvider.SetPermission(txtSmtpserver, Permission.AddEdit);

                base.PermissionProvider.SetState(txtOutPort, true);
                base.PermissionProvider.SetEntity(txtOutPort, Entity.Settings_EmailSettings);
                base.PermissionProvider.SetPermission(txtOutPort, Permission.AddEdit);

                base.PermissionProvider.SetState(txtProxyServer, true);
                base.PermissionProvider.SetEntity(txtProxyServer, Entity.Settings_EmailSettings);
                base.PermissionProvider.SetPermission(txtProxyServer, Permission.AddEdit);

                base.PermissionProvider.SetState(txtProxyPort, true);
                base.PermissionProvider.SetEntity(txtProxyPort, Entity.Settings_EmailSettings);
                base.PermissionProvider.SetPermission(txtProxyPort, Permission.AddEdit);

                base.PermissionProvider.SetState(txtUsername, true);
                base.PermissionProvider.SetEntity(txtUsername, Entity.Settings_EmailSettings);
                base.PermissionProvider.SetPermission(txtUsername, Permission.AddEdit);

                base.PermissionProvider.SetState(txtPassword, true);
                base.PermissionProvider.SetEntity(txtPassword, Entity.Settings_EmailSettings);
                base.PermissionProvider.SetPermission(txtPassword, Permission.AddEdit);

                base.PermissionProvider.SetState(txtCopy, true);
                base.PermissionProvider.SetEntity(txtCopy, Entity.Settings_EmailSettings);
                base.PermissionProvider.SetPermission(txtCopy, Permission.AddEdit);

                base.PermissionProvider.SetState(txtHiddenCopy, true);
                base.PermissionProvider.SetEntity(txtHiddenCopy, Entity.Settings_EmailSettings);
                base.PermissionProvider.SetPermission(txtHiddenCopy, Permission.AddEdit);

                base.PermissionProvider.SetState(chkVerification, true);
                base.PermissionProvider.SetEntity(chkVerification, Entity.Settings_EmailSettings);
                base.PermissionProvider.SetPermission(chkVerification, Permission.AddEdit);
            }
            catch (Exception exception)
            {
                base.HandleError(exception);
            }
        }

        /// <summary>
        /// Fetches the settings for _business_ID and picks the row to edit. It also fills the
        /// password box and enables the credentials group to match the stored verification flag.
        /// </summary>
        private void loadSettings()
        {
            _dsSettings = OpusGlobal.Instance().MainWebService.GetBusinessEmailSettings(_business_ID);

            DataRow settingsRow = null;

            // With no stored row, a new row with empty strings, zero ports and false flags is
            // added. As an Added row it counts as a pending change, so HasChanges is true until it
            // is saved.
            if (_dsSettings.Tables["EmailSetting"].Rows.Count == 0)
            {
                // No settings exist - populate a new row with default empty data
                settingsRow = _dsSettings.Tables["EmailSetting"].NewRow();
                settingsRow["EmailSettingGUID"] = Guid.NewGuid();
                settingsRow["Business_ID"] = _business_ID;
                settingsRow["Sendername"] = "";
                settingsRow["SenderEmail"] = "";
                settingsRow["SMTPServer"] = "";
                settingsRow["ProxyServer"] = "";
                settingsRow["UseVerification"] = false;
                settingsRow["SMTPUsername"] = "";
                settingsRow["SMTPPort"] = 0;
                settingsRow["ProxyPort"] = 0;
                settingsRow["BCC"] = "";
                settingsRow["CC"] = "";
                settingsRow["RequireSSL"] = false;

                // Add row
                _dsSettings.Tables["EmailSetting"].Rows.Add(settingsRow);
            }
            else
            {
                settingsRow = _dsSettings.Tables["EmailSetting"].Rows[0];
            }

            // Try to set unencrypted password
            if (settingsRow["SMTPPassword"] != DBNull.Value)
            {
                // The stored bytes are turned back into the encrypted string with the default code
                // page, the same encoding Save uses, and then decrypted. A DBNull password, as on
                // a new row, leaves the box empty.
                byte[] passwordBytes = (byte[])settingsRow["SMTPPassword"];
                string encryptedPass = System.Text.Encoding.Default.GetString(passwordBytes);
                txtPassword.Text = Blowfish.Decrypt("BLOWFISH_KEY_PLACEHOLDER", encryptedPass);
            }

            // groupBox1 holds the username and password fields. They are only editable when
            // verification is on.
            if (Functions.NotDBNullBool(settingsRow["UseVerification"]))
                groupBox1.Enabled = true;
            else
                groupBox1.Enabled = false;

            _bmSettings = this.BindingContext[_dsSettings, "EmailSetting"];
        }

        /// <summary>
        /// Binds every field except the password to the first EmailSetting row. It is called again
        /// after Save with the new dataset.
        /// </summary>
        private void setDataBindings()
        {
            // Existing bindings are cleared first. Adding a second binding to the same property of
            // a control makes WinForms throw.
            ClearDataBoundControls(Controls);

            // OnPropertyChanged writes each keystroke into the row immediately, rather than
            // waiting for the control to lose focus.
            txtSendername.DataBindings.Add("Text", _dsSettings, "EmailSetting.SenderName", false, DataSourceUpdateMode.OnPropertyChanged);
            txtSenderEmail.DataBindings.Add("Text", _dsSettings, "EmailSetting.SenderEmail", false, DataSourceUpdateMode.OnPropertyChanged);
            txtSmtpserver.DataBindings.Add("Text", _dsSettings, "EmailSetting.SMTPServer", false, DataSourceUpdateMode.OnPropertyChanged);
            txtProxyServer.DataBindings.Add("Text", _dsSettings, "EmailSetting.ProxyServer", false, DataSourceUpdateMode.OnPropertyChanged);
            txtUsername.DataBindings.Add("Text", _dsSettings, "EmailSetting.SMTPUsername", false, DataSourceUpdateMode.OnPropertyChanged);
            // The port boxes are bound to numeric columns. Their text is converted when it is
            // written back, with formatting disabled.
            txtOutPort.DataBindings.Add("Text", _dsSettings, "EmailSetting.SMTPPort", false, DataSourceUpdateMode.OnPropertyChanged);
            txtProxyPort.DataBindings.Add("Text", _dsSettings, "EmailSetting.ProxyPort", false, DataSourceUpdateMode.OnPropertyChanged);
            txtHiddenCopy.DataBindings.Add("Text", _dsSettings, "EmailSetting.BCC", false, DataSourceUpdateMode.OnPropertyChanged);
            txtCopy.DataBindings.Add("Text", _dsSettings, "EmailSetting.CC", false, DataSourceUpdateMode.OnPropertyChanged);
            // The check boxes use the default update mode, which writes on validation.
            // EndCurrentEdit in Save and CheckChanges pushes any value not yet committed.
            chkVerification.DataBindings.Add("Checked", _dsSettings, "EmailSetting.UseVerification");
            chkSSL.DataBindings.Add("Checked", _dsSettings, "EmailSetting.RequireSSL");
        }

        /// <summary>
        /// Clears bindings only on the controls directly in the given collection. It does not
        /// descend into child controls such as those inside group boxes.
        /// </summary>
        private void clearDataBoundControls(Control.ControlCollection controls)
        {
            for (int i = 0; i < controls.Count; i++)
            {
                controls[i].DataBindings.Clear();
            }
        }

        /// <summary>
        /// Persists the settings only when the dataset has changes or the password was edited. When
        /// there is nothing to save it does nothing.
        /// </summary>
        private void Save()
        {
            // Commits the current edit so values typed into bound controls reach the row before
            // HasChanges is tested.
            _bmSettings.EndCurrentEdit();

            if ((_dsSettings.HasChanges() || _dirty))
            {
                // Get the current rowview
                DataRowView dr = (DataRowView)_bmSettings.Current;

                // Try to encrypt password

                byte[] passwordBytes;
                // The password is always re-encrypted from the text box, trimmed, whenever
                // anything is saved, not only when it changed. An empty box is encrypted as an
                // empty string rather than stored as DBNull.
                string pas = txtPassword.Text.Trim();

                pas = Convert.ToString(Blowfish.Encrypt("BLOWFISH_KEY_PLACEHOLDER", pas));
                // The encrypted string is stored as bytes in the default code page. loadSettings
                // reverses this with the same encoding.
                passwordBytes = System.Text.Encoding.Default.GetBytes(pas);

                dr["SMTPPassword"] = passwordBytes;

                // The service returns a new dataset. The binding manager and the bindings are
                // rebuilt against it, or the controls would keep editing the discarded instance.
                _dsSettings = OpusGlobal.Instance().MainWebService.SaveBusinessEmailSettings(_dsSettings);
                _bmSettings = this.BindingContext[_dsSettings, "EmailSetting"];
                setDataBindings();

                _dirty = false;
            }
        }

        private void cmdCancel_Click(object sender, EventArgs e)
        {
            if (CheckChanges())
            {
                Close();
            }
        }

        /// <summary>
        /// Returns true when the caller may continue, which is when there are no changes, they were
        /// saved, or the user discarded them. It returns false on Cancel or when saving throws.
        /// </summary>
        private bool CheckChanges()
        {
            bool changesChecked = true;

            _bmSettings.EndCurrentEdit();

            if (_dsSettings.HasChanges() || _dirty)
            {
                // Yes saves, No discards and Cancel aborts.
                DialogResult res = UserMessage.ShowQuestionCancel(Resources.frmEmailSettings_WarnMess_ChangesMade);

                if (res == DialogResult.Yes)
                {
                    try
                    {
                        Save();
                        changesChecked = true;
                    }
                    catch (Exception ex)
                    {
                        HandleError(ex);
                        // A failed save keeps the form open so the user's edits are not lost.
                        changesChecked = false;
                    }
                }
                else if (res == DialogResult.No)
                {
                    changesChecked = true;
                    // RejectChanges reverts the row, and removes a newly added one, but leaves
                    // _dirty as it was.
                    _dsSettings.RejectChanges();
                }
                else if (res == DialogResult.Cancel)
                {
                    changesChecked = false;
                }
            }

            return changesChecked;
        }

        private void cmdSave_Click(object sender, EventArgs e)
        {
            try
            {
                Save();
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        /// <summary>
        /// Also fires when loadSettings fills in the decrypted password, which is why the
        /// constructor clears _dirty afterwards.
        /// </summary>
        private void txtPassword_TextChanged(object sender, EventArgs e)
        {
            _dirty = true;
        }

        /// <summary>
        /// Keeps the credentials group's enabled state in step with the check box, as loadSettings
        /// does on open.
        /// </summary>
        private void chkVerification_CheckedChanged(object sender, EventArgs e)
        {
            if (chkVerification.Checked)
                groupBox1.Enabled = true;
            else
                groupBox1.Enabled = false;
        }

        /// <summary>
        /// Sets captions from the resources. The Save and Close captions use GetString, with "Save"
        /// and "Close" as fallbacks.
        /// </summary>
        private void Translate()
        {
            lblPassword.Text = Resources.frmEmailSettings_lblPassword_Text;
            lblUsername.Text = Resources.frmEmailSettings_lblUsername_Text;
            lblSendername.Text = Resources.frmEmailSettings_lblSendername_Text;
            lblSenderEmail.Text = Resources.frmEmailSettings_lblSenderEmail_Text;
            lblOutPort.Text = Resources.frmEmailSettings_lblOutgoingEmailPort_Text;
            lblProxyPort.Text = Resources.frmEmailSettings_lblProxyPort;
            lblHiddenCopy.Text = Resources.frmEmailSettings_lblHiddenCopy_Text;
            lblCopy.Text = Resources.frmEmailSettings_lblCopy_Text;
            lblSmtpserver.Text = Resources.frmEmailSettings_lblSmtpserver_Text;
            lblProxyServer.Text = Resources.frmEmailSettings_lblProxyServer;
            chkVerification.Text = Resources.frmEmailSettings_chkVerification_Text;
            cmdSave.Text = GetString("cmdSave_Text", "Save", false);
            cmdCancel.Text = GetString("cmdClose_Text", "Close", false);
            Text = Resources.frmEmailSettings_Text_Text;
            chkSSL.Text = Resources.frmEmailSettings_chkSSL_Text;
            lblEmailreceiver.Text = Resources.frmEmailSettings_lblEmailReceiver_Text;
            btnTest.Text = Resources.frmEmailSettings_btnTest_Text;
        }

        private void btnTest_Click(object sender, EventArgs e)
        {
            // Changes must be saved or discarded first so the test runs against the settings as
            // they stand in _dsSettings.
            if (!CheckChanges()) return;

            PerformTest();
        }

        /// <summary>
        /// Validates the receiver, checks the settings through the e-mail service, sends one test
        /// message, and reports how many were sent.
        /// </summary>
        private void PerformTest()
        {
            //first check if email reciever is valid
            if (!IsValid(txtEmailreceiverTest.Text))
            {
                MessageBox.Show(Resources.frmEmailSettings_ErrorMessage_EmailTestAddress);
                return;
            }

            int sendcount = 0;
            Cursor.Current = Cursors.WaitCursor;
            OpusGlobal glob = OpusGlobal.Instance();
            // The service is built from the in-memory dataset, together with the current login and
            // an audit service.
            OpusEmailService emailService = new OpusEmailService(_dsSettings, glob.LoginInfo, glob.CreateAuditService());

            string _debug;

            // When checkSettings fails, its collected errors are shown and nothing is sent. The
            // debug output is not used.
            if (!emailService.checkSettings(out _debug))
            {
                UserMessage.ShowError(emailService.GetErrorsAsString());
                return;
            }
            else
            {
                try
                {
                    // The test message is tagged with the active business, employee and user. It
                    // has no customer, and -1 as the booking ID.
                    EmailExtraInfo ei = new EmailExtraInfo();
                    ei.BusinessID = glob.ActiveBusiness.ActorID;
                    ei.EmployeeID = glob.ActiveEmployee.ActorID;
                    ei.EmployeeName = glob.ActiveEmployee.DisplayedFirstNameLastName;
                    ei.UserID = glob.ActiveUser.UserID;
                    ei.Type = Email_Type.Test;
                    ei.CustomerID = null; //may be null
                    ei.BookingID = -1;

                    emailService.Add(txtEmailreceiverTest.Text, "Test e-mail sent from Opus Dental", "Test e-mail sent from Opus Dental", ei);
                    sendcount = emailService.send();

                }
                catch (SmtpException smt)
                {
                    // An SMTP error asking for STARTTLS gets its own message. Every other SMTP
                    // error goes to HandleError.
                    if (smt.StatusCode == SmtpStatusCode.MustIssueStartTlsFirst)
                    {
                        MessageBox.Show(Resources.frmEmailSetting_smptException_MustIssueStartTlsFirst);
                    }
                    else
                    {
                        HandleError(smt);
                    }
                }
                catch (Exception exe)
                {
                    HandleError(exe);
                }
                finally
                {
                    Cursor.Current = Cursors.Default;
                }
                
            }
            Cursor.Current = Cursors.Default;
            // Runs after both success and caught errors. If send threw, sendcount is still 0 and
            // "(0)" is shown.
            UserMessage.ShowInformation("(" + sendcount.ToString() + ") " + Resources.frmEmailSettings_Message_NrOfMessSent);
        }

        /// <summary>
        /// Returns false for null or empty input. Otherwise the MailAddress constructor parses the
        /// address, and its FormatException on a malformed address becomes false.
        /// </summary>
        public bool IsValid(string emailaddress)
        {
            try
            {
                if (!string.IsNullOrEmpty(emailaddress))
                {
                    new MailAddress(emailaddress);
                    return true;
                }
                else
                {
                    return false;
                }
            }
            catch (FormatException)
            {
                return false;
            }
        }

        /// <summary>
        /// Disposes the designer component container before the base form's own cleanup.
        /// </summary>
        protected override void Dispose(bool disposing)
        {
            if (disposing && (this.components != null))
            {
                this.components.Dispose();
            }
            base.Dispose(disposing);
        }

        /// <summary>
        /// Builds the layout of three group boxes for server, credentials and copy addresses. It
        /// wires the Save, Close and Send test buttons, the verification check box and the password
        /// box to their handlers, and sets the errorProvider options for each text box.
        /// </summary>
        private void InitializeComponent()
        {
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(frmEmailSettings));
            this.groupBox2 = new OPUS.UI.General.OpusGroupBox();
            this.txtProxyPort = new OPUS.UI.General.OpusTextBox();
            this.txtProxyServer = new OPUS.UI.General.OpusTextBox();
            this.lblProxyPort = new OPUS.UI.General.OpusLabel();
            this.lblProxyServer = new OPUS.UI.General.OpusLabel();
            this.txtOutPort = new OPUS.UI.General.OpusTextBox();
            this.lblOutPort = new OPUS.UI.General.OpusLabel();
            this.txtSenderEmail = new OPUS.UI.General.OpusTextBox();
            this.lblSenderEmail = new OPUS.UI.General.OpusLabel();
            this.txtSendername = new OPUS.UI.General.OpusTextBox();
            this.txtSmtpserver = new OPUS.UI.General.OpusTextBox();
            this.lblSendername = new OPUS.UI.General.OpusLabel();
            this.lblSmtpserver = new OPUS.UI.General.OpusLabel();
            this.cmdCancel = new OPUS.UI.General.OpusButton();
            this.cmdSave = new OPUS.UI.General.OpusButton();
            this.groupBoxAdditionalOptions = new OPUS.UI.General.OpusGroupBox();
            this.txtCopy = new OPUS.UI.General.OpusTextBox();
            this.lblCopy = new OPUS.UI.General.OpusLabel();
            this.txtHiddenCopy = new OPUS.UI.General.OpusTextBox();
            this.lblHiddenCopy = new OPUS.UI.General.OpusLabel();
            this.chkVerification = new OPUS.UI.General.OpusCheckBox();
            this.lblUsername = new OPUS.UI.General.OpusLabel();
            this.lblPassword = new OPUS.UI.General.OpusLabel();
            this.txtUsername = new OPUS.UI.General.OpusTextBox();
            this.txtPassword = new OPUS.UI.General.OpusTextBox();
            this.groupBox1 = new OPUS.UI.General.OpusGroupBox();
            this.chkSSL = new OPUS.UI.General.OpusCheckBox();
            this.lblEmailreceiver = new OPUS.UI.General.OpusLabel();
            this.txtEmailreceiverTest = new OPUS.UI.General.OpusTextBox();
            btnTest = new OPUS.UI.General.OpusButton();
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).BeginInit();
            this.groupBox2.SuspendLayout();
            this.groupBoxAdditionalOptions.SuspendLayout();
            this.groupBox1.SuspendLayout();
            this.SuspendLayout();
            //
            // groupBox2
            //
            this.groupBox2.Controls.Add(this.txtProxyPort);
            this.groupBox2.Controls.Add(this.txtProxyServer);
            this.groupBox2.Controls.Add(this.lblProxyPort);
            this.groupBox2.Controls.Add(this.lblProxyServer);
            this.groupBox2.Controls.Add(this.txtOutPort);
            this.groupBox2.Controls.Add(this.lblOutPort);
            this.groupBox2.Controls.Add(this.txtSenderEmail);
            this.groupBox2.Controls.Add(this.lblSenderEmail);
            this.groupBox2.Controls.Add(this.txtSendername);
            this.groupBox2.Controls.Add(this.txtSmtpserver);
            this.groupBox2.Controls.Add(this.lblSendername);
            this.groupBox2.Controls.Add(this.lblSmtpserver);
            this.groupBox2.Location = new System.Drawing.Point(8, 4);
            this.groupBox2.Name = "groupBox2";
            this.groupBox2.Size = new System.Drawing.Size(394, 175);
            this.groupBox2.TabIndex = 1;
            this.groupBox2.TabStop = false;
            //
            // txtProxyPort
            //
            this.errorProvider.SetAllowEmpty(this.txtProxyPort, true);
            this.errorProvider.SetFieldType(this.txtProxyPort, OPUS.UI.General.FieldType.NotEmpty);
            this.txtProxyPort.Location = new System.Drawing.Point(122, 143);
            this.errorProvider.SetMaxSize(this.txtProxyPort, 0);
            this.errorProvider.SetMinSize(this.txtProxyPort, 0);
            this.txtProxyPort.Name = "txtProxyPort";
            this.txtProxyPort.Size = new System.Drawing.Size(62, 20);
            this.txtProxyPort.TabIndex = 5;
            //
            // txtProxyServer
            //
            this.errorProvider.SetAllowEmpty(this.txtProxyServer, true);
            this.errorProvider.SetFieldType(this.txtProxyServer, OPUS.UI.General.FieldType.NotEmpty);
            this.txtProxyServer.Location = new System.Drawing.Point(122, 117);
            this.errorProvider.SetMaxSize(this.txtProxyServer, 0);
            this.errorProvider.SetMinSize(this.txtProxyServer, 0);
            this.txtProxyServer.Name = "txtProxyServer";
            this.txtProxyServer.Size = new System.Drawing.Size(194, 20);
            this.txtProxyServer.TabIndex = 4;
            //
            // lblProxyPort
            //
            this.lblProxyPort.BorderColor = System.Drawing.Color.Black;
            this.lblProxyPort.BorderWidth = 1;
            this.lblProxyPort.Location = new System.Drawing.Point(4, 146);
            this.lblProxyPort.Name = "lblProxyPort";
            this.lblProxyPort.Size = new System.Drawing.Size(100, 23);
            this.lblProxyPort.TabIndex = 105;
            this.lblProxyPort.Text = "Proxy Port:";
            //
            // lblProxyServer
            //
            this.lblProxyServer.BorderColor = System.Drawing.Color.Black;
            this.lblProxyServer.BorderWidth = 1;
            this.lblProxyServer.Location = new System.Drawing.Point(4, 120);
            this.lblProxyServer.Name = "lblProxyServer";
            this.lblProxyServer.Size = new System.Drawing.Size(100, 23);
            this.lblProxyServer.TabIndex = 104;
            this.lblProxyServer.Text = "Proxy Server:";
            //
            // txtOutPort
            //
            this.errorProvider.SetAllowEmpty(this.txtOutPort, true);
            this.errorProvider.SetFieldType(this.txtOutPort, OPUS.UI.General.FieldType.NotEmpty);
            this.txtOutPort.Location = new System.Drawing.Point(122, 91);
            this.errorProvider.SetMaxSize(this.txtOutPort, 0);
            this.errorProvider.SetMinSize(this.txtOutPort, 0);
            this.txtOutPort.Name = "txtOutPort";
            this.txtOutPort.Size = new System.Drawing.Size(62, 20);
            this.txtOutPort.TabIndex = 3;
            //
            // lblOutPort
            //
            this.lblOutPort.BorderColor = System.Drawing.Color.Black;
            this.lblOutPort.BorderWidth = 1;
            this.lblOutPort.Location = new System.Drawing.Point(4, 94);
            this.lblOutPort.Name = "lblOutPort";
            this.lblOutPort.Size = new System.Drawing.Size(100, 23);
            this.lblOutPort.TabIndex = 103;
            this.lblOutPort.Text = "Outgoing Port:";
            //
            // txtSenderEmail
            //
            this.errorProvider.SetAllowEmpty(this.txtSenderEmail, true);
            this.errorProvider.SetFieldType(this.txtSenderEmail, OPUS.UI.General.FieldType.NotEmpty);
            this.txtSenderEmail.Location = new System.Drawing.Point(122, 39);
            this.txtSenderEmail.MaxLength = 254;
            this.errorProvider.SetMaxSize(this.txtSenderEmail, 0);
            this.errorProvider.SetMinSize(this.txtSenderEmail, 0);
            this.txtSenderEmail.Name = "txtSenderEmail";
            this.txtSenderEmail.Size = new System.Drawing.Size(194, 20);
            this.txtSenderEmail.TabIndex = 1;
            //
            // lblSenderEmail
            //
            this.lblSenderEmail.AutoSize = true;
            this.lblSenderEmail.BorderColor = System.Drawing.Color.Black;
            this.lblSenderEmail.BorderWidth = 1;
            this.lblSenderEmail.Location = new System.Drawing.Point(4, 42);
            this.lblSenderEmail.Name = "lblSenderEmail";
            this.lblSenderEmail.Size = new System.Drawing.Size(75, 13);
            this.lblSenderEmail.TabIndex = 101;
            this.lblSenderEmail.Text = "Sender E-mail:";
            //
            // txtSendername
            //
            this.errorProvider.SetAllowEmpty(this.txtSendername, true);
            this.errorProvider.SetFieldType(this.txtSendername, OPUS.UI.General.FieldType.NotEmpty);
            this.txtSendername.Location = new System.Drawing.Point(122, 13);
            this.errorProvider.SetMaxSize(this.txtSendername, 0);
            this.errorProvider.SetMinSize(this.txtSendername, 0);
            this.txtSendername.Name = "txtSendername";
            this.txtSendername.Size = new System.Drawing.Size(194, 20);
            this.txtSendername.TabIndex = 0;
            //
            // txtSmtpserver
            //
            this.errorProvider.SetAllowEmpty(this.txtSmtpserver, true);
            this.errorProvider.SetFieldType(this.txtSmtpserver, OPUS.UI.General.FieldType.NotEmpty);
            this.txtSmtpserver.Location = new System.Drawing.Point(122, 65);
            this.errorProvider.SetMaxSize(this.txtSmtpserver, 0);
            this.errorProvider.SetMinSize(this.txtSmtpserver, 0);
            this.txtSmtpserver.Name = "txtSmtpserver";
            this.txtSmtpserver.Size = new System.Drawing.Size(194, 20);
            this.txtSmtpserver.TabIndex = 2;
            //
            // lblSendername
            //
            this.lblSendername.BorderColor = System.Drawing.Color.Black;
            this.lblSendername.BorderWidth = 1;
            this.lblSendername.Location = new System.Drawing.Point(4, 16);
            this.lblSendername.Name = "lblSendername";
            this.lblSendername.Size = new System.Drawing.Size(89, 16);
            this.lblSendername.TabIndex = 2;
            this.lblSendername.Text = "Sendername:";
            //
            // lblSmtpserver
            //
            this.lblSmtpserver.BorderColor = System.Drawing.Color.Black;
            this.lblSmtpserver.BorderWidth = 1;
            this.lblSmtpserver.Location = new System.Drawing.Point(4, 68);
            this.lblSmtpserver.Name = "lblSmtpserver";
            this.lblSmtpserver.Size = new System.Drawing.Size(100, 16);
            this.lblSmtpserver.TabIndex = 3;
            this.lblSmtpserver.Text = "SMTP Server:";
            //
            // cmdCancel
            //
            this.cmdCancel.BackColor = System.Drawing.Color.Transparent;
            this.cmdCancel.DockingControl = null;
            this.cmdCancel.Location = new System.Drawing.Point(327, 413);
            this.cmdCancel.Name = "cmdCancel";
            this.cmdCancel.Size = new System.Drawing.Size(75, 23);
            this.cmdCancel.TabIndex = 15;
            this.cmdCancel.Text = "Cancel";
            this.cmdCancel.UseVisualStyleBackColor = false;
            this.cmdCancel.Click += new System.EventHandler(this.cmdCancel_Click);
            //
            // cmdSave
            //
            this.cmdSave.BackColor = System.Drawing.Color.Transparent;
            this.cmdSave.DockingControl = null;
            this.cmdSave.Location = new System.Drawing.Point(246, 413);
            this.cmdSave.Name = "cmdSave";
            this.cmdSave.Size = new System.Drawing.Size(75, 23);
            this.cmdSave.TabIndex = 14;
            this.cmdSave.Text = "Save";
            this.cmdSave.UseVisualStyleBackColor = false;
            this.cmdSave.Click += new System.EventHandler(this.cmdSave_Click);
            //
            // groupBoxAdditionalOptions
            //
            this.groupBoxAdditionalOptions.Controls.Add(this.txtCopy);
            this.groupBoxAdditionalOptions.Controls.Add(this.lblCopy);
            this.groupBoxAdditionalOptions.Controls.Add(this.txtHiddenCopy);
            this.groupBoxAdditionalOptions.Controls.Add(this.lblHiddenCopy);
            this.groupBoxAdditionalOptions.Location = new System.Drawing.Point(8, 299);
            this.groupBoxAdditionalOptions.Name = "groupBoxAdditionalOptions";
            this.groupBoxAdditionalOptions.Size = new System.Drawing.Size(394, 67);
            this.groupBoxAdditionalOptions.TabIndex = 14;
            this.groupBoxAdditionalOptions.TabStop = false;
            //
            // txtCopy
            //
            this.errorProvider.SetAllowEmpty(this.txtCopy, true);
            this.errorProvider.SetFieldType(this.txtCopy, OPUS.UI.General.FieldType.NotEmpty);
            this.txtCopy.Location = new System.Drawing.Point(122, 12);
            this.txtCopy.MaxLength = 254;
            this.errorProvider.SetMaxSize(this.txtCopy, 0);
            this.errorProvider.SetMinSize(this.txtCopy, 0);
            this.txtCopy.Name = "txtCopy";
            this.txtCopy.Size = new System.Drawing.Size(194, 20);
            this.txtCopy.TabIndex = 10;
            //
            // lblCopy
            //
            this.lblCopy.BorderColor = System.Drawing.Color.Black;
            this.lblCopy.BorderWidth = 1;
            this.lblCopy.Location = new System.Drawing.Point(4, 15);
            this.lblCopy.Name = "lblCopy";
            this.lblCopy.Size = new System.Drawing.Size(100, 22);
            this.lblCopy.TabIndex = 113;
            this.lblCopy.Text = "Copy:";
            //
            // txtHiddenCopy
            //
            this.errorProvider.SetAllowEmpty(this.txtHiddenCopy, true);
            this.errorProvider.SetFieldType(this.txtHiddenCopy, OPUS.UI.General.FieldType.NotEmpty);
            this.txtHiddenCopy.Location = new System.Drawing.Point(122, 38);
            this.txtHiddenCopy.MaxLength = 254;
            this.errorProvider.SetMaxSize(this.txtHiddenCopy, 0);
            this.errorProvider.SetMinSize(this.txtHiddenCopy, 0);
            this.txtHiddenCopy.Name = "txtHiddenCopy";
            this.txtHiddenCopy.Size = new System.Drawing.Size(194, 20);
            this.txtHiddenCopy.TabIndex = 11;
            //
            // lblHiddenCopy
            //
            this.lblHiddenCopy.BorderColor = System.Drawing.Color.Black;
            this.lblHiddenCopy.BorderWidth = 1;
            this.lblHiddenCopy.Location = new System.Drawing.Point(4, 41);
            this.lblHiddenCopy.Name = "lblHiddenCopy";
            this.lblHiddenCopy.Size = new System.Drawing.Size(100, 23);
            this.lblHiddenCopy.TabIndex = 110;
            this.lblHiddenCopy.Text = "Hidden Copy:";
            //
            // chkVerification
            //
            this.chkVerification.DockingControl = null;
            this.chkVerification.Location = new System.Drawing.Point(12, 185);
            this.chkVerification.Name = "chkVerification";
            this.chkVerification.Size = new System.Drawing.Size(316, 24);
            this.chkVerification.TabIndex = 6;
            this.chkVerification.Text = "Use verification";
            this.chkVerification.UseVisualStyleBackColor = false;
            this.chkVerification.CheckedChanged += new System.EventHandler(this.chkVerification_CheckedChanged);
            //
            // lblUsername
            //
            this.lblUsername.BorderColor = System.Drawing.Color.Black;
            this.lblUsername.BorderWidth = 1;
            this.lblUsername.Location = new System.Drawing.Point(4, 20);
            this.lblUsername.Name = "lblUsername";
            this.lblUsername.Size = new System.Drawing.Size(87, 16);
            this.lblUsername.TabIndex = 4;
            this.lblUsername.Text = "Username:";
            //
            // lblPassword
            //
            this.lblPassword.BorderColor = System.Drawing.Color.Black;
            this.lblPassword.BorderWidth = 1;
            this.lblPassword.Location = new System.Drawing.Point(4, 43);
            this.lblPassword.Name = "lblPassword";
            this.lblPassword.Size = new System.Drawing.Size(87, 16);
            this.lblPassword.TabIndex = 5;
            this.lblPassword.Text = "Password:";
            //
            // txtUsername
            //
            this.errorProvider.SetAllowEmpty(this.txtUsername, true);
            this.errorProvider.SetFieldType(this.txtUsername, OPUS.UI.General.FieldType.NotEmpty);
            this.txtUsername.Location = new System.Drawing.Point(122, 16);
            this.errorProvider.SetMaxSize(this.txtUsername, 0);
            this.errorProvider.SetMinSize(this.txtUsername, 0);
            this.txtUsername.Name = "txtUsername";
            this.txtUsername.Size = new System.Drawing.Size(194, 20);
            this.txtUsername.TabIndex = 7;
            //
            // txtPassword
            //
            this.errorProvider.SetAllowEmpty(this.txtPassword, true);
            this.errorProvider.SetFieldType(this.txtPassword, OPUS.UI.General.FieldType.NotEmpty);
            this.txtPassword.Location = new System.Drawing.Point(122, 39);
            this.errorProvider.SetMaxSize(this.txtPassword, 0);
            this.errorProvider.SetMinSize(this.txtPassword, 0);
            this.txtPassword.Name = "txtPassword";
            this.txtPassword.Size = new System.Drawing.Size(194, 20);
            this.txtPassword.TabIndex = 8;
            this.txtPassword.UseSystemPasswordChar = true;
            this.txtPassword.TextChanged += new System.EventHandler(this.txtPassword_TextChanged);
            //
            // groupBox1
            //
            this.groupBox1.Controls.Add(this.txtPassword);
            this.groupBox1.Controls.Add(this.txtUsername);
            this.groupBox1.Controls.Add(this.lblPassword);
            this.groupBox1.Controls.Add(this.lblUsername);
            this.groupBox1.Location = new System.Drawing.Point(8, 204);
            this.groupBox1.Name = "groupBox1";
            this.groupBox1.Size = new System.Drawing.Size(394, 69);
            this.groupBox1.TabIndex = 5;
            this.groupBox1.TabStop = false;
            //
            // chkSSL
            //
            this.chkSSL.DockingControl = null;
            this.chkSSL.Location = new System.Drawing.Point(15, 278);
            this.chkSSL.Name = "chkSSL";
            this.chkSSL.Size = new System.Drawing.Size(316, 24);
            this.chkSSL.TabIndex = 9;
            this.chkSSL.Text = "Email server requires SSL";
            this.chkSSL.UseVisualStyleBackColor = false;
            //
            // lblEmailreceiver
            //
            this.lblEmailreceiver.AutoSize = true;
            this.lblEmailreceiver.BorderColor = System.Drawing.Color.Black;
            this.lblEmailreceiver.BorderWidth = 1;
            this.lblEmailreceiver.Location = new System.Drawing.Point(10, 378);
            this.lblEmailreceiver.Name = "lblEmailreceiver";
            this.lblEmailreceiver.Size = new System.Drawing.Size(149, 13);
            this.lblEmailreceiver.TabIndex = 16;
            this.lblEmailreceiver.Text = "Receiver of test (mail address)";
            //
            // txtEmailreceiverTest
            //
            this.errorProvider.SetAllowEmpty(this.txtEmailreceiverTest, true);
            this.errorProvider.SetFieldType(this.txtEmailreceiverTest, OPUS.UI.General.FieldType.NotEmpty);
            this.txtEmailreceiverTest.Location = new System.Drawing.Point(165, 374);
            this.txtEmailreceiverTest.MaxLength = 254;
            this.errorProvider.SetMaxSize(this.txtEmailreceiverTest, 0);
            this.errorProvider.SetMinSize(this.txtEmailreceiverTest, 0);
            this.txtEmailreceiverTest.Name = "txtEmailreceiverTest";
            this.txtEmailreceiverTest.Size = new System.Drawing.Size(159, 20);
            this.txtEmailreceiverTest.TabIndex = 12;
            //
            // btnTest
            //
            this.btnTest.BackColor = System.Drawing.Color.Transparent;
            this.btnTest.DockingControl = null;
            this.btnTest.Location = new System.Drawing.Point(327, 374);
            this.btnTest.Name = "btnTest";
            this.btnTest.Size = new System.Drawing.Size(75, 23);
            this.btnTest.TabIndex = 13;
            this.btnTest.Text = "Send test";
            this.btnTest.UseVisualStyleBackColor = false;
            this.btnTest.Click += new System.EventHandler(this.btnTest_Click);
            //
            // frmEmailSettings
            //
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(406, 442);
            this.Controls.Add(this.btnTest);
            this.Controls.Add(this.txtEmailreceiverTest);
            this.Controls.Add(this.lblEmailreceiver);
            this.Controls.Add(this.chkSSL);
            this.Controls.Add(this.groupBoxAdditionalOptions);
            this.Controls.Add(this.cmdSave);
            this.Controls.Add(this.cmdCancel);
            this.Controls.Add(this.groupBox2);
            this.Controls.Add(this.groupBox1);
            this.Controls.Add(this.chkVerification);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D;
            this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
            this.MaximizeBox = false;
            this.MinimizeBox = false;
            this.Name = "frmEmailSettings";
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
            this.Text = "Email Settings";
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).EndInit();
            this.groupBox2.ResumeLayout(false);
            this.groupBox2.PerformLayout();
            this.groupBoxAdditionalOptions.ResumeLayout(false);
            this.groupBoxAdditionalOptions.PerformLayout();
            this.groupBox1.ResumeLayout(false);
            this.groupBox1.PerformLayout();
            this.ResumeLayout(false);
            this.PerformLayout();

        }
    }
}
