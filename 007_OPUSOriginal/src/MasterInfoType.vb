' frmAnnouncementSearch.cmdUpdate_Click gives a notice of a person updated from the registry search this reason: the
' reasons are clsAnnouncement.GetReason's bits, where an update through the
' search is 128 ("Via sök").
Public Enum MasterInfoType As Short
    Personuppgifter_uppdaterade = 128
End Enum
