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
        ShowOnlyMenu
    }
}
