// For JournalController, JournalAccessor, the insurance settlement list: one journal row settled directly with the
// insurer.
namespace OPUS.BusinessLogic.Entities
{
    /// <summary>
    /// A plain holder with no behaviour. Each property stays 0, false or null until a caller fills
    /// it, so an unfilled value cannot be told apart from a real 0 or false.
    /// </summary>
    public class InsuranceSettlement
    {
        public int Journal_ID { get; set; }
        public int PatientID { get; set; }
        public string PatientName { get; set; }
        public int CustomerNo { get; set; }
        public int EmployeeLicenseID { get; set; }
        public string EmployeeNo { get; set; }
        public string EmployeeName { get; set; }
        public int BusinessLicenseID { get; set; }
        public int User_ID { get; set; }
        public int Code { get; set; }
        public int TVRID { get; set; }
        public string TreatmentForm { get; set; }
        /// <summary>
        /// Held as text rather than a date, so ordering or comparing by it follows the string, not
        /// the calendar.
        /// </summary>
        public string SettlementDate { get; set; }
        public string Status { get; set; }
        public bool Fakturert { get; set; }
        /// <summary>
        /// Amount, RefundAmount and Deductible are doubles, and no relation among them is enforced
        /// here.
        /// </summary>
        public double Amount { get; set; }
        public double RefundAmount { get; set; }
        public double Deductible { get; set; }
        public string Charge { get; set; }
        public string Distribution { get; set; }
        public int InsuranceSystem { get; set; }
        public string Dekningstype { get; set; }
        public bool TransferSettlement { get; set; }
    }
}
