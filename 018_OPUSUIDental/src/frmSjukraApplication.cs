// Its texts are frmSjukraApplication_* in the resources; it works on a data layer that nothing else calls
// (022's SjukraFetcher, SjukraDAC, ClaimSubmitter, SjukraModifier, SjukraService and the entity SjukraApplication): the
// Sjukra application that 007's dental record opens through OpusGlobal.OpenSjukraApplication (056's main window), a new
// one of the record menu's type for the chosen record lines (id -1) or the one a line holds (its RefTBID). The general
// tab holds the number, date, status, history, comments and the lines; the application tab the groups its type sends
// (ClaimSubmitter.FillInApplicationDetails: analysis for 3 and 4, treatment for 1 and 4, accident for 5); the documents
// tab its attachments; the answer tab Sjukra's reply. Save stores it (SjukraDAC.SaveApplication), a new one with its
// record line (SjukraModifier.SaveJournalRecord, Kode 22302, which the record leaves out of a new application's lines
// and deletes with it) and the lines linked to it (UppdateJournalRecord); OK sends it after the "missing ..." checks
// (ClaimSubmitter.SubmitApplication); "check for answer" stores Sjukra's reply (SjukraDAC.UpdateApplicationAfterReply).
using System;
using System.Collections.Generic;
using System.Data;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Text;
using System.Windows.Forms;
using OPUS.BusinessLogic.Adapters;
using OPUS.BusinessLogic.Entities.Sjukra;
using OPUS.BusinessLogic.Enums;
using OPUS.BusinessLogic.Migrated.OPUS.DataAccess.Dental.Sjukra;
using OPUS.DataAccess.Dental;
using OPUS.Global;
using OPUS.UI.General;
using Res = OPUS.UI.Dental.Properties.Resources;

namespace OPUS.UI.Dental
{
    /// <summary>
    /// Edits one Sjukra application, held in _application, through four tabs of controls. The
    /// constructor sets the defaults of a new application. OnLoad then loads a stored application
    /// or builds a new one, shows it, and starts watching the controls for edits. Save and send
    /// first copy the controls back into the entity with ReadApplication, and the status they leave
    /// behind decides which buttons stay enabled. A successful save writes the stored id back into
    /// _applicationId, so a later save updates that row instead of creating a second one. Closing
    /// offers to save an unsaved, unsent application.
    /// </summary>
    public class frmSjukraApplication : frmBase
    {
        /// <summary>
        /// Code of the record line that SaveApplication creates for a new application; the line's
        /// text is the type's name from TypeText.
        /// </summary>
        private const int RecordLineCode = 22302;
        private const int MaxFileSize = 30 * 1024 * 1024; // SjukraService's smallest message limit

        private readonly OpusGlobal _global = OpusGlobal.Instance();
        /// <summary>
        /// Record lines chosen for a new application. NewApplication shows them as its grid rows,
        /// and after the first save each one is pointed at the application.
        /// </summary>
        private readonly List<int> _journalIds;
        /// <summary>
        /// The entity every tab shows and every save or send writes. ShowApplication fills the
        /// controls from it, and ReadApplication copies the controls back into it.
        /// </summary>
        private SjukraApplication _application = new SjukraApplication();
        /// <summary>
        /// Zero or less means a new application. SaveApplication passes it by ref, and the data
        /// layer sets it to the stored id.
        /// </summary>
        private int _applicationId;
        /// <summary>
        /// Set by Watch's handlers and by btnAdd_Click, and cleared by OnLoad and by every
        /// successful save. OnFormClosing asks to save only while it is set.
        /// </summary>
        private bool _changed;

        private readonly TabControl tabs = new TabControl { Dock = DockStyle.Fill };
        private readonly Label lblType = new Label { AutoSize = true };
        private readonly TextBox txtApplicationNumber = new TextBox { ReadOnly = true };
        private readonly DateTimePicker dtpApplicationDate = new DateTimePicker { Format = DateTimePickerFormat.Short };
        private readonly TextBox txtApplicationStatus = new TextBox { ReadOnly = true, Width = 200 };
        private readonly CheckBox chkConfirmed = new CheckBox { AutoSize = true };
        private readonly TextBox txtMedicalHistory = MultiLine();
        private readonly TextBox txtComments = MultiLine();
        private readonly DataGridView dgvLines = Grid();
        private readonly GroupBox grpAnalysis = new GroupBox();
        private readonly CheckBox chkAnalysisGumPalateIsCleft = new CheckBox { AutoSize = true };
        private readonly CheckBox chkAnalysisSyndrome = new CheckBox { AutoSize = true };
        private readonly CheckBox chkAnalysisCongenitalLackOfTeeth = new CheckBox { AutoSize = true };
        private readonly CheckBox chkAnalysisOtherSeriousCase = new CheckBox { AutoSize = true };
        private readonly CheckBox chkAnalysisSeriousAccident = new CheckBox { AutoSize = true };
        private readonly GroupBox grpTreatment = new GroupBox();
        private readonly ComboBox cboTreatmentLocation = List();
        private readonly DateTimePicker dtpTreatmentStartDate = new DateTimePicker { Format = DateTimePickerFormat.Short };
        private readonly ComboBox cboTreatmentDuration = List();
        private readonly TextBox txtTreatmentPredictedCost = new TextBox();
        private readonly GroupBox grpAccident = new GroupBox();
        private readonly ComboBox cboAccidentLocation = List();
        private readonly DateTimePicker dtpAccidentDate = new DateTimePicker { Format = DateTimePickerFormat.Short };
        private readonly DateTimePicker dtpAccidentDentistDate = new DateTimePicker { Format = DateTimePickerFormat.Short };
        private readonly TextBox txtAccidentNotes = MultiLine();
        private readonly TextBox txtAccidentDamage = MultiLine();
        private readonly TextBox txtAccidentTreatment = MultiLine();
        private readonly TextBox txtAccidentPlannedTreatment = MultiLine();
        private readonly TextBox txtAccidentCondition = MultiLine();
        private readonly TextBox txtAccidentOtherWork = MultiLine();
        private readonly TextBox txtAccidentPreviousDentist = MultiLine();
        private readonly TextBox txtDocumentName = new TextBox();
        private readonly ComboBox cboDocumentType = List();
        private readonly OpusButton btnAdd = new OpusButton { AutoSize = true };
        private readonly DataGridView dgvDocuments = Grid();
        private readonly OpusButton btnCheckForAnswer = new OpusButton { AutoSize = true };
        private readonly DataGridView dgvAnswer = Grid();
        private readonly OpusButton btnSave = new OpusButton { Image = Res.Save, Size = new System.Drawing.Size(32, 28) };
        private readonly OpusButton btnOK = new OpusButton { Text = "OK" };
        private readonly OpusButton btnCancel = new OpusButton { Text = "Cancel" };

        /// <summary>
        /// A JournalID of -1 means no record line belongs to the application yet; LoadApplication
        /// uses the same value when the stored column is null. A null journalIds becomes an empty
        /// list, so NewApplication and SaveApplication can loop over it without a check.
        /// </summary>
        public frmSjukraApplication(SjukraApplicationType applicationType, int applicationId, List<int> journalIds)
        {
            _applicationId = applicationId;
            _journalIds = journalIds ?? new List<int>();
            _application.ApplicationType = (int)applicationType;
            _application.JournalID = -1;
            _application.ApplicationDate = DateTime.Today;
            _application.TreatmentStartDate = DateTime.Today;
            InitializeComponent();
        }

        private static TextBox MultiLine()
        {
            return new TextBox { Multiline = true, Width = 400, Height = 44, ScrollBars = ScrollBars.Vertical };
        }

        private static ComboBox List()
        {
            return new ComboBox { DropDownStyle = ComboBoxStyle.DropDownList, Width = 250 };
        }

        private static DataGridView Grid()
        {
            return new DataGridView { Dock = DockStyle.Fill, ReadOnly = true, AllowUserToAddRows = false, RowHeadersVisible = false, AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill };
        }

        /// <summary>
        /// Builds four tabs: general, application, supporting documents and answer. Because docking
        /// runs from the last added control, each Page call lists the Fill control first and the
        /// Top controls after it. The bottom panel flows right to left, so Cancel sits rightmost
        /// with OK and Save to its left.
        /// </summary>
        private void InitializeComponent()
        {
            Text = Res.frmSjukraApplication_Text;
            ClientSize = new System.Drawing.Size(760, 600);
            StartPosition = FormStartPosition.CenterParent;

            dgvLines.Columns.Add("colDate", Res.frmSjukraApplication_colDate);
            dgvLines.Columns.Add("colText", Res.frmSjukraApplication_colText);
            dgvLines.Columns.Add("colTooth", Res.frmSjukraApplication_colTooth);
            dgvLines.Columns.Add("colSurface", Res.frmSjukraApplication_colSurface);
            dgvLines.Columns.Add("colRate", Res.frmSjukraApplication_colRate);
            dgvDocuments.Columns.Add("colName", Res.frmSjukraApplication_colName);
            dgvDocuments.Columns.Add("colType", Res.frmSjukraApplication_colType);
            dgvAnswer.Columns.Add("colFee", Res.frmSjukraApplication_colFee);
            dgvAnswer.Columns.Add("colStatus", Res.frmSjukraApplication_colStatus);
            dgvAnswer.Columns.Add("colMotivation", Res.frmSjukraApplication_colMotivation);
            dgvAnswer.Columns.Add("colDateFrom", Res.frmSjukraApplication_colDateFrom);
            dgvAnswer.Columns.Add("colDateTo", Res.frmSjukraApplication_colDateTo);

            chkConfirmed.Text = Res.frmSjukraApplication_chkConfirmed;
            chkAnalysisGumPalateIsCleft.Text = Res.frmSjukraApplication_chkAnalysisGumPalateIsCleft;
            chkAnalysisSyndrome.Text = Res.frmSjukraApplication_chkAnalysisSyndrome;
            chkAnalysisCongenitalLackOfTeeth.Text = Res.frmSjukraApplication_chkAnalysisCongenitalLackOfTeeth;
            chkAnalysisSeriousAccident.Text = Res.frmSjukraApplication_chkAnalysisSeriousAccident;
            btnAdd.Text = Res.frmSjukraApplication_btnAdd;
            btnAdd.Click += btnAdd_Click;
            btnCheckForAnswer.Text = Res.frmSjukraApplication_btnCheckForAnswer;
            btnCheckForAnswer.Click += btnCheckForAnswer_Click;

            // the lists' values are their places (locations 0-2, accident places and document types from 1)
            cboTreatmentLocation.Items.AddRange(new object[] { Res.frmSjukraApplication_TreatmentLocation0, Res.frmSjukraApplication_TreatmentLocation1, Res.frmSjukraApplication_TreatmentLocation2 });
            cboAccidentLocation.Items.AddRange(new object[] { Res.frmSjukraApplication_AccidentLocation1, Res.frmSjukraApplication_AccidentLocation2, Res.frmSjukraApplication_AccidentLocation3, Res.frmSjukraApplication_AccidentLocation4, Res.frmSjukraApplication_AccidentLocation5, Res.frmSjukraApplication_AccidentLocation6, Res.frmSjukraApplication_AccidentLocation7 });
            cboDocumentType.Items.AddRange(new object[] { Res.frmSjukraApplication_DocumentType1, Res.frmSjukraApplication_DocumentType2, Res.frmSjukraApplication_DocumentType3, Res.frmSjukraApplication_DocumentType4 });
            cboDocumentType.SelectedIndex = 0;

            TableLayoutPanel general = Fields(null, null,
                null, lblType,
                Res.frmSjukraApplication_lblApplicationNumber, txtApplicationNumber,
                Res.frmSjukraApplication_lblApplicationDate, dtpApplicationDate,
                Res.frmSjukraApplication_lblApplicationStatus, txtApplicationStatus,
                null, chkConfirmed,
                Res.frmSjukraApplication_lblMedicalHistory, txtMedicalHistory,
                Res.frmSjukraApplication_lblComments, txtComments);
            GroupBox grpDentalRecord = new GroupBox { Text = Res.frmSjukraApplication_grpDentalRecord, Dock = DockStyle.Fill };
            grpDentalRecord.Controls.Add(dgvLines);
            grpDentalRecord.Controls.Add(new Label { Text = Res.frmSjukraApplication_lblApplicationLines, Dock = DockStyle.Top });
            Page(Res.frmSjukraApplication_tabGeneralInfo, grpDentalRecord, general);

            Fields(grpAnalysis, Res.frmSjukraApplication_grpAnalysis, null, chkAnalysisGumPalateIsCleft, null, chkAnalysisSyndrome,
                null, chkAnalysisCongenitalLackOfTeeth, null, chkAnalysisOtherSeriousCase, null, chkAnalysisSeriousAccident);
            Fields(grpTreatment, Res.frmSjukraApplication_grpTreatment,
                Res.frmSjukraApplication_lblTreatmentLocation, cboTreatmentLocation,
                Res.frmSjukraApplication_lblTreatmentStartDate, dtpTreatmentStartDate,
                Res.frmSjukraApplication_lblTreatmentDuration, cboTreatmentDuration,
                Res.frmSjukraApplication_lblTreatmentPredictedCost, txtTreatmentPredictedCost);
            Fields(grpAccident, Res.frmSjukraApplication_grpAccident,
                Res.frmSjukraApplication_lblAccidentLocation, cboAccidentLocation,
                Res.frmSjukraApplication_lblAccidentDate, dtpAccidentDate,
                Res.frmSjukraApplication_lblAccidentDentistDate, dtpAccidentDentistDate,
                Res.frmSjukraApplication_lblAccidentNotes, txtAccidentNotes,
                Res.frmSjukraApplication_lblAccidentDamage, txtAccidentDamage,
                Res.frmSjukraApplication_lblAccidentTreatment, txtAccidentTreatment,
                Res.frmSjukraApplication_lblAccidentPlannedTreatment, txtAccidentPlannedTreatment,
                Res.frmSjukraApplication_lblAccidentCondition, txtAccidentCondition,
                Res.frmSjukraApplication_lblAccidentOtherWork, txtAccidentOtherWork,
                Res.frmSjukraApplication_lblAccidentPreviousDentist, txtAccidentPreviousDentist);
            TabPage application = Page(Res.frmSjukraApplication_tabApplication, grpAccident, grpTreatment, grpAnalysis);
            application.AutoScroll = true;

            GroupBox grpDocuments = Fields(null, Res.frmSjukraApplication_grpDocuments,
                Res.frmSjukraApplication_lblDocumentName, txtDocumentName,
                Res.frmSjukraApplication_lblDocumentType, cboDocumentType,
                null, btnAdd).Parent as GroupBox;
            Page(Res.frmSjukraApplication_tabSupportingDocuments, dgvDocuments, grpDocuments);

            GroupBox grpAnswer = new GroupBox { Text = Res.frmSjukraApplication_grpAnswer, Dock = DockStyle.Fill };
            grpAnswer.Controls.Add(dgvAnswer);
            grpAnswer.Controls.Add(new FlowLayoutPanel { Dock = DockStyle.Top, AutoSize = true, Controls = { btnCheckForAnswer } });
            Page(Res.frmSjukraApplication_tabAnswer, grpAnswer);

            btnSave.Click += (sender, e) => SaveApplication();
            btnOK.Click += (sender, e) => SendApplication();
            btnCancel.Click += (sender, e) => Close();
            Controls.Add(tabs);
            Controls.Add(new FlowLayoutPanel { Dock = DockStyle.Bottom, AutoSize = true, FlowDirection = FlowDirection.RightToLeft, Controls = { btnCancel, btnOK, btnSave } });
        }

        /// <summary>A label and its control per row (a null label: the control alone), in a group box when a title is given.</summary>
        private TableLayoutPanel Fields(GroupBox box, string title, params object[] rows)
        {
            // Two columns: each pair of entries in rows becomes a label and its control, so rows
            // must hold an even number of entries.
            var table = new TableLayoutPanel { ColumnCount = 2, AutoSize = true, Dock = DockStyle.Top };
            for (int i = 0; i < rows.Length; i += 2)
            {
                // A null label becomes an empty label, which keeps the control in the second
                // column.
                table.Controls.Add(new Label { Text = (string)rows[i] ?? "", AutoSize = true });
                table.Controls.Add((Control)rows[i + 1]);
            }
            // With a title, the table goes into the given box or into a new one. The caller
            // reaches a new box through the table's Parent, as the documents tab does; with no
            // title the bare table is returned.
            if (title != null)
            {
                box = box ?? new GroupBox();
                box.Text = title;
                box.Dock = DockStyle.Top;
                box.AutoSize = true;
                box.Controls.Add(table);
            }
            return table;
        }

        /// <summary>A tab holding the controls, the last docked first.</summary>
        private TabPage Page(string title, params Control[] controls)
        {
            var page = new TabPage(title);
            // AddRange keeps the given order, so the last control docks first. On the general tab
            // the field table takes the top and the record-line group fills the rest.
            page.Controls.AddRange(controls);
            tabs.TabPages.Add(page);
            return page;
        }

        protected override void OnLoad(EventArgs e)
        {
            base.OnLoad(e);
            try
            {
                // A positive id loads the stored application; zero or less builds a new one from
                // the chosen lines.
                if (_applicationId > 0)
                    LoadApplication();
                else
                    NewApplication();
            }
            catch (Exception ex)
            {
                // After an error the window still opens and shows whatever was filled before the
                // failure.
                HandleError(ex);
            }
            // ShowType must run before ShowApplication, because ShowApplication checks the stored
            // duration against the list that ShowType fills.
            ShowType();
            ShowApplication();
            // Watch is attached only after the controls are filled, so loading does not count as
            // an edit. It should run only once, because each call attaches its handlers again.
            _changed = false;
            Watch(this);
        }

        /// <summary>
        /// What the type sends (ClaimSubmitter.FillInApplicationDetails): the analysis for 3 and 4, the treatment for 1 and 4,
        /// the accident for 5; the duration lists as their names run (type 1 up to 24 months, the other up to 36).
        /// </summary>
        private void ShowType()
        {
            // For example, type 4 shows both the analysis and treatment groups, while type 5 shows
            // only the accident group. The hidden groups keep their values, but MissingInformation
            // does not check them.
            int type = _application.ApplicationType;
            lblType.Text = TypeText();
            grpAnalysis.Visible = type == 3 || type == 4;
            grpTreatment.Visible = type == 1 || type == 4;
            grpAccident.Visible = type == 5;
            // The same check box gets a different caption for type 3 than for every other type.
            chkAnalysisOtherSeriousCase.Text = type == 3
                ? Res.frmSjukraApplication_chkAnalysisOtherSeriousCase_Aplication3 : Res.frmSjukraApplication_chkAnalysisOtherSeriousCase_Aplication4;
            // This adds items without clearing the list, so it relies on ShowType running once per
            // window.
            cboTreatmentDuration.Items.AddRange(type == 1
                ? new object[] { Res.frmSjukraApplication_TreatmentDuration0_12, Res.frmSjukraApplication_TreatmentDuration1_18, Res.frmSjukraApplication_TreatmentDuration2_24, Res.frmSjukraApplication_TreatmentDuration3_Over24 }
                : new object[] { Res.frmSjukraApplication_TreatmentDuration0_12, Res.frmSjukraApplication_TreatmentDuration1_18, Res.frmSjukraApplication_TreatmentDuration2_24, Res.frmSjukraApplication_TreatmentDuration3_30, Res.frmSjukraApplication_TreatmentDuration4_Over36 });
        }

        private string TypeText()
        {
            // The resource key is built from the type number; type 4, for example, reads
            // frmSjukraApplication_Application4. The same text becomes the new record line's text
            // in SaveApplication.
            return Res.ResourceManager.GetString("frmSjukraApplication_Application" + _application.ApplicationType, Res.Culture);
        }

        /// <summary>A new application of the type for the chosen lines: the active patient, business and provider, the lines as its grid.</summary>
        private void NewApplication()
        {
            // The patient, business and provider are copied from whatever is active when the
            // window opens, not from the record lines.
            var customer = _global.ActiveCustomer;
            var business = _global.ActiveBusiness;
            var employee = _global.ActiveEmployee;
            _application.BusinessSSN = business.OrgNo;
            _application.BusinessName = business.DisplayedName;
            _application.BusinessAddress = business.Address1;
            _application.BusinessPostAddress = (business.PostalCode + " " + business.City).Trim();
            _application.DentistSSN = employee.DisplayedPersonalNo;
            _application.DentistName = employee.DisplayedName;
            _application.DentistPhone = employee.PhoneWork;
            _application.DentistEmail = employee.Email;
            _application.PatientSSN = customer.DisplayedPersonalNo;
            _application.PatientName = customer.DisplayedName;
            _application.PatientAddress = customer.Address1;
            _application.PatientPostAddress = (customer.PostalCode + " " + customer.City).Trim();
            // Marks the grid rows as new for the save; SaveApplication clears the flag once the
            // save succeeds.
            _application.GridRowsChange = true;

            var fetcher = new SjukraFetcher { LoginInfo = _global.LoginInfo };
            DataTable lines = fetcher.GetTreatmentLines(_journalIds).Tables["Journal"];
            foreach (DataRow line in lines.Rows)
            {
                // The tooth is padded to two digits, so tooth 5 shows as "05". A null tooth gives
                // an empty text.
                string tooth = line["Tann"] == DBNull.Value ? "" : Convert.ToInt32(line["Tann"]).ToString("D2");
                // A surface text needs both the surface and the tooth, because the surface string
                // depends on the tooth; if either is null the text is empty.
                string surface = line["Surface"] == DBNull.Value || line["Tann"] == DBNull.Value ? ""
                    : ToothSurfaceAdapter.GetSurfaceString(Convert.ToInt32(line["Surface"]), Convert.ToInt32(line["Tann"]));
                // The object initializer runs before Add, so Count + 1 numbers the rows 1, 2, 3 in
                // the order the fetcher returns them.
                _application.GridRows.Add(new SjukraGridRow
                {
                    UniqueNumber = _application.GridRows.Count + 1,
                    ActionNumber = Convert.ToString(line["InternalCode"]),
                    FeeItemNumber = Convert.ToString(line["TakstID"]),
                    FeeItemName = Convert.ToString(line["Tekst"]),
                    UnitCount = 1,
                    Area = tooth,
                    Level = surface
                });
                // The grid mirrors the entity's rows: date, text, tooth, surface and fee item, the
                // same columns LoadApplication fills from stored rows.
                dgvLines.Rows.Add(line["Dato"] == DBNull.Value ? "" : Convert.ToDateTime(line["Dato"]).ToShortDateString(), line["Tekst"], tooth, surface, line["TakstID"]);
            }
        }

        /// <summary>The stored application: its row, grid rows, files and replies (SjukraFetcher.GetApplicationById).</summary>
        private void LoadApplication()
        {
            var fetcher = new SjukraFetcher { LoginInfo = _global.LoginInfo };
            DataSet ds = fetcher.GetApplicationById(_applicationId);
            // Row 0 is read without a check, so an id with no stored row throws here, and OnLoad's
            // handler reports the error.
            DataRow row = ds.Tables["IsClaimApplication"].Rows[0];
            Fill(_application, row);
            // Fill matches columns by exact property name, so the Journal_ID column has to be
            // mapped by hand. Null becomes -1, the same "no record line" value the constructor
            // uses.
            _application.JournalID = row["Journal_ID"] == DBNull.Value ? -1 : Convert.ToInt32(row["Journal_ID"]);
            foreach (DataRow gridRow in ds.Tables["IsClaimGridRow"].Rows)
            {
                var r = Fill(new SjukraGridRow(), gridRow);
                _application.GridRows.Add(r);
                // Stored grid rows carry no date, so the date column stays blank for a loaded
                // application.
                dgvLines.Rows.Add("", r.FeeItemName, r.Area, r.Level, r.FeeItemNumber);
            }
            foreach (DataRow fileRow in ds.Tables["IsClaimFile"].Rows)
                _application.SjukraFiles.Add(Fill(new SjukraFile(), fileRow));
            foreach (DataRow reply in ds.Tables["IsClaimReply"].Rows)
                _application.SjukraReplies.Add(new SjukraReply
                {
                    Fee = Convert.ToString(reply["ReplyFee"]),
                    Status = reply["ReplyStatus"] == DBNull.Value ? 0 : Convert.ToInt32(reply["ReplyStatus"]),
                    Motivation = Convert.ToString(reply["ReplyMotivation"]),
                    DateFrom = reply["ReplyDateFrom"] == DBNull.Value ? DateTime.MinValue : Convert.ToDateTime(reply["ReplyDateFrom"]),
                    DateTo = reply["ReplyDateTo"] == DBNull.Value ? DateTime.MinValue : Convert.ToDateTime(reply["ReplyDateTo"])
                });
        }

        /// <summary>Each property from the row's column of its name.</summary>
        private static T Fill<T>(T item, DataRow row)
        {
            foreach (PropertyInfo p in typeof(T).GetProperties())
            {
                // A property is skipped when it is read-only, has no column of its exact name, or
                // holds DBNull, so it keeps the value it had.
                if (!p.CanWrite || !row.Table.Columns.Contains(p.Name) || row[p.Name] == DBNull.Value)
                    continue;
                object value = row[p.Name];
                // A value already of the property's type is set as it is; anything else goes
                // through Convert.ChangeType, so a decimal column can fill an int property.
                p.SetValue(item, p.PropertyType.IsInstanceOfType(value) ? value : Convert.ChangeType(value, p.PropertyType));
            }
            return item;
        }

        private void ShowApplication()
        {
            SjukraApplication a = _application;
            // An application number of 0 or less means none has been assigned yet, so the box
            // stays empty.
            txtApplicationNumber.Text = a.ApplicationNo > 0 ? a.ApplicationNo.ToString() : "";
            dtpApplicationDate.Value = Date(a.ApplicationDate);
            chkConfirmed.Checked = a.Confirmed;
            txtMedicalHistory.Text = a.MedicalHistory;
            txtComments.Text = a.Comments;
            chkAnalysisGumPalateIsCleft.Checked = a.AnalysisGumPalateIsCleft;
            chkAnalysisSyndrome.Checked = a.AnalysisSyndrome;
            chkAnalysisCongenitalLackOfTeeth.Checked = a.AnalysisCongenitalLackOfTeeth;
            chkAnalysisOtherSeriousCase.Checked = a.AnalysisOtherSeriousCase;
            chkAnalysisSeriousAccident.Checked = a.AnalysisSeriousAccident;
            // The treatment location and duration are selected only for a stored application. A
            // new one starts with nothing chosen, which MissingInformation reports, because
            // ReadApplication stores "nothing chosen" as 0, a valid index.
            cboTreatmentLocation.SelectedIndex = _applicationId > 0 && a.TreatmentLocation < cboTreatmentLocation.Items.Count ? a.TreatmentLocation : -1;
            dtpTreatmentStartDate.Value = Date(a.TreatmentStartDate);
            cboTreatmentDuration.SelectedIndex = _applicationId > 0 && a.TreatmentDuration < cboTreatmentDuration.Items.Count ? a.TreatmentDuration : -1;
            txtTreatmentPredictedCost.Text = a.TreatmentPredictedCost > 0 ? a.TreatmentPredictedCost.ToString() : "";
            // The accident location is stored from 1 and listed from 0, so stored 3 selects index
            // 2. A stored 0 gives -1, which leaves nothing selected.
            cboAccidentLocation.SelectedIndex = a.AccidentLocation - 1 < cboAccidentLocation.Items.Count ? a.AccidentLocation - 1 : -1;
            dtpAccidentDate.Value = Date(a.AccidentDate);
            dtpAccidentDentistDate.Value = Date(a.AccidentDentistDate);
            txtAccidentNotes.Text = a.AccidentNotes;
            txtAccidentDamage.Text = a.AccidentDamage;
            txtAccidentTreatment.Text = a.AccidentTreatment;
            txtAccidentPlannedTreatment.Text = a.AccidentPlannedTreatment;
            txtAccidentCondition.Text = a.AccidentCondition;
            txtAccidentOtherWork.Text = a.AccidentOtherWork;
            txtAccidentPreviousDentist.Text = a.AccidentPreviousDentist;
            dgvDocuments.Rows.Clear();
            foreach (SjukraFile file in a.SjukraFiles)
                dgvDocuments.Rows.Add(file.FileName, file.Type >= 1 && file.Type <= cboDocumentType.Items.Count ? cboDocumentType.Items[file.Type - 1] : "");
            ShowStatus();
        }

        private static DateTime Date(DateTime value)
        {
            // DateTimePicker refuses values before its MinDate, so an unset date
            // (DateTime.MinValue) is shown as today.
            return value == DateTime.MinValue ? DateTime.Today : value;
        }

        /// <summary>The application's status (0 saved, 1 sent, 2 answered) and Sjukra's reply lines; a sent one is no longer edited.</summary>
        private void ShowStatus()
        {
            // The resource key is built from the status number, for example
            // frmSjukraApplication_Status1.
            txtApplicationStatus.Text = Res.ResourceManager.GetString("frmSjukraApplication_Status" + _application.Status, Res.Culture);
            txtApplicationNumber.Text = _application.ApplicationNo > 0 ? _application.ApplicationNo.ToString() : "";
            // Save, OK and Add work only while the status is 0; checking for an answer works only
            // after sending.
            btnSave.Enabled = _application.Status == 0;
            btnOK.Enabled = _application.Status == 0;
            btnAdd.Enabled = _application.Status == 0;
            btnCheckForAnswer.Enabled = _application.Status > 0;
            // The answer grid is rebuilt from _application.SjukraReplies on each call, so
            // replacing that list and calling ShowStatus is enough to refresh it.
            dgvAnswer.Rows.Clear();
            foreach (SjukraReply reply in _application.SjukraReplies)
                dgvAnswer.Rows.Add(reply.Fee, ReplyStatusText(reply.Status), reply.Motivation,
                    reply.DateFrom == DateTime.MinValue ? "" : reply.DateFrom.ToShortDateString(),
                    reply.DateTo == DateTime.MinValue ? "" : reply.DateTo.ToShortDateString());
        }

        private static string ReplyStatusText(int status)
        {
            // 1 means accepted and 2 rejected; any other value, 0 included, shows as not answered.
            return status == 1 ? Res.frmSjukraApplication_ReplyStatusAccepted
                : status == 2 ? Res.frmSjukraApplication_ReplyStatusRejected : Res.frmSjukraApplication_ReplyStatusNotAnswered;
        }

        /// <summary>Marks the window changed on any entry (asked on close).</summary>
        private void Watch(Control parent)
        {
            // The recursion reaches controls nested in tab pages, group boxes and layout panels. A
            // DateTimePicker reports a new value through TextChanged.
            foreach (Control c in parent.Controls)
            {
                if (c is TextBox || c is DateTimePicker) c.TextChanged += (s, e) => _changed = true;
                else if (c is CheckBox) ((CheckBox)c).CheckedChanged += (s, e) => _changed = true;
                else if (c is ComboBox) ((ComboBox)c).SelectedIndexChanged += (s, e) => _changed = true;
                Watch(c);
            }
        }

        private void ReadApplication()
        {
            SjukraApplication a = _application;
            // .Date drops the time part, so every stored date is midnight.
            a.ApplicationDate = dtpApplicationDate.Value.Date;
            a.Confirmed = chkConfirmed.Checked;
            // Trimming makes a text of spaces only equal "", which MissingInformation then reports
            // as missing.
            a.MedicalHistory = txtMedicalHistory.Text.Trim();
            a.Comments = txtComments.Text.Trim();
            a.AnalysisGumPalateIsCleft = chkAnalysisGumPalateIsCleft.Checked;
            a.AnalysisSyndrome = chkAnalysisSyndrome.Checked;
            a.AnalysisCongenitalLackOfTeeth = chkAnalysisCongenitalLackOfTeeth.Checked;
            a.AnalysisOtherSeriousCase = chkAnalysisOtherSeriousCase.Checked;
            a.AnalysisSeriousAccident = chkAnalysisSeriousAccident.Checked;
            // No selection stores 0, which is also the first item's value. MissingInformation
            // therefore checks these two lists through their SelectedIndex, not through the
            // entity.
            a.TreatmentLocation = Math.Max(cboTreatmentLocation.SelectedIndex, 0);
            a.TreatmentStartDate = dtpTreatmentStartDate.Value.Date;
            a.TreatmentDuration = Math.Max(cboTreatmentDuration.SelectedIndex, 0);
            decimal cost;
            // Text that does not parse as a decimal in the current culture becomes 0, which
            // MissingInformation reports as a missing cost for types 1 and 4.
            a.TreatmentPredictedCost = decimal.TryParse(txtTreatmentPredictedCost.Text, out cost) ? cost : 0;
            // Converts the list's index back to the stored value from 1; no selection gives 0,
            // which MissingInformation reports.
            a.AccidentLocation = cboAccidentLocation.SelectedIndex + 1;
            a.AccidentDate = dtpAccidentDate.Value.Date;
            a.AccidentDentistDate = dtpAccidentDentistDate.Value.Date;
            a.AccidentNotes = txtAccidentNotes.Text.Trim();
            a.AccidentDamage = txtAccidentDamage.Text.Trim();
            a.AccidentTreatment = txtAccidentTreatment.Text.Trim();
            a.AccidentPlannedTreatment = txtAccidentPlannedTreatment.Text.Trim();
            a.AccidentCondition = txtAccidentCondition.Text.Trim();
            a.AccidentOtherWork = txtAccidentOtherWork.Text.Trim();
            a.AccidentPreviousDentist = txtAccidentPreviousDentist.Text.Trim();
        }

        /// <summary>The "missing ..." texts of what the application's type sends and is empty (none: it may be sent).</summary>
        private List<string> MissingInformation()
        {
            // Reads the entity, so ReadApplication has to run first, as SendApplication does.
            SjukraApplication a = _application;
            int type = a.ApplicationType;
            var missing = new List<string>();
            if (string.IsNullOrEmpty(a.DentistSSN)) missing.Add(Res.frmSjukraApplication_ProviderMissingSSN);
            if (a.MedicalHistory == "") missing.Add(Res.frmSjukraApplication_MissingMedicalHistory);
            if (a.Comments == "") missing.Add(Res.frmSjukraApplication_MissingComments);
            if (type == 1 || type == 4)
            {
                if (cboTreatmentLocation.SelectedIndex < 0) missing.Add(Res.frmSjukraApplication_MissingTreatmentLocation);
                if (cboTreatmentDuration.SelectedIndex < 0) missing.Add(Res.frmSjukraApplication_MissingTreatmentDuration);
                if (a.TreatmentPredictedCost <= 0) missing.Add(Res.frmSjukraApplication_MissingPredictedCost);
                // A start date of today passes; only an earlier date is reported.
                if (a.TreatmentStartDate < DateTime.Today) missing.Add(Res.frmSjukraApplication_TreatmentStartInThePast);
            }
            // Types 3 and 4 have no checks for the analysis group; its check boxes may all be left
            // clear.
            if (type == 5)
            {
                if (a.AccidentLocation < 1) missing.Add(Res.frmSjukraApplication_MissingAccidentLocation);
                if (a.AccidentNotes == "") missing.Add(Res.frmSjukraApplication_MissingAccidentNotes);
                if (a.AccidentDamage == "") missing.Add(Res.frmSjukraApplication_MissingAccidentDamage);
                if (a.AccidentTreatment == "") missing.Add(Res.frmSjukraApplication_MissingAccidentTreatment);
                if (a.AccidentPlannedTreatment == "") missing.Add(Res.frmSjukraApplication_MissingAccidentPlannedTreatment);
                if (a.AccidentCondition == "") missing.Add(Res.frmSjukraApplication_MissingAccidentCondition);
                if (a.AccidentOtherWork == "") missing.Add(Res.frmSjukraApplication_MissingAccidentOtherWork);
                if (a.AccidentPreviousDentist == "") missing.Add(Res.frmSjukraApplication_MissingAccidentPreviousDentist);
            }
            return missing;
        }

        private string DocumentAuthor()
        {
            // The active user's name is passed as the document author to both the save and the
            // submit.
            return _global.ActiveUser.UserName;
        }

        /// <summary>
        /// Saves the application (SjukraDAC.SaveApplication); a new one first gets its record line (Kode 22302, its type's
        /// text), which it names as its Journal_ID, and then the record line and the chosen lines point at it (RefTBID).
        /// </summary>
        private bool SaveApplication()
        {
            try
            {
                ReadApplication();
                // Read before the save, because SaveApplication sets _applicationId through ref
                // and the new-application steps below depend on the value it had before.
                bool isNew = _applicationId <= 0;
                var modifier = new SjukraModifier { LoginInfo = _global.LoginInfo };
                // The record line is created first so its id can be saved in the application as
                // its JournalID.
                if (isNew)
                    _application.JournalID = modifier.SaveJournalRecord(_global.ActiveUser.UserID, _global.ActiveCustomer.ActorID,
                        _global.ActiveBusiness.BLID, _global.ActiveEmployee.ELID, RecordLineCode, TypeText(), DateTime.Now, 0);
                // A result of 0 or less counts as a failed save: the error is shown and nothing
                // after it runs.
                if (new SjukraDAC(_global.LoginInfo.ConnectionString).SaveApplication(_application, ref _applicationId, DocumentAuthor()) <= 0)
                {
                    UserMessage.ShowError(this, Res.frmSjukraApplication_SaveError);
                    return false;
                }
                if (isNew)
                {
                    // The record lines are linked only on the first save; a later save finds
                    // _applicationId above 0 and skips them.
                    modifier.UppdateJournalRecord(_application.JournalID, _applicationId);
                    foreach (int journalId in _journalIds)
                        modifier.UppdateJournalRecord(journalId, _applicationId);
                }
                _application.GridRowsChange = false;
                _application.SjukraFilesChange = false;
                _changed = false;
                // Shows the number the save assigned and keeps Save enabled while the status stays
                // 0.
                ShowStatus();
                return true;
            }
            catch (Exception ex)
            {
                HandleError(ex);
                return false;
            }
        }

        /// <summary>
        /// Sends the application: the "missing ..." checks first (nothing is sent while one fails), then the Sjukra
        /// client (its address and login from the business's external services), the save and ClaimSubmitter.SubmitApplication.
        /// </summary>
        private void SendApplication()
        {
            // The checks run on the entity, so the controls are read first. Nothing is saved or
            // sent while any "missing ..." text remains.
            ReadApplication();
            List<string> missing = MissingInformation();
            if (missing.Count > 0)
            {
                UserMessage.ShowWarning(this, Res.frmSjukraApplication_CheckMissingInformation + Environment.NewLine + string.Join(Environment.NewLine, missing));
                return;
            }
            try
            {
                // The total size of all attached files is passed to the service; a file without
                // bytes counts as 0.
                int fileSize = _application.SjukraFiles.Sum(f => f.FileItemBytes == null ? 0 : f.FileItemBytes.Length);
                using (var service = new SjukraService(_global.ActiveBusiness.ActorID, 600, fileSize))
                {
                    // The save runs only after the service has been built, so an error while
                    // building it leaves nothing saved. A failed save stops the send.
                    if (!SaveApplication())
                        return;
                    string message = "";
                    int result = new ClaimSubmitter(service, _global.LoginInfo.ConnectionString).SubmitApplication(_application, _applicationId, DocumentAuthor(), ref message);
                    // A result of 1 marks the application sent, which disables editing through
                    // ShowStatus. Any other result leaves it at status 0 and shows the service's
                    // message.
                    if (result == 1)
                        _application.Status = 1;
                    else
                        UserMessage.ShowWarning(this, message);
                }
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
            // Runs after errors too, so the buttons always match the status.
            ShowStatus();
        }

        /// <summary>Asks Sjukra for the answer to the sent application; its lines are stored (status 2) and shown.</summary>
        private void btnCheckForAnswer_Click(object sender, EventArgs e)
        {
            try
            {
                using (var service = new SjukraService(_global.ActiveBusiness.ActorID))
                {
                    // The application is looked up by the Sjukra id stored on it.
                    var answer = service.GetApplicationStatus(_application.ReplySjukraID).saekjastoduumsoknarlinaResult;
                    // Unless the reply's flag is 1 and it holds at least one line, the application
                    // is treated as not answered yet, and nothing is stored or changed.
                    if (answer.tokst != 1 || answer.umsoknarlina == null || answer.umsoknarlina.Count == 0)
                    {
                        UserMessage.ShowInformation(this, Res.frmSjukraApplication_NotAnsweredYet);
                        return;
                    }
                    // The new lines replace the earlier replies as a whole list rather than being
                    // added to it.
                    _application.SjukraReplies = answer.umsoknarlina.Select(l => new SjukraReply
                    {
                        Fee = l.gjaldalidur, Status = l.stada, Motivation = l.rokstudningur, DateFrom = l.dagsfra, DateTo = l.dagstil
                    }).ToList();
                    // The status becomes 2 only when the update returns 1; the fetched lines are
                    // shown either way by ShowStatus.
                    if (new SjukraDAC(_global.LoginInfo.ConnectionString).UpdateApplicationAfterReply(_application, _applicationId) == 1)
                        _application.Status = 2;
                }
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
            ShowStatus();
        }

        /// <summary>Adds a file from disk as a supporting document of the chosen type.</summary>
        private void btnAdd_Click(object sender, EventArgs e)
        {
            using (var dialog = new OpenFileDialog())
            {
                if (dialog.ShowDialog(this) != DialogResult.OK)
                    return;
                byte[] bytes = File.ReadAllBytes(dialog.FileName);
                // A file over MaxFileSize (31,457,280 bytes) is refused before anything is added.
                if (bytes.Length > MaxFileSize)
                {
                    UserMessage.ShowWarning(this, Res.frmSjukraApplication_MaxFileSizeExceeded);
                    return;
                }
                // An empty name box falls back to the file's own name, so a file scan.pdf added
                // with no name is listed as "scan.pdf", with ".pdf" as its file type.
                string name = txtDocumentName.Text.Trim() == "" ? Path.GetFileName(dialog.FileName) : txtDocumentName.Text.Trim();
                _application.SjukraFiles.Add(new SjukraFile
                {
                    Type = cboDocumentType.SelectedIndex + 1,
                    FileName = name,
                    FileItemBytes = bytes,
                    FileItemFileType = Path.GetExtension(dialog.FileName),
                    FileItemFileTitle = name
                });
                // The file is only held in memory until the next save stores it.
                _application.SjukraFilesChange = true;
                _changed = true;
                txtDocumentName.Text = "";
                dgvDocuments.Rows.Add(name, cboDocumentType.SelectedItem);
            }
        }

        protected override void OnFormClosing(FormClosingEventArgs e)
        {
            // Asks only after an edit to an application still at status 0. Because of
            // short-circuiting, the save runs only on Yes, and a failed save keeps the window
            // open; any other answer closes it without saving.
            if (_changed && _application.Status == 0 && UserMessage.ShowQuestion(this, Res.frmSjukraApplication_SaveChanges) == DialogResult.Yes && !SaveApplication())
                e.Cancel = true;
            base.OnFormClosing(e);
        }
    }
}
