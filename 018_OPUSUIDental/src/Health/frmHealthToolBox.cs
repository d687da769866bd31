/*
 * Dialog for managing the user-defined health fields of three kinds (general, allergy and mouth),
 * held in the HealthField table of a DataSet handed in with a patient ID. A radio button picks the
 * kind, and its handler splits the non-standard rows of that kind into an active and an inactive
 * checked list box by their InUse flag, then shows how many active slots remain (5, 2 or 1). The
 * arrow buttons move checked names between the lists and flip InUse. The name boxes with Edit,
 * Undo, New and Save add or rename rows, and Save writes list order and flags back into the rows
 * before sending changes to DentalWebService. After each save the returned DataSet replaces the
 * held one, and missing HealthProp links are added to the patient's unsigned health records of
 * today; OK saves and closes, while Cancel rejects in-memory changes and closes.
 */
using OPUS.UI.General;
using System;
using System.Data;
using System.Diagnostics;
using System.Windows.Forms;

namespace OPUS.UI.Dental.Health
{
    /// <summary>
    /// Summary description for HealthToolBox.
    /// </summary>
    public partial class frmHealthToolBox : OPUS.UI.General.frmBase
    {
        /// <summary>
        /// HealthField data that every list, counter and save works on. SaveData and
        /// cmdEditCave_Click replace it with a DataSet returned by the service, so after a save it
        /// need not be the object passed to the constructor.
        /// </summary>
        private DataSet _healthDS;
        /// <summary>
        /// Error text for a failed Undo. Translate fills it, and it stays empty if Translate throws
        /// before reaching its assignment.
        /// </summary>
        private string _resUndoFailed = "";

        /// <summary>
        /// Shared application object; Translate reads the application type from it, and every
        /// server call goes through its DentalWebService.
        /// </summary>
        private OPUS.Global.OpusGlobal _opusGlb = OPUS.Global.OpusGlobal.Instance();

        /// <summary>
        /// Public delegate fields, not events. chkAlphabetize_CheckedChanged invokes Alphabetize
        /// when the box gets checked and DeAlphabetize when it is cleared, and either may be left
        /// null.
        /// </summary>
        public System.EventHandler Alphabetize;

        public System.EventHandler DeAlphabetize;

        /// <summary>
        /// Patient whose unsigned health records of today get new HealthProp links after a save,
        /// and whose health data cmdEditCave_Click reloads.
        /// </summary>
        private int _patientID;

        /// <summary>
        /// Existing non-standard row picked in the active list. When it is non-null, Save treats
        /// the name boxes as an edit of this row instead of a new field; New and the end of every
        /// Save set it back to null.
        /// </summary>
        private DataRow _rowToChange;
        private OpusGroupBox grpInformation;
        private OpusTextBox txtNewName;
        private OpusCheckBox chkCave;
        private OpusButton cmdCancel;
        private OpusButton cmdOK;
        private OpusRadioButton rbtOptionalMouth;
        private OpusRadioButton rbtOptionalAllergy;
        private OpusRadioButton rbtOptionalGeneral;
        private OpusCheckedListBox lstActive;
        private OpusLabel lblNumberFree;
        private OpusGroupBox grpNew;
        private OpusCheckedListBox lstInActive;
        private OpusButton cmdRight;
        private OpusButton cmdLeft;
        private OpusGroupBox grpEdit;
        private OpusButton cmdSave;
        private OpusNewButton cmdNew;
        private OpusButton cmdEditCave;
        private OpusLabel txtNumberFree;
        internal OpusCheckBox chkAlphabetize;
        private Label lblMaxChar;
        private Label lblCharaccterCountDown;
        private OpusTextBox txtNameEnglish;
        private Label lblNameEnglish;
        private OpusButton cmdEditName;
        private OpusNewButton cmdUndo;

        /// <summary>
        /// Read-only accessors that hand these controls to outside code.
        /// </summary>
        public OpusTextBox TxtNewName
        {
            get { return txtNewName; }
        }

        public OpusLabel TxtNumberFree
        {
            get { return txtNumberFree; }
        }

        public OpusCheckedListBox LstActive
        {
            get { return lstActive; }
        }

        public OpusCheckedListBox LstInActive
        {
            get { return lstInActive; }
        }

        public OpusRadioButton RbtOptionalGeneral
        {
            get { return rbtOptionalGeneral; }
        }

        public OpusRadioButton RbtOptionalAllergy
        {
            get { return rbtOptionalAllergy; }
        }

        public OpusRadioButton RbtOptionalMouth
        {
            get { return rbtOptionalMouth; }
        }

        public OpusCheckBox ChkCave
        {
            get { return chkCave; }
        }

        public OpusButton CmdNew
        {
            get { return cmdNew; }
        }

        /// <summary>
        /// Initializes a new instance of the HealthToolBox class.
        /// </summary>
        public frmHealthToolBox(DataSet healthDS, int patientID)
        {
            _healthDS = healthDS;
            _patientID = patientID;
            // Controls must exist before Translate sets their text and SetPermissions registers
            // them, so this call has to come first.
            InitializeComponent();
            Translate();
            SetPermissions();
        }

        #region Windows Form Designer generated code

        /// <summary>
        /// Builds and lays out the controls. Both name boxes are capped at 80 characters, matching
        /// the countdown in _txtNewName_TextChanged, and cmdEditName, cmdUndo and chkCave start
        /// disabled. No radio button starts checked, so checking one in Initialize raises its
        /// CheckedChanged.
        /// </summary>
        private void InitializeComponent()
        {
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(frmHealthToolBox));
            this.grpInformation = new OPUS.UI.General.OpusGroupBox();
            this.chkAlphabetize = new OPUS.UI.General.OpusCheckBox();
            this.cmdEditCave = new OPUS.UI.General.OpusButton();
            this.cmdOK = new OPUS.UI.General.OpusButton();
            this.cmdCancel = new OPUS.UI.General.OpusButton();
            this.grpEdit = new OPUS.UI.General.OpusGroupBox();
            this.txtNumberFree = new OPUS.UI.General.OpusLabel();
            this.lblNumberFree = new OPUS.UI.General.OpusLabel();
            this.lstActive = new OPUS.UI.General.OpusCheckedListBox();
            this.lstInActive = new OPUS.UI.General.OpusCheckedListBox();
            this.cmdLeft = new OPUS.UI.General.OpusButton();
            this.cmdRight = new OPUS.UI.General.OpusButton();
            this.rbtOptionalMouth = new OPUS.UI.General.OpusRadioButton();
            this.rbtOptionalAllergy = new OPUS.UI.General.OpusRadioButton();
            this.rbtOptionalGeneral = new OPUS.UI.General.OpusRadioButton();
            this.grpNew = new OPUS.UI.General.OpusGroupBox();
            this.cmdEditName = new OPUS.UI.General.OpusButton();
            this.cmdUndo = new OPUS.UI.General.OpusNewButton();
            this.txtNameEnglish = new OPUS.UI.General.OpusTextBox();
            this.lblNameEnglish = new System.Windows.Forms.Label();
            this.lblCharaccterCountDown = new System.Windows.Forms.Label();
            this.lblMaxChar = new System.Windows.Forms.Label();
            this.cmdNew = new OPUS.UI.General.OpusNewButton();
            this.txtNewName = new OPUS.UI.General.OpusTextBox();
            this.chkCave = new OPUS.UI.General.OpusCheckBox();
            this.cmdSave = new OPUS.UI.General.OpusButton();
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).BeginInit();
            this.grpInformation.SuspendLayout();
            this.grpEdit.SuspendLayout();
            this.grpNew.SuspendLayout();
            this.SuspendLayout();
            // 
            // grpInformation
            // 
            this.grpInformation.Controls.Add(this.chkAlphabetize);
            this.grpInformation.Controls.Add(this.cmdEditCave);
            this.grpInformation.Controls.Add(this.cmdOK);
            this.grpInformation.Controls.Add(this.cmdCancel);
            this.grpInformation.Controls.Add(this.grpEdit);
            this.grpInformation.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold);
            this.grpInformation.Location = new System.Drawing.Point(8, 8);
            this.grpInformation.Name = "grpInformation";
            this.grpInformation.Size = new System.Drawing.Size(344, 640);
            this.grpInformation.TabIndex = 0;
            this.grpInformation.TabStop = false;
            this.grpInformation.Text = "Registreringsinformasjon";
            // 
            // chkAlphabetize
            // 
            this.chkAlphabetize.DockingControl = null;
            this.chkAlphabetize.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.chkAlphabetize.Location = new System.Drawing.Point(24, 16);
            this.chkAlphabetize.Name = "chkAlphabetize";
            this.chkAlphabetize.Size = new System.Drawing.Size(296, 24);
            this.chkAlphabetize.TabIndex = 0;
            this.chkAlphabetize.Text = "Vis sykdommer alfabetisk";
            this.chkAlphabetize.Visible = false;
            this.chkAlphabetize.CheckedChanged += new System.EventHandler(this.chkAlphabetize_CheckedChanged);
            // 
            // cmdEditCave
            // 
            this.cmdEditCave.DockingControl = null;
            this.cmdEditCave.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.cmdEditCave.Location = new System.Drawing.Point(24, 48);
            this.cmdEditCave.Name = "cmdEditCave";
            this.cmdEditCave.Size = new System.Drawing.Size(296, 24);
            this.cmdEditCave.TabIndex = 1;
            this.cmdEditCave.Text = "Rediger GenCave for standardsykdommer";
            this.cmdEditCave.Click += new System.EventHandler(this.cmdEditCave_Click);
            // 
            // cmdOK
            // 
            this.cmdOK.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.cmdOK.BackColor = System.Drawing.Color.Transparent;
            this.cmdOK.DockingControl = null;
            this.cmdOK.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.cmdOK.ForeColor = System.Drawing.Color.Black;
            this.cmdOK.Location = new System.Drawing.Point(190, 608);
            this.cmdOK.Name = "cmdOK";
            this.cmdOK.Size = new System.Drawing.Size(72, 24);
            this.cmdOK.TabIndex = 13;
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
            this.cmdCancel.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.cmdCancel.ForeColor = System.Drawing.Color.Black;
            this.cmdCancel.Location = new System.Drawing.Point(264, 608);
            this.cmdCancel.Name = "cmdCancel";
            this.cmdCancel.Size = new System.Drawing.Size(72, 24);
            this.cmdCancel.TabIndex = 14;
            this.cmdCancel.Text = "Cancel";
            this.cmdCancel.UseVisualStyleBackColor = false;
            this.cmdCancel.Click += new System.EventHandler(this.cmdCancelBox_Click);
            // 
            // grpEdit
            // 
            this.grpEdit.Controls.Add(this.txtNumberFree);
            this.grpEdit.Controls.Add(this.lblNumberFree);
            this.grpEdit.Controls.Add(this.lstActive);
            this.grpEdit.Controls.Add(this.lstInActive);
            this.grpEdit.Controls.Add(this.cmdLeft);
            this.grpEdit.Controls.Add(this.cmdRight);
            this.grpEdit.Controls.Add(this.rbtOptionalMouth);
            this.grpEdit.Controls.Add(this.rbtOptionalAllergy);
            this.grpEdit.Controls.Add(this.rbtOptionalGeneral);
            this.grpEdit.Controls.Add(this.grpNew);
            this.grpEdit.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.grpEdit.Location = new System.Drawing.Point(8, 88);
            this.grpEdit.Name = "grpEdit";
            this.grpEdit.Size = new System.Drawing.Size(328, 510);
            this.grpEdit.TabIndex = 2;
            this.grpEdit.TabStop = false;
            this.grpEdit.Text = "Rediger egendefinerte sykdommer";
            // 
            // txtNumberFree
            // 
            this.txtNumberFree.BorderColor = System.Drawing.Color.Black;
            this.txtNumberFree.BorderWidth = 1;
            this.txtNumberFree.Location = new System.Drawing.Point(100, 24);
            this.txtNumberFree.Name = "txtNumberFree";
            this.txtNumberFree.Size = new System.Drawing.Size(61, 20);
            this.txtNumberFree.TabIndex = 1;
            this.txtNumberFree.Text = "<Number Free>";
            // 
            // lblNumberFree
            // 
            this.lblNumberFree.BorderColor = System.Drawing.Color.Black;
            this.lblNumberFree.BorderWidth = 1;
            this.lblNumberFree.Location = new System.Drawing.Point(8, 24);
            this.lblNumberFree.Name = "lblNumberFree";
            this.lblNumberFree.Size = new System.Drawing.Size(104, 20);
            this.lblNumberFree.TabIndex = 0;
            this.lblNumberFree.Text = "Number free:";
            // 
            // lstActive
            // 
            this.lstActive.CheckOnClick = true;
            this.lstActive.Location = new System.Drawing.Point(8, 56);
            this.lstActive.Name = "lstActive";
            this.lstActive.Size = new System.Drawing.Size(128, 229);
            this.lstActive.TabIndex = 2;
            this.lstActive.SelectedIndexChanged += new System.EventHandler(this._lstActive_SelectedIndexChanged);
            // 
            // lstInActive
            // 
            this.lstInActive.CheckOnClick = true;
            this.lstInActive.Location = new System.Drawing.Point(192, 56);
            this.lstInActive.Name = "lstInActive";
            this.lstInActive.Size = new System.Drawing.Size(128, 229);
            this.lstInActive.TabIndex = 5;
            // 
            // cmdLeft
            // 
            this.cmdLeft.DockingControl = null;
            this.cmdLeft.Image = OPUS.UI.Dental.Properties.Resources.Left;
            this.cmdLeft.Location = new System.Drawing.Point(144, 182);
            this.cmdLeft.Name = "cmdLeft";
            this.cmdLeft.Size = new System.Drawing.Size(40, 48);
            this.cmdLeft.TabIndex = 3;
            this.cmdLeft.Click += new System.EventHandler(this.cmdLeft_Click);
            // 
            // cmdRight
            // 
            this.cmdRight.BackColor = System.Drawing.Color.Lavender;
            this.cmdRight.DockingControl = null;
            this.cmdRight.Image = OPUS.UI.Dental.Properties.Resources.Right;
            this.cmdRight.Location = new System.Drawing.Point(144, 126);
            this.cmdRight.Name = "cmdRight";
            this.cmdRight.Size = new System.Drawing.Size(40, 48);
            this.cmdRight.TabIndex = 4;
            this.cmdRight.UseVisualStyleBackColor = false;
            this.cmdRight.Click += new System.EventHandler(this.cmdRight_Click);
            // 
            // rbtOptionalMouth
            // 
            this.rbtOptionalMouth.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.rbtOptionalMouth.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.rbtOptionalMouth.ForeColor = System.Drawing.Color.Black;
            this.rbtOptionalMouth.Location = new System.Drawing.Point(224, 300);
            this.rbtOptionalMouth.Name = "rbtOptionalMouth";
            this.rbtOptionalMouth.Size = new System.Drawing.Size(96, 24);
            this.rbtOptionalMouth.TabIndex = 8;
            this.rbtOptionalMouth.Text = "Munn";
            this.rbtOptionalMouth.CheckedChanged += new System.EventHandler(this.rbtOptionalMouth_CheckedChanged);
            // 
            // rbtOptionalAllergy
            // 
            this.rbtOptionalAllergy.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.rbtOptionalAllergy.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.rbtOptionalAllergy.ForeColor = System.Drawing.Color.Black;
            this.rbtOptionalAllergy.Location = new System.Drawing.Point(128, 300);
            this.rbtOptionalAllergy.Name = "rbtOptionalAllergy";
            this.rbtOptionalAllergy.Size = new System.Drawing.Size(90, 24);
            this.rbtOptionalAllergy.TabIndex = 7;
            this.rbtOptionalAllergy.Text = "Allergi";
            this.rbtOptionalAllergy.CheckedChanged += new System.EventHandler(this.rbtOptionalAllergy_CheckedChanged);
            // 
            // rbtOptionalGeneral
            // 
            this.rbtOptionalGeneral.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.rbtOptionalGeneral.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.rbtOptionalGeneral.ForeColor = System.Drawing.Color.Black;
            this.rbtOptionalGeneral.Location = new System.Drawing.Point(16, 300);
            this.rbtOptionalGeneral.Name = "rbtOptionalGeneral";
            this.rbtOptionalGeneral.Size = new System.Drawing.Size(106, 24);
            this.rbtOptionalGeneral.TabIndex = 6;
            this.rbtOptionalGeneral.Text = "Generelle";
            this.rbtOptionalGeneral.CheckedChanged += new System.EventHandler(this.rbtOptionalGeneral_CheckedChanged);
            // 
            // grpNew
            // 
            this.grpNew.Controls.Add(this.cmdEditName);
            this.grpNew.Controls.Add(this.cmdUndo);
            this.grpNew.Controls.Add(this.txtNameEnglish);
            this.grpNew.Controls.Add(this.lblNameEnglish);
            this.grpNew.Controls.Add(this.lblCharaccterCountDown);
            this.grpNew.Controls.Add(this.lblMaxChar);
            this.grpNew.Controls.Add(this.cmdNew);
            this.grpNew.Controls.Add(this.txtNewName);
            this.grpNew.Controls.Add(this.chkCave);
            this.grpNew.Controls.Add(this.cmdSave);
            this.grpNew.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.grpNew.ForeColor = System.Drawing.Color.Black;
            this.grpNew.Location = new System.Drawing.Point(8, 340);
            this.grpNew.Name = "grpNew";
            this.grpNew.Size = new System.Drawing.Size(264, 160);
            this.grpNew.TabIndex = 9;
            this.grpNew.TabStop = false;
            this.grpNew.Text = "Ny registreringsboks";
            // 
            // cmdEditName
            // 
            this.cmdEditName.DockingControl = null;
            this.cmdEditName.Enabled = false;
            this.cmdEditName.Location = new System.Drawing.Point(88, 125);
            this.cmdEditName.Name = "cmdEditName";
            this.cmdEditName.Size = new System.Drawing.Size(60, 32);
            this.cmdEditName.TabIndex = 14;
            this.cmdEditName.Text = "Edit";
            this.cmdEditName.UseVisualStyleBackColor = true;
            this.cmdEditName.Click += new System.EventHandler(this.cmdEditName_Click);
            // 
            // cmdUndo
            // 
            this.cmdUndo.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left)));
            this.cmdUndo.BackColor = System.Drawing.Color.Transparent;
            this.cmdUndo.DockingControl = null;
            this.cmdUndo.Enabled = false;
            this.cmdUndo.Image = OPUS.UI.Dental.Properties.Resources.Undo;
            this.cmdUndo.Location = new System.Drawing.Point(157, 125);
            this.cmdUndo.Name = "cmdUndo";
            this.cmdUndo.Size = new System.Drawing.Size(32, 32);
            this.cmdUndo.TabIndex = 13;
            this.cmdUndo.UseVisualStyleBackColor = false;
            this.cmdUndo.Click += new System.EventHandler(this.cmdUndo_Click);
            // 
            // txtNameEnglish
            // 
            this.errorProvider.SetAllowEmpty(this.txtNameEnglish, true);
            this.errorProvider.SetFieldType(this.txtNameEnglish, OPUS.UI.General.FieldType.Text);
            this.txtNameEnglish.Location = new System.Drawing.Point(8, 73);
            this.txtNameEnglish.MaxLength = 80;
            this.errorProvider.SetMaxSize(this.txtNameEnglish, 0);
            this.errorProvider.SetMinSize(this.txtNameEnglish, 0);
            this.txtNameEnglish.Name = "txtNameEnglish";
            this.txtNameEnglish.Size = new System.Drawing.Size(248, 20);
            this.txtNameEnglish.TabIndex = 10;
            // 
            // lblNameEnglish
            // 
            this.lblNameEnglish.AutoSize = true;
            this.lblNameEnglish.Location = new System.Drawing.Point(8, 58);
            this.lblNameEnglish.Name = "lblNameEnglish";
            this.lblNameEnglish.Size = new System.Drawing.Size(86, 13);
            this.lblNameEnglish.TabIndex = 6;
            this.lblNameEnglish.Text = "Name in English:";
            // 
            // lblCharaccterCountDown
            // 
            this.lblCharaccterCountDown.AutoSize = true;
            this.lblCharaccterCountDown.Location = new System.Drawing.Point(135, 38);
            this.lblCharaccterCountDown.Name = "lblCharaccterCountDown";
            this.lblCharaccterCountDown.Size = new System.Drawing.Size(19, 13);
            this.lblCharaccterCountDown.TabIndex = 5;
            this.lblCharaccterCountDown.Text = "80";
            // 
            // lblMaxChar
            // 
            this.lblMaxChar.AutoSize = true;
            this.lblMaxChar.Location = new System.Drawing.Point(8, 38);
            this.lblMaxChar.Name = "lblMaxChar";
            this.lblMaxChar.Size = new System.Drawing.Size(113, 13);
            this.lblMaxChar.TabIndex = 4;
            this.lblMaxChar.Text = "Remaining characters:";
            // 
            // cmdNew
            // 
            this.cmdNew.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left)));
            this.cmdNew.BackColor = System.Drawing.Color.Transparent;
            this.cmdNew.DockingControl = null;
            this.cmdNew.Image = OPUS.UI.Dental.Properties.Resources.New;
            this.cmdNew.Location = new System.Drawing.Point(190, 125);
            this.cmdNew.Name = "cmdNew";
            this.cmdNew.Size = new System.Drawing.Size(32, 32);
            this.cmdNew.TabIndex = 2;
            this.cmdNew.UseVisualStyleBackColor = false;
            this.cmdNew.Click += new System.EventHandler(this.cmdNew_Click);
            // 
            // txtNewName
            // 
            this.errorProvider.SetAllowEmpty(this.txtNewName, true);
            this.errorProvider.SetFieldType(this.txtNewName, OPUS.UI.General.FieldType.Text);
            this.txtNewName.Location = new System.Drawing.Point(8, 16);
            this.txtNewName.MaxLength = 80;
            this.errorProvider.SetMaxSize(this.txtNewName, 0);
            this.errorProvider.SetMinSize(this.txtNewName, 0);
            this.txtNewName.Name = "txtNewName";
            this.txtNewName.Size = new System.Drawing.Size(248, 20);
            this.txtNewName.TabIndex = 9;
            this.txtNewName.TextChanged += new System.EventHandler(this._txtNewName_TextChanged);
            // 
            // chkCave
            // 
            this.chkCave.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left)));
            this.chkCave.DockingControl = null;
            this.chkCave.Enabled = false;
            this.chkCave.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.chkCave.ForeColor = System.Drawing.Color.Black;
            this.chkCave.Location = new System.Drawing.Point(8, 99);
            this.chkCave.Name = "chkCave";
            this.chkCave.Size = new System.Drawing.Size(142, 24);
            this.chkCave.TabIndex = 11;
            this.chkCave.Text = "Generer cave";
            // 
            // cmdSave
            // 
            this.cmdSave.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left)));
            this.cmdSave.BackColor = System.Drawing.Color.Transparent;
            this.cmdSave.DockingControl = null;
            this.cmdSave.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.cmdSave.ForeColor = System.Drawing.Color.Navy;
            this.cmdSave.Image = OPUS.UI.Dental.Properties.Resources.Save;
            this.cmdSave.Location = new System.Drawing.Point(224, 125);
            this.cmdSave.Name = "cmdSave";
            this.cmdSave.Size = new System.Drawing.Size(32, 32);
            this.cmdSave.TabIndex = 12;
            this.cmdSave.UseVisualStyleBackColor = false;
            this.cmdSave.Click += new System.EventHandler(this.cmdSave_Click);
            // 
            // frmHealthToolBox
            // 
            this.AutoScaleBaseSize = new System.Drawing.Size(5, 13);
            this.ClientSize = new System.Drawing.Size(362, 651);
            this.Controls.Add(this.grpInformation);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog;
            this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
            this.MaximizeBox = false;
            this.MinimizeBox = false;
            this.Name = "frmHealthToolBox";
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
            this.Text = "Health-Toolbox";
            this.Activated += new System.EventHandler(this.HealthToolBox_Activated);
            this.Load += new System.EventHandler(this.HealthToolBox_Load);
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).EndInit();
            this.grpInformation.ResumeLayout(false);
            this.grpEdit.ResumeLayout(false);
            this.grpNew.ResumeLayout(false);
            this.grpNew.PerformLayout();
            this.ResumeLayout(false);
        }

        #endregion

        #region Form

        /// <summary>
        /// Event triggered when the form has loaded.
        /// </summary>
        private void HealthToolBox_Load(object sender, EventArgs e)
        {
            // Initialize checks the general radio button, which raises
            // rbtOptionalGeneral_CheckedChanged and so fills both lists and the free-slot counter
            // with general fields on first show.
            Initialize();
        }

        private void HealthToolBox_Activated(object sender, System.EventArgs e)
        {
        }

        /// <summary>
        /// Initializes form controls.
        /// </summary>
        private void Initialize()
        {
            // Number free should be n/a when form loads
            txtNumberFree.Text = "n/a";

            // Set general as default check box
            rbtOptionalGeneral.Checked = true;

            // The new input controls should be disabled by default
            txtNewName.Enabled = false;
            txtNameEnglish.Enabled = false;
            chkCave.Enabled = false;

            // Set color to the different control
            lstActive.ForeColor = System.Drawing.Color.Green;
            lstInActive.ForeColor = System.Drawing.Color.Red;
        }

        /// <summary>
        /// Event triggered when a radio button for general is checked.
        /// </summary>
        private void rbtOptionalGeneral_CheckedChanged(object sender, EventArgs e)
        {
            // CheckedChanged also fires for the button that loses its check; acting only on the
            // newly checked one reloads the lists once per switch instead of twice.
            if (rbtOptionalGeneral.Checked == true)
                InsertOptionalGeneral();
        }

        /// <summary>
        /// Event triggered when a radiobutton for allergy is checked.
        /// </summary>
        private void rbtOptionalAllergy_CheckedChanged(object sender, EventArgs e)
        {
            if (rbtOptionalAllergy.Checked == true)
                InsertOptionalAllergy();
        }

        /// <summary>
        /// Event triggered when a radiobutton for mouth is checked.
        /// </summary>
        private void rbtOptionalMouth_CheckedChanged(object sender, EventArgs e)
        {
            if (rbtOptionalMouth.Checked == true)
                InsertOptionalMouth();
        }

        /// <summary>
        /// Event triggered when the cmdLeft button is clicked.
        /// </summary>
        private void cmdLeft_Click(object sender, EventArgs e)
        {
            MoveItemsLeft();
        }

        /// <summary>
        /// Event triggered when the cmdRight button is clicked.
        /// </summary>
        private void cmdRight_Click(object sender, EventArgs e)
        {
            MoveItemsRight();
        }

        /// <summary>
        /// Puts the name boxes into new-field mode: unlocks and clears them, drops any selected row
        /// so Save takes the add path, and disables Edit.
        /// </summary>
        private void cmdNew_Click(object sender, EventArgs e)
        {
            if (!txtNewName.Enabled)
            {
                txtNewName.Enabled = true;
                txtNameEnglish.Enabled = true;
                chkCave.Enabled = true;
            }
            //The New button will also reset the _rowToChange variable
            _rowToChange = null;

            txtNewName.Text = "";
            txtNameEnglish.Text = "";
            chkCave.Checked = false;

            cmdEditName.Enabled = false;

            txtNewName.Focus();
        }

        private void cmdSave_Click(object sender, System.EventArgs e)
        {
            Save();
        }

        /// <summary>
        /// Saves and closes the control (set the DialogResul to OK).
        /// </summary>
        private void cmdOK_Click(object sender, EventArgs e)
        {
            // Save runs before the result is set. If Save shows a warning for an empty or
            // duplicate name, the form still closes with OK.
            Save();

            DialogResult = DialogResult.OK;
            Close();
        }

        /// <summary>
        /// Undo changes, close form (set the DialogResul to Cancel).
        /// </summary>
        private void cmdCancelBox_Click(object sender, EventArgs e)
        {
            // Undo works only on the in-memory DataSet and calls no service, so it cannot reach
            // anything an earlier Save already sent through SaveData.
            Undo();

            DialogResult = DialogResult.Cancel;
            Close();
        }

        #endregion Form

        /// <summary>
        /// Forwards the new check state to the matching delegate; nothing happens when that
        /// delegate is null.
        /// </summary>
        private void chkAlphabetize_CheckedChanged(object sender, System.EventArgs e)
        {
            if (chkAlphabetize.Checked)
            {
                if (Alphabetize != null)
                    Alphabetize(sender, e);
            }
            else
            {
                if (DeAlphabetize != null)
                    DeAlphabetize(sender, e);
            }
        }

        /// <summary>
        /// Sets the permissions
        /// </summary>
        private void SetPermissions()
        {
            //Setter permissions
            permissionProvider.SetEntity(cmdOK, OPUS.Main.Entity.Setter);
            // Binds each listed control to the Setter entity with View permission through
            // permissionProvider. The state argument is false only for cmdEditName and chkCave,
            // the two that also start disabled.
            permissionProvider.SetPermission(cmdOK, OPUS.Main.Permission.View);
            permissionProvider.SetState(cmdOK, true);

            permissionProvider.SetEntity(cmdEditName, OPUS.Main.Entity.Setter);
            permissionProvider.SetPermission(cmdEditName, OPUS.Main.Permission.View);
            permissionProvider.SetState(cmdEditName, false);

            permissionProvider.SetEntity(cmdNew, OPUS.Main.Entity.Setter);
            permissionProvider.SetPermission(cmdNew, OPUS.Main.Permission.View);
            permissionProvider.SetState(cmdNew, true);

            permissionProvider.SetEntity(cmdSave, OPUS.Main.Entity.Setter);
            permissionProvider.SetPermission(cmdSave, OPUS.Main.Permission.View);
            permissionProvider.SetState(cmdSave, true);

            permissionProvider.SetEntity(chkAlphabetize, OPUS.Main.Entity.Setter);
            permissionProvider.SetPermission(chkAlphabetize, OPUS.Main.Permission.View);
            permissionProvider.SetState(chkAlphabetize, true);

            permissionProvider.SetEntity(cmdRight, OPUS.Main.Entity.Setter);
            permissionProvider.SetPermission(cmdRight, OPUS.Main.Permission.View);
            permissionProvider.SetState(cmdRight, true);

            permissionProvider.SetEntity(cmdLeft, OPUS.Main.Entity.Setter);
            permissionProvider.SetPermission(cmdLeft, OPUS.Main.Permission.View);
            permissionProvider.SetState(cmdLeft, true);

            permissionProvider.SetEntity(chkCave, OPUS.Main.Entity.Setter);
            permissionProvider.SetPermission(chkCave, OPUS.Main.Permission.View);
            permissionProvider.SetState(chkCave, false);
        }

        #region Translation

        /// <summary>
        /// Translates the form based on selected language.
        /// </summary>
        private void Translate()
        {
            // Sets all captions from resource strings, and University applications get their own
            // window title. Any exception is only traced, and every assignment after the failing
            // one is skipped, including _resUndoFailed.
            try
            {
                //If apptype is University the title should be ToolBox_Text_University
                if (_opusGlb.App.MinorType == OPUS.Main.MinorApplicationType.University)
                    this.Text = Properties.Resources.ToolBox_Text_University;
                else
                    this.Text = Properties.Resources.ToolBox_Text;

                cmdOK.Text = OPUS.UI.General.Properties.Resources.cmdOK_Text;
                cmdCancel.Text = OPUS.UI.General.Properties.Resources.cmdCancel_Text;

                grpInformation.Text = Properties.Resources.ToolBox_grpNewBox_Text;

                chkAlphabetize.Text = Properties.Resources.ToolBox_chkAlphabetize_Text;

                cmdEditCave.Text = Properties.Resources.ToolBox_opusButton1_Text;
                grpEdit.Text = Properties.Resources.ToolBox_opusGroupBox1_Text;
                rbtOptionalAllergy.Text = Properties.Resources.ToolBox_rbtOptionalAllergy_Text;
                rbtOptionalGeneral.Text = Properties.Resources.ToolBox_rbtOptionalGeneral_Text;
                rbtOptionalMouth.Text = Properties.Resources.ToolBox_rbtOptionalMouth_Text;
                grpNew.Text = Properties.Resources.ToolBox_grpNewBoxText_Text;
                lblNameEnglish.Text = Properties.Resources.ToolBox_lblNameEnglish + ":";
                chkCave.Text = Properties.Resources.ToolBox_chkCave_Text;

                lblNumberFree.Text = Properties.Resources.ToolBox_resNumberFree;

                this.cmdEditName.Text = Properties.Resources.frmTVR2008_btnEditNotes_Text;

                toolTip.SetToolTip(cmdSave, OPUS.UI.General.Properties.Resources.cmdSave_Text);
                toolTip.SetToolTip(cmdNew, OPUS.UI.General.Properties.Resources.cmdNew_Text);

                _resUndoFailed = OPUS.UI.General.Properties.Resources.ResText_UndoFailed;

                lblMaxChar.Text = OPUS.UI.General.Properties.Resources.lblMaxChar;
            }
            catch (Exception e)
            {
                Trace.WriteLine("Exception: " + e.Message);
            }
        }
        #endregion Translation

        /// <summary>
        /// Inserts all optional general items to  which are not standard items.
        /// </summary>
        public void InsertOptionalGeneral()
        {
            // Insert optionalgeneral
            string rowfilter = "IsStandard = 0 AND HealthFieldType = 1"; // 1=General
            // rowfilter selects the non-standard general rows for the lists, while filter is the
            // bare type code from which CheckNumberFree builds its own in-use filter.
            string filter = "1";
            int free = 5; //see also the GetTypeFilter() method 

            free = CheckNumberFree(filter);

            // New is enabled when the count is nonzero; when the count is zero this method leaves
            // cmdNew's state as it was.
            txtNumberFree.Text = free.ToString();
            if (free != 0)
                cmdNew.Enabled=true;

            // Extract a dataview from the dataset using the defined filter.
            DataView myView = GetDataView(rowfilter, "HealthField");

            // Fill the listboxes from the myView dataview.
            FillActiveInActive(ref myView);

            // Dispose dataview.
            myView.Dispose();

            // Saves the typefilter in the tag (used in for example 
            // the Save-method). This could be used instead of the check 
            // which radiobutton is checked.
            lstActive.Tag = 1;
            lstInActive.Tag = 1;
        }

        /// <summary>
        /// Gets a dataview from the dataset.
        /// </summary>
        /// <param name="rowFilter">Filter to set on the dataview generated.</param>
        /// <param name="tableName">Tablename from the dataset.</param>
        /// <returns>A dataview.</returns>
        public DataView GetDataView(string rowFilter, string tableName)
        {
            // Create the dataview from the data of the given datatable.
            DataView  dv = new DataView(_healthDS.Tables[tableName]);

            // If any row filter is given, set it.
            if(rowFilter != string.Empty)
                dv.RowFilter = rowFilter;

            // An empty rowFilter leaves the view unfiltered, so it covers the whole table. The
            // caller owns the view and disposes it after use, as the Insert methods and Save do.
            return dv;
        }

        // See InsertOptionalGeneral for comments on method.
        /// <summary>
        /// Inserts all optional allergy items to listboxes, which are not standard items.
        /// </summary>
        public void InsertOptionalAllergy()
        {
            // Type 2 has two slots in CheckNumberFree, so with one allergy field in use the
            // counter shows 1.
            string rowfilter = "IsStandard = 0 AND HealthFieldType = 2"; // 2=Allergy
            string filter = "2";
            int free = 0; // 2 - See also GetTypeFilter method.

            free = CheckNumberFree(filter);

            txtNumberFree.Text = free.ToString();
            if (free != 0)
                cmdNew.Enabled=true;

            // Get dataview
            DataView myView = GetDataView(rowfilter, "HealthField");

            // Fill listboxes
            FillActiveInActive(ref myView);

            // Dispose dataview.
            myView.Dispose();

            lstActive.Tag = 2;
            lstInActive.Tag = 2;
        }

        // See InsertOptionalGeneral for comments on method.
        /// <summary>
        /// Inserts all optional mouth items to listboxes, which are not standard items.
        /// </summary>
        public void InsertOptionalMouth()
        {
            // Insert optionalmouth
            string rowfilter = "IsStandard = 0 AND HealthFieldType = 3"; // 3=Mouth
            // Type 3 has a single slot: the counter shows 1 with no mouth field in use and 0 with
            // one.
            string filter = "3";
            int free = 0; // 3 - see also GetTypeFilter method.

            free = CheckNumberFree(filter);
            
            txtNumberFree.Text = free.ToString();
            if (free != 0)
                cmdNew.Enabled=true;

            // Get dataview
            DataView myView = GetDataView(rowfilter, "HealthField");

            // Fill listboxes
            FillActiveInActive(ref myView);

            // Dispose dataview.
            myView.Dispose();

            lstActive.Tag = 3;
            lstInActive.Tag = 3;
        }


        /// <summary>
        /// Gets the type of health field (general, allergy or mouth) which is 
        /// checked. 
        /// An empty string means, that no radiobutton is checked - this should not be possible
        /// though.
        /// </summary>
        /// <returns>Returns a filter which can be used.</returns>
        public string GetTypeFilter()
        {
            // Define a filter
            string filter = "";


            // If general is checked, set filter to 1 - else if allergy
            // is checked. set filter to 2 - else if mouth is checked, set 
            // filter to 3. Else filter stays empty (no radio button is checked)
            if (rbtOptionalGeneral.Checked == true)
                filter = "1";
            else if (rbtOptionalAllergy.Checked == true)
                filter = "2";
            else if (rbtOptionalMouth.Checked == true)
                filter = "3";

            // Return the filter.
            return filter;
        }

        /// <summary>
        /// Move selected items (checked) from inactive free fields to active fields.
        /// </summary>
        public void MoveItemsLeft()
        {
            // Get the number of checked items in the inactive listbox
            int numberOfChecks = lstInActive.CheckedItems.Count;

            // Get the typefilter (this is used when - after the item has been moved
            // we have to update the number free textbox)
            string filter = GetTypeFilter();

            // Check if number of free fields is equal or greater 
            // than the number of checked items in the inactive box
            // we'll move, else we give a message to the user.
            if(numberOfChecks > CheckNumberFree(filter))
            {
                // Write the message (replace \n with newline to the message)
                string message = Properties.Resources.frmHealthToolBox_NoMoreSlotsInfo.Replace("\\n", "\n");

                // Show the message to the user
                UserMessage.ShowInformation(this, message);

                // Break
                return;
            }

            // Make sure there's any checked item(s), else not needed to do anything
            if (numberOfChecks > 0)
            {
                // Move the checked items from the inactive fields to the active
                // fields. Loop through all items in the inactive fields box.
                for (int i=0;i<numberOfChecks;i++)
                {
                    // Get the displaytext of the item
                    string itemName = lstInActive.CheckedItems[i].ToString();
                    
                    // Add it to the active fields box.
                    lstActive.Items.Add(itemName);
                    
                    // Insert an extra variable which is used when the datarow is updated
                    DataRow[] rows = _healthDS.Tables["HealthField"].Select("FieldName = '" + itemName.Replace("'", "''") + "'");
                    // The lookup matches FieldName over the whole table, across all types and
                    // including standard rows. InUse is flagged only when exactly one row has the
                    // name, so a missing or repeated name still moves in the list but leaves the
                    // data unchanged. Quotes are doubled so that a name with an apostrophe stays a
                    // valid filter literal.
                    if (rows.Length == 1)
                    {
                        // Setting InUse now, before any Save, makes the CheckNumberFree call at
                        // the end of the method count the moved item as used.
                        rows[0]["InUse"] = true;
                    }
                }
                    
                // Remove the items from the inactive box.
                for (int i=0;i<numberOfChecks; i++)
                    lstInActive.Items.Remove(lstInActive.CheckedItems[0]);
            }
            
            // Set the number free fields - see comments above.
            txtNumberFree.Text = CheckNumberFree(filter).ToString();
        }

        /// <summary>
        /// Move items from active free fields to inactive fields (overwrite of 
        /// InsertOptional..,
        /// </summary>
        public void MoveItemsRight()
        {
            // See comments in the MoveItemsLeft method for comments on this method.

            int numberOfChecks = lstActive.CheckedItems.Count;

            // Moving to the inactive list frees slots, so unlike MoveItemsLeft there is no
            // capacity check. The removal loop always takes CheckedItems[0], because each removal
            // shrinks the checked collection; indexing by i would skip entries once earlier ones
            // are gone. Names added to lstInActive arrive unchecked, so they do not join its
            // checked set.
            if (numberOfChecks > 0)
            {
                for (int i=0;i<numberOfChecks;i++)
                {
                    string itemName = lstActive.CheckedItems[i].ToString();
                    lstInActive.Items.Add(itemName);
                    DataRow[] rows = _healthDS.Tables["HealthField"].Select("FieldName = '" + itemName.Replace("'", "''") + "'");
                    if (rows.Length == 1)
                    {
                        // Clearing InUse here is what lets the CheckNumberFree call below report
                        // the freed slot.
                        rows[0]["InUse"] = false;
                    }
                }

                // Get the number of checked items in the active listbox
                numberOfChecks = lstActive.CheckedItems.Count;

                // Remove them
                for (int i=0;i<numberOfChecks; i++)
                    lstActive.Items.Remove(lstActive.CheckedItems[0]);
            }

            // Determine if there's any radiobutton checked.
            string filter = GetTypeFilter();

            // Set the textbox.
            txtNumberFree.Text = CheckNumberFree(filter).ToString();
        }


        /// <summary>
        /// Check number free fields by extracting the datare set
        /// and
        /// </summary>
        /// <param name="filter">Type of the filter.</param>
        /// <returns>Returns the number of free fields.</returns>
        public int CheckNumberFree(string filter)
        {
            // Free slots are the type's fixed capacity minus its non-standard rows flagged InUse.
            // For example, three general fields in use gives 5 - 3 = 2, and MoveItemsLeft then
            // refuses to move three checked items at once. A code other than 1, 2 or 3 leaves the
            // capacity at 0. If Select throws, the error is traced, both counts stay 0 and the
            // method returns 0.
            string rowFilter = "IsStandard = 0 AND InUse = 1 AND HealthFieldType = " + filter;
            int usedFields = 0;
            int fields = 0;

            try
            {
                //Gets all cuztom fields that are in use.
                usedFields =_healthDS.Tables["HealthField"].Select(rowFilter).Length;
                if(filter == "1") //Generel felter
                    fields = 5;
                else if (filter == "2") //Allergi felter
                    fields = 2;
                else if (filter == "3") //Munn felter
                    fields = 1;
            }
            catch(Exception ex)
            {
                Trace.WriteLine("Exception: " + ex.Message);
            }
            return fields-usedFields;

        }

        /// <summary>
        /// Fills the active and inactive listboxes using the dataview.
        /// </summary>
        /// <param name="myView">A DataView contaning items to show.</param>
        public void FillActiveInActive(ref DataView myView)
        {
            // Clear listboxes.
            lstActive.Items.Clear();
            // Both lists are rebuilt from scratch, so their checks and selection are lost. The
            // view's row order becomes the list order, which UpdateActiveInActive later turns into
            // priorities.
            lstInActive.Items.Clear();

            // ForEach item in the dataset, insert it in the 
            // active/inactive listboxes depending on in use status/
            foreach (DataRowView myDRView in myView)
            {
                string fieldName = myDRView["FieldName"].ToString();

                // InUse is cast straight to bool, so every row in the view must hold true or false
                // there.
                if ((bool)myDRView["InUse"]==true)
                    lstActive.Items.Add(fieldName);
                else
                    lstInActive.Items.Add(fieldName);
            }
        }

        #region Save and Undo

        /// <summary>
        /// Saves data in the health toolbox.
        /// </summary>
        private void Save()
        {
            // First check if there's any new healthfield to add (txtNewName)
            // and determine status
            // If we have to edit a given field, do it
            bool addNewItem = false;
            // Save has two independent parts: the name boxes (edit or add) and the lists (InUse
            // and Priority). With a row selected, the edit is applied only while cmdEditName is
            // disabled, that is after Edit was clicked, so selecting a row and saving without Edit
            // writes no rename. With no row selected, a non-empty name adds a field.
            bool updateActiInActive = false;

            if (_rowToChange != null)
            {
                if (!cmdEditName.Enabled)
                    addNewItem = EditExistingItem();
            }
            else if (txtNewName.Text != "")
            {
                addNewItem = AddNewItem();
            }

            // Then determine if any changes have been done to the lists (or present values has been moved)
            // If so, update dataset
            if (lstActive.Items.Count != 0 || lstInActive.Items.Count != 0)
            {
                // Any item in either list counts here, so the lists are written back whenever
                // either one is non-empty, even if nothing was moved.
                updateActiInActive = true;
                UpdateActiveInActive();
            }

            // Save changes made to the data
            if  (addNewItem == true) SaveData();

            // Reset
            _rowToChange = null;

            // The name boxes go back to read-only and empty whatever the outcome, also after a
            // warning from EditExistingItem or AddNewItem, so a rejected name has to be typed
            // again.
            txtNewName.Enabled = false;
            txtNameEnglish.Enabled = false;
            chkCave.Enabled = false;

            cmdEditName.Enabled = false;

            txtNewName.Text = "";
            txtNameEnglish.Text = "";
            chkCave.Checked = false;

            // Save data
            if (updateActiInActive == true)
            {
                // SaveData sends only when GetChanges finds something, so a second call in the
                // same Save does nothing extra. The lists are then rebuilt from the DataSet that
                // SaveData returned, using the type code the Insert methods stored in
                // lstActive.Tag.
                SaveData();
                // Refill the dateview 
                DataView m = GetDataView("HealthFieldType = " + Convert.ToInt32(lstActive.Tag).ToString() + " AND IsStandard = 0", "HealthField");
                FillActiveInActive(ref m);
                m.Dispose();
            }
        }

        /// <summary>
        /// Edits an health field
        /// </summary>
        /// <returns>True, if any changes were made to the health field, else false.</returns>
        private bool EditExistingItem()
        {
            // Controls locked by cmdEditName_Click are unlocked and Undo is disabled before
            // validation, so the form leaves rename mode even when the name is rejected.
            UpdateEnabled(true);
            cmdUndo.Enabled = false;
            DataRow row = _rowToChange;

            //Validate input
            if (string.IsNullOrWhiteSpace(txtNewName.Text))
            {
                UserMessage.ShowWarning(Properties.Resources.frmHealth_ErrMsg6_Text);
                return false;
            }

            //Read values from user input
            string oldName = row["FieldName"].ToString().Trim();
            string newName = txtNewName.Text.Trim();
            string newNameEnglish = txtNameEnglish.Text.Trim();

            //Check if new health field already exists
            if (newName != oldName)
            {
                // The duplicate check runs only when the trimmed name actually changes, so saving
                // a row under its own name is allowed. The match covers every row, standard ones
                // included.
                string filter = "FieldName = '" + newName.Replace("'", "''") + "'";
                if (_healthDS.Tables["HealthField"].Select(filter).Length != 0)
                {
                    UserMessage.ShowWarning(Properties.Resources.frmHealth_ErrMsg5_Text);
                    return false;
                }
            }

            //Update values
            row["FieldName"] = newName;
            // Only the two names change; GenCave, type, InUse and Priority stay as they were.
            // Returning true makes Save call SaveData.
            row["FieldNameEnglish"] = newNameEnglish;

            return true;
        }

        /// <summary>
        /// Undoes changes made to dataset (rejects changes)
        /// </summary>
        private void Undo()
        {
            // As long as there's no changes made which is important to save
            // we apply the RejectChanges.
            try
            {
                // RejectChanges reverts every table of the DataSet to its last accepted state.
                // This also drops rows added by AddNewRow and InUse flags set by the move buttons.
                _healthDS.RejectChanges();
                // Clear the errorproviders.
                errorProvider.Clear();
                errorProvider.ClearErrors();
            }
            catch(Exception ex)
            {
                // Reported with the text that Translate loaded into _resUndoFailed.
                HandleError(ex, _resUndoFailed);
            }
        }

        /// <summary>
        /// Saves changes made to the data.
        /// </summary>
        public void SaveData()
        {
            try
            {
                // GetChanges returns null when nothing is pending, and then no service call is
                // made.
                if (_healthDS.GetChanges() != null)
                {
                    // The service's returned DataSet replaces the held one, so later edits and
                    // list refills work on that object; UpdateHealthOfToday is given the same
                    // returned data.
                    _healthDS = _opusGlb.DentalWebService.SaveHealth(_healthDS);
                    this.UpdateHealthOfToday(_healthDS);
                }
            }
            catch (Exception exc)
            {
                // Any failure while saving or while updating today's records goes to the base
                // form's HandleError and is not rethrown.
                base.HandleError(exc);
            }
        }

        /// <summary>
        /// For every in-use HealthField row and every health record of today, checks the HealthProp
        /// table for a row with both IDs, and calls AddHealthPropField when none exists. For
        /// example, 4 in-use fields and 2 records give 8 lookups, each one refiltering the same
        /// view.
        /// </summary>
        private void UpdateHealthOfToday(DataSet dsHealthField)
        {
            // Loaded fresh from the service on each call. Each record and field pair is visited
            // only once, so the view is not reloaded after an insert.
            DataSet healthDS = _opusGlb.DentalWebService.GetUnsignedHealthToday(_patientID);
            DataView dv = new DataView(healthDS.Tables["HealthProp"]);

            DataRow healthFieldRow = null;
            for (int healthFieldIndex = 0; healthFieldIndex < dsHealthField.Tables["HealthField"].Rows.Count;
                healthFieldIndex++)
            {
                healthFieldRow = dsHealthField.Tables["HealthField"].Rows[healthFieldIndex];
                for (int healthRowIndex = 0; healthRowIndex < healthDS.Tables["Health"].Rows.Count;
                    healthRowIndex++)
                {
                    // Fields not in use are skipped for every record.
                    if (OPUS.General.Functions.NotDBNullBool(healthFieldRow["InUse"]))
                    {
                        dv.RowFilter = "Health_ID = " + healthDS.Tables["Health"].Rows[healthRowIndex]["HealthID"].ToString() +
                            " AND HealthField_ID = " + healthFieldRow["HealthFieldID"].ToString();
                        // No HealthProp row with this Health_ID and HealthField_ID means the
                        // record has no link for this field yet.
                        if (dv.Count < 1)
                        {
                            this.AddHealthPropField(int.Parse(healthDS.Tables["Health"].Rows[healthRowIndex]["HealthID"].ToString()),
                                OPUS.General.Functions.NotDBNullInt(healthFieldRow["HealthFieldID"]),
                                OPUS.General.Functions.NotDBNullShort(healthFieldRow["Code"]),
                                OPUS.General.Functions.NotDBNullShort(healthFieldRow["HealthFieldType"]));
                        }
                    }
                }
            }
        }

        /// <summary>
        /// Adds one HealthProp link through the service, but only while the record holds fewer
        /// fields of that type than its limit: 27 general, 9 allergy, 11 mouth. For example, a
        /// general field for a record already counting 27 general fields is not added. Any other
        /// type leaves the limit at 0, so no non-negative count passes.
        /// </summary>
        private void AddHealthPropField(int healthID, int healthFieldID, short code, short healthFieldType)
        {
            //HealthField should be the same as rows should be inserted only at the end

            short noMaxHealthFields = 0;
            switch (healthFieldType)
            {
                case 1:
                    noMaxHealthFields = 27;
                    break;
                case 2:
                    noMaxHealthFields=9;
                    break;
                case 3:
                    noMaxHealthFields=11;
                    break;
            }

            if (_opusGlb.DentalWebService.CountHealthFieldType(healthID, healthFieldType) <
                noMaxHealthFields)
            {
            _opusGlb.DentalWebService.AddHealthPropField(healthID, healthFieldID, false, code);
            }
        }

        /// <summary>
        /// Updates the in use and the inactive column (and priority).
        /// </summary>
        public void UpdateActiveInActive()
        {
            // Writes list state back into HealthField rows by case-insensitive name match over the
            // whole table; the first matching row is updated and the scan stops there. Active
            // items get InUse true and a Priority from their list position, while inactive items
            // get InUse false and keep their Priority.
            string itemText = "";

            // First the info about active values
            for (int i =0; i < lstActive.Items.Count; i++)
            {
                itemText = lstActive.Items[i].ToString();
                foreach (DataRow row in _healthDS.Tables["HealthField"].Rows)
                {
                    if (row["FieldName"].ToString().ToLower().Equals(itemText.ToLower()))
                    {
                        row.BeginEdit();
                        row["InUse"] = true;
                        row.EndEdit();
                        itemText = "";
                        if (row["HealthFieldType"].ToString().Equals("1"))
                        {
                            // Priority is the type's base plus the item's index in lstActive. For
                            // example, the third active general item (i = 2) gets 25 + 2 = 27, the
                            // first allergy item gets 8 and the first mouth item gets 10; after
                            // FillActiveInActive the list holds only the shown type.
                            row["Priority"] = 25 + i;
                            break;
                        }
                        else if (row["HealthFieldType"].ToString().Equals("2"))
                        {
                            row["Priority"] = 8 + i;
                            break;
                        }
                        else if (row["HealthFieldType"].ToString().Equals("3"))
                        {
                            row["Priority"] = 10 + i;
                            break;
                        }
                        // A matching row of any other type keeps its Priority but still ends the
                        // search.
                        break;
                    }
                }
            }

            // Then the info about inactive values
            for (int i =0; i < lstInActive.Items.Count; i++)
            {
                // Check if item from inactive listbox is found in the
                // Dataset table (which contains user inputted info as well as standard
                // items) and change Inuse info.

                itemText = lstInActive.Items[i].ToString();

                foreach (DataRow row in _healthDS.Tables["HealthField"].Rows)
                {
                    if (row["FieldName"].ToString().ToLower() == itemText.ToLower())
                    {
                        row.BeginEdit();
                        row["InUse"] = false;
                        row.EndEdit();
                        itemText = "";
                        break;
                    }
                }

            }
        }

        #region New Item

        /// <summary>
        /// Validates and adds the field named in txtNewName, of the type of the checked radio
        /// button, then refreshes the counter and lists for that type. An empty or duplicate name
        /// gets a warning and returns false. An exception is shown in the exception dialog and also
        /// returns false.
        /// </summary>
        public bool AddNewItem()
        {
            if (string.IsNullOrWhiteSpace(txtNewName.Text))
            {
                UserMessage.ShowWarning(Properties.Resources.frmHealth_ErrMsg6_Text);
                return false;
            }

            try
            {
                string newItemName = txtNewName.Text.Trim();
                string newItemNameEnglish = txtNameEnglish.Text.Trim();

                // The trimmed name is compared with every row, standard ones included, and quotes
                // are doubled to fit the filter syntax.
                string filter = "FieldName = '" + newItemName.Replace("'", "''") + "'";

                DataView myView = null;

                if (_healthDS.Tables["HealthField"].Select(filter).Length != 0)
                {
                    UserMessage.ShowWarning(Properties.Resources.frmHealth_ErrMsg5_Text);
                    return false;
                }

                DataTable tbl = _healthDS.Tables["HealthField"];

                //Insert the new field into database of type 1, 2 or 3
                int healthFieldType = 0;
                // With no radio button checked the type stays 0, a code for which CheckNumberFree
                // has no capacity.
                if (rbtOptionalGeneral.Checked)
                    healthFieldType = 1;
                else if (rbtOptionalAllergy.Checked)
                    healthFieldType = 2;
                else if (rbtOptionalMouth.Checked)
                    healthFieldType = 3;

                //Add row
                this.AddNewRow(tbl, newItemName, newItemNameEnglish, healthFieldType);

                // The counter and lists are refreshed before any save, so the new row shows at
                // once in the active or inactive list, according to the InUse value AddNewRow
                // chose.
                myView = GetDataView("HealthFieldType = " + healthFieldType.ToString() + " AND IsStandard = 0", "HealthField");
                txtNumberFree.Text = CheckNumberFree(healthFieldType.ToString()).ToString();

                FillActiveInActive(ref myView);
                myView.Dispose();

                return true;
            }
            catch (Exception ex)
            {
                new OPUS.Main.CustomExceptionHandler().ShowExceptionDialog(ex);
            }
            return false;
        }

        /// <summary>
        /// Adds a new row to the dataset using the datatable and inserts new info given in the
        /// new text box.
        /// </summary>
        /// <param name="dataTable">Current dataset.</param>
        /// <param name="newName">New health field name.</param>
        private void AddNewRow(DataTable dataTable, string newName, string nameInEnglish, int fieldType)
        {
            // Builds a non-standard row with Priority 0 and GenCave taken from chkCave, then
            // decides InUse by the free slots of its type.
            DataRow myNewRow = null;
            myNewRow = dataTable.NewRow();
            myNewRow["FieldName"] = newName;
            myNewRow["FieldNameEnglish"] = nameInEnglish;
            myNewRow["IsStandard"] = 0;
            myNewRow["GenCave"] = chkCave.Checked;
            myNewRow["Priority"] = 0;
            myNewRow["HealthFieldType"] = fieldType;
            // InUse is set only after the row joins the table, so the free count below is taken
            // before the new row is flagged. For example, with 4 of 5 general slots used, 1 is
            // free and the field becomes active; with all 5 used it goes to the inactive list.
            dataTable.Rows.Add(myNewRow);

            // Determine if we can activate it - if there are still free fields of the fieldtype,
            // we should set InUse to true.
            if (CheckNumberFree(fieldType.ToString())>0)
                myNewRow["InUse"] = true;
            else
                myNewRow["InUse"] = false;

        }
        #endregion New Item

        #region Events

        /// <summary>
        /// Set the label, which tells how many characters are left for the new input box.
        /// </summary>
        private void _txtNewName_TextChanged(object sender, System.EventArgs e)
        {
            // Shows 80, the MaxLength of txtNewName, minus the current length; for example, 12
            // characters typed shows 68. A length above 80, which only text set from code can
            // reach, leaves the label as it was.
            if (txtNewName.Text.Length == 0)
            {
                lblCharaccterCountDown.Text = "80";
            }
            else if (txtNewName.Text.Length > 0 && txtNewName.Text.Length <= 80)
            {
                int characters = 80 - txtNewName.Text.Length;
                lblCharaccterCountDown.Text = characters.ToString();
            }
        }

        /// <summary>
        /// Selecting an active item loads it for a possible rename. Standard rows are excluded, so
        /// picking a standard name changes nothing. The boxes stay read-only until Edit is clicked,
        /// and chkCave is cleared and locked because EditExistingItem never writes GenCave. Because
        /// the list checks on click, the same click also toggles the item's check.
        /// </summary>
        private void _lstActive_SelectedIndexChanged(object sender, System.EventArgs e)
        {
            if (lstActive.SelectedItem == null)
            { 
                return;
            }

            string itemName = lstActive.SelectedItem.ToString();

            DataRow[] rows = _healthDS.Tables["HealthField"].Select("FieldName = '" + itemName.Replace("'", "''") + "' AND IsStandard = 0 ");

            if (rows.Length < 1)
                return;

            _rowToChange = rows[0];

            txtNewName.Text = OPUS.General.Functions.NotDBNullString(_rowToChange["FieldName"]);
            txtNameEnglish.Text = OPUS.General.Functions.NotDBNullString(_rowToChange["FieldNameEnglish"]);

            txtNewName.Enabled = false;
            txtNameEnglish.Enabled = false;

            chkCave.Checked = false;
            chkCave.Enabled = false;

            cmdEditName.Enabled = true;
        }

        /// <summary>
        /// Enters rename mode by locking everything that could switch type, move items, start a new
        /// field or close the form, which leaves the name boxes, Undo and Save usable. Save
        /// (through EditExistingItem) or Undo unlock them again.
        /// </summary>
        private void cmdEditName_Click(object sender, System.EventArgs e)
        {
            UpdateEnabled(false);
            txtNewName.Enabled = true;
            txtNameEnglish.Enabled = true;
            cmdEditName.Enabled = false;
            cmdUndo.Enabled = true;
        }

        /// <summary>
        /// Locks or unlocks every control that could switch type, move items, start a new field,
        /// edit caves or close the form. The callers set cmdSave, cmdUndo, cmdEditName and the name
        /// boxes themselves.
        /// </summary>
        private void UpdateEnabled(bool enabled)
        {
            lstActive.Enabled = enabled;
            lstInActive.Enabled = enabled;
            cmdLeft.Enabled = enabled;
            cmdRight.Enabled = enabled;
            cmdOK.Enabled = enabled;
            cmdCancel.Enabled = enabled;
            cmdEditCave.Enabled = enabled;
            cmdNew.Enabled = enabled;
            rbtOptionalGeneral.Enabled = enabled;
            rbtOptionalAllergy.Enabled = enabled;
            rbtOptionalMouth.Enabled = enabled;
        }

        #endregion Events

        /// <summary>
        /// Leaves rename mode and reloads both boxes from _rowToChange. Nothing was written to the
        /// row yet, because EditExistingItem writes only on Save, so no RejectChanges is needed. It
        /// relies on _rowToChange being set, which holds because Undo is enabled only by Edit, and
        /// Edit only after a row was selected.
        /// </summary>
        private void cmdUndo_Click(object sender, EventArgs e)
        {
            UpdateEnabled(true);

            this.txtNewName.Enabled = false;
            this.txtNameEnglish.Enabled = false;
            this.chkCave.Enabled = false;

            this.cmdEditName.Enabled = true;
            this.cmdUndo.Enabled = false;

            txtNewName.Text = OPUS.General.Functions.NotDBNullString(_rowToChange["FieldName"]);
            txtNameEnglish.Text = OPUS.General.Functions.NotDBNullString(_rowToChange["FieldNameEnglish"]);

        }
        #endregion

        /// <summary>
        /// Edit the cave for a given health field (like "Diabetes")
        /// </summary>
        private void cmdEditCave_Click(object sender, System.EventArgs e)
        {
            // Opens the GenCave editor and then reloads the patient's health data from the service
            // into _healthDS. With pending changes the user is asked first: Yes saves and
            // continues, and any other answer opens nothing.
            frmGenCave frm = new frmGenCave();

            if (_healthDS.HasChanges()) //ask the user if he/she wishes to save the changes made before going
            {
                if (UserMessage.ShowWarningQuestion(this, Properties.Resources.frmHealth_ErrMsg4_Text.Replace("\\n", "\n")) == DialogResult.Yes)
                {
                    Save();
                    frm.ShowDialog(this);
                    _healthDS = _opusGlb.DentalWebService.GetHealthByID(_patientID, false, false);
                }
            }
            else
            {
                frm.ShowDialog(this);
                _healthDS = _opusGlb.DentalWebService.GetHealthByID(_patientID, false, false);
            }
        }
    }
}
