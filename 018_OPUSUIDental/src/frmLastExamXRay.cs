// UIDental.OpenLastCheckUps opens it modally for the active patient; its texts are the
// frmLastExamXRay_* names of Properties/Resources. It shows the dates that DentalWebService.GetLastExamXrayByPatientID
// reads from PatientActor (ExaminationDate, XRayDate, OPGDate, BWDate).
using System;
using System.Data;
using System.Windows.Forms;
using OPUS.Global;
using OPUS.UI.Dental.Properties;
using OPUS.UI.General;

namespace OPUS.UI.Dental
{
    public partial class frmLastExamXRay : frmBase
    {
        public frmLastExamXRay()
        {
            InitializeComponent();
        }

        private void frmLastExamXRay_Load(object sender, EventArgs e)
        {
            // Reads the dates for the active customer's actor ID. A null result, no table or no
            // row leaves every box empty.
            DataSet ds = OpusGlobal.Instance().DentalWebService.GetLastExamXrayByPatientID(OpusGlobal.Instance().ActiveCustomer.ActorID);
            if (ds == null || ds.Tables.Count == 0 || ds.Tables[0].Rows.Count == 0)
                return;
            // Only the first row is used.
            DataRow dr = ds.Tables[0].Rows[0];
            txtLastExam.Text = DateText(dr, "ExaminationDate");
            txtLastXray.Text = DateText(dr, "XRayDate");
            txtLastOPG.Text = DateText(dr, "OPGDate");
            txtLastBW.Text = DateText(dr, "BWDate");
            txtLastCEPH.Text = DateText(dr, "CEPHDate");
        }

        /// <summary>
        /// Gives empty text for a column the row lacks or for a null value. Otherwise it gives the
        /// date without its time, in the current culture's short form.
        /// </summary>
        private static string DateText(DataRow dr, string column)
        {
            if (!dr.Table.Columns.Contains(column) || dr[column] == DBNull.Value)
                return "";
            return Convert.ToDateTime(dr[column]).ToShortDateString();
        }

        /// <summary>
        /// The same button is also the form's CancelButton, so Escape closes the dialog too.
        /// </summary>
        private void cmdClose_Click(object sender, EventArgs e)
        {
            Close();
        }
    }
}
