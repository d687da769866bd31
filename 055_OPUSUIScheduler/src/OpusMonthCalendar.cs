// The month calendar that frmScheduler shows to pick a day (InitializeComponent in frmScheduler.Layout.Designer.cs,
// SchedulerUI's calendar button). Its callers use only
// MonthCalendar members (bolded dates, CalendarDimensions, SetDate, DateSelected, Leave).
namespace OPUS.UI.General
{
    public class OpusMonthCalendar : System.Windows.Forms.MonthCalendar
    {
    }
}
