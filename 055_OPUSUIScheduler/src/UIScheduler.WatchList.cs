// What frmWatchList (GetWaitingList, GetSelectedCustomers, cmdPrintAbsentee_Click) and SchedulerUI's waiting list and
// absentee menu use of UIScheduler.
using System;
using System.Data;
using OPUS.Data.Main;
using OPUS.Global;
using OPUS.UI.General;

namespace OPUS.UI.Scheduler
{
    public partial class UIScheduler
    {
        // Adds to each waiting-list entry (table GhostBooking) the string column Pride that the lists show: one
        // symbol per started five minutes of each of its periods (child relation Period, in their order), the
        // symbols of the booking model's search string (UIScheduler.FreeTimeSearch's AssignBookingModel).
        public DataSet CreatePrideStringOnGhostBookingDataSets(DataSet ds)
        {
            DataTable ghost = ds.Tables["GhostBooking"];
            if (!ghost.Columns.Contains("Pride"))
                ghost.Columns.Add("Pride", typeof(string));
            foreach (DataRow row in ghost.Rows)
            {
                string pride = "";
                if (ghost.ChildRelations.Contains("Period"))
                {
                    foreach (DataRow period in row.GetChildRows("Period"))
                    {
                        string symbol = "";
                        switch ((ePride)Convert.ToInt32(period["Pride"]))
                        {
                            case ePride.Dentist: symbol = "/"; break;
                            case ePride.Free1: symbol = "."; break;
                            case ePride.Free2: symbol = "+"; break;
                            case ePride.Provider1: symbol = "*"; break;
                            case ePride.Provider2: symbol = "?"; break;
                        }
                        for (int i = Convert.ToInt32(period["PeriodDuration"]); i > 0; i = i - 5)
                            pride = pride + symbol;
                    }
                }
                row["Pride"] = pride;
            }
            return ds;
        }

        // The list's Select patients button (frmWatchList.GetSelectedCustomers) hands the chosen entries on to whoever
        // opened the list: frmBooking subscribes to GhostListSelected while its list dialog is open.
        public void GhostListIsSelected(object sender, OpusGhostListEventArgs e)
        {
            if (GhostListSelected != null)
                GhostListSelected(sender, e);
        }

        // The standard absentee letter (rptAbsenteeLetter) to the patient: the patient's name and address, the missed
        // appointment's time and provider, and the letter's heading and text from the report texts (the clinic's own
        // where it uses them, as the recall reminder reads its texts). No other code gives the absentee letter a report
        // text type: 461, the next after the recall reminder's 460.
        private const int AbsenteeLetterTextType = 461;

        public void PrintAbsenteeLetter(DateTime periodStart, int respEmployeeID, int customerID)
        {
            OpusGlobal og = OpusGlobal.Instance();
            DataSet ds = og.MainWebService.GetPatientDynamicByID(PatientDataSelection.returnAddress | PatientDataSelection.returnGuardian, customerID);
            DataSet texts = og.MainWebService.GetReportTexts(og.ActiveBusiness.UseCompanySpecificReportTexts ? og.ActiveBusiness.BLID : 0, AbsenteeLetterTextType);
            ds.Merge(texts.Tables["rptTekster"]);
            string provider = og.DSControlFiller.GetEmployeeDisplayedNameByEmployeeID(respEmployeeID);
            PrintUI.PrintReport(new Reports.rptAbsenteeLetter(ds, provider, periodStart.ToShortDateString() + " " + periodStart.ToShortTimeString()), PrintType.Standard);
        }
    }
}
