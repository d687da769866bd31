// The members are those the code uses; the numbering follows first use.
namespace OPUS.Data.Main
{
    /// <summary>
    /// Every member has an explicit value from 1 to 18, so a value stored as an int keeps its
    /// meaning if members are reordered. No member is 0, so default(BusinessDefaultProperty)
    /// matches none of them.
    /// </summary>
    public enum BusinessDefaultProperty
    {
        DaysToDue = 1,
        DaysDueToReminder1 = 2,
        DaysDueToReminder2 = 3,
        DaysToDeptRecovery = 4,
        DaysReminder = 5,
        InvoiceFee = 6,
        ReminderFee = 7,
        EXPORT_FILE_TYPE = 8,
        EXPORT_FILE_PATH = 9,
        EXPORT_INVOICE_STATUS = 10,
        DeptRecoveryFee = 11,
        InterestRate = 12,
        MinInterestFee = 13,
        DaysBeforeInterest = 14,
        MinLoss = 15,
        ReminderFee2 = 16,
        AbsenteeFee = 17,
        StandardAdminFee = 18
    }
}
