/*
 * Prints a dental examination report for the examination id given at construction. Print fetches
 * the examination data set from the dental web service and copies the first row of its
 * ExaminationForm table into the report's fields. It looks up patient and provider names through
 * handlers, adds the active business's logo and print lines, and hands the report to the print UI.
 * Each call to Print fetches the data anew.
 */
using OPUS.UI.General;
using OPUS.Global;
using OPUS.Data.Main;
namespace OPUS.UI.Main
{
    public class ExaminationFormObject
    {
        private int _ExaminationID;
        public ExaminationFormObject(int ExaminationID)
        {
            _ExaminationID = ExaminationID;
        }
        /// <summary>
        /// If the ExaminationForm table is missing, nothing is printed; if it exists but has no
        /// rows, a report with unfilled fields is still printed.
        /// </summary>
        public void Print()
        {            
            System.Data.DataSet lookupValues = OpusGlobal.Instance().DentalWebService.GetDentalExaminationById(_ExaminationID);
            Reports.rptDentalExamination rapport = new Reports.rptDentalExamination();           
            if (lookupValues.Tables.Contains("ExaminationForm"))
            {
                if (lookupValues.Tables["ExaminationForm"].Rows.Count > 0)
                {
                    System.Data.DataRow examinationRow = lookupValues.Tables["ExaminationForm"].Rows[0];

                    // The cast requires ExaminationDate to hold a DateTime; a DBNull there makes
                    // it throw.
                    rapport.artxtDateOfVisit.Text = ((System.DateTime)examinationRow["ExaminationDate"]).ToShortDateString();
                    if (examinationRow["HealthStatus"] != System.DBNull.Value)
                        rapport.artxtHealthStatus.Text = examinationRow["HealthStatus"].ToString();
                    // Each risk column is read as text and parsed as an integer, and any value
                    // above zero ticks its checkbox: 2 ticks it, while 0 leaves it clear.
                    if ((int.Parse(examinationRow["RiskCaries"].ToString()) > 0))
                        rapport.archkDiagnosis1.Checked = true;

                    if ((int.Parse(examinationRow["RiskMalocclusion"].ToString()) > 0))
                        rapport.archkDiagnosis2.Checked = true;

                    if ((int.Parse(examinationRow["RiskPeriodontal"].ToString()) > 0))
                        rapport.archkDiagnosis3.Checked = true;

                    if ((int.Parse(examinationRow["RiskErosion"].ToString()) > 0))
                        rapport.archkDiagnosis4.Checked = true;

                    if (examinationRow["Diagnose"] != System.DBNull.Value)
                        rapport.artxtDiagnosis.Text = examinationRow["Diagnose"].ToString();

                    if (examinationRow["Recommendation"] != System.DBNull.Value)
                        rapport.artxtRecommendation.Text = examinationRow["Recommendation"].ToString();

                    int examinedByEmployeeID = int.Parse(examinationRow["ExaminedByEmployee_ID"].ToString());
                    // When the examiner is the logged-in employee, the name comes from the active
                    // employee rather than from a newly loaded EmployeeHandler.
                    if (examinedByEmployeeID != OpusGlobal.Instance().ActiveEmployee.ActorID)
                    {
                        EmployeeHandler Employee = new EmployeeHandler(examinedByEmployeeID);
                        rapport.artxtProvider.Text = Employee.Data.DisplayedName;
                    }
                    else
                        rapport.artxtProvider.Text = OpusGlobal.Instance().ActiveEmployee.DisplayedName;

                    PatientHandler Patient = new PatientHandler(int.Parse(examinationRow["Patient_ID"].ToString()));
                    rapport.artxtName.Text = Patient.Data.DisplayedName;
                    rapport.artxtSSN.Text = Patient.Data.DisplayedPersonalNo;

                    // The logo and the four header lines come from the active business, not from
                    // the examination's data.
                    OpusGlobal.GetPrintInfo pi = new OpusGlobal.GetPrintInfo(OpusGlobal.Instance().ActiveBusiness.ActorID);
                    rapport.pic1.Image = pi.LogoType;
                    rapport.arlblPrintInfo1.Text = pi.Line1;
                    rapport.arlblPrintInfo2.Text = pi.Line2;
                    rapport.arlblPrintInfo3.Text = pi.Line3;
                    rapport.arlblPrintInfo4.Text = pi.Line4;
                }
                PrintUI.PrintReport(rapport, PrintType.DentalExamination);
            }
        }


    }
}
