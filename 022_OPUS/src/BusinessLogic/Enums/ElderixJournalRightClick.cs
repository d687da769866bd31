namespace OPUS.BusinessLogic.Enums
{
    /// <summary>
    /// Values follow list order, so add new members only at the end if values are stored.
    /// </summary>
    public enum ElderixJournalRightClick
    {
        GetReferal,
        EpicrisisReceived,
        ReceiptNormal,
        ReceiptDetailed,
        ShowOnlyMenu,
        // The plain journal right-click menu: 007 Journal's ShowRightClickMenu takes it as its default argument (new member, at the end).
        Default
    }
}
