' Moves every row tied to one BID over to a new RID in four tables, in turn. After each update,
' the message shows the affected-row count that sqlExecute leaves in ant. If any update fails,
' control jumps to the error handler. Earlier updates stay applied, and the remaining updates are
' not run.
Partial Module REGNSKAP
    Public GlbSpmHverGang As Short
    Public GlbBrukPurregebyr As Short
    Public GlbGebyr As Short
    Public GlbPurrStreng As String
    Public GlbPurrAvbrutt As Short

    Sub KnyttRegnBakover(ByRef WID As Integer, ByRef CID As Integer)
        Dim ant As Integer
        On Error GoTo KnyttRegnBakoverError
        ' WID selects the rows by BID and CID becomes their RID; both are concatenated as numbers.
        sqlExecute("Update journal set RID = " & CID & " where BID = " & WID, ant, False)
        OPUS.UI.General.UserMessage.ShowInformation(LoadResString(1951) & ant)
        sqlExecute("Update Betaling set RID = " & CID & " where BID = " & WID, ant, False)
        OPUS.UI.General.UserMessage.ShowInformation(LoadResString(1952) & ant)
        sqlExecute("UPDATE kjoBehAvtale SET RID = " & CID & " WHERE BID = " & WID, ant, False)
        OPUS.UI.General.UserMessage.ShowInformation(LoadResString(1954) & ant)
        sqlExecute("UPDATE SMS SET RID = " & CID & " WHERE BID = " & WID, ant, False)
        OPUS.UI.General.UserMessage.ShowInformation(LoadResString(1955) & ant)
        Exit Sub

KnyttRegnBakoverError:
        VisErr("REGNSKAP, KnyttRegnBakover")
        Err.Clear()
    End Sub
End Module
