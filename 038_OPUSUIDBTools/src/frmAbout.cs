/*
 * Shows an about dialog with the application's country and version, the database server and
 * integrated-security setting from the login, and the computer's name, alias and IP address. The
 * constructor keeps a LoginInfo built from the caller's login and the application object, creates
 * the controls, then calls Translate to set captions and the localized yes/no words. On Load,
 * Initialize fills the value labels, which relies on Translate having already run because the
 * integrated-security label uses those yes/no words. The buttons close the dialog, open the link
 * text in a browser, or open the executable's folder in Explorer.
 */
using System;
using System.Drawing;
using System.Windows.Forms;
using System.Diagnostics;
using OPUS.General;
using OPUS.UI.General;
using OPUS.UI.DBTools.Properties;

namespace OPUS.UI.DBTools
{
    /// <summary>
    /// Summary description for frmAbout.
    /// </summary>
    public class frmAbout : frmBase
    {
        #region "Variables"

        /// <summary>
        /// Built in the constructor from the caller's LoginInfo; SetDatabaseInformation reads its
        /// server name and integrated-security flag.
        /// </summary>
        private LoginInfo _loginInfo;
        /// <summary>
        /// Supplies the Country value shown in the application group; the constructor throws on
        /// null, so any constructed form has it set.
        /// </summary>
        private OpusApplication _opusApplication;

        private OpusPictureBox picOpusLogo;
        private OpusGroupBox grpDatabaseInformation;
        private OpusLabel lblDatabaseServer;
        private OpusGroupBox grpApplicationInformation;
        private OpusLabel lblApplicationVersion;
        private OpusLabel lblAppBuild;
        private OpusLabel txtDatabaseServer;
        private OpusLabel txtApplicationVersion;
        private OpusButton cmdOK;
        private OpusLabel lblElsaNia;
        private OpusLabel lblCopyright;
        private OpusLabel txtAppBuild;
        private LinkLabel lnkElsaNia;
        private OpusButton cmdOpenAppFolder;
        private OpusLabel lblIntegratedSecurity;
        private OpusLabel txtIntegratedSecurity;
        private OpusGroupBox grpComputerInformation;
        private OpusLabel txtComputerName;
        private OpusLabel lblComputerName;
        private OpusLabel txtComputerAliasName;
        private OpusLabel lblComputerAliasName;
        private OpusLabel txtIpAddress;
        private OpusLabel lblIpAddress;
        /// <summary>
        /// Start empty and are filled by Translate; if Translate throws before reaching them, the
        /// integrated-security label shows an empty string.
        /// </summary>
        private string _resYes = "";
        private string _resNo = "";

        #endregion "Variables"

        #region Constructors and destructor

        /// <summary>
        /// Throws so that the form can only be built through the constructor that receives login
        /// and application information.
        /// </summary>
        private frmAbout()
        {
            throw new NotSupportedException();
        }

        /// <summary>
        /// Connstructor with logininformation and application information as arguments.
        /// </summary>
        /// <param name="loginInfo">Information about the login.</param>
        /// <param name="opusApplication">Information about the application.</param>
        public frmAbout(LoginInfo loginInfo, OpusApplication opusApplication)
        {
            // The LoginInfo is built before opusApplication is checked, so it is created even when
            // the constructor then throws.
            _loginInfo = new LoginInfo(loginInfo);

            // InitializeComponent must come before Translate, because Translate writes to the
            // controls it creates; a null application throws before any control exists.
            if (opusApplication != null)
            {
                _opusApplication = opusApplication;

                //
                // Required for Windows Form Designer support
                //
                InitializeComponent();

                Translate();
            }
            else
            {
                throw new ArgumentException("Argument 'opusApplication' cannot be null.");
            }
        }
        #endregion Constructors and destructor

        #region Public nethods

        /// <summary>
        /// Wired to Load in InitializeComponent, so the value labels are filled when the form is
        /// first shown, after the constructor has run Translate.
        /// </summary>
        private void frmAbout_Load(object sender, EventArgs e)
        {
            Initialize();
        }

        /// <summary>
        /// Translate text on the control.
        /// </summary>
        public override void Translate()
        {
            // Errors are only traced, not shown, so a missing resource stops the remaining
            // captions and leaves them at their designer text. Most captions get a colon appended
            // here; the IP address label does not.
            try
            {
                this.Text = Resources.ResText_AboutOpusDatabaseTool;
                lblElsaNia.Text = Resources.frmAbout_lblElsaNia_Text;
                lblCopyright.Text = Resources.frmAbout_lblCopyright_Text;
                lnkElsaNia.Text = Resources.frmAbout_lnkElsaNia_Text;
                grpApplicationInformation.Text = Resources.frmAbout_grpApplicationInformation_Text;
                lblAppBuild.Text = Resources.ResText_Country + ":";
                lblApplicationVersion.Text = Resources.ResText_Version + ":";
                grpDatabaseInformation.Text = Resources.frmAbout_grpDatabaseInformation_Text;
                lblDatabaseServer.Text = Resources.frmAbout_lblDatabaseServer_Text + ":";
                lblIntegratedSecurity.Text = Resources.frmAbout_lblIntegratedSecurity_Text + ":";
                grpComputerInformation.Text = Resources.frmAbout_grpComputerInformation_Text;
                lblComputerName.Text = Resources.ResText_ComputerName + ":";
                lblComputerAliasName.Text = Resources.ctrlComputer_lblAliasName_Text + ":";
                lblIpAddress.Text = Resources.ResText_IPAddress;
                _resYes = OPUS.General.Functions.GetRightText(Resources.ResText_Yes);
                _resNo = OPUS.General.Functions.GetRightText(Resources.ResText_No);
                cmdOK.Text = Resources.cmdOK_Text;

                // The open-folder button has only an image, so its tooltip is its only text.
                this.toolTip.SetToolTip(this.cmdOpenAppFolder, Resources.frmAbout_cmdOpenAppFolder_Text);
            }
            catch (Exception ex)
            {
                Trace.WriteLine("Exception: " + ex.Message);
            }
        }

        #endregion Public nethods

        #region Private methods

        /// <summary>
        /// Initialize application and database information.
        /// </summary>
        private void Initialize()
        {
            // The three steps run in this order, but each catches its own errors, so a failure in
            // one does not prevent the next from filling its labels.
            try
            {
                this.SetApplicationInformation();
                this.SetDatabaseInformation();
                this.SetComputerInformation();
            }
            catch (Exception ex)
            {
                base.HandleError(ex);
            }
        }

        /// <summary>
        /// Get and show application information.
        /// </summary>
        private void SetApplicationInformation()
        {
            // Country comes from GetCountry applied to the application's Country value; the
            // version is the running application's product version.
            try
            {
                //Set country
                this.txtAppBuild.Text = OPUS.General.Functions.GetCountry(_opusApplication.Country);

                // Set Application Version
                this.txtApplicationVersion.Text = Application.ProductVersion.ToString();
            }
            catch (Exception ex)
            {
                base.HandleError(ex);
            }
        }

        /// <summary>
        /// Get and show database information.
        /// </summary>
        private void SetDatabaseInformation()
        {
            try
            {
                if (_loginInfo != null)
                {
                    // Uses the yes/no words set by Translate; the server instance name is shown as
                    // it is stored in the login.
                    this.txtIntegratedSecurity.Text = (_loginInfo.IntegratedSecurity == true) ? _resYes : _resNo;
                    this.txtDatabaseServer.Text = _loginInfo.ServerInstanceName;
                }
                else
                {
                    this.txtIntegratedSecurity.Text = "n/a";
                    this.txtDatabaseServer.Text = "n/a";
                }
            }
            catch (Exception ex)
            {
                base.HandleError(ex);
            }
        }

        /// <summary>
        /// Get and show computer information.
        /// </summary>
        private void SetComputerInformation()
        {
            try
            {
                // Note the cross-over: GetComputerName fills the alias label and
                // GetFullComputerName fills the computer name label.
                string computerAliasName = OPUS.General.Functions.GetComputerName();
                string computerName = OPUS.General.Functions.GetFullComputerName();
                // The IP address is shown only when CheckIpAddress accepts it; otherwise the label
                // is cleared so the designer placeholder does not remain.
                string ipAddress = OPUS.General.Functions.GetIpAddress();

                this.txtComputerName.Text = computerName;
                this.txtComputerAliasName.Text = computerAliasName;

                // Check format of the ip address
                if (OPUS.General.Functions.CheckIpAddress(ipAddress))
                {
                    this.txtIpAddress.Text = ipAddress;
                }
                else
                {
                    this.txtIpAddress.Text = "";
                }
            }
            catch (Exception ex)
            {
                base.HandleError(ex);
            }
        }

        /// <summary>
        /// Close the form.
        /// </summary>
        /// <param name="sender">Sender.</param>
        /// <param name="e">Arguments.</param>
        private void cmdOK_Click(object sender, EventArgs e)
        {
            try
            {
                // The designer gives cmdOK a DialogResult of Cancel, which the button applies to
                // the form before this handler runs; setting OK here overrides it, so ShowDialog
                // returns OK.
                this.DialogResult = DialogResult.OK;
                this.Close();
            }
            catch (Exception ex)
            {
                base.HandleError(ex);
            }
        }

        /// <summary>
        /// Open the web site in the default browser.
        /// </summary>
        /// <param name="sender">Sender.</param>
        /// <param name="e">Arguments.</param>
        private void lnkElsaNia_LinkClicked(object sender, LinkLabelLinkClickedEventArgs e)
        {
            try
            {
                string url = "";

                if (!lnkElsaNia.Text.StartsWith("http://"))
                {
                    url = "http://" + lnkElsaNia.Text;
                }
                else
                {
                    url = lnkElsaNia.Text;
                }

                System.Diagnostics.Process.Start(url);
            }
            catch (Exception ex)
            {
                base.HandleError(ex);
            }
        }

        /// <summary>
        /// Open the application folder in Explorer.
        /// </summary>
        /// <param name="sender">Sender.</param>
        /// <param name="e">Arguments.</param>
        private void cmdOpenAppFolder_Click(object sender, EventArgs e)
        {
            try
            {
                // Passes the folder of the running executable to Explorer, which opens a window on
                // that folder.
                System.Diagnostics.Process.Start("explorer.exe", System.IO.Path.GetDirectoryName(Application.ExecutablePath));
            }
            catch (Exception ex)
            {
                base.HandleError(ex);
            }
        }

        #endregion Private methods

        #region Windows Form Designer generated code

        /// <summary>
        /// Required method for Designer support.
        /// </summary>
        private void InitializeComponent()
        {
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(frmAbout));
            this.picOpusLogo = new OPUS.UI.General.OpusPictureBox();
            this.lblElsaNia = new OPUS.UI.General.OpusLabel();
            this.lblCopyright = new OPUS.UI.General.OpusLabel();
            this.grpDatabaseInformation = new OPUS.UI.General.OpusGroupBox();
            this.lblIntegratedSecurity = new OPUS.UI.General.OpusLabel();
            this.txtIntegratedSecurity = new OPUS.UI.General.OpusLabel();
            this.txtDatabaseServer = new OPUS.UI.General.OpusLabel();
            this.lblDatabaseServer = new OPUS.UI.General.OpusLabel();
            this.grpApplicationInformation = new OPUS.UI.General.OpusGroupBox();
            this.txtApplicationVersion = new OPUS.UI.General.OpusLabel();
            this.lblApplicationVersion = new OPUS.UI.General.OpusLabel();
            this.txtAppBuild = new OPUS.UI.General.OpusLabel();
            this.lblAppBuild = new OPUS.UI.General.OpusLabel();
            this.cmdOK = new OPUS.UI.General.OpusButton();
            this.lnkElsaNia = new System.Windows.Forms.LinkLabel();
            this.cmdOpenAppFolder = new OPUS.UI.General.OpusButton();
            this.grpComputerInformation = new OPUS.UI.General.OpusGroupBox();
            this.txtIpAddress = new OPUS.UI.General.OpusLabel();
            this.lblIpAddress = new OPUS.UI.General.OpusLabel();
            this.txtComputerAliasName = new OPUS.UI.General.OpusLabel();
            this.lblComputerAliasName = new OPUS.UI.General.OpusLabel();
            this.txtComputerName = new OPUS.UI.General.OpusLabel();
            this.lblComputerName = new OPUS.UI.General.OpusLabel();
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.picOpusLogo)).BeginInit();
            this.grpDatabaseInformation.SuspendLayout();
            this.grpApplicationInformation.SuspendLayout();
            this.grpComputerInformation.SuspendLayout();
            this.SuspendLayout();
            // 
            // picOpusLogo
            // 
            this.picOpusLogo.BackColor = System.Drawing.Color.Transparent;
            this.picOpusLogo.Image = ((System.Drawing.Image)(resources.GetObject("picOpusLogo.Image")));
            this.picOpusLogo.Location = new System.Drawing.Point(16, 16);
            this.picOpusLogo.Name = "picOpusLogo";
            this.picOpusLogo.Size = new System.Drawing.Size(72, 56);
            this.picOpusLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage;
            this.picOpusLogo.TabIndex = 0;
            this.picOpusLogo.TabStop = false;
            // 
            // lblElsaNia
            // 
            this.lblElsaNia.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.lblElsaNia.ForeColor = System.Drawing.Color.Navy;
            this.lblElsaNia.Location = new System.Drawing.Point(296, 16);
            this.lblElsaNia.Name = "lblElsaNia";
            this.lblElsaNia.Size = new System.Drawing.Size(296, 16);
            this.lblElsaNia.TabIndex = 0;
            this.lblElsaNia.Text = "<Opus Database Tool 2003-2008>";
            // 
            // lblCopyright
            // 
            this.lblCopyright.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.lblCopyright.ForeColor = System.Drawing.Color.Navy;
            this.lblCopyright.Location = new System.Drawing.Point(296, 32);
            this.lblCopyright.Name = "lblCopyright";
            this.lblCopyright.Size = new System.Drawing.Size(296, 16);
            this.lblCopyright.TabIndex = 1;
            this.lblCopyright.Text = "<Copyright © Example Systems AS. All rights reserved>";
            // 
            // grpDatabaseInformation
            // 
            this.grpDatabaseInformation.Controls.Add(this.lblIntegratedSecurity);
            this.grpDatabaseInformation.Controls.Add(this.txtIntegratedSecurity);
            this.grpDatabaseInformation.Controls.Add(this.txtDatabaseServer);
            this.grpDatabaseInformation.Controls.Add(this.lblDatabaseServer);
            this.grpDatabaseInformation.Location = new System.Drawing.Point(14, 207);
            this.grpDatabaseInformation.Name = "grpDatabaseInformation";
            this.grpDatabaseInformation.Size = new System.Drawing.Size(270, 92);
            this.grpDatabaseInformation.TabIndex = 5;
            this.grpDatabaseInformation.TabStop = false;
            this.grpDatabaseInformation.Text = "Database information";
            // 
            // lblIntegratedSecurity
            // 
            this.lblIntegratedSecurity.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.lblIntegratedSecurity.ForeColor = System.Drawing.Color.Navy;
            this.lblIntegratedSecurity.Location = new System.Drawing.Point(8, 40);
            this.lblIntegratedSecurity.Name = "lblIntegratedSecurity";
            this.lblIntegratedSecurity.Size = new System.Drawing.Size(135, 16);
            this.lblIntegratedSecurity.TabIndex = 2;
            this.lblIntegratedSecurity.Text = "Integrated Security:";
            // 
            // txtIntegratedSecurity
            // 
            this.txtIntegratedSecurity.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.txtIntegratedSecurity.ForeColor = System.Drawing.Color.Navy;
            this.txtIntegratedSecurity.Location = new System.Drawing.Point(145, 40);
            this.txtIntegratedSecurity.Name = "txtIntegratedSecurity";
            this.txtIntegratedSecurity.Size = new System.Drawing.Size(120, 16);
            this.txtIntegratedSecurity.TabIndex = 3;
            this.txtIntegratedSecurity.Text = "<true/false>";
            // 
            // txtDatabaseServer
            // 
            this.txtDatabaseServer.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.txtDatabaseServer.ForeColor = System.Drawing.Color.Navy;
            this.txtDatabaseServer.Location = new System.Drawing.Point(145, 16);
            this.txtDatabaseServer.Name = "txtDatabaseServer";
            this.txtDatabaseServer.Size = new System.Drawing.Size(120, 16);
            this.txtDatabaseServer.TabIndex = 1;
            this.txtDatabaseServer.Text = "<DatabaseServer>";
            // 
            // lblDatabaseServer
            // 
            this.lblDatabaseServer.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.lblDatabaseServer.ForeColor = System.Drawing.Color.Navy;
            this.lblDatabaseServer.Location = new System.Drawing.Point(8, 16);
            this.lblDatabaseServer.Name = "lblDatabaseServer";
            this.lblDatabaseServer.Size = new System.Drawing.Size(135, 16);
            this.lblDatabaseServer.TabIndex = 0;
            this.lblDatabaseServer.Text = "Database server:";
            // 
            // grpApplicationInformation
            // 
            this.grpApplicationInformation.Controls.Add(this.txtApplicationVersion);
            this.grpApplicationInformation.Controls.Add(this.lblApplicationVersion);
            this.grpApplicationInformation.Controls.Add(this.txtAppBuild);
            this.grpApplicationInformation.Controls.Add(this.lblAppBuild);
            this.grpApplicationInformation.Location = new System.Drawing.Point(16, 96);
            this.grpApplicationInformation.Name = "grpApplicationInformation";
            this.grpApplicationInformation.Size = new System.Drawing.Size(270, 92);
            this.grpApplicationInformation.TabIndex = 3;
            this.grpApplicationInformation.TabStop = false;
            this.grpApplicationInformation.Text = "Application information";
            // 
            // txtApplicationVersion
            // 
            this.txtApplicationVersion.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.txtApplicationVersion.ForeColor = System.Drawing.Color.Navy;
            this.txtApplicationVersion.Location = new System.Drawing.Point(145, 40);
            this.txtApplicationVersion.Name = "txtApplicationVersion";
            this.txtApplicationVersion.Size = new System.Drawing.Size(120, 16);
            this.txtApplicationVersion.TabIndex = 3;
            this.txtApplicationVersion.Text = "<AppVersion>";
            // 
            // lblApplicationVersion
            // 
            this.lblApplicationVersion.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.lblApplicationVersion.ForeColor = System.Drawing.Color.Navy;
            this.lblApplicationVersion.Location = new System.Drawing.Point(9, 40);
            this.lblApplicationVersion.Name = "lblApplicationVersion";
            this.lblApplicationVersion.Size = new System.Drawing.Size(135, 16);
            this.lblApplicationVersion.TabIndex = 2;
            this.lblApplicationVersion.Text = "Version:";
            // 
            // txtAppBuild
            // 
            this.txtAppBuild.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.txtAppBuild.ForeColor = System.Drawing.Color.Navy;
            this.txtAppBuild.Location = new System.Drawing.Point(145, 16);
            this.txtAppBuild.Name = "txtAppBuild";
            this.txtAppBuild.Size = new System.Drawing.Size(120, 16);
            this.txtAppBuild.TabIndex = 1;
            this.txtAppBuild.Text = "<AppBuild>";
            // 
            // lblAppBuild
            // 
            this.lblAppBuild.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.lblAppBuild.ForeColor = System.Drawing.Color.Navy;
            this.lblAppBuild.Location = new System.Drawing.Point(8, 16);
            this.lblAppBuild.Name = "lblAppBuild";
            this.lblAppBuild.Size = new System.Drawing.Size(135, 16);
            this.lblAppBuild.TabIndex = 0;
            this.lblAppBuild.Text = "Country:     ";
            // 
            // cmdOK
            // 
            this.cmdOK.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.cmdOK.BackColor = System.Drawing.Color.Transparent;
            this.cmdOK.DialogResult = System.Windows.Forms.DialogResult.Cancel;
            this.cmdOK.DockingControl = null;
            this.cmdOK.Location = new System.Drawing.Point(496, 269);
            this.cmdOK.Name = "cmdOK";
            this.cmdOK.Size = new System.Drawing.Size(104, 32);
            this.cmdOK.TabIndex = 7;
            this.cmdOK.Text = "OK";
            this.cmdOK.UseVisualStyleBackColor = false;
            this.cmdOK.Click += new System.EventHandler(this.cmdOK_Click);
            // 
            // lnkElsaNia
            // 
            this.lnkElsaNia.BackColor = System.Drawing.Color.Transparent;
            this.lnkElsaNia.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.lnkElsaNia.Location = new System.Drawing.Point(296, 48);
            this.lnkElsaNia.Name = "lnkElsaNia";
            this.lnkElsaNia.Size = new System.Drawing.Size(281, 16);
            this.lnkElsaNia.TabIndex = 2;
            this.lnkElsaNia.TabStop = true;
            this.lnkElsaNia.Text = "<www.dentalsuite.example>";
            this.lnkElsaNia.LinkClicked += new System.Windows.Forms.LinkLabelLinkClickedEventHandler(this.lnkElsaNia_LinkClicked);
            // 
            // cmdOpenAppFolder
            // 
            this.cmdOpenAppFolder.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.cmdOpenAppFolder.BackColor = System.Drawing.Color.Transparent;
            this.cmdOpenAppFolder.DockingControl = null;
            this.cmdOpenAppFolder.Image = Resources.Open;
            this.cmdOpenAppFolder.Location = new System.Drawing.Point(296, 269);
            this.cmdOpenAppFolder.Name = "cmdOpenAppFolder";
            this.cmdOpenAppFolder.Size = new System.Drawing.Size(32, 32);
            this.cmdOpenAppFolder.TabIndex = 6;
            this.cmdOpenAppFolder.UseVisualStyleBackColor = false;
            this.cmdOpenAppFolder.Click += new System.EventHandler(this.cmdOpenAppFolder_Click);
            // 
            // grpComputerInformation
            // 
            this.grpComputerInformation.Controls.Add(this.txtIpAddress);
            this.grpComputerInformation.Controls.Add(this.lblIpAddress);
            this.grpComputerInformation.Controls.Add(this.txtComputerAliasName);
            this.grpComputerInformation.Controls.Add(this.lblComputerAliasName);
            this.grpComputerInformation.Controls.Add(this.txtComputerName);
            this.grpComputerInformation.Controls.Add(this.lblComputerName);
            this.grpComputerInformation.Location = new System.Drawing.Point(296, 96);
            this.grpComputerInformation.Name = "grpComputerInformation";
            this.grpComputerInformation.Size = new System.Drawing.Size(304, 92);
            this.grpComputerInformation.TabIndex = 4;
            this.grpComputerInformation.TabStop = false;
            this.grpComputerInformation.Text = "Computer information";
            // 
            // txtIpAddress
            // 
            this.txtIpAddress.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.txtIpAddress.ForeColor = System.Drawing.Color.Navy;
            this.txtIpAddress.Location = new System.Drawing.Point(135, 64);
            this.txtIpAddress.Name = "txtIpAddress";
            this.txtIpAddress.Size = new System.Drawing.Size(161, 16);
            this.txtIpAddress.TabIndex = 5;
            this.txtIpAddress.Text = "<IP address>";
            // 
            // lblIpAddress
            // 
            this.lblIpAddress.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.lblIpAddress.ForeColor = System.Drawing.Color.Navy;
            this.lblIpAddress.Location = new System.Drawing.Point(8, 64);
            this.lblIpAddress.Name = "lblIpAddress";
            this.lblIpAddress.Size = new System.Drawing.Size(120, 16);
            this.lblIpAddress.TabIndex = 4;
            this.lblIpAddress.Text = "IP address:     ";
            // 
            // txtComputerAliasName
            // 
            this.txtComputerAliasName.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.txtComputerAliasName.ForeColor = System.Drawing.Color.Navy;
            this.txtComputerAliasName.Location = new System.Drawing.Point(135, 40);
            this.txtComputerAliasName.Name = "txtComputerAliasName";
            this.txtComputerAliasName.Size = new System.Drawing.Size(161, 16);
            this.txtComputerAliasName.TabIndex = 3;
            this.txtComputerAliasName.Text = "<Computer alias name>";
            // 
            // lblComputerAliasName
            // 
            this.lblComputerAliasName.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.lblComputerAliasName.ForeColor = System.Drawing.Color.Navy;
            this.lblComputerAliasName.Location = new System.Drawing.Point(8, 40);
            this.lblComputerAliasName.Name = "lblComputerAliasName";
            this.lblComputerAliasName.Size = new System.Drawing.Size(120, 16);
            this.lblComputerAliasName.TabIndex = 2;
            this.lblComputerAliasName.Text = "Computer alias:     ";
            // 
            // txtComputerName
            // 
            this.txtComputerName.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.txtComputerName.ForeColor = System.Drawing.Color.Navy;
            this.txtComputerName.Location = new System.Drawing.Point(135, 16);
            this.txtComputerName.Name = "txtComputerName";
            this.txtComputerName.Size = new System.Drawing.Size(161, 16);
            this.txtComputerName.TabIndex = 1;
            this.txtComputerName.Text = "<Computer name>";
            // 
            // lblComputerName
            // 
            this.lblComputerName.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.lblComputerName.ForeColor = System.Drawing.Color.Navy;
            this.lblComputerName.Location = new System.Drawing.Point(8, 16);
            this.lblComputerName.Name = "lblComputerName";
            this.lblComputerName.Size = new System.Drawing.Size(120, 16);
            this.lblComputerName.TabIndex = 0;
            this.lblComputerName.Text = "Computer name:     ";
            // 
            // frmAbout
            // 
            this.AutoScaleBaseSize = new System.Drawing.Size(5, 13);
            this.BackColor = System.Drawing.SystemColors.Control;
            this.ClientSize = new System.Drawing.Size(608, 313);
            this.Controls.Add(this.grpComputerInformation);
            this.Controls.Add(this.cmdOpenAppFolder);
            this.Controls.Add(this.lnkElsaNia);
            this.Controls.Add(this.cmdOK);
            this.Controls.Add(this.grpApplicationInformation);
            this.Controls.Add(this.grpDatabaseInformation);
            this.Controls.Add(this.lblCopyright);
            this.Controls.Add(this.lblElsaNia);
            this.Controls.Add(this.picOpusLogo);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog;
            this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
            this.MaximizeBox = false;
            this.MinimizeBox = false;
            this.Name = "frmAbout";
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
            this.Text = "About Opus Database Tool";
            this.Load += new System.EventHandler(this.frmAbout_Load);
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.picOpusLogo)).EndInit();
            this.grpDatabaseInformation.ResumeLayout(false);
            this.grpApplicationInformation.ResumeLayout(false);
            this.grpComputerInformation.ResumeLayout(false);
            this.ResumeLayout(false);
        }

        #endregion Windows Form Designer generated code
    }
}
