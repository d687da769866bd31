// The child allowance report (UIScheduler.GetChildAllowanceReport: 056's Reports > Child allowance report, a statistic
// of the Economic Timebook Statistics licence; strings frmChildAllowanceReport_Text, _Sum_Child_Time,
// _NoCompanySelected), over 070's BusinessActor.ChildAllowance ("Used in the Child Allowance Report with Economic Timebook
// Statistics licence", read through the Business view as 022's BusinessFetcher reads it): for the chosen companies and
// period, the booked time of children (patients not adult at the booking, 022 Functions.IsAdult), summed over the
// patient bookings' periods as the Economic Timebook Statistics sums a provider's patient time, in hours, and that time
// at the company's child allowance.
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using System.Windows.Forms;
using Infragistics.Win.UltraWinGrid;
using OPUS.General;
using OPUS.Global;
using OPUS.Main;
using OPUS.UI.General;

namespace OPUS.UI.Scheduler
{
    public class frmChildAllowanceReport : frmBase
    {
        private OpusCheckedListBox lstBusiness;
        private OpusDateTimePicker dtmFrom;
        private OpusDateTimePicker dtmTo;
        private OpusButton cmdChoose;
        private OpusButton cmdClose;
        private UltraGrid uGrid;

        public frmChildAllowanceReport()
        {
            InitializeComponent();
            Text = Properties.Resources.frmChildAllowanceReport_Text;
            cmdChoose.Text = General.Properties.Resources.cmdOK_Text;
            cmdClose.Text = General.Properties.Resources.cmdClose_Text;
            dtmFrom.Value = new DateTime(DateTime.Today.Year, DateTime.Today.Month, 1);
            dtmTo.Value = DateTime.Today;
            LoadComboBox.LoadLstBusiness(ref lstBusiness);
        }

        private void InitializeComponent()
        {
            lstBusiness = new OpusCheckedListBox();
            dtmFrom = new OpusDateTimePicker();
            dtmTo = new OpusDateTimePicker();
            cmdChoose = new OpusButton();
            cmdClose = new OpusButton();
            uGrid = new UltraGrid();
            SuspendLayout();
            lstBusiness.SetBounds(8, 8, 260, 120);
            lstBusiness.CheckOnClick = true;
            dtmFrom.SetBounds(280, 8, 120, 20);
            dtmTo.SetBounds(280, 34, 120, 20);
            cmdChoose.SetBounds(280, 104, 90, 24);
            cmdChoose.Click += new EventHandler(cmdChoose_Click);
            cmdClose.SetBounds(376, 104, 90, 24);
            cmdClose.Click += new EventHandler(cmdClose_Click);
            uGrid.SetBounds(8, 136, 560, 260);
            uGrid.Anchor = AnchorStyles.Top | AnchorStyles.Bottom | AnchorStyles.Left | AnchorStyles.Right;
            ClientSize = new System.Drawing.Size(576, 404);
            Controls.AddRange(new Control[] { lstBusiness, dtmFrom, dtmTo, cmdChoose, cmdClose, uGrid });
            Name = "frmChildAllowanceReport";
            ResumeLayout(false);
        }

        private void cmdChoose_Click(object sender, EventArgs e)
        {
            try
            {
                List<int> businessIDs = new List<int>();
                foreach (DataRowView item in lstBusiness.CheckedItems)
                    businessIDs.Add((int)item["ActorID"]);
                if (businessIDs.Count == 0)
                {
                    UserMessage.ShowWarning(Properties.Resources.frmChildAllowanceReport_NoCompanySelected);
                    return;
                }
                DateTime from = dtmFrom.Value.Date;
                DateTime to = dtmTo.Value.Date.AddDays(1).AddSeconds(-1);
                uGrid.DataSource = SumChildTime(GetData(businessIDs, from, to), OpusGlobal.Instance().App.Country);
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        private void cmdClose_Click(object sender, EventArgs e)
        {
            Close();
        }

        // The companies with their child allowance, and the periods of their attended patient bookings in the period.
        private static DataSet GetData(List<int> businessIDs, DateTime from, DateTime to)
        {
            List<SqlParameter> p = new List<SqlParameter> { new SqlParameter("@fromDate", from), new SqlParameter("@toDate", to) };
            List<string> names = new List<string>();
            foreach (int id in businessIDs)
            {
                names.Add("@B" + names.Count);
                p.Add(new SqlParameter(names[names.Count - 1], id));
            }
            string ids = string.Join(", ", names.ToArray());
            string sql = "SELECT ActorID, DisplayedName, ChildAllowance FROM Business WHERE ActorID IN (" + ids + "); " +
                "SELECT Booking.Business_ID, Booking.Start, Period.PeriodDuration, Patient.BirthDate FROM Period " +
                "JOIN Booking ON Period.Booking_ID = Booking.BookingID JOIN Patient ON Patient.ActorID = Booking.Actor_ID " +
                "WHERE Booking.Status = 1 AND Booking.Actor_ID > 0 AND Booking.Start BETWEEN @fromDate AND @toDate AND Booking.Business_ID IN (" + ids + ")";
            DataSet ds = OPUS.BusinessLogic.DA.DatabaseFactory.ExecuteDataSet(sql, null, p, null, 30);
            ds.Tables[0].TableName = "Business";
            ds.Tables[1].TableName = "Period";
            return ds;
        }

        // One row a company: its children's booked time in hours and that time at its child allowance.
        private static DataTable SumChildTime(DataSet ds, OpusCountry country)
        {
            DataTable result = new DataTable("ChildAllowance");
            result.Columns.Add("DisplayedName", typeof(string));
            result.Columns.Add(Properties.Resources.frmChildAllowanceReport_Sum_Child_Time, typeof(decimal));
            result.Columns.Add("ChildAllowance", typeof(decimal));
            foreach (DataRow business in ds.Tables["Business"].Rows)
            {
                int minutes = 0;
                foreach (DataRow period in ds.Tables["Period"].Select("Business_ID = " + business["ActorID"]))
                {
                    if (period["BirthDate"] is DBNull || Functions.IsAdult((DateTime)period["BirthDate"], (DateTime)period["Start"], country))
                        continue;
                    minutes += OpusConvertDBNull.NullToInt(period["PeriodDuration"]);
                }
                decimal hours = Math.Round(minutes / 60m, 2);
                result.Rows.Add(business["DisplayedName"], hours, Math.Round(hours * OpusConvertDBNull.NullToDecimal(business["ChildAllowance"]), 2));
            }
            return result;
        }
    }
}
