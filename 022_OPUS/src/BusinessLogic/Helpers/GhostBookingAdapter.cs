/*
 * Maps booking and journal data onto ExecuteOrderModel objects. BuildGhostBookingObject returns an
 * object with only Actor_ID set, to a fixed value. BuildTreatment carries a journal record's Fee
 * into Treatment.Amount as text.
 */
using OPUS.BusinessLogic.DA.EF.ExecuteOrderModel;
using OPUS.BusinessLogic.Entities;
using Treatment = OPUS.BusinessLogic.DA.EF.ExecuteOrderModel.Treatment;

namespace OPUS.BusinessLogic.Helpers
{
    internal class GhostBookingAdapter
    {
        internal GhostBookingObject BuildGhostBookingObject(GhostBooking gb)
        {
            return new GhostBookingObject
                {
                    Actor_ID = 999
                };
        }

        internal Treatment BuildTreatment(JournalRecord j)
        {
            return new Treatment
                {
                    Amount = j.Fee.ToString()
                };
        }
    }
}
