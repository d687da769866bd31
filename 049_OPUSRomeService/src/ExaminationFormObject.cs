/*
 * Prints a dental examination form for one examination ID. The constructor only stores the ID;
 * Print fetches the examination through the global dental web service, copies the first row of its
 * ExaminationForm table into a new report's fields together with examiner, patient and business
 * print details, and sends the report to the printer.
 */
using OPUS.UI.General;
using OPUS.Global;
using System.Data;
using System;

namespace OPUS.Rome.Service
{
    public class ExaminationFormObject 
    {
        /// <summary>
        /// The ID handed to the web service on each Print call; nothing is fetched until Print
        /// runs.
        /// </summary>
        int _ExaminationID;

        public ExaminationFormObject(int ExaminationID)
        {
            _ExaminationID = ExaminationID;
        }

        public void Print()
        {
            DataSet ds = OpusGlobal.Instance().DentalWebService.GetDentalExaminationById(_ExaminationID);
            rptDentalExamination rptDentalExamination = new rptDentalExamination();
            // Without an ExaminationForm table nothing is printed; a table with no rows still
            // prints the report, with its fields left empty.
            if (ds.Tables.Contains("ExaminationForm"))
            {
                if (ds.Tables["ExaminationForm"].Rows.Count > 0)
                {
                    DataRow row = ds.Tables["ExaminationForm"].Rows[0];
                    // ExaminationDate is cast straight to DateTime, so the row must carry a date
                    // here; the text fields below are copied only when they are not DBNull.
                    rptDentalExamination.artxtDateOfVisit.Text = ((DateTime)row["ExaminationDate"]).ToShortDateString();
                    
                    if (row["HealthStatus"] != System.DBNull.Value)
                        rptDentalExamination.artxtHealthStatus.Text = row["HealthStatus"].ToString();

                    // Each risk column is parsed from its text form; a value above zero ticks the
                    // matching diagnosis box, and zero or less leaves it unticked.
                    if (int.Parse(row["RiskCaries"].ToString()) > 0)
                        rptDentalExamination.archkDiagnosis1.Checked = true;

                    if (int.Parse(row["RiskMalocclusion"].ToString()) > 0)
                        rptDentalExamination.archkDiagnosis2.Checked = true;

                    if (int.Parse(row["RiskPeriodontal"].ToString()) > 0)
                        rptDentalExamination.archkDiagnosis3.Checked = true;

                    if (int.Parse(row["RiskErosion"].ToString()) > 0)
                        rptDentalExamination.archkDiagnosis4.Checked = true;

                    if (row["Diagnose"] != System.DBNull.Value)
                        rptDentalExamination.artxtDiagnosis.Text = row["Diagnose"].ToString();
                    
                    if (row["Recommendation"] != System.DBNull.Value)
                        rptDentalExamination.artxtRecommendation.Text = row["Recommendation"].ToString();
                    
                    int ActorID = int.Parse(row["ExaminedByEmployee_ID"].ToString());
                    // When the examiner is the logged-in employee the already loaded name is used;
                    // any other examiner is loaded through a new EmployeeHandler.
                    if (ActorID != OpusGlobal.Instance().ActiveEmployee.ActorID)
                    {
                        EmployeeHandler empHandler = new EmployeeHandler(ActorID);
                        rptDentalExamination.artxtProvider.Text = empHandler.Data.DisplayedName;
                    }
                    else
                    {
                        rptDentalExamination.artxtProvider.Text = OpusGlobal.Instance().ActiveEmployee.DisplayedName;
                    }

                    PatientHandler patHandler = new PatientHandler(int.Parse(row["Patient_ID"].ToString()));
                    rptDentalExamination.artxtName.Text = patHandler.Data.DisplayedName;
                    rptDentalExamination.artxtSSN.Text = patHandler.Data.DisplayedPersonalNo;

                    // The logo and the four header lines come from the active business, not from
                    // the examination row.
                    OpusGlobal.GetPrintInfo Info = new OpusGlobal.GetPrintInfo(OpusGlobal.Instance().ActiveBusiness.ActorID);
                    rptDentalExamination.pic1.Image = Info.LogoType;
                    rptDentalExamination.arlblPrintInfo1.Text = Info.Line1;
                    rptDentalExamination.arlblPrintInfo2.Text = Info.Line2;
                    rptDentalExamination.arlblPrintInfo3.Text = Info.Line3;
                    rptDentalExamination.arlblPrintInfo4.Text = Info.Line4;
                
                }

                PrintUI.PrintReport(rptDentalExamination, PrintType.Report);
            }
        }
    }
}
