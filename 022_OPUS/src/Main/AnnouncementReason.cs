// Written from its callers (032's population register import, frmImportFolkeregister): why an announcement of the
// population register is made, as bits. The values are those 007's clsAnnouncement reads back from Announcement.Reason1
// (GetReason: 1 personal number ... 128 found by search; its filter reads 16 moved in, 32 moved out); Unknown is none,
// and the reasons no file gives a value (guardian changed, reactivated after moving or quitting) take the next free bits.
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
        // frmKIR's names (its grid shows 4 as the address, 2 as the name, 16 as moved in): a changed address is Address,
        // a changed name Name, a child new in the register (NewBorn, cast to byte) MovedIn.
        Moved = Address,
        Namechange = Name,
        NewBorn = MovedIn,
        // Master's names (another version's announcement file): a death is Deceased, a changed name Name; the others
        // no file gives a value: the next free bits.
        Death = Deceased,
        NameChange = Name,
        ChangingCity = 2048,
        Close = 4096,
        AdressChangeOutsideM = 8192,
        AddressEndedInOrganisation = 16384
    }
}
