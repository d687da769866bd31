// The kinds of search that the items of frmSearch's customer combo (CboItemOpus.ID, SetPermissionCboSearchCustomer)
// stand for. No other code gives them values (nothing fills the combo): new.
namespace OPUS.UI.Main
{
    public enum FrmSearchComboItem
    {
        Unknown = 0,
        CustomerNumber = 1
    }
}
