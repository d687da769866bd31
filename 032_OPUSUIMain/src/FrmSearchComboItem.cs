// Written from its caller (frmSearch.SetPermissionCboSearchCustomer): the kinds of search that the items of the
// customer combo (CboItemOpus.ID) stand for. The first commit gives no values (what fills the combo stands nowhere): new.
namespace OPUS.UI.Main
{
    public enum FrmSearchComboItem
    {
        Unknown = 0,
        CustomerNumber = 1
    }
}
