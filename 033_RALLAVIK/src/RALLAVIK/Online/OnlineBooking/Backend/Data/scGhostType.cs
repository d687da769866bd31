namespace Rallavik.Online.OnlineBooking.Backend.Data
{
    /// <summary>
    /// GhostBooking.GhostType codes of the desktop scheduler's watch lists (1 waiting list,
    /// 2 absentee, 3 cancelled, 5 quick-call); a deleted booking goes to the cancelled list.
    /// </summary>
    internal enum scGhostType
    {
        DELETED = 3
    }
}
