// Written from its callers (frmWatchList.GetWaitingList and GetSelectedCustomers, SchedulerUI's waiting list): what they
// use of UIScheduler and stood nowhere.
using System;
using System.Data;

namespace OPUS.UI.Scheduler
{
    public partial class UIScheduler
    {
        // Adds to each waiting-list entry (table GhostBooking) the string column Pride that the lists show: one
        // symbol per started five minutes of each of its periods (child relation Period, in their order), the
        // symbols of the booking model's search string (UIScheduler.11's AssignBookingModel).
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
    }
}
