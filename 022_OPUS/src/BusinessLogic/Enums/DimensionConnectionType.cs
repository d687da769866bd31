// The members are those the code uses; the numbering follows first use.
namespace OPUS.BusinessLogic.Enums
{
    public enum DimensionConnectionType
    {
        // The numbers of 006's dimension rows (ConnectionType 1 Account, 2 CostCenter, 3 Project, 4 Employee, 5 Title),
        // which 022's GalbemexVoucherCreate reads back from the same column; 007's frmCfgAccLink fills Account's combo.
        Account = 1,
        CostCenter = 2,
        Project = 3,
        Employee = 4,
        Title = 5,
        // 006's DimensionRow: a row with no connection yet (the column's default), and a payroll connection that lists the
        // accounts as Account does (another version's; no SQL gives it a value: the next free one)
        None = 0,
        Payroll = 6
    }
}
