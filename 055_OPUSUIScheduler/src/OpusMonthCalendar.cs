// Written from its callers: the month calendar that frmScheduler shows to pick a day (InitializeComponent in
// frmScheduler.4.cs, SchedulerUI's calendar button). It stands nowhere in the first commit; its callers use only
// MonthCalendar members (bolded dates, CalendarDimensions, SetDate, DateSelected, Leave).
namespace OPUS.UI.General
{
    public class OpusMonthCalendar : System.Windows.Forms.MonthCalendar
    {
    }
}
