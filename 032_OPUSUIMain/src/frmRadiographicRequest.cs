/*
 * Collects one radiographic exam request in a dialog. The constructor loads exam types and
 * locations through the fetcher into two datasets, binds them to the X-ray and modality combos,
 * and fills the time combo with five-minute slots. The OK handler validates the selections, looks
 * up the selected IDs in those same datasets, combines the picked date with the picked time,
 * stores the result in ExamRequest and closes the form. The datasets are kept in fields because
 * the lookup needs the same rows the combos show.
 */
using System;
using System.Data;
using OPUS.UI.General;
using OPUS.Data.Main;
using OPUS.Global;
using OPUS.DataAccess.Main;

namespace OPUS.UI.Main
{
    public partial class frmRadiographicRequest : General.frmBase
    {
        public RadiographicRequestData ExamRequest;
        private OPUS.Global.OpusGlobal _opusGlobal = OPUS.Global.OpusGlobal.Instance();
        private RadiographicRequestFetcher _fetcher;
        private DataSet _dsExamType;
        private DataSet _dsLocation;

        public frmRadiographicRequest()
        {
            InitializeComponent();
            // LoginInfo must be set before the Fill calls below, since two of them query through
            // this fetcher.
            _fetcher = new RadiographicRequestFetcher();
            _fetcher.LoginInfo = _opusGlobal.LoginInfo;
            this.Translate();
            this.FillCboXray();
            this.FillCboModality();
            this.FillCboTime();
            // Replaces the designer's lower bound, so dates more than one year back cannot be
            // picked.
            dtpDate.MinDate = DateTime.Now.AddYears(-1);
        }

        private void Translate()
        {
            this.Text = Properties.Resources.frmRadiographicRequest_Text;
            lblXray.Text = Properties.Resources.frmRadiographicRequest_lblXray + ":";
            lblModality.Text = Properties.Resources.frmRadiographicRequest_lblModality + ":";
            lblScheduledDate.Text = Properties.Resources.frmRadiographicRequest_lblScheduledDate + ":";
            lblTime.Text = Properties.Resources.frmRadiographicRequest_lblTime + ":";
            cmdCancel.Text = OPUS.UI.General.Properties.Resources.cmdCancel_Text;
        }

        private void FillCboXray()
        {
            _dsExamType = _fetcher.GetExaminationType();

            cboXray.Items.Clear();
            cboXray.DataSource = _dsExamType.Tables["RadiographicExamType"];
            cboXray.DisplayMember = "Description";
            cboXray.ValueMember = "ID";
            // No preselection: Validate treats index -1 as "nothing chosen".
            cboXray.SelectedIndex = -1;
        }

        private void FillCboModality()
        {
            cboModality.Items.Clear();
            _dsLocation = _fetcher.GetLocation();
            cboModality.Items.Clear();
            // The combo binds to the table named RadiographicLocation; cmdOK_Click reads rows from
            // the same table by ID.
            cboModality.DataSource = _dsLocation.Tables["RadiographicLocation"];
            cboModality.DisplayMember = "Description";
            cboModality.ValueMember = "ID";
            cboModality.SelectedIndex = -1;
        }

        private void FillCboTime()
        {
            cboTime.Items.Clear();
            int minuteStep = 5;

            DateTime now = DateTime.Now;
            DateTime dtAux = new DateTime(now.Year, now.Month, now.Day, 0, 0, 0);
            int closestSelection = -1;
            // Adds 24*60/5 = 288 slots, from 00:00 to 23:55, where slot k is k*5 minutes after
            // midnight.
            for (int i = 1; i <= 24 * 60 / minuteStep; i++)
            {               
                cboTime.Items.Add(dtAux.ToShortTimeString());                
                dtAux = dtAux.AddMinutes(minuteStep);
                // After item i-1 is added, dtAux holds the time of slot i, so i is the index of
                // the first slot at or after now. Example: at 10:03 the check first passes at
                // i=121, and slot 121 is 10:05.
                if(dtAux >= now && closestSelection == -1)
                {
                    closestSelection = i;
                }
            }
            // After 23:55 the check passes only at i=288, which equals the item count, so nothing
            // is selected.
            if(closestSelection != -1 && closestSelection < cboTime.Items.Count)
            {
                cboTime.SelectedIndex = closestSelection;
            }

        }

        private void cmdOK_Click(object sender, EventArgs e)
        {
            if (!this.Validate())
            {
                return;
            }

            var selectedValue = cboXray.SelectedValue;
            // Builds a filter on the selected ID and takes the first matching row; Validate has
            // already ensured a selection exists.
            var examType = _dsExamType.Tables["RadiographicExamType"].Select("Id = " + cboXray.SelectedValue.ToString());
            string OBR4Field_1 = examType[0]["OBR4Field_1"].ToString();
            string OBR4Field_2 = examType[0]["OBR4Field_2"].ToString();
            string examDescription = examType[0]["Description"].ToString();
            string examDicomModality = examType[0]["DicomModality"].ToString();

            var roomLocation = _dsLocation.Tables["RadiographicLocation"].Select("Id = " + cboModality.SelectedValue.ToString());
            string locationCode = roomLocation[0]["Code"].ToString();
            string locationDescription = roomLocation[0]["Description"].ToString();

            // The item text is parsed with the current culture, the same culture whose short
            // time format ToShortTimeString produced in FillCboTime.
            string sheduledTimeString = cboTime.Text;
            DateTime parsedTime = DateTime.Parse(sheduledTimeString);
            double hours = parsedTime.Hour;
            double minutes = parsedTime.Minute;
            DateTime sheduledDateNoTime = dtpDate.Value.Date;
            // Only the picker's date part is kept, then the slot's hour and minute are added.
            // Example: "14:35" gives that date at midnight plus 14 hours and 35 minutes.
            DateTime sheduledDateTime = sheduledDateNoTime.AddHours(hours).AddMinutes(minutes);

            ExamRequest = new RadiographicRequestData();
            ExamRequest.ActorId = _opusGlobal.ActiveCustomer.ActorID;
            ExamRequest.ExamOBR4Field_1  = OBR4Field_1;
            ExamRequest.ExamOBR4Field_2 = OBR4Field_2;
            ExamRequest.ExamDescription = examDescription;
            ExamRequest.DicomModality = examDicomModality;
            ExamRequest.ModalityCode = locationCode;
            ExamRequest.ModalityDescription = locationDescription;
            ExamRequest.Sheduled = sheduledDateTime;           

            // ExamRequest is assigned only after all lookups and parsing succeed, just before
            // closing.
            this.Close();
        }

        /// <summary>
        /// Shows only the first missing selection and stops there.
        /// </summary>
        private bool Validate()
        {
            if (cboXray.SelectedIndex == -1)
            {
                UserMessage.ShowError(Properties.Resources.frmRadiographicRequest_MissingXraySelection);
                return false;
            }

            if (cboModality.SelectedIndex == -1)
            {
                UserMessage.ShowError(Properties.Resources.frmRadiographicRequest_MissingModalitySelection);
                return false;
            }

            DateTime timeCheck;
            // cboTime is a drop-down list, so its text is empty when no slot is selected, and the
            // parse then fails.
            if (!DateTime.TryParse(cboTime.Text, out timeCheck))
            {
                UserMessage.ShowError(Properties.Resources.frmRadiographicRequest_lblTime);
                return false;
            }

            return true;
        }

    }

    /// <summary>
    /// Carries one exam request out of the dialog to whoever reads ExamRequest.
    /// </summary>
    public class RadiographicRequestData
    {
        public int Id;
        public int ActorId;
        public string ExamOBR4Field_1;
        public string ExamOBR4Field_2;
        public string ExamDescription;
        public string DicomModality;
        public string ModalityCode;
        public string ModalityDescription;
        public DateTime Sheduled;
        public string AccessionNumber;


        public string UniversalServiceId
        {
            get
            {
                // Joins both parts with "^", the HL7 component separator. Example: "A" and "B"
                // give "A^B", and a null part joins as empty.
                return this.ExamOBR4Field_1 + "^" + this.ExamOBR4Field_2;
            }
        }
    }
}
