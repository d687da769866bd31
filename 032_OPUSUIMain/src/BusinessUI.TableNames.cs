// The table and column names that BusinessUI reads as static names of the tables (another
// version's schema classes: Business.InvoiceFee, PayTerminalLink._name ...). Each value is the name the table or column
// has in this version's SQL (022's BusinessFetcher, PayTerminalFetcher, 070's tables); only the names BusinessUI reads.
namespace OPUS.UI.Main
{
    public partial class BusinessUI
    {
        /// <summary>
        /// Each constant here is a column name of the Business table. Callers read the string
        /// value, so the value must match the SQL column exactly; the constant's own name may
        /// differ in case, as patDealsWithDentInc does.
        /// </summary>
        internal static class Business
        {
            public const string ActorID = "ActorID";
            public const string BusinessLicenseId = "BusinessLicenseID";
            public const string DefaultTreatmentLocation = "DefaultTreatmentLocation";
            public const string NorwegianRegisteredCompany = "NorwegianRegisteredCompany";
            public const string ChildAllowance = "ChildAllowance";
            public const string StandardAdminFee = "StandardAdminFee";
            public const string AdmFee = "AdmFee";
            public const string patDealsWithDentInc = "PatDealsWithDentInc";
            public const string DaysToDue = "DaysToDue";
            public const string DaysDueToReminder1 = "DaysDueToReminder1";
            public const string DaysDueToReminder2 = "DaysDueToReminder2";
            public const string DaysReminder = "DaysReminder";
            public const string DaysToDeptRecovery = "DaysToDeptRecovery";
            public const string DaysBeforeInterest = "DaysBeforeInterest";
            public const string InvoiceFee = "InvoiceFee";
            public const string ReminderFee = "ReminderFee";
            public const string ReminderFee2 = "ReminderFee2";
            public const string DeptRecoveryFee = "DeptRecoveryFee";
            public const string InterestRate = "InterestRate";
            public const string MinInterestFee = "MinInterestFee";
            public const string MinLoss = "MinLoss";
            public const string AbsenteeFee = "AbsenteeFee";
        }

        /// <summary>
        /// PriceList has a column constant but no _name, so callers get the PriceList table's own
        /// name from elsewhere.
        /// </summary>
        internal static class PriceList
        {
            public const string PriceListGUID = "PriceListGUID";
        }

        internal static class PayTerminalLink
        {
            /// <summary>
            /// In the pay terminal classes, _name holds the table's own name and the other
            /// constants hold its columns. This keeps a table name and its column names together
            /// under one class.
            /// </summary>
            public const string _name = "PayTerminalLink";
            /// <summary>
            /// The link row joins a business, a logical terminal and a computer through these three
            /// key columns.
            /// </summary>
            public const string BusinessID = "BusinessID";
            public const string PTLogicalID = "PTLogicalID";
            public const string ComputerID = "ComputerID";
        }

        internal static class PayTerminalLogical
        {
            /// <summary>
            /// PTPhysicalID leads from a logical terminal to its physical terminal in
            /// PayTerminalPhysical.
            /// </summary>
            public const string _name = "PayTerminalLogical";
            public const string PTPhysicalID = "PTPhysicalID";
        }

        internal static class PayTerminalPhysical
        {
            public const string _name = "PayTerminalPhysical";
            /// <summary>
            /// TerminalID is the only physical terminal column given here.
            /// </summary>
            public const string TerminalID = "TerminalID";
        }
    }
}
