// For KelaController: a KELA settlement claim of one invoice (table FiClaimMessage).
using System;

namespace OPUS.BusinessLogic.Entities
{
    public class FiClaimMessage
    {
        public int FiClaimMessageID { get; set; }
        public int FaktID { get; set; }
        public string ProviderID { get; set; }
        public string OrgNr { get; set; }
        public int SettlementNumber { get; set; }
        public int SettlementYear { get; set; }
        public bool Submitted { get; set; }
        public DateTime CreatedDate { get; set; }
        public DateTime SubmittedDate { get; set; }
    }
}
