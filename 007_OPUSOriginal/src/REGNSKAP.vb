Partial Module REGNSKAP
    Public GlbSpmHverGang As Short
    Public GlbBrukPurregebyr As Short
    Public GlbGebyr As Short
    Public GlbPurrStreng As String
    Public GlbPurrAvbrutt As Short
End Module
