// frmArchiveList's recall booking sets a new booking's SMS choice under this name.
namespace OPUS.Main
{
    public partial class frmArchiveList
    {
        /// <summary>The booking's SMS choice (Booking.SMS); 055's SchedulerUI sets 4 in the same case.</summary>
        private static class SmsActive
        {
            public const int Aldri = 4;
        }
    }
}
