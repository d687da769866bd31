/*
 * A dialog that looks up a health professional in HPR by HPR number, national ID, or last name
 * plus birth date. The search itself runs in HprLookupPresenter, which reads the input through the
 * IHprLookupView properties and reports back through ShowCandidates, ShowConfirmation, ShowNoMatch
 * or ShowError. Three panels share one spot on the form, and ShowPanel keeps just one of them
 * visible. The candidate list passed to ShowCandidates is kept so that a list-box selection can be
 * turned back into an HPR number. The form closes with DialogResult.OK from the confirm panel, or
 * with Cancel at any step.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;
using OPUS.BusinessLogic.Controllers;
using OPUS.BusinessLogic.Entities;
using OPUS.BusinessLogic.Interfaces;
using OPUS.BusinessLogic.Presenters;
using OPUS.UI.Main.Properties;

namespace OPUS.UI.Main.HprLookup
{
    public class frmHprLookup : Form, IHprLookupView
    {
        private IContainer components;
        private Panel pnlInput;
        private Label lblQuickTest;
        private ComboBox cboQuickTest;
        private Label lblMessage;
        private Button btnSearch;
        private DateTimePicker dtpBirthDate;
        private Label lblBirthDate;
        private TextBox txtLastName;
        private Label lblLastName;
        private TextBox txtIdentifier;
        private Label lblIdentifier;
        private RadioButton radNameAndBirthDate;
        private RadioButton radNationalId;
        private RadioButton radHprNumber;
        private Panel pnlCandidates;
        private Button btnSelectCandidate;
        private ListBox lstCandidates;
        private Label lblCandidatesHeader;
        private Panel pnlConfirm;
        private Label lblConfirmAuthorisationStatusValue;
        private Label lblConfirmAuthorisationStatus;
        private Label lblConfirmProfessionalGroupValue;
        private Label lblConfirmProfessionalGroup;
        private Label lblConfirmHprNumberValue;
        private Label lblConfirmHprNumber;
        private Label lblConfirmNameValue;
        private Label lblConfirmName;
        private Label lblConfirmApplyNote;
        private Button btnConfirmOk;
        private Button btnCancel;
        private Label lblDebug;
        private Label lblDeveloperTool;

        /// <summary>
        /// Holds the list from the last ShowCandidates call, in the same order as the list-box
        /// items, so SelectedIndex indexes it directly; null until the first call.
        /// </summary>
        private IList<HprCandidateViewModel> _shownCandidates;

        public frmHprLookup(IHprClient client, IHprLookupAudit audit)
        {
            // Controls must exist before Translate overwrites their designer text and before the
            // presenter can use this view.
            InitializeComponent();
            Translate();
            Presenter = new HprLookupPresenter(this, client, audit);
            // Starts on the input panel; the debug label is shown only in non-release builds.
            ShowPanel(pnlInput);
            lblDebug.Visible = !OPUS.BusinessLogic.Const.General.IsRelease;
            if (HprController.IsFakeServiceActive())
            {
                ShowQuickTestPicker();
            }
        }

        protected override void Dispose(bool disposing)
        {
            if (disposing && components != null)
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        /// <summary>
        /// Lays out the form. The three panels share location (12,48) and size 400x220, so they
        /// stack and only pnlInput starts visible. The three radio buttons share pnlInput and so
        /// form one group, with HPR number checked by default. Most texts set here are replaced by
        /// Translate; the developer, TEST and debug labels keep theirs.
        /// </summary>
        private void InitializeComponent()
        {
            pnlInput = new Panel();
            cboQuickTest = new ComboBox();
            lblQuickTest = new Label();
            lblMessage = new Label();
            btnSearch = new Button();
            dtpBirthDate = new DateTimePicker();
            lblBirthDate = new Label();
            txtLastName = new TextBox();
            lblLastName = new Label();
            txtIdentifier = new TextBox();
            lblIdentifier = new Label();
            radNameAndBirthDate = new RadioButton();
            radNationalId = new RadioButton();
            radHprNumber = new RadioButton();
            pnlCandidates = new Panel();
            btnSelectCandidate = new Button();
            lstCandidates = new ListBox();
            lblCandidatesHeader = new Label();
            pnlConfirm = new Panel();
            lblConfirmAuthorisationStatusValue = new Label();
            lblConfirmAuthorisationStatus = new Label();
            lblConfirmProfessionalGroupValue = new Label();
            lblConfirmProfessionalGroup = new Label();
            lblConfirmHprNumberValue = new Label();
            lblConfirmHprNumber = new Label();
            lblConfirmNameValue = new Label();
            lblConfirmName = new Label();
            lblConfirmApplyNote = new Label();
            btnConfirmOk = new Button();
            btnCancel = new Button();
            lblDebug = new Label();
            lblDeveloperTool = new Label();
            pnlInput.SuspendLayout();
            pnlCandidates.SuspendLayout();
            pnlConfirm.SuspendLayout();
            SuspendLayout();

            pnlInput.Controls.Add(cboQuickTest);
            pnlInput.Controls.Add(lblQuickTest);
            pnlInput.Controls.Add(lblMessage);
            pnlInput.Controls.Add(btnSearch);
            pnlInput.Controls.Add(dtpBirthDate);
            pnlInput.Controls.Add(lblBirthDate);
            pnlInput.Controls.Add(txtLastName);
            pnlInput.Controls.Add(lblLastName);
            pnlInput.Controls.Add(txtIdentifier);
            pnlInput.Controls.Add(lblIdentifier);
            pnlInput.Controls.Add(radNameAndBirthDate);
            pnlInput.Controls.Add(radNationalId);
            pnlInput.Controls.Add(radHprNumber);
            pnlInput.Location = new Point(12, 48);
            pnlInput.Name = "pnlInput";
            pnlInput.Size = new Size(400, 220);
            pnlInput.TabIndex = 0;

            lblQuickTest.AutoSize = true;
            lblQuickTest.ForeColor = Color.DarkOrange;
            lblQuickTest.Location = new Point(128, 145);
            lblQuickTest.Name = "lblQuickTest";
            lblQuickTest.Size = new Size(35, 13);
            lblQuickTest.TabIndex = 9;
            lblQuickTest.Text = "TEST:";
            lblQuickTest.Visible = false;

            cboQuickTest.DropDownStyle = ComboBoxStyle.DropDownList;
            cboQuickTest.FormattingEnabled = true;
            cboQuickTest.Location = new Point(165, 141);
            cboQuickTest.Name = "cboQuickTest";
            cboQuickTest.Size = new Size(232, 21);
            cboQuickTest.TabIndex = 10;
            cboQuickTest.Visible = false;
            cboQuickTest.SelectedIndexChanged += cboQuickTest_SelectedIndexChanged;

            lblMessage.ForeColor = Color.DarkRed;
            lblMessage.Location = new Point(3, 170);
            lblMessage.Name = "lblMessage";
            lblMessage.Size = new Size(394, 44);
            lblMessage.TabIndex = 8;

            btnSearch.Location = new Point(3, 140);
            btnSearch.Name = "btnSearch";
            btnSearch.Size = new Size(120, 23);
            btnSearch.TabIndex = 7;
            btnSearch.Text = "Search";
            btnSearch.UseVisualStyleBackColor = true;
            btnSearch.Click += btnSearch_Click;

            dtpBirthDate.Format = DateTimePickerFormat.Short;
            dtpBirthDate.Location = new Point(150, 108);
            dtpBirthDate.Name = "dtpBirthDate";
            dtpBirthDate.Size = new Size(120, 20);
            dtpBirthDate.TabIndex = 6;

            lblBirthDate.AutoSize = true;
            lblBirthDate.Location = new Point(20, 111);
            lblBirthDate.Name = "lblBirthDate";
            lblBirthDate.Size = new Size(58, 13);
            lblBirthDate.TabIndex = 5;
            lblBirthDate.Text = "Birth date:";

            txtLastName.Location = new Point(150, 82);
            txtLastName.Name = "txtLastName";
            txtLastName.Size = new Size(200, 20);
            txtLastName.TabIndex = 4;

            lblLastName.AutoSize = true;
            lblLastName.Location = new Point(20, 85);
            lblLastName.Name = "lblLastName";
            lblLastName.Size = new Size(58, 13);
            lblLastName.TabIndex = 3;
            lblLastName.Text = "Last name:";

            txtIdentifier.Location = new Point(150, 56);
            txtIdentifier.Name = "txtIdentifier";
            txtIdentifier.Size = new Size(200, 20);
            txtIdentifier.TabIndex = 2;

            lblIdentifier.AutoSize = true;
            lblIdentifier.Location = new Point(20, 59);
            lblIdentifier.Name = "lblIdentifier";
            lblIdentifier.Size = new Size(58, 13);
            lblIdentifier.TabIndex = 1;
            lblIdentifier.Text = "Identifier:";

            radNameAndBirthDate.AutoSize = true;
            radNameAndBirthDate.Location = new Point(150, 30);
            radNameAndBirthDate.Name = "radNameAndBirthDate";
            radNameAndBirthDate.Size = new Size(150, 17);
            radNameAndBirthDate.TabIndex = 0;
            radNameAndBirthDate.Text = "Name + birth date";
            radNameAndBirthDate.UseVisualStyleBackColor = true;

            radNationalId.AutoSize = true;
            radNationalId.Location = new Point(20, 30);
            radNationalId.Name = "radNationalId";
            radNationalId.Size = new Size(120, 17);
            radNationalId.TabIndex = 0;
            radNationalId.Text = "National ID";
            radNationalId.UseVisualStyleBackColor = true;

            radHprNumber.AutoSize = true;
            radHprNumber.Checked = true;
            radHprNumber.Location = new Point(20, 6);
            radHprNumber.Name = "radHprNumber";
            radHprNumber.Size = new Size(120, 17);
            radHprNumber.TabIndex = 0;
            radHprNumber.TabStop = true;
            radHprNumber.Text = "HPR number";
            radHprNumber.UseVisualStyleBackColor = true;

            pnlCandidates.Controls.Add(btnSelectCandidate);
            pnlCandidates.Controls.Add(lstCandidates);
            pnlCandidates.Controls.Add(lblCandidatesHeader);
            pnlCandidates.Location = new Point(12, 48);
            pnlCandidates.Name = "pnlCandidates";
            pnlCandidates.Size = new Size(400, 220);
            pnlCandidates.TabIndex = 1;
            pnlCandidates.Visible = false;

            btnSelectCandidate.Location = new Point(3, 190);
            btnSelectCandidate.Name = "btnSelectCandidate";
            btnSelectCandidate.Size = new Size(120, 23);
            btnSelectCandidate.TabIndex = 2;
            btnSelectCandidate.Text = "Select";
            btnSelectCandidate.UseVisualStyleBackColor = true;
            btnSelectCandidate.Click += btnSelectCandidate_Click;

            lstCandidates.FormattingEnabled = true;
            lstCandidates.Location = new Point(3, 30);
            lstCandidates.Name = "lstCandidates";
            lstCandidates.Size = new Size(394, 147);
            lstCandidates.TabIndex = 1;

            lblCandidatesHeader.AutoSize = true;
            lblCandidatesHeader.Location = new Point(3, 6);
            lblCandidatesHeader.Name = "lblCandidatesHeader";
            lblCandidatesHeader.Size = new Size(200, 13);
            lblCandidatesHeader.TabIndex = 0;
            lblCandidatesHeader.Text = "More than one match - pick one:";

            pnlConfirm.Controls.Add(lblConfirmAuthorisationStatusValue);
            pnlConfirm.Controls.Add(lblConfirmAuthorisationStatus);
            pnlConfirm.Controls.Add(lblConfirmProfessionalGroupValue);
            pnlConfirm.Controls.Add(lblConfirmProfessionalGroup);
            pnlConfirm.Controls.Add(lblConfirmHprNumberValue);
            pnlConfirm.Controls.Add(lblConfirmHprNumber);
            pnlConfirm.Controls.Add(lblConfirmNameValue);
            pnlConfirm.Controls.Add(lblConfirmName);
            pnlConfirm.Controls.Add(lblConfirmApplyNote);
            pnlConfirm.Controls.Add(btnConfirmOk);
            pnlConfirm.Location = new Point(12, 48);
            pnlConfirm.Name = "pnlConfirm";
            pnlConfirm.Size = new Size(400, 220);
            pnlConfirm.TabIndex = 2;
            pnlConfirm.Visible = false;

            lblConfirmAuthorisationStatusValue.AutoSize = true;
            lblConfirmAuthorisationStatusValue.Location = new Point(150, 90);
            lblConfirmAuthorisationStatusValue.Name = "lblConfirmAuthorisationStatusValue";
            lblConfirmAuthorisationStatusValue.Size = new Size(50, 13);
            lblConfirmAuthorisationStatusValue.TabIndex = 7;

            lblConfirmAuthorisationStatus.AutoSize = true;
            lblConfirmAuthorisationStatus.Location = new Point(20, 90);
            lblConfirmAuthorisationStatus.Name = "lblConfirmAuthorisationStatus";
            lblConfirmAuthorisationStatus.Size = new Size(100, 13);
            lblConfirmAuthorisationStatus.TabIndex = 6;
            lblConfirmAuthorisationStatus.Text = "Authorisation status:";

            lblConfirmProfessionalGroupValue.AutoSize = true;
            lblConfirmProfessionalGroupValue.Location = new Point(150, 64);
            lblConfirmProfessionalGroupValue.Name = "lblConfirmProfessionalGroupValue";
            lblConfirmProfessionalGroupValue.Size = new Size(50, 13);
            lblConfirmProfessionalGroupValue.TabIndex = 5;

            lblConfirmProfessionalGroup.AutoSize = true;
            lblConfirmProfessionalGroup.Location = new Point(20, 64);
            lblConfirmProfessionalGroup.Name = "lblConfirmProfessionalGroup";
            lblConfirmProfessionalGroup.Size = new Size(100, 13);
            lblConfirmProfessionalGroup.TabIndex = 4;
            lblConfirmProfessionalGroup.Text = "Professional group:";

            lblConfirmHprNumberValue.AutoSize = true;
            lblConfirmHprNumberValue.Location = new Point(150, 38);
            lblConfirmHprNumberValue.Name = "lblConfirmHprNumberValue";
            lblConfirmHprNumberValue.Size = new Size(50, 13);
            lblConfirmHprNumberValue.TabIndex = 3;

            lblConfirmHprNumber.AutoSize = true;
            lblConfirmHprNumber.Location = new Point(20, 38);
            lblConfirmHprNumber.Name = "lblConfirmHprNumber";
            lblConfirmHprNumber.Size = new Size(75, 13);
            lblConfirmHprNumber.TabIndex = 2;
            lblConfirmHprNumber.Text = "HPR number:";

            lblConfirmNameValue.AutoSize = true;
            lblConfirmNameValue.Location = new Point(150, 12);
            lblConfirmNameValue.Name = "lblConfirmNameValue";
            lblConfirmNameValue.Size = new Size(50, 13);
            lblConfirmNameValue.TabIndex = 1;

            lblConfirmName.AutoSize = true;
            lblConfirmName.Location = new Point(20, 12);
            lblConfirmName.Name = "lblConfirmName";
            lblConfirmName.Size = new Size(40, 13);
            lblConfirmName.TabIndex = 0;
            lblConfirmName.Text = "Name:";

            lblConfirmApplyNote.ForeColor = SystemColors.GrayText;
            lblConfirmApplyNote.Location = new Point(20, 110);
            lblConfirmApplyNote.Name = "lblConfirmApplyNote";
            lblConfirmApplyNote.Size = new Size(360, 30);
            lblConfirmApplyNote.TabIndex = 8;

            btnConfirmOk.Location = new Point(20, 148);
            btnConfirmOk.Name = "btnConfirmOk";
            btnConfirmOk.Size = new Size(120, 23);
            btnConfirmOk.TabIndex = 9;
            btnConfirmOk.Text = "OK";
            btnConfirmOk.UseVisualStyleBackColor = true;
            btnConfirmOk.Click += btnConfirmOk_Click;

            btnCancel.Anchor = AnchorStyles.Bottom | AnchorStyles.Right;
            btnCancel.Location = new Point(300, 276);
            btnCancel.Name = "btnCancel";
            btnCancel.Size = new Size(112, 23);
            btnCancel.TabIndex = 3;
            btnCancel.Text = "Cancel";
            btnCancel.UseVisualStyleBackColor = true;
            btnCancel.Click += btnCancel_Click;

            lblDebug.Anchor = AnchorStyles.Bottom | AnchorStyles.Left;
            lblDebug.AutoEllipsis = true;
            lblDebug.ForeColor = SystemColors.GrayText;
            lblDebug.Location = new Point(12, 306);
            lblDebug.Name = "lblDebug";
            lblDebug.Size = new Size(400, 26);
            lblDebug.TabIndex = 4;
            lblDebug.Visible = false;

            lblDeveloperTool.Font = new Font("Microsoft Sans Serif", 8.25f, FontStyle.Bold, GraphicsUnit.Point, 0);
            lblDeveloperTool.ForeColor = Color.DarkRed;
            lblDeveloperTool.Location = new Point(12, 9);
            lblDeveloperTool.Name = "lblDeveloperTool";
            lblDeveloperTool.Size = new Size(400, 30);
            lblDeveloperTool.TabIndex = 5;
            lblDeveloperTool.Text = "DEVELOPER DEBUG FORM - not available in release builds. Customers use the card's Fetch HPR button.";

            AutoScaleDimensions = new SizeF(6f, 13f);
            AutoScaleMode = AutoScaleMode.Font;
            ClientSize = new Size(424, 336);
            Controls.Add(lblDeveloperTool);
            Controls.Add(lblDebug);
            Controls.Add(btnCancel);
            Controls.Add(pnlConfirm);
            Controls.Add(pnlCandidates);
            Controls.Add(pnlInput);
            FormBorderStyle = FormBorderStyle.FixedDialog;
            MaximizeBox = false;
            MinimizeBox = false;
            Name = "frmHprLookup";
            StartPosition = FormStartPosition.CenterParent;
            Text = "Fetch HPR";
            pnlInput.ResumeLayout(false);
            pnlInput.PerformLayout();
            pnlCandidates.ResumeLayout(false);
            pnlCandidates.PerformLayout();
            pnlConfirm.ResumeLayout(false);
            pnlConfirm.PerformLayout();
            ResumeLayout(false);
        }

        /// <summary>
        /// Shown only when HprController.IsFakeServiceActive returns true.
        /// </summary>
        private void ShowQuickTestPicker()
        {
            lblQuickTest.Visible = true;
            cboQuickTest.Visible = true;
            cboQuickTest.Items.AddRange(new object[]
            {
                "(pick a scenario)",
                "HPR number - No match (0)",
                "HPR number - Auth error (401)",
                "HPR number - Rate limited (429)",
                "HPR number - Server error (503)",
                "HPR number - Success (12345)",
                "National ID - No match (00000000000)",
                "National ID - Auth error (40100000000)",
                "National ID - Success (01019012345)",
                "Name search - No match (NoMatch)",
                "Name search - Multiple candidates (Multiple)",
                "Name search - Rate limited (Error429)",
                "Name search - Success (Nordmann)"
            });
            // Selecting the placeholder raises SelectedIndexChanged, but no case matches it, so
            // the inputs stay untouched.
            cboQuickTest.SelectedIndex = 0;
        }

        /// <summary>
        /// Matches on the exact item text, so each case must stay identical to its AddRange entry.
        /// Checking one radio button clears the others in pnlInput. Identifier cases leave the last
        /// name as it is, and name cases leave the identifier as it is.
        /// </summary>
        private void cboQuickTest_SelectedIndexChanged(object sender, EventArgs e)
        {
            switch (cboQuickTest.SelectedItem as string)
            {
                case "HPR number - No match (0)":
                    radHprNumber.Checked = true;
                    txtIdentifier.Text = "0";
                    break;
                case "HPR number - Auth error (401)":
                    radHprNumber.Checked = true;
                    txtIdentifier.Text = "401";
                    break;
                case "HPR number - Rate limited (429)":
                    radHprNumber.Checked = true;
                    txtIdentifier.Text = "429";
                    break;
                case "HPR number - Server error (503)":
                    radHprNumber.Checked = true;
                    txtIdentifier.Text = "503";
                    break;
                case "HPR number - Success (12345)":
                    radHprNumber.Checked = true;
                    txtIdentifier.Text = "12345";
                    break;
                case "National ID - No match (00000000000)":
                    radNationalId.Checked = true;
                    txtIdentifier.Text = "00000000000";
                    break;
                case "National ID - Auth error (40100000000)":
                    radNationalId.Checked = true;
                    txtIdentifier.Text = "40100000000";
                    break;
                case "National ID - Success (01019012345)":
                    radNationalId.Checked = true;
                    txtIdentifier.Text = "01019012345";
                    break;
                case "Name search - No match (NoMatch)":
                    radNameAndBirthDate.Checked = true;
                    txtLastName.Text = "NoMatch";
                    // Every name scenario uses the same birth date, 1 January 1980.
                    dtpBirthDate.Value = new DateTime(1980, 1, 1);
                    break;
                case "Name search - Multiple candidates (Multiple)":
                    radNameAndBirthDate.Checked = true;
                    txtLastName.Text = "Multiple";
                    dtpBirthDate.Value = new DateTime(1980, 1, 1);
                    break;
                case "Name search - Rate limited (Error429)":
                    radNameAndBirthDate.Checked = true;
                    txtLastName.Text = "Error429";
                    dtpBirthDate.Value = new DateTime(1980, 1, 1);
                    break;
                case "Name search - Success (Nordmann)":
                    radNameAndBirthDate.Checked = true;
                    txtLastName.Text = "Nordmann";
                    dtpBirthDate.Value = new DateTime(1980, 1, 1);
                    break;
            }
        }

        /// <summary>
        /// Loads all user-visible texts from resources, replacing the English defaults set in
        /// InitializeComponent.
        /// </summary>
        private void Translate()
        {
            Text = Resources.frmHprLookup_Title_Text;
            radHprNumber.Text = Resources.frmHprLookup_radHprNumber_Text;
            radNationalId.Text = Resources.frmHprLookup_radNationalId_Text;
            radNameAndBirthDate.Text = Resources.frmHprLookup_radNameAndBirthDate_Text;
            lblIdentifier.Text = Resources.frmHprLookup_lblIdentifier_Text;
            lblLastName.Text = Resources.frmHprLookup_lblLastName_Text;
            lblBirthDate.Text = Resources.frmHprLookup_lblBirthDate_Text;
            btnSearch.Text = Resources.frmHprLookup_btnSearch_Text;
            lblCandidatesHeader.Text = Resources.frmHprLookup_lblCandidatesHeader_Text;
            btnSelectCandidate.Text = Resources.frmHprLookup_btnSelectCandidate_Text;
            lblConfirmName.Text = Resources.frmHprLookup_lblConfirmName_Text;
            lblConfirmHprNumber.Text = Resources.frmHprLookup_lblConfirmHprNumber_Text;
            lblConfirmProfessionalGroup.Text = Resources.frmHprLookup_lblConfirmProfessionalGroup_Text;
            lblConfirmAuthorisationStatus.Text = Resources.frmHprLookup_lblConfirmAuthorisationStatus_Text;
            lblConfirmApplyNote.Text = Resources.frmHprLookup_lblConfirmApplyNote_Text;
            btnConfirmOk.Text = Resources.frmHprLookup_btnConfirmOk_Text;
            btnCancel.Text = Resources.frmHprLookup_btnCancel_Text;
        }

        public HprLookupPresenter Presenter { get; private set; }

        /// <summary>
        /// National ID is checked first, then name and birth date; any other state, including no
        /// button checked, falls back to HprNumber.
        /// </summary>
        public HprSearchMode SelectedSearchMode
        {
            get
            {
                if (radNationalId.Checked) return HprSearchMode.NationalId;
                if (radNameAndBirthDate.Checked) return HprSearchMode.NameAndBirthDate;
                return HprSearchMode.HprNumber;
            }
        }

        public string IdentifierInput { get { return txtIdentifier.Text; } }

        public string LastNameInput { get { return txtLastName.Text; } }

        /// <summary>
        /// Never returns null despite the nullable type. Date drops the time of day, so 1980-01-01
        /// 14:30 becomes 1980-01-01 00:00.
        /// </summary>
        public DateTime? BirthDateInput { get { return dtpBirthDate.Value.Date; } }

        /// <summary>
        /// Each item reads "number - name (group)"; for example HprNumber 12345, Name "A B" and
        /// group "X" give "12345 - A B (X)". Any earlier items are cleared first.
        /// </summary>
        public void ShowCandidates(IList<HprCandidateViewModel> candidates)
        {
            _shownCandidates = candidates;
            lstCandidates.Items.Clear();
            foreach (var candidate in candidates)
            {
                lstCandidates.Items.Add(candidate.HprNumber + " - " + candidate.Name + " (" + candidate.ProfessionalGroup + ")");
            }
            ShowPanel(pnlCandidates);
        }

        /// <summary>
        /// Fills the four value labels and switches to the confirm panel, where OK ends the dialog.
        /// </summary>
        public void ShowConfirmation(HprConfirmationViewModel confirmation)
        {
            lblConfirmNameValue.Text = confirmation.Name;
            lblConfirmHprNumberValue.Text = confirmation.HprNumber.ToString();
            lblConfirmProfessionalGroupValue.Text = confirmation.ProfessionalGroup;
            lblConfirmAuthorisationStatusValue.Text = confirmation.AuthorisationStatus;
            ShowPanel(pnlConfirm);
        }

        /// <summary>
        /// Returns to the input panel so the user can change the criteria and search again.
        /// </summary>
        public void ShowNoMatch()
        {
            lblMessage.Text = Resources.frmHprLookup_NoMatch_Text;
            ShowPanel(pnlInput);
        }

        /// <summary>
        /// Only the message text is displayed, on the input panel, so the user can retry.
        /// </summary>
        public void ShowError(HprLookupErrorCategory category, string message)
        {
            lblMessage.Text = message;
            ShowPanel(pnlInput);
        }

        /// <summary>
        /// Compares references, so passing one of the three panels shows exactly that panel; any
        /// other panel hides all three.
        /// </summary>
        private void ShowPanel(Panel panel)
        {
            pnlInput.Visible = ReferenceEquals(panel, pnlInput);
            pnlCandidates.Visible = ReferenceEquals(panel, pnlCandidates);
            pnlConfirm.Visible = ReferenceEquals(panel, pnlConfirm);
        }

        private void btnSearch_Click(object sender, EventArgs e)
        {
            // Clears the previous message first, so an old error does not stay on screen when the
            // presenter shows candidates or a confirmation instead.
            lblMessage.Text = string.Empty;
            Presenter.Search();
            // Runs after Search so the diagnostics describe this call.
            ShowDebugInfo();
        }

        private void ShowDebugInfo()
        {
            // Visible only in non-release builds, as set in the constructor; LastCallDiagnostics
            // fills placeholder {0} of the resource format string.
            if (lblDebug.Visible)
            {
                lblDebug.Text = string.Format(Resources.frmHprLookup_lblDebug_Text, HprController.LastCallDiagnostics);
            }
        }

        private void btnSelectCandidate_Click(object sender, EventArgs e)
        {
            // Does nothing when no item is selected (index -1) or no candidate list has been shown
            // yet.
            if (lstCandidates.SelectedIndex < 0 || _shownCandidates == null)
            {
                return;
            }

            var candidate = _shownCandidates[lstCandidates.SelectedIndex];
            // Only the HPR number goes back to the presenter, which handles the next step of the
            // lookup.
            Presenter.SelectCandidate(candidate.HprNumber);
        }

        private void btnConfirmOk_Click(object sender, EventArgs e)
        {
            // OK is reachable only from the confirm panel, so it tells the caller a confirmed
            // result exists.
            DialogResult = DialogResult.OK;
            Close();
        }

        private void btnCancel_Click(object sender, EventArgs e)
        {
            // Available on every panel, and closes without a result.
            DialogResult = DialogResult.Cancel;
            Close();
        }
    }
}
