// For 032's population register import, frmImportFolkeregister: why an announcement of the population register is made,
// as bits. The values are those 007's clsAnnouncement reads back from Announcement.Reason1 (GetReason: 1 personal number
// ... 128 found by search; its filter reads 16 moved in, 32 moved out); Unknown is none, and the reasons no file gives a
// value (guardian changed, reactivated after moving or quitting) take the next free bits.
namespace OPUS.Main
{
    public enum AnnouncementReason
    {
        Unknown = 0,
        PersonalNo = 1,
        Name = 2,
        Address = 4,
        Deceased = 8,
        MovedIn = 16,
        MovedOut = 32,
        Administrative = 64,
        Search = 128,
        GuardianChanged = 256,
        ReactivateMoved = 512,
        ReactivateQuitted = 1024,
        // frmKIR's names (its grid shows 4 as the address, 2 as the name): a changed address is Address, a changed name
        // Name; a child new in the register is MovedIn (16), as 022's AnnouncementController makes it.
        Moved = Address,
        Namechange = Name,
        NewBorn = MovedIn,
        // Master's names (another version's reading of the register file's announcement types): 022's
        // AnnouncementController reads the same types into these numbers (1H 1; 21H/25H/29H 2; 6H/41H/75H 4; 66H 8, the
        // one an "AV" unregistration keeps; an address change of a child outside the area becomes 32).
        ChangingCity = PersonalNo,
        Death = Name,
        NameChange = Address,
        AdressChangeOutsideM = Address,
        Close = Deceased,
        AddressEndedInOrganisation = MovedOut
    }
}
