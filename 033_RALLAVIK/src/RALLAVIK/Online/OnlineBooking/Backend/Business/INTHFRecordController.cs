/*
 * Contract returning the insurance record rows that a set of list parameters selects.
 */
using Rallavik.Online.OnlineBooking.Model.Journal;
using Rallavik.Online.OnlineBooking.Model.ToothInsurance;
using System.Collections.Generic;

namespace Rallavik.Online.OnlineBooking.Backend.Business {
    public interface INTHFRecordController {
        IEnumerable<NTHFRecordRow> GetInsuranceRecords(NTHFRecordListParameters parameters);
    }
}
