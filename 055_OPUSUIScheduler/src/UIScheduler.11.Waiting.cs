// Left out: members that wait for what stands nowhere in the build (the grid and its forms SchedulerUI/frmScheduler/frmBooking/OpusAppGrid and other screens of this part still out, 032's SMS, service members, types and enum members of other versions).
// Moved unchanged from UIScheduler.11.cs; each member with its first error:
//   private static void AssignBookingModel(ref DataSet _dsBookingModel, ref int oldBookingMode  --  CS0117: 'BookingModelDataSelection' does not contain a definition for 'BookingModelWithModelPeriodsOnly'
using System;
using System.Data;
using OPUS.UI.General;
using OPUS.Global;
using OPUS.Data.Scheduler;
using System.Windows.Forms;
using System.Linq;

namespace OPUS.UI.Scheduler
{
    public partial class UIScheduler
    {
        /// <summary>
        /// Loads the booking model only when its ID differs from the one cached in oldBookingModel,
        /// then appends one symbol per five minutes of every period to _strPride. A 12 minute
        /// period gives 3 symbols. The string is appended to, never reset here. A Pride value
        /// outside the listed cases adds empty text.
        /// </summary>
        private static void AssignBookingModel(ref DataSet _dsBookingModel, ref int oldBookingModel, DataRowView drP, ref string _strPride, ref DataRow recallBookingModel, int bookingModelId)
        {
            if (oldBookingModel != bookingModelId)
            {
                _dsBookingModel = OPUS.Global.OpusGlobal.Instance().SchedulerWebService.GetBookingModelDynamicByID(BookingModelDataSelection.BookingModelWithModelPeriodsOnly, bookingModelId);
                oldBookingModel = bookingModelId;
            }
            if (_dsBookingModel != null && _dsBookingModel.Tables["BookingModel"].Rows.Count > 0)
            {
                recallBookingModel = _dsBookingModel.Tables["BookingModel"].Rows[0];
                foreach (DataRow dr in recallBookingModel.GetChildRows("Period"))
                {
                    string _pride = "";
                    switch ((ePride)Convert.ToInt32(dr["Pride"]))
                    {
                        case ePride.Dentist: _pride = "/"; break;
                        case ePride.Free1: _pride = "."; break;
                        case ePride.Free2: _pride = "+"; break;
                        case ePride.Provider1: _pride = "*"; break;
                        case ePride.Provider2: _pride = "?"; break;
                    }
                    for (int i = (int)dr["PeriodDuration"]; i > 0; i = i - 5)
                    {
                        _strPride = _strPride + _pride;
                    }
                }
            }
        }
    }
}
