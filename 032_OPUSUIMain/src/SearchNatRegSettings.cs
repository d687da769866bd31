// The search settings frmSearchNatReg reads under another version's names; its twin frmSearch reads the same settings
// as group 2000: code 1 the field that gets focus first, 2 the advanced view,
// 3 the century mode of the SSN boxes (0 fills in 19, 1 fills in 20, 2 typed in, 3 worked out from the year).
namespace OPUS.UI.Main
{
    internal enum DBServeModule
    {
        Patient = 2000
    }

    internal enum PersSetting : byte
    {
        SearchOrder = 1,
        AdvancedView = 2,
        YearCentury = 3
    }

    internal enum YearCentury : byte
    {
        Cent19 = 0,
        Cent20 = 1,
        Cent21 = 2,
        AutoCent = 3
    }
}
