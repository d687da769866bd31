/*
 * Prints the day's scheduled appointments as an ActiveReports report, one detail row per booking.
 * The constructor builds the layout, sets the header text, moves columns depending on whether the
 * provider column is shown, and then replaces the designer captions with resource strings. While
 * the report runs, FetchData copies each record's raw values into fields. Detail_Format then turns
 * those fields into the time, the length text and the checkbox state for the same row, so the two
 * handlers share state and depend on that order. Most columns are bound straight to data fields by
 * DataField and need no code.
 */
using System;
using System.Windows.Forms;
using System.Drawing;
using System.Drawing.Printing;
using DataDynamics.ActiveReports;
using System.Globalization;
using OPUS.UI.Scheduler.Properties;

namespace OPUS.UI.Scheduler.Reports
{
    /// <summary>
    /// Denna klass används för att skriva ut information om alla patienter som har bokats in i schemat för aktuell dag.
    /// </summary>
    public class rptPatientToday : DataDynamics.ActiveReports.ActiveReport
    {
        /// <summary>
        /// Status captions loaded by Translate from resources.
        /// </summary>
        private string _statusTextArrived;
        private string _statusTextAbsentee;
        private string _statusCanceled;

        /// <summary>
        /// Per-record values written by FetchData and read by Detail_Format and VisningOfPride for
        /// the row being formatted.
        /// </summary>
        private DateTime _time;
        private string _pride;
        private bool _end;
        private string _duration;
        private DateTime _patientHasArrived;
        private int _status;

        private DataDynamics.ActiveReports.Label arlblCustNo;
        private DataDynamics.ActiveReports.Label arlblSSN;
        private DataDynamics.ActiveReports.Label arlblPride;
        private DataDynamics.ActiveReports.TextBox artxtCustNo;
        private DataDynamics.ActiveReports.TextBox artxtSSN;
        private DataDynamics.ActiveReports.TextBox artxtPride;
        private DataDynamics.ActiveReports.TextBox artxtProvider;
        private DataDynamics.ActiveReports.Label arlblProvider;
        private DataDynamics.ActiveReports.Label arlblCeph;
        private DataDynamics.ActiveReports.Label arlblOpg;
        /// <summary>
        /// The x-ray date controls start hidden on a second line of the row and become visible only
        /// through showXRayInfo.
        /// </summary>
        private DataDynamics.ActiveReports.TextBox artxtXray;
        private DataDynamics.ActiveReports.TextBox artxtOpg;
        private DataDynamics.ActiveReports.TextBox artxtCeph;
        private DataDynamics.ActiveReports.Label arlblXray;
        private DataDynamics.ActiveReports.TextBox artxtPhoneMobile;
        private DataDynamics.ActiveReports.Label arlblPhoneMobile;
        private DataDynamics.ActiveReports.Line line2;

        private int _dentalRecord;

        private DataDynamics.ActiveReports.PageHeader PageHeader;
        private DataDynamics.ActiveReports.Label arlblPhone;
        private DataDynamics.ActiveReports.Label arlblName;
        private DataDynamics.ActiveReports.Label arlblPeriod;
        private DataDynamics.ActiveReports.Label arlblDentalRecord;
        private DataDynamics.ActiveReports.Label arlblHeaderInfo;
        private DataDynamics.ActiveReports.Label arlblTime;
        private DataDynamics.ActiveReports.Label arlblResource;
        private DataDynamics.ActiveReports.Label arlblAppText;
        private DataDynamics.ActiveReports.Label arlblDate;
        private DataDynamics.ActiveReports.Detail Detail;
        private DataDynamics.ActiveReports.TextBox artxtTime;
        private DataDynamics.ActiveReports.TextBox artxtResource;
        private DataDynamics.ActiveReports.TextBox artxtName;
        private DataDynamics.ActiveReports.TextBox artxtPhone;
        private DataDynamics.ActiveReports.TextBox artxtAppText;
        private DataDynamics.ActiveReports.CheckBox archeckDentalRecord;
        private DataDynamics.ActiveReports.TextBox artxtLength;
        private DataDynamics.ActiveReports.PageFooter PageFooter;
        private DataDynamics.ActiveReports.Line Line1;
        private DataDynamics.ActiveReports.Label arlblFooterDesc;
        private DataDynamics.ActiveReports.Label arlblpage;
        private DataDynamics.ActiveReports.TextBox artxtPageNumber;

        #region Designer generated code
        /// <summary>
        /// Konstruktor för klassen
        /// </summary>
        /// <param name="rptHeaderText">Det som ska skrivas ut överst på raporten.</param>
        /// <param name="empColVisible">true = Anställdas initialer skrivs ut</param>
        /// <remarks>Tanken är att detta objekt ska ha ett egenskapsfält som avgör om 
        /// en anställds information ska vara med eller inte, då detta objekt används av samma 
        /// form med olika logik, varesig det finns en inloggad anställd aktiv eller inte.</remarks>
        public rptPatientToday(string rptHeaderText, bool empColVisible)
        {
            // Must run first: every later step reads or changes controls that are created here.
            InitializeComponent();
            // Translate never touches arlblHeaderInfo, so this caller-supplied header text stays.
            arlblHeaderInfo.Text = rptHeaderText;
            _end = false;

            // Offsets are applied to the designer positions, so this call has to come after
            // InitializeComponent.
            showEmployeeColumn(empColVisible);

            Translate();
		}
		
        
        /// <summary>
        /// Visar eller döljer kolumnen för behandlare och flyttar övriga kolumner därefter.
        /// </summary>
        /// <param name="show">true = behandlarkolumnen visas</param>
        public void showEmployeeColumn(bool show)
        {

            // Offsets are in the same units as the controls' Left values. Each call shifts
            // controls from their current positions, so calling the method again after the
            // constructor adds the offsets a second time.
            float pixelAmount = 1.40F;

            if (!show)
            {
                this.arlblProvider.Visible = false;
                this.artxtProvider.Visible = false;

                this.arlblCustNo.Left -= pixelAmount;
                this.artxtCustNo.Left -= pixelAmount;

                this.arlblSSN.Left -= pixelAmount;
                this.artxtSSN.Left -= pixelAmount;

                this.arlblName.Left -= pixelAmount;
                this.artxtName.Left -= pixelAmount;

                this.arlblPhone.Left -= pixelAmount;
                this.artxtPhone.Left -= pixelAmount;

                this.arlblPhoneMobile.Left -= pixelAmount;
                this.artxtPhoneMobile.Left -= pixelAmount;

                this.arlblPride.Left -= pixelAmount;
                this.artxtPride.Left -= pixelAmount;

                this.arlblAppText.Left -= pixelAmount;
                this.artxtAppText.Left -= pixelAmount;

                this.arlblDentalRecord.Left -= pixelAmount;
                this.archeckDentalRecord.Left -= pixelAmount;
            }

            // The SSN column is hidden in both cases, and the customer-number column takes its
            // place.
            this.arlblSSN.Visible = false;
            this.artxtSSN.Visible = false;

            pixelAmount = 1.10F;
            // Example with the provider column shown: the provider width becomes 1.5625 + 1.10 =
            // 2.6625, and the customer number moves from 3.11811 to 4.21811. It ends at about
            // 4.67, just before Name at 4.779774. Hidden: the customer number moves to 3.11811 -
            // 1.40 = 1.71811, and Name moves to 4.779774 - 2.50 = 2.279774.
            if (arlblProvider.Visible)
            {
                this.arlblProvider.Size = new SizeF(this.arlblProvider.Size.Width + pixelAmount, this.arlblProvider.Size.Height);
                this.artxtProvider.Size = new SizeF(this.artxtProvider.Size.Width + pixelAmount, this.artxtProvider.Size.Height);

                this.arlblCustNo.Left += pixelAmount;
                this.artxtCustNo.Left += pixelAmount;
            }
            else
            {
                this.arlblName.Left -= pixelAmount;
                this.artxtName.Left -= pixelAmount; 
                
                this.arlblPhone.Left -= pixelAmount;
                this.artxtPhone.Left -= pixelAmount;

                this.arlblPhoneMobile.Left -= pixelAmount;
                this.artxtPhoneMobile.Left -= pixelAmount;

                this.arlblPride.Left -= pixelAmount;
                this.artxtPride.Left -= pixelAmount;

                this.arlblAppText.Left -= pixelAmount;
                this.artxtAppText.Left -= pixelAmount;

                this.arlblDentalRecord.Left -= pixelAmount;
                this.archeckDentalRecord.Left -= pixelAmount;
            }
        }
        
        private void rptPatientToday_ReportStart(object sender, System.EventArgs eArgs)
        {
            // Overrides the portrait setting from InitializeComponent. The print width of about
            // 11.25 fits only across the long side of the page. The top margin keeps its designer
            // value.
            this.PageSettings.Orientation = DataDynamics.ActiveReports.Document.PageOrientation.Landscape;
            this.PageSettings.Margins.Left = 0.4f;
            this.PageSettings.Margins.Right = 0.0f;
            this.PageSettings.Margins.Bottom = 0.3f;
        }

        private void rptPatientToday_FetchData(object sender, DataDynamics.ActiveReports.ActiveReport.FetchEventArgs eArgs)
        {
            // At the end of data, _end is set so that Detail_Format leaves the controls alone. A
            // missing DataSource returns early without reading any fields.
            if (DataSource == null || eArgs.EOF)
            {
                _end = eArgs.EOF;
                return;
            }

            // Start is parsed from its string form using the current culture.
            _time = DateTime.Parse(this.Fields["Start"].Value.ToString());
            _pride = Fields["Pride"].Value.ToString();
            _duration=Fields["Duration"].Value.ToString();
            // A null arrival time becomes the default DateTime.
            if(Fields["PatientHasArrived"].Value != DBNull.Value)
            {
                _patientHasArrived = (DateTime)this.Fields["PatientHasArrived"].Value;
            }
            else
            {
                _patientHasArrived = new DateTime();
            }
            // Status and DentalRecord must hold integers. A DBNull value gives an empty string,
            // and int.Parse throws a FormatException on it.
            _status = int.Parse(Fields["Status"].Value.ToString());
            _dentalRecord = int.Parse(Fields["DentalRecord"].Value.ToString());
        }
       
        private void Detail_Format(object sender, System.EventArgs eArgs)
        {
            if(_end)
                return;

            // Uses the value that FetchData stored for this row, formatted as a short time in the
            // current culture.
            this.artxtTime.Text		= _time.ToShortTimeString();
            this.artxtLength.Text = VisningOfPride();
            // Any positive count ticks the box. Zero or a negative value clears it, so a value
            // from an earlier row never carries over.
            if (_dentalRecord > 0)
            {
                this.archeckDentalRecord.Checked = true;
            }
            else
            {
                this.archeckDentalRecord.Checked = false;
            }
        }
		
 
        /// <summary>
        /// Creates the header, detail and footer sections and their controls, binds most text boxes
        /// to data columns, and hooks up FetchData, ReportStart and Detail.Format. The page-number
        /// box is set up as a PageCount summary.
        /// </summary>
        public void InitializeComponent()
        {
            System.Resources.ResourceManager resources = new System.Resources.ResourceManager(typeof(rptPatientToday));
            this.Detail = new DataDynamics.ActiveReports.Detail();
            this.artxtSSN = new DataDynamics.ActiveReports.TextBox();
            this.artxtTime = new DataDynamics.ActiveReports.TextBox();
            this.artxtResource = new DataDynamics.ActiveReports.TextBox();
            this.artxtName = new DataDynamics.ActiveReports.TextBox();
            this.artxtPhone = new DataDynamics.ActiveReports.TextBox();
            this.artxtAppText = new DataDynamics.ActiveReports.TextBox();
            this.artxtLength = new DataDynamics.ActiveReports.TextBox();
            this.archeckDentalRecord = new DataDynamics.ActiveReports.CheckBox();
            this.artxtCustNo = new DataDynamics.ActiveReports.TextBox();
            this.artxtPride = new DataDynamics.ActiveReports.TextBox();
            this.artxtProvider = new DataDynamics.ActiveReports.TextBox();
            this.arlblCeph = new DataDynamics.ActiveReports.Label();
            this.artxtCeph = new DataDynamics.ActiveReports.TextBox();
            this.artxtOpg = new DataDynamics.ActiveReports.TextBox();
            this.arlblOpg = new DataDynamics.ActiveReports.Label();
            this.artxtXray = new DataDynamics.ActiveReports.TextBox();
            this.arlblXray = new DataDynamics.ActiveReports.Label();
            this.PageHeader = new DataDynamics.ActiveReports.PageHeader();
            this.arlblSSN = new DataDynamics.ActiveReports.Label();
            this.arlblPride = new DataDynamics.ActiveReports.Label();
            this.arlblCustNo = new DataDynamics.ActiveReports.Label();
            this.arlblPhone = new DataDynamics.ActiveReports.Label();
            this.arlblName = new DataDynamics.ActiveReports.Label();
            this.arlblPeriod = new DataDynamics.ActiveReports.Label();
            this.arlblDentalRecord = new DataDynamics.ActiveReports.Label();
            this.arlblHeaderInfo = new DataDynamics.ActiveReports.Label();
            this.arlblTime = new DataDynamics.ActiveReports.Label();
            this.arlblResource = new DataDynamics.ActiveReports.Label();
            this.arlblAppText = new DataDynamics.ActiveReports.Label();
            this.arlblDate = new DataDynamics.ActiveReports.Label();
            this.arlblProvider = new DataDynamics.ActiveReports.Label();
            this.PageFooter = new DataDynamics.ActiveReports.PageFooter();
            this.Line1 = new DataDynamics.ActiveReports.Line();
            this.arlblFooterDesc = new DataDynamics.ActiveReports.Label();
            this.arlblpage = new DataDynamics.ActiveReports.Label();
            this.artxtPageNumber = new DataDynamics.ActiveReports.TextBox();
            this.arlblPhoneMobile = new DataDynamics.ActiveReports.Label();
            this.artxtPhoneMobile = new DataDynamics.ActiveReports.TextBox();
            this.line2 = new DataDynamics.ActiveReports.Line();
            ((System.ComponentModel.ISupportInitialize)(this.artxtSSN)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.artxtTime)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.artxtResource)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.artxtName)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.artxtPhone)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.artxtAppText)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.artxtLength)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.archeckDentalRecord)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.artxtCustNo)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.artxtPride)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.artxtProvider)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.arlblCeph)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.artxtCeph)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.artxtOpg)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.arlblOpg)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.artxtXray)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.arlblXray)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.arlblSSN)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.arlblPride)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.arlblCustNo)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.arlblPhone)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.arlblName)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.arlblPeriod)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.arlblDentalRecord)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.arlblHeaderInfo)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.arlblTime)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.arlblResource)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.arlblAppText)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.arlblDate)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.arlblProvider)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.arlblFooterDesc)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.arlblpage)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.artxtPageNumber)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.arlblPhoneMobile)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.artxtPhoneMobile)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this)).BeginInit();
            // 
            // Detail
            // 
            this.Detail.CanShrink = true;
            this.Detail.ColumnSpacing = 0F;
            this.Detail.Controls.AddRange(new DataDynamics.ActiveReports.ARControl[] {
            this.artxtSSN,
            this.artxtTime,
            this.artxtResource,
            this.artxtName,
            this.artxtPhone,
            this.artxtAppText,
            this.artxtLength,
            this.archeckDentalRecord,
            this.artxtCustNo,
            this.artxtPride,
            this.artxtProvider,
            this.arlblCeph,
            this.artxtCeph,
            this.artxtOpg,
            this.arlblOpg,
            this.artxtXray,
            this.arlblXray,
            this.artxtPhoneMobile,
            this.line2});
            this.Detail.Height = 0.251F;
            this.Detail.KeepTogether = true;
            this.Detail.Name = "Detail";
            this.Detail.Format += new System.EventHandler(this.Detail_Format);
            // 
            // artxtSSN
            // 
            this.artxtSSN.Border.BottomColor = System.Drawing.Color.Black;
            this.artxtSSN.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.artxtSSN.Border.LeftColor = System.Drawing.Color.Black;
            this.artxtSSN.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.artxtSSN.Border.RightColor = System.Drawing.Color.Black;
            this.artxtSSN.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.artxtSSN.Border.TopColor = System.Drawing.Color.Black;
            this.artxtSSN.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.artxtSSN.DataField = "DisplayedPersonalNo";
            this.artxtSSN.Height = 0.1979167F;
            this.artxtSSN.Left = 3.697917F;
            this.artxtSSN.Name = "artxtSSN";
            this.artxtSSN.Style = "";
            this.artxtSSN.Text = null;
            this.artxtSSN.Top = 0.02291667F;
            this.artxtSSN.Width = 1.104167F;
            // 
            // artxtTime
            // 
            this.artxtTime.Border.BottomColor = System.Drawing.Color.Black;
            this.artxtTime.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.artxtTime.Border.LeftColor = System.Drawing.Color.Black;
            this.artxtTime.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.artxtTime.Border.RightColor = System.Drawing.Color.Black;
            this.artxtTime.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.artxtTime.Border.TopColor = System.Drawing.Color.Black;
            this.artxtTime.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.artxtTime.Height = 0.2F;
            this.artxtTime.Left = 0F;
            this.artxtTime.Name = "artxtTime";
            this.artxtTime.Style = "ddo-char-set: 0; ";
            this.artxtTime.Text = null;
            this.artxtTime.Top = 0.02083333F;
            this.artxtTime.Width = 0.4183071F;
            // 
            // artxtResource
            // 
            this.artxtResource.Border.BottomColor = System.Drawing.Color.Black;
            this.artxtResource.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.artxtResource.Border.LeftColor = System.Drawing.Color.Black;
            this.artxtResource.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.artxtResource.Border.RightColor = System.Drawing.Color.Black;
            this.artxtResource.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.artxtResource.Border.TopColor = System.Drawing.Color.Black;
            this.artxtResource.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.artxtResource.CanGrow = false;
            this.artxtResource.DataField = "ResourceName";
            this.artxtResource.Height = 0.2F;
            this.artxtResource.Left = 0.887221F;
            this.artxtResource.Name = "artxtResource";
            this.artxtResource.Style = "ddo-char-set: 0; ";
            this.artxtResource.Text = null;
            this.artxtResource.Top = 0.02083333F;
            this.artxtResource.Width = 0.6435368F;
            // 
            // artxtName
            // 
            this.artxtName.Border.BottomColor = System.Drawing.Color.Black;
            this.artxtName.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.artxtName.Border.LeftColor = System.Drawing.Color.Black;
            this.artxtName.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.artxtName.Border.RightColor = System.Drawing.Color.Black;
            this.artxtName.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.artxtName.Border.TopColor = System.Drawing.Color.Black;
            this.artxtName.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.artxtName.DataField = "CustomerDisplayedName";
            this.artxtName.Height = 0.2F;
            this.artxtName.Left = 4.779774F;
            this.artxtName.Name = "artxtName";
            this.artxtName.Style = "ddo-char-set: 0; ";
            this.artxtName.Text = null;
            this.artxtName.Top = 0.02083333F;
            this.artxtName.Width = 1.605151F;
            // 
            // artxtPhone
            // 
            this.artxtPhone.Border.BottomColor = System.Drawing.Color.Black;
            this.artxtPhone.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.artxtPhone.Border.LeftColor = System.Drawing.Color.Black;
            this.artxtPhone.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.artxtPhone.Border.RightColor = System.Drawing.Color.Black;
            this.artxtPhone.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.artxtPhone.Border.TopColor = System.Drawing.Color.Black;
            this.artxtPhone.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.artxtPhone.CanGrow = false;
            this.artxtPhone.DataField = "work";
            this.artxtPhone.Height = 0.1968504F;
            this.artxtPhone.Left = 6.439715F;
            this.artxtPhone.Name = "artxtPhone";
            this.artxtPhone.Style = "ddo-char-set: 0; ";
            this.artxtPhone.Text = null;
            this.artxtPhone.Top = 0.02398293F;
            this.artxtPhone.Width = 0.9001806F;
            // 
            // artxtAppText
            // 
            this.artxtAppText.Border.BottomColor = System.Drawing.Color.Black;
            this.artxtAppText.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.artxtAppText.Border.LeftColor = System.Drawing.Color.Black;
            this.artxtAppText.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.artxtAppText.Border.RightColor = System.Drawing.Color.Black;
            this.artxtAppText.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.artxtAppText.Border.TopColor = System.Drawing.Color.Black;
            this.artxtAppText.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.artxtAppText.DataField = "Description";
            this.artxtAppText.Height = 0.2F;
            this.artxtAppText.Left = 9.188F;
            this.artxtAppText.Name = "artxtAppText";
            this.artxtAppText.Style = "ddo-char-set: 0; ";
            this.artxtAppText.Text = null;
            this.artxtAppText.Top = 0.024F;
            this.artxtAppText.Width = 1.730151F;
            // 
            // artxtLength
            // 
            this.artxtLength.Border.BottomColor = System.Drawing.Color.Black;
            this.artxtLength.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.artxtLength.Border.LeftColor = System.Drawing.Color.Black;
            this.artxtLength.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.artxtLength.Border.RightColor = System.Drawing.Color.Black;
            this.artxtLength.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.artxtLength.Border.TopColor = System.Drawing.Color.Black;
            this.artxtLength.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.artxtLength.CanGrow = false;
            this.artxtLength.Height = 0.2F;
            this.artxtLength.Left = 0.4675197F;
            this.artxtLength.Name = "artxtLength";
            this.artxtLength.Style = "ddo-char-set: 0; ";
            this.artxtLength.Text = null;
            this.artxtLength.Top = 0.02083333F;
            this.artxtLength.Width = 0.3865651F;
            // 
            // archeckDentalRecord
            // 
            this.archeckDentalRecord.Border.BottomColor = System.Drawing.Color.Black;
            this.archeckDentalRecord.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.archeckDentalRecord.Border.LeftColor = System.Drawing.Color.Black;
            this.archeckDentalRecord.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.archeckDentalRecord.Border.RightColor = System.Drawing.Color.Black;
            this.archeckDentalRecord.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.archeckDentalRecord.Border.TopColor = System.Drawing.Color.Black;
            this.archeckDentalRecord.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.archeckDentalRecord.Height = 0.2F;
            this.archeckDentalRecord.Left = 10.94415F;
            this.archeckDentalRecord.Name = "archeckDentalRecord";
            this.archeckDentalRecord.Style = "ddo-char-set: 0; ";
            this.archeckDentalRecord.Text = "";
            this.archeckDentalRecord.Top = 0.01041667F;
            this.archeckDentalRecord.Width = 0.1476378F;
            // 
            // artxtCustNo
            // 
            this.artxtCustNo.Border.BottomColor = System.Drawing.Color.Black;
            this.artxtCustNo.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.artxtCustNo.Border.LeftColor = System.Drawing.Color.Black;
            this.artxtCustNo.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.artxtCustNo.Border.RightColor = System.Drawing.Color.Black;
            this.artxtCustNo.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.artxtCustNo.Border.TopColor = System.Drawing.Color.Black;
            this.artxtCustNo.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.artxtCustNo.DataField = "CustomerNo";
            this.artxtCustNo.Height = 0.1979167F;
            this.artxtCustNo.Left = 3.11811F;
            this.artxtCustNo.Name = "artxtCustNo";
            this.artxtCustNo.Style = "";
            this.artxtCustNo.Text = null;
            this.artxtCustNo.Top = 0.02291667F;
            this.artxtCustNo.Width = 0.4479167F;
            // 
            // artxtPride
            // 
            this.artxtPride.Border.BottomColor = System.Drawing.Color.Black;
            this.artxtPride.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.artxtPride.Border.LeftColor = System.Drawing.Color.Black;
            this.artxtPride.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.artxtPride.Border.RightColor = System.Drawing.Color.Black;
            this.artxtPride.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.artxtPride.Border.TopColor = System.Drawing.Color.Black;
            this.artxtPride.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.artxtPride.DataField = "Pride";
            this.artxtPride.Height = 0.1979167F;
            this.artxtPride.Left = 8.313F;
            this.artxtPride.Name = "artxtPride";
            this.artxtPride.Style = "";
            this.artxtPride.Text = null;
            this.artxtPride.Top = 0.024F;
            this.artxtPride.Width = 0.9270833F;
            // 
            // artxtProvider
            // 
            this.artxtProvider.Border.BottomColor = System.Drawing.Color.Black;
            this.artxtProvider.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.artxtProvider.Border.LeftColor = System.Drawing.Color.Black;
            this.artxtProvider.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.artxtProvider.Border.RightColor = System.Drawing.Color.Black;
            this.artxtProvider.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.artxtProvider.Border.TopColor = System.Drawing.Color.Black;
            this.artxtProvider.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.artxtProvider.DataField = "EmployeeDisplayedName";
            this.artxtProvider.Height = 0.1979167F;
            this.artxtProvider.Left = 1.541667F;
            this.artxtProvider.Name = "artxtProvider";
            this.artxtProvider.Style = "";
            this.artxtProvider.Text = null;
            this.artxtProvider.Top = 0.02083333F;
            this.artxtProvider.Width = 1.5625F;
            // 
            // arlblCeph
            // 
            this.arlblCeph.Border.BottomColor = System.Drawing.Color.Black;
            this.arlblCeph.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arlblCeph.Border.LeftColor = System.Drawing.Color.Black;
            this.arlblCeph.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arlblCeph.Border.RightColor = System.Drawing.Color.Black;
            this.arlblCeph.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arlblCeph.Border.TopColor = System.Drawing.Color.Black;
            this.arlblCeph.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arlblCeph.Height = 0.1979167F;
            this.arlblCeph.HyperLink = null;
            this.arlblCeph.Left = 9.958333F;
            this.arlblCeph.Name = "arlblCeph";
            this.arlblCeph.Style = "font-weight: bold; ";
            this.arlblCeph.Text = "Ceph:";
            this.arlblCeph.Top = 0.2083333F;
            this.arlblCeph.Visible = false;
            this.arlblCeph.Width = 0.4270833F;
            // 
            // artxtCeph
            // 
            this.artxtCeph.Border.BottomColor = System.Drawing.Color.Black;
            this.artxtCeph.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.artxtCeph.Border.LeftColor = System.Drawing.Color.Black;
            this.artxtCeph.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.artxtCeph.Border.RightColor = System.Drawing.Color.Black;
            this.artxtCeph.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.artxtCeph.Border.TopColor = System.Drawing.Color.Black;
            this.artxtCeph.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.artxtCeph.Height = 0.1979167F;
            this.artxtCeph.Left = 10.39583F;
            this.artxtCeph.Name = "artxtCeph";
            this.artxtCeph.Style = "";
            this.artxtCeph.Text = "2005-02-23";
            this.artxtCeph.Top = 0.2083333F;
            this.artxtCeph.Visible = false;
            this.artxtCeph.Width = 0.75F;
            // 
            // artxtOpg
            // 
            this.artxtOpg.Border.BottomColor = System.Drawing.Color.Black;
            this.artxtOpg.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.artxtOpg.Border.LeftColor = System.Drawing.Color.Black;
            this.artxtOpg.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.artxtOpg.Border.RightColor = System.Drawing.Color.Black;
            this.artxtOpg.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.artxtOpg.Border.TopColor = System.Drawing.Color.Black;
            this.artxtOpg.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.artxtOpg.Height = 0.1979167F;
            this.artxtOpg.Left = 9.0625F;
            this.artxtOpg.Name = "artxtOpg";
            this.artxtOpg.Style = "";
            this.artxtOpg.Text = "2005-01-01";
            this.artxtOpg.Top = 0.2083333F;
            this.artxtOpg.Visible = false;
            this.artxtOpg.Width = 0.7519685F;
            // 
            // arlblOpg
            // 
            this.arlblOpg.Border.BottomColor = System.Drawing.Color.Black;
            this.arlblOpg.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arlblOpg.Border.LeftColor = System.Drawing.Color.Black;
            this.arlblOpg.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arlblOpg.Border.RightColor = System.Drawing.Color.Black;
            this.arlblOpg.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arlblOpg.Border.TopColor = System.Drawing.Color.Black;
            this.arlblOpg.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arlblOpg.Height = 0.1979167F;
            this.arlblOpg.HyperLink = null;
            this.arlblOpg.Left = 8.6875F;
            this.arlblOpg.Name = "arlblOpg";
            this.arlblOpg.Style = "font-weight: bold; ";
            this.arlblOpg.Text = "OPG:";
            this.arlblOpg.Top = 0.2083333F;
            this.arlblOpg.Visible = false;
            this.arlblOpg.Width = 0.3854167F;
            // 
            // artxtXray
            // 
            this.artxtXray.Border.BottomColor = System.Drawing.Color.Black;
            this.artxtXray.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.artxtXray.Border.LeftColor = System.Drawing.Color.Black;
            this.artxtXray.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.artxtXray.Border.RightColor = System.Drawing.Color.Black;
            this.artxtXray.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.artxtXray.Border.TopColor = System.Drawing.Color.Black;
            this.artxtXray.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.artxtXray.Height = 0.1979167F;
            this.artxtXray.Left = 7.822917F;
            this.artxtXray.Name = "artxtXray";
            this.artxtXray.Style = "";
            this.artxtXray.Text = "2007-01-01";
            this.artxtXray.Top = 0.2083333F;
            this.artxtXray.Visible = false;
            this.artxtXray.Width = 0.7519685F;
            // 
            // arlblXray
            // 
            this.arlblXray.Border.BottomColor = System.Drawing.Color.Black;
            this.arlblXray.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arlblXray.Border.LeftColor = System.Drawing.Color.Black;
            this.arlblXray.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arlblXray.Border.RightColor = System.Drawing.Color.Black;
            this.arlblXray.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arlblXray.Border.TopColor = System.Drawing.Color.Black;
            this.arlblXray.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arlblXray.Height = 0.1979167F;
            this.arlblXray.HyperLink = null;
            this.arlblXray.Left = 7.395833F;
            this.arlblXray.Name = "arlblXray";
            this.arlblXray.Style = "font-weight: bold; ";
            this.arlblXray.Text = "XRay:";
            this.arlblXray.Top = 0.2083333F;
            this.arlblXray.Visible = false;
            this.arlblXray.Width = 0.4479167F;
            // 
            // PageHeader
            // 
            this.PageHeader.Controls.AddRange(new DataDynamics.ActiveReports.ARControl[] {
            this.arlblSSN,
            this.arlblPride,
            this.arlblCustNo,
            this.arlblPhone,
            this.arlblName,
            this.arlblPeriod,
            this.arlblDentalRecord,
            this.arlblHeaderInfo,
            this.arlblTime,
            this.arlblResource,
            this.arlblAppText,
            this.arlblDate,
            this.arlblProvider,
            this.arlblPhoneMobile});
            this.PageHeader.Height = 0.90625F;
            this.PageHeader.Name = "PageHeader";
            // 
            // arlblSSN
            // 
            this.arlblSSN.Border.BottomColor = System.Drawing.Color.Black;
            this.arlblSSN.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arlblSSN.Border.LeftColor = System.Drawing.Color.Black;
            this.arlblSSN.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arlblSSN.Border.RightColor = System.Drawing.Color.Black;
            this.arlblSSN.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arlblSSN.Border.TopColor = System.Drawing.Color.Black;
            this.arlblSSN.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arlblSSN.Height = 0.2F;
            this.arlblSSN.HyperLink = null;
            this.arlblSSN.Left = 3.697917F;
            this.arlblSSN.Name = "arlblSSN";
            this.arlblSSN.Style = "ddo-char-set: 0; font-weight: bold; font-size: 9.75pt; ";
            this.arlblSSN.Text = "SSN";
            this.arlblSSN.Top = 0.6785597F;
            this.arlblSSN.Width = 0.8973096F;
            // 
            // arlblPride
            // 
            this.arlblPride.Border.BottomColor = System.Drawing.Color.Black;
            this.arlblPride.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arlblPride.Border.LeftColor = System.Drawing.Color.Black;
            this.arlblPride.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arlblPride.Border.RightColor = System.Drawing.Color.Black;
            this.arlblPride.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arlblPride.Border.TopColor = System.Drawing.Color.Black;
            this.arlblPride.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arlblPride.Height = 0.2F;
            this.arlblPride.HyperLink = null;
            this.arlblPride.Left = 8.365F;
            this.arlblPride.Name = "arlblPride";
            this.arlblPride.Style = "ddo-char-set: 0; font-weight: bold; font-size: 9.75pt; ";
            this.arlblPride.Text = "Pride";
            this.arlblPride.Top = 0.679F;
            this.arlblPride.Width = 0.9407811F;
            // 
            // arlblCustNo
            // 
            this.arlblCustNo.Border.BottomColor = System.Drawing.Color.Black;
            this.arlblCustNo.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arlblCustNo.Border.LeftColor = System.Drawing.Color.Black;
            this.arlblCustNo.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arlblCustNo.Border.RightColor = System.Drawing.Color.Black;
            this.arlblCustNo.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arlblCustNo.Border.TopColor = System.Drawing.Color.Black;
            this.arlblCustNo.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arlblCustNo.Height = 0.2F;
            this.arlblCustNo.HyperLink = null;
            this.arlblCustNo.Left = 3.118274F;
            this.arlblCustNo.Name = "arlblCustNo";
            this.arlblCustNo.Style = "ddo-char-set: 0; font-weight: bold; font-size: 9.75pt; ";
            this.arlblCustNo.Text = "Cust. no";
            this.arlblCustNo.Top = 0.6785597F;
            this.arlblCustNo.Width = 0.574393F;
            // 
            // arlblPhone
            // 
            this.arlblPhone.Border.BottomColor = System.Drawing.Color.Black;
            this.arlblPhone.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arlblPhone.Border.LeftColor = System.Drawing.Color.Black;
            this.arlblPhone.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arlblPhone.Border.RightColor = System.Drawing.Color.Black;
            this.arlblPhone.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arlblPhone.Border.TopColor = System.Drawing.Color.Black;
            this.arlblPhone.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arlblPhone.Height = 0.2F;
            this.arlblPhone.HyperLink = null;
            this.arlblPhone.Left = 6.440781F;
            this.arlblPhone.Name = "arlblPhone";
            this.arlblPhone.Style = "ddo-char-set: 0; font-weight: bold; font-size: 9.75pt; ";
            this.arlblPhone.Text = "Phone";
            this.arlblPhone.Top = 0.6785597F;
            this.arlblPhone.Width = 0.6803644F;
            // 
            // arlblName
            // 
            this.arlblName.Border.BottomColor = System.Drawing.Color.Black;
            this.arlblName.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arlblName.Border.LeftColor = System.Drawing.Color.Black;
            this.arlblName.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arlblName.Border.RightColor = System.Drawing.Color.Black;
            this.arlblName.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arlblName.Border.TopColor = System.Drawing.Color.Black;
            this.arlblName.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arlblName.Height = 0.2F;
            this.arlblName.HyperLink = null;
            this.arlblName.Left = 4.779774F;
            this.arlblName.Name = "arlblName";
            this.arlblName.Style = "ddo-char-set: 0; font-weight: bold; font-size: 9.75pt; ";
            this.arlblName.Text = "Name";
            this.arlblName.Top = 0.6785597F;
            this.arlblName.Width = 1.377953F;
            // 
            // arlblPeriod
            // 
            this.arlblPeriod.Border.BottomColor = System.Drawing.Color.Black;
            this.arlblPeriod.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arlblPeriod.Border.LeftColor = System.Drawing.Color.Black;
            this.arlblPeriod.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arlblPeriod.Border.RightColor = System.Drawing.Color.Black;
            this.arlblPeriod.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arlblPeriod.Border.TopColor = System.Drawing.Color.Black;
            this.arlblPeriod.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arlblPeriod.Height = 0.2F;
            this.arlblPeriod.HyperLink = null;
            this.arlblPeriod.Left = 0.4675197F;
            this.arlblPeriod.Name = "arlblPeriod";
            this.arlblPeriod.Style = "ddo-char-set: 0; font-weight: bold; font-size: 9.75pt; ";
            this.arlblPeriod.Text = "min";
            this.arlblPeriod.Top = 0.668143F;
            this.arlblPeriod.Width = 0.3856627F;
            // 
            // arlblDentalRecord
            // 
            this.arlblDentalRecord.Border.BottomColor = System.Drawing.Color.Black;
            this.arlblDentalRecord.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arlblDentalRecord.Border.LeftColor = System.Drawing.Color.Black;
            this.arlblDentalRecord.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arlblDentalRecord.Border.RightColor = System.Drawing.Color.Black;
            this.arlblDentalRecord.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arlblDentalRecord.Border.TopColor = System.Drawing.Color.Black;
            this.arlblDentalRecord.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arlblDentalRecord.Height = 0.2F;
            this.arlblDentalRecord.HyperLink = null;
            this.arlblDentalRecord.Left = 10.89919F;
            this.arlblDentalRecord.Name = "arlblDentalRecord";
            this.arlblDentalRecord.Style = "ddo-char-set: 0; text-align: center; font-weight: bold; font-size: 9.75pt; ";
            this.arlblDentalRecord.Text = "DR";
            this.arlblDentalRecord.Top = 0.6785597F;
            this.arlblDentalRecord.Width = 0.2399116F;
            // 
            // arlblHeaderInfo
            // 
            this.arlblHeaderInfo.Border.BottomColor = System.Drawing.Color.Black;
            this.arlblHeaderInfo.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arlblHeaderInfo.Border.LeftColor = System.Drawing.Color.Black;
            this.arlblHeaderInfo.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arlblHeaderInfo.Border.RightColor = System.Drawing.Color.Black;
            this.arlblHeaderInfo.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arlblHeaderInfo.Border.TopColor = System.Drawing.Color.Black;
            this.arlblHeaderInfo.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arlblHeaderInfo.Height = 0.25F;
            this.arlblHeaderInfo.HyperLink = null;
            this.arlblHeaderInfo.Left = 0F;
            this.arlblHeaderInfo.Name = "arlblHeaderInfo";
            this.arlblHeaderInfo.Style = "ddo-char-set: 0; font-weight: bold; font-size: 12pt; ";
            this.arlblHeaderInfo.Text = "Today\'s patients -";
            this.arlblHeaderInfo.Top = 0.09375F;
            this.arlblHeaderInfo.Width = 6F;
            // 
            // arlblTime
            // 
            this.arlblTime.Border.BottomColor = System.Drawing.Color.Black;
            this.arlblTime.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arlblTime.Border.LeftColor = System.Drawing.Color.Black;
            this.arlblTime.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arlblTime.Border.RightColor = System.Drawing.Color.Black;
            this.arlblTime.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arlblTime.Border.TopColor = System.Drawing.Color.Black;
            this.arlblTime.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arlblTime.Height = 0.2F;
            this.arlblTime.HyperLink = null;
            this.arlblTime.Left = 0F;
            this.arlblTime.Name = "arlblTime";
            this.arlblTime.Style = "ddo-char-set: 0; font-weight: bold; font-size: 9.75pt; ";
            this.arlblTime.Text = "Time";
            this.arlblTime.Top = 0.668143F;
            this.arlblTime.Width = 0.4183071F;
            // 
            // arlblResource
            // 
            this.arlblResource.Border.BottomColor = System.Drawing.Color.Black;
            this.arlblResource.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arlblResource.Border.LeftColor = System.Drawing.Color.Black;
            this.arlblResource.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arlblResource.Border.RightColor = System.Drawing.Color.Black;
            this.arlblResource.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arlblResource.Border.TopColor = System.Drawing.Color.Black;
            this.arlblResource.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arlblResource.Height = 0.2F;
            this.arlblResource.HyperLink = null;
            this.arlblResource.Left = 0.878691F;
            this.arlblResource.Name = "arlblResource";
            this.arlblResource.Style = "ddo-char-set: 0; font-weight: bold; font-size: 9.75pt; ";
            this.arlblResource.Text = "Resource";
            this.arlblResource.Top = 0.668143F;
            this.arlblResource.Width = 0.699393F;
            // 
            // arlblAppText
            // 
            this.arlblAppText.Border.BottomColor = System.Drawing.Color.Black;
            this.arlblAppText.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arlblAppText.Border.LeftColor = System.Drawing.Color.Black;
            this.arlblAppText.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arlblAppText.Border.RightColor = System.Drawing.Color.Black;
            this.arlblAppText.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arlblAppText.Border.TopColor = System.Drawing.Color.Black;
            this.arlblAppText.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arlblAppText.Height = 0.2F;
            this.arlblAppText.HyperLink = null;
            this.arlblAppText.Left = 9.265F;
            this.arlblAppText.Name = "arlblAppText";
            this.arlblAppText.Style = "ddo-char-set: 0; font-weight: bold; font-size: 9.75pt; ";
            this.arlblAppText.Text = "Appmt. text";
            this.arlblAppText.Top = 0.679F;
            this.arlblAppText.Width = 1.730151F;
            // 
            // arlblDate
            // 
            this.arlblDate.Border.BottomColor = System.Drawing.Color.Black;
            this.arlblDate.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arlblDate.Border.LeftColor = System.Drawing.Color.Black;
            this.arlblDate.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arlblDate.Border.RightColor = System.Drawing.Color.Black;
            this.arlblDate.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arlblDate.Border.TopColor = System.Drawing.Color.Black;
            this.arlblDate.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arlblDate.Height = 0.1875F;
            this.arlblDate.HyperLink = null;
            this.arlblDate.Left = 0F;
            this.arlblDate.Name = "arlblDate";
            this.arlblDate.Style = "ddo-char-set: 0; font-weight: bold; font-size: 9.75pt; ";
            this.arlblDate.Text = "Todays date";
            this.arlblDate.Top = 0.34375F;
            this.arlblDate.Width = 5.024687F;
            // 
            // arlblProvider
            // 
            this.arlblProvider.Border.BottomColor = System.Drawing.Color.Black;
            this.arlblProvider.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arlblProvider.Border.LeftColor = System.Drawing.Color.Black;
            this.arlblProvider.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arlblProvider.Border.RightColor = System.Drawing.Color.Black;
            this.arlblProvider.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arlblProvider.Border.TopColor = System.Drawing.Color.Black;
            this.arlblProvider.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arlblProvider.Height = 0.1979167F;
            this.arlblProvider.HyperLink = null;
            this.arlblProvider.Left = 1.541667F;
            this.arlblProvider.Name = "arlblProvider";
            this.arlblProvider.Style = "font-weight: bold; ";
            this.arlblProvider.Text = "Provider";
            this.arlblProvider.Top = 0.6666667F;
            this.arlblProvider.Width = 1.395833F;
            // 
            // PageFooter
            // 
            this.PageFooter.Controls.AddRange(new DataDynamics.ActiveReports.ARControl[] {
            this.Line1,
            this.arlblFooterDesc,
            this.arlblpage,
            this.artxtPageNumber});
            this.PageFooter.Height = 0.5625F;
            this.PageFooter.Name = "PageFooter";
            // 
            // Line1
            // 
            this.Line1.Border.BottomColor = System.Drawing.Color.Black;
            this.Line1.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.Line1.Border.LeftColor = System.Drawing.Color.Black;
            this.Line1.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.Line1.Border.RightColor = System.Drawing.Color.Black;
            this.Line1.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.Line1.Border.TopColor = System.Drawing.Color.Black;
            this.Line1.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.Line1.Height = 0F;
            this.Line1.Left = 0F;
            this.Line1.LineWeight = 1F;
            this.Line1.Name = "Line1";
            this.Line1.Top = 0.1354167F;
            this.Line1.Width = 11.27501F;
            this.Line1.X1 = 0F;
            this.Line1.X2 = 11.27501F;
            this.Line1.Y1 = 0.1354167F;
            this.Line1.Y2 = 0.1354167F;
            // 
            // arlblFooterDesc
            // 
            this.arlblFooterDesc.Border.BottomColor = System.Drawing.Color.Black;
            this.arlblFooterDesc.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arlblFooterDesc.Border.LeftColor = System.Drawing.Color.Black;
            this.arlblFooterDesc.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arlblFooterDesc.Border.RightColor = System.Drawing.Color.Black;
            this.arlblFooterDesc.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arlblFooterDesc.Border.TopColor = System.Drawing.Color.Black;
            this.arlblFooterDesc.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arlblFooterDesc.Height = 0.2F;
            this.arlblFooterDesc.HyperLink = null;
            this.arlblFooterDesc.Left = 0F;
            this.arlblFooterDesc.Name = "arlblFooterDesc";
            this.arlblFooterDesc.Style = "ddo-char-set: 0; font-size: 9pt; ";
            this.arlblFooterDesc.Text = "Opus Dental";
            this.arlblFooterDesc.Top = 0.1666667F;
            this.arlblFooterDesc.Width = 7.479167F;
            // 
            // arlblpage
            // 
            this.arlblpage.Border.BottomColor = System.Drawing.Color.Black;
            this.arlblpage.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arlblpage.Border.LeftColor = System.Drawing.Color.Black;
            this.arlblpage.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arlblpage.Border.RightColor = System.Drawing.Color.Black;
            this.arlblpage.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arlblpage.Border.TopColor = System.Drawing.Color.Black;
            this.arlblpage.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arlblpage.Height = 0.1875F;
            this.arlblpage.HyperLink = null;
            this.arlblpage.Left = 10.58604F;
            this.arlblpage.Name = "arlblpage";
            this.arlblpage.Style = "ddo-char-set: 0; text-align: right; ";
            this.arlblpage.Text = "Page";
            this.arlblpage.Top = 0.1742126F;
            this.arlblpage.Width = 0.4055123F;
            // 
            // artxtPageNumber
            // 
            this.artxtPageNumber.Border.BottomColor = System.Drawing.Color.Black;
            this.artxtPageNumber.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.artxtPageNumber.Border.LeftColor = System.Drawing.Color.Black;
            this.artxtPageNumber.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.artxtPageNumber.Border.RightColor = System.Drawing.Color.Black;
            this.artxtPageNumber.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.artxtPageNumber.Border.TopColor = System.Drawing.Color.Black;
            this.artxtPageNumber.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.artxtPageNumber.Height = 0.2F;
            this.artxtPageNumber.Left = 11.00435F;
            this.artxtPageNumber.Name = "artxtPageNumber";
            this.artxtPageNumber.Style = "ddo-char-set: 0; ";
            this.artxtPageNumber.SummaryFunc = DataDynamics.ActiveReports.SummaryFunc.Count;
            this.artxtPageNumber.SummaryRunning = DataDynamics.ActiveReports.SummaryRunning.All;
            this.artxtPageNumber.SummaryType = DataDynamics.ActiveReports.SummaryType.PageCount;
            this.artxtPageNumber.Text = null;
            this.artxtPageNumber.Top = 0.1742126F;
            this.artxtPageNumber.Width = 0.1968508F;
            // 
            // arlblPhoneMobile
            // 
            this.arlblPhoneMobile.Border.BottomColor = System.Drawing.Color.Black;
            this.arlblPhoneMobile.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arlblPhoneMobile.Border.LeftColor = System.Drawing.Color.Black;
            this.arlblPhoneMobile.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arlblPhoneMobile.Border.RightColor = System.Drawing.Color.Black;
            this.arlblPhoneMobile.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arlblPhoneMobile.Border.TopColor = System.Drawing.Color.Black;
            this.arlblPhoneMobile.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arlblPhoneMobile.Height = 0.2F;
            this.arlblPhoneMobile.HyperLink = null;
            this.arlblPhoneMobile.Left = 7.375F;
            this.arlblPhoneMobile.Name = "arlblPhoneMobile";
            this.arlblPhoneMobile.Style = "ddo-char-set: 0; font-weight: bold; font-size: 9.75pt; ";
            this.arlblPhoneMobile.Text = "Mobile";
            this.arlblPhoneMobile.Top = 0.6875F;
            this.arlblPhoneMobile.Width = 0.6803644F;
            // 
            // artxtPhoneMobile
            // 
            this.artxtPhoneMobile.Border.BottomColor = System.Drawing.Color.Black;
            this.artxtPhoneMobile.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.artxtPhoneMobile.Border.LeftColor = System.Drawing.Color.Black;
            this.artxtPhoneMobile.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.artxtPhoneMobile.Border.RightColor = System.Drawing.Color.Black;
            this.artxtPhoneMobile.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.artxtPhoneMobile.Border.TopColor = System.Drawing.Color.Black;
            this.artxtPhoneMobile.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.artxtPhoneMobile.CanGrow = false;
            this.artxtPhoneMobile.DataField = "mobile";
            this.artxtPhoneMobile.Height = 0.1968504F;
            this.artxtPhoneMobile.Left = 7.375F;
            this.artxtPhoneMobile.Name = "artxtPhoneMobile";
            this.artxtPhoneMobile.Style = "ddo-char-set: 0; ";
            this.artxtPhoneMobile.Text = null;
            this.artxtPhoneMobile.Top = 0.024F;
            this.artxtPhoneMobile.Width = 0.9001806F;
            // 
            // line2
            // 
            this.line2.Border.BottomColor = System.Drawing.Color.Black;
            this.line2.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.line2.Border.LeftColor = System.Drawing.Color.Black;
            this.line2.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.line2.Border.RightColor = System.Drawing.Color.Black;
            this.line2.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.line2.Border.TopColor = System.Drawing.Color.Black;
            this.line2.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.line2.Height = 0F;
            this.line2.Left = 0F;
            this.line2.LineWeight = 1F;
            this.line2.Name = "line2";
            this.line2.Top = 0F;
            this.line2.Width = 11.23F;
            this.line2.X1 = 0F;
            this.line2.X2 = 11.23F;
            this.line2.Y1 = 0F;
            this.line2.Y2 = 0F;
            // 
            // rptPatientToday
            // 
            this.MasterReport = false;
            this.PageSettings.Margins.Bottom = 0F;
            this.PageSettings.Margins.Left = 0.5277778F;
            this.PageSettings.Margins.Right = 0.5277778F;
            this.PageSettings.Margins.Top = 0.5277778F;
            this.PageSettings.Orientation = DataDynamics.ActiveReports.Document.PageOrientation.Portrait;
            this.PageSettings.PaperHeight = 11.69F;
            this.PageSettings.PaperWidth = 8.27F;
            this.PrintWidth = 11.25066F;
            this.Sections.Add(this.PageHeader);
            this.Sections.Add(this.Detail);
            this.Sections.Add(this.PageFooter);
            this.StyleSheet.Add(new DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: normal; font-size" +
                        ": 10pt; color: Black; ", "Normal"));
            this.StyleSheet.Add(new DDCssLib.StyleSheetRule("font-size: 16pt; font-weight: bold; ", "Heading1", "Normal"));
            this.StyleSheet.Add(new DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-weight: bold; font-style: italic; ", "Heading2", "Normal"));
            this.StyleSheet.Add(new DDCssLib.StyleSheetRule("font-size: 13pt; font-weight: bold; ", "Heading3", "Normal"));
            this.FetchData += new DataDynamics.ActiveReports.ActiveReport.FetchEventHandler(this.rptPatientToday_FetchData);
            this.ReportStart += new System.EventHandler(this.rptPatientToday_ReportStart);
            ((System.ComponentModel.ISupportInitialize)(this.artxtSSN)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.artxtTime)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.artxtResource)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.artxtName)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.artxtPhone)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.artxtAppText)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.artxtLength)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.archeckDentalRecord)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.artxtCustNo)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.artxtPride)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.artxtProvider)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.arlblCeph)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.artxtCeph)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.artxtOpg)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.arlblOpg)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.artxtXray)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.arlblXray)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.arlblSSN)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.arlblPride)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.arlblCustNo)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.arlblPhone)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.arlblName)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.arlblPeriod)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.arlblDentalRecord)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.arlblHeaderInfo)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.arlblTime)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.arlblResource)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.arlblAppText)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.arlblDate)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.arlblProvider)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.arlblFooterDesc)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.arlblpage)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.artxtPageNumber)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.arlblPhoneMobile)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.artxtPhoneMobile)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this)).EndInit();

        }
        #endregion

        #region Översättning
        /// <summary>
        /// Replaces the English designer captions with localized resource strings. It is run once,
        /// from the constructor.
        /// </summary>
        private void Translate()
        {
            this.arlblTime.Text = Properties.Resources.rptPatientToday_arlblTime_Text;
            this.arlblPeriod.Text = Properties.Resources.rptPatientToday_arlblPeriod_Text;
            this.arlblResource.Text = Properties.Resources.rptPatientToday_arlblResource_Text;
            this.arlblName.Text = Properties.Resources.rptPatientToday_arlblName_Text;
            this.arlblPhone.Text = Properties.Resources.rptPatientToday_arlblPhone_Text;
            this.arlblPhoneMobile.Text = Properties.Resources.ResText_PhoneMobile;
            this.arlblAppText.Text = Properties.Resources.rptPatientToday_arlblAppText_Text;
            this.arlblDentalRecord.Text = Properties.Resources.rptPatientToday_arlblDentalRecord_Text;
            this.arlblpage.Text = Properties.Resources.rptPatientToday_arlblPage_Text;

            this._statusCanceled = Properties.Resources.rptPatientToday_statusTextCancelled;
            this._statusTextAbsentee = Properties.Resources.rptPatientToday_statusTextAbsentee;
            this._statusTextArrived = Properties.Resources.rptPatientToday_statusTextHasArrived;

            // Caption for the customer-number column.
            this.arlblCustNo.Text = Properties.Resources.rptPatientToday_arlblCustomerNo_Text;
            this.arlblSSN.Text = Properties.Resources.rptPatientToday_arlblSSN_Text;
            this.arlblPride.Text = Properties.Resources.rptPatientToday_arResText_Pride;
            this.arlblProvider.Text = Properties.Resources.rptPatientToday_arlblProvider_Text;

            // The print date is taken from the clock when the report object is constructed, not
            // when it is printed.
            this.arlblDate.Text = Properties.Resources.rptAppointments_arlbPrintDate_Text + " " + System.DateTime.Now.ToShortDateString();
            this.arlblFooterDesc.Text = "Opus Dental - " + Properties.Resources.frmToday_Text;

            this.arlblXray.Text = Properties.Resources.frmToday_gridcolXRayDate + ":";
            this.arlblOpg.Text = Properties.Resources.frmToday_gridcolOPGDate + ":";
            // The label named Ceph gets the BW caption, which matches showXRayInfo binding
            // artxtCeph to BWDate.
            this.arlblCeph.Text = Properties.Resources.frmToday_gridcolBWDate + ":"; 
        }
        #endregion

        /// <summary>
        /// Raises the detail height to 0.5 so the controls placed at Top 0.208 on the second line
        /// fit. It then binds the three date fields and makes them visible together with their
        /// labels.
        /// </summary>
        private void showXRayInfo()
        {
            this.Detail.Height = 0.5F;

            this.artxtXray.DataField = "XRayDate";
            // Dates follow the current UI culture's short date pattern.
            this.artxtXray.OutputFormat = CultureInfo.CurrentUICulture.DateTimeFormat.ShortDatePattern;
            this.artxtXray.Visible = true;
            this.arlblXray.Visible = true;

            this.artxtOpg.DataField = "OPGDate";
            this.artxtOpg.OutputFormat = CultureInfo.CurrentUICulture.DateTimeFormat.ShortDatePattern;
            this.artxtOpg.Visible = true;
            this.arlblOpg.Visible = true;

            this.artxtCeph.DataField = "BWDate";
            this.artxtCeph.OutputFormat = CultureInfo.CurrentUICulture.DateTimeFormat.ShortDatePattern;
            this.artxtCeph.Visible = true;
            this.arlblCeph.Visible = true;
        }

        #region Private methods
        /// <summary>
        /// Builds the length column text. If the Pride text contains the duration, only the
        /// duration is shown; otherwise the Pride text follows in brackets. Example: duration "30"
        /// with Pride "30" gives "30", and with Pride "45" gives "30[45]".
        /// </summary>
        private string VisningOfPride()
        {
            // The test is a substring match, so Pride "130" also contains "30" and gives just
            // "30".
            if (_pride.IndexOf(_duration) > -1)
            {
                return _duration;
            }

            return _duration + "[" + _pride + "]";
        }
        #endregion
    }
}
