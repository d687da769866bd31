using System;
using System.Data;
using System.Windows.Forms;
using OPUS.UI.General;
using OPUS.Main.Properties;
using GeneralResources = OPUS.UI.General.Properties.Resources;

namespace OPUS.Main
{
    /// <summary>
    /// A form for warning about patients with uncertain guardian profiles,
    /// i.e., guardian profiles with no birth dates.
    /// </summary>
    public partial class frmUnverifiedGuardians : frmBase
    {
        /// <summary>
        /// The name of the patient table’s “Customer No.” column.
        /// </summary>
        public const string ColCustomerNo = "CustomerNo";
        /// <summary>
        /// The name of the patient table’s “Last name” column.
        /// </summary>
        public const string ColLastName = "LastName";
        /// <summary>
        /// The name of the patient table’s “First name” column.
        /// </summary>
        public const string ColFirstName = "FirstName";
        /// <summary>
        /// The name of the patient table’s “Birth date” column.
        /// </summary>
        public const string ColBirthDate = "BirthDate";
        /// <summary>
        /// The name of the patient table’s “Guardian reg.nos.” column.
        /// </summary>
        /// <remarks>
        /// It contains a new-line-separated list of the National Population Register numbers of
        /// the patient’s unverified guardians.
        /// </remarks>
        public const string ColGuardians = "Guardians";

        /// <summary>
        /// Create a data table suitable for listing unverified guardian patients.
        /// </summary>
        /// <returns>A new <see cref="DataTable"/> instance ready to be populated with patients
        /// having unverified guardians.</returns>
        /// <remarks>
        /// The table contains all the columns that are common to every patient.
        /// </remarks>
        public static DataTable CreatePatientTable()
        {
            DataTable patientTable = new DataTable("Patient");
            patientTable.Columns.AddRange(new[] {
                new DataColumn(ColCustomerNo, typeof(string)),
                new DataColumn(ColLastName, typeof(string)),
                new DataColumn(ColFirstName, typeof(string)),
                new DataColumn(ColBirthDate, typeof(DateTime)),
                new DataColumn(ColGuardians, typeof(string))
            });
            return patientTable;
        }

        /// <summary>
        /// Create an instance of the <see cref="frmUnverifiedGuardians"/> class.
        /// </summary>
        /// <param name="patients">
        /// A table of patients with unverified guardian profiles.
        /// </param>
        /// <remarks>
        /// The table passed to the constructor should have been previously populated by the
        /// <see cref="CreatePatientTable"/> (or otherwise contain all the columns it has).
        /// The table should contain data only about patients having unverified guardians.
        /// </remarks>
        public frmUnverifiedGuardians(DataTable patients)
        {
            InitializeComponent();
            AddColumns();
            Translate();
            // AutoGenerateColumns is false, so only the columns added above are shown, each bound
            // by name; the table must contain every one of those column names.
            gridPatients.DataSource = patients;

            // This must run after Translate, because the label's height depends on its final text.
            // It runs again on every resize: the label is anchored left and right, so a new width
            // changes its wrapping and height.
            LayoutQuestion();
            Resize += (sender, e) => LayoutQuestion();
        }

        private void LayoutQuestion()
        {
            // Autosize the height of lblQuestion but not the width,
            // as the label should not become wider than its initial width.
            lblQuestion.Height =
                lblQuestion.GetPreferredSize(new System.Drawing.Size(lblQuestion.Width, 0)).Height;
            // Give a bit of extra distance between the question and the list.
            int gridTop = lblQuestion.Bottom + lblQuestion.Font.Height;

            // The height is taken from the current Bottom so the grid's bottom edge stays put
            // while its top moves. For example, a label at 9 with a preferred height of 100 and a
            // font height of 13 gives a top of 122; with a bottom at 412 the height is 290.
            gridPatients.SetBounds(gridPatients.Left, gridTop,
                                   gridPatients.Width, gridPatients.Bottom - gridTop);
        }

        private void AddColumns()
        {
            gridPatients.Columns.AddRange(new DataGridViewColumn[] {
                CreateColumn(ColCustomerNo, GeneralResources.ResText_PatientNo),
                CreateColumn(ColLastName, GeneralResources.ResText_LastName),
                CreateColumn(ColFirstName, GeneralResources.ResText_FirstName),
                CreateColumn(ColBirthDate, GeneralResources.ResText_BirthDate),
                CreateColumn(ColGuardians, Resources.frmUnverifiedGuardians_colGuardians)
            });

            // The "d" format only takes effect because BirthDate is typed DateTime in
            // CreatePatientTable. It shows the short date of the current culture.
            gridPatients.Columns[ColBirthDate].DefaultCellStyle.Format = "d";
            gridPatients.ColumnHeadersDefaultCellStyle.WrapMode = DataGridViewTriState.False;
            DataGridViewColumn guardianColumn = gridPatients.Columns[ColGuardians];
            // The guardian list may hold several newline-separated numbers. Fill and wrapping,
            // together with row autosizing, show each number on its own line.
            guardianColumn.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill;
            guardianColumn.DefaultCellStyle.WrapMode = DataGridViewTriState.True;
        }

        private static DataGridViewTextBoxColumn CreateColumn(string name, string headerText)
        {
            // Name equals DataPropertyName, so the same constant both binds the column and finds
            // it in gridPatients.Columns.
            return new DataGridViewTextBoxColumn
            {
                Name = name,
                DataPropertyName = name,
                HeaderText = headerText,
                AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells,
                SortMode = DataGridViewColumnSortMode.Automatic
            };
        }

        /// <summary>
        /// Update localized parts of the form.
        /// </summary>
        public override void Translate()
        {
            Text = Resources.frmUnverifiedGuardians_Text;
            cmdYes.Text = GeneralResources.ResText_Yes;
            cmdNo.Text = GeneralResources.ResText_No;
            cmdCancel.Text = GeneralResources.ResText_Cancel;
            // The empty string puts a blank line between the question and the button explanations.
            // The button texts must be set first because they are quoted here.
            lblQuestion.Text = string.Join(
                Environment.NewLine,
                Resources.frmUnverifiedGuardians_lblQuestion, string.Empty,
                ButtonInfo(cmdYes.Text, Resources.frmUnverifiedGuardians_YesInfo),
                ButtonInfo(cmdNo.Text, Resources.frmUnverifiedGuardians_NoInfo),
                ButtonInfo(cmdCancel.Text, Resources.frmUnverifiedGuardians_CancelInfo)
                );
        }

        private static string ButtonInfo(string buttonText, string info)
        {
            return buttonText + " – " + info;
        }
    }
}
