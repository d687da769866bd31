// frmBookRecall's OK hands the recall list to RecallSearchFreeBlockAsync and closes; the
// archive list then shows each recall's NewBookingDate/NewBookingResource/NewBookingEmployeeNo. The book's own recall
// batch booking, BookRecallAsync (UIScheduler.BookRecall.cs), searches each recall's free time with SearchFreeBlockWithConditions
// and books it with SaveBooking, writing those columns. GetPatientOrGuardiansMobile is SchedulerUI's, with the
// recall's choice for unverified guardians.
using System;
using System.Data;
using System.Threading;
using System.Threading.Tasks;
using System.Windows.Forms;
using OPUS.Data.Main;
using OPUS.Global;
using OPUS.UI.Main;

namespace OPUS.UI.Scheduler
{
    public partial class UIScheduler
    {
        /// <summary>
        /// Books the recalls of dvRecall between searchFromDate and searchToDate for employeeID (BookRecallAsync) and
        /// writes each booking's date, resource and provider into its row. browseMinutes is not used by this search.
        /// </summary>
        public Task<TimeSlots> RecallSearchFreeBlockAsync(ProgressBar progBar, Form parentForm, DateTime searchFromDate, DateTime searchToDate, int browseMinutes,
            DataView dvRecall, int duration, int employeeID, string recallBatch_GUID, bool assignSpecial, bool overrideMaxNoOfRecallsPerDay, CancellationToken ct, bool recallOtherEmployee
            , string bookingCategoryGUID, DataRow bookingModel, bool sendToUnverifiedGuardians)
        {
            return BookRecallAsync(parentForm, searchFromDate, searchToDate, recallOtherEmployee, assignSpecial, dvRecall, progBar,
                sendToUnverifiedGuardians, employeeID, duration, bookingModel, overrideMaxNoOfRecallsPerDay, ct, recallBatch_GUID, bookingCategoryGUID);
        }

        private static string GetPatientOrGuardiansMobile(Booking booking, bool sendToUnverifiedGuardians)
        {
            SMS sms = new SMS(OpusGlobal.Instance().ActiveBusiness.ActorID);
            sms.SendToUnverifiedGuardians = sendToUnverifiedGuardians;
            System.Collections.ArrayList dataObjects = sms.SetupSMSBooking(booking.BookingID, booking.Patient.ActorID, booking.RespEmployeeID, booking.BusinessID, booking.Date, booking.EndDate, decimal.Zero);
            if (dataObjects.Count > 0)
            {
                return sms.GetPatientOrGuardiansMobileNo((DataSMS)dataObjects[0]);
            }
            return "";
        }
    }
}
