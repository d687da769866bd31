/*
 * Plain result holder for a merge of patients: a list of merge IDs and a list of cancelled pending
 * SMS records, each giving its booking, SMS type, business, employee and activity span. Both lists
 * start empty and can be filled but not replaced.
 */
using System;
using System.Collections.Generic;

namespace OPUS.BusinessLogic.Controllers
{
    public class MergeAllPatientsResult
    {
        public List<int> MergeIDs { get; } = new List<int>();
        public List<CancelledPendingSms> CancelledPendingSms { get; } = new List<CancelledPendingSms>();
    }
    
    public class CancelledPendingSms
    {
        public int BookingID { get; set; }

        public OPUS.Main.SMS_Type SmsType { get; set; }

        public int BusinessID { get; set; }

        public int EmployeeID { get; set; }

        public DateTime ActivityStart { get; set; }

        public DateTime ActivityEnd { get; set; }
    }
}
