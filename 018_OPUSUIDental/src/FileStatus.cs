// Read by frmTVR2008List's claim grid (the attachment column). FileItemStatus is
// the claim's FileItemStatus column as 022's claim-list query computes it (TandenFetcher.V3.LookupsAndClaimMessages: 1 an error answer, 2 sent,
// 3 locked, else 0; OpusDefines.ClaimMessage.FileItemStatus.FileRowError is the same 1), FileStatus its
// FileItemLockedState, a SeClaimMessageFileItems.Status as 006's FKFileManagement writes it (0 added, 1 sent, 2 locked).
namespace OPUS.UI.Dental
{
    internal enum FileItemStatus
    {
        None = 0,
        NotLocked = 1,
        Sent = 2,
        Locked = 3
    }

    internal enum FileStatus
    {
        Added = 0,
        Sent = 1,
        Locked = 2
    }
}
