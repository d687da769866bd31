// rptAppointments.Detail_Format (the patient's appointments list with history) uses it: the subreport of a
// booking's history, one line per BookingHistory row its data view holds (GetAppointments' BookingHistory table, sorted by
// Date): the time the booking had, when it changed, who changed it and how (the row's Type, read as Status).
using System;
using DataDynamics.ActiveReports;

namespace OPUS.UI.Scheduler.Reports
{
    public class rptBookingHistory : ActiveReport
    {
        private Detail detail;
        private TextBox artxtStart;
        private TextBox artxtDate;
        private TextBox artxtUser;
        private TextBox artxtType;

        public rptBookingHistory()
        {
            detail = new Detail();
            detail.Height = 0.2F;
            detail.CanShrink = true;
            artxtStart = NewBox("Start", 0F, 1.4F);
            artxtDate = NewBox("Date", 1.5F, 1.4F);
            artxtUser = NewBox("ShortName", 3F, 1F);
            artxtType = NewBox("Status", 4.1F, 2F);
            detail.Controls.AddRange(new ARControl[] { artxtStart, artxtDate, artxtUser, artxtType });
            Sections.Add(detail);
            detail.Format += detail_Format;
        }

        private TextBox NewBox(string field, float left, float width)
        {
            TextBox box = new TextBox();
            box.DataField = field;
            box.Left = left;
            box.Width = width;
            box.Height = 0.2F;
            return box;
        }

        // The type of change by its name (moved by the patient or the clinic, absentee, cancelled ...).
        private void detail_Format(object sender, EventArgs e)
        {
            int type;
            if (int.TryParse(Convert.ToString(artxtType.Value), out type))
                artxtType.Text = ((eBookingHistoryType)type).ToString();
        }
    }
}
