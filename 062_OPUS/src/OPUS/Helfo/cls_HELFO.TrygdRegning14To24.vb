' Sends a journal entry's settlement on to one of eleven form writers, SkrivNoTrygdSkjema14
' through SkrivNoTrygdSkjema24, with one public function for each. Each function takes a Journal
' ID and reads that row's TVRID. It then opens the TKassen row with that ID and looks for a
' Journal entry under the same TVRID that has Kode 32000, 32001 or 22400 and whose PID differs
' from FinnTVRPID(-32000). The ID of that entry goes to the form writer. The TKassen columns
' Regningtype and KredittGuid decide whether the form writer is called at all and which flag it
' gets as its last argument. Every function uses the shared connection Con and returns the
' BehandlerKravHandler it was given, unless the form writer's result replaces it.
Imports OPUS.Behandler
Imports OPUS.Pasient
Imports OPUS.HelFo.KRAV
Imports OPUS.Moduler
Imports VB = Microsoft.VisualBasic
Imports OpusDialog = OPUS.UI.General.FormManager
Imports UserMessage = OPUS.UI.General.UserMessage

Imports OPUS.HelFo.SKJEMA

Namespace OPUS.Helfo
Partial Public Class cls_HELFO

    ''' <summary>
    ''' Finds the settlement behind the Journal row jrID and hands the related claim entry to
    ''' SkrivNoTrygdSkjema14. Every path that does not reach that call returns the handler
    ''' unchanged, including errors, so callers can always assign the result back.
    ''' </summary>
    Public Function SkrivNoTrygdRegning14(BehandlerKrav As BehandlerKravHandler, ByVal jrID As Integer, ByVal PrintRpt As Boolean, ByVal InsuranceSystem As cls_HELFO.OpusNInsuranceSystem, Optional bForce As Boolean = False) As BehandlerKravHandler
        On Error GoTo Feil

        ' The first lookup only fetches TVRID. That key links this journal entry to its TKassen
        ' row and to the other journal entries of the same settlement.
        Dim sSql As String = "SELECT TVRID FROM Journal WHERE ID = " & jrID
        Dim TVRID As Integer = BNum(sqlGetNumber(sSql, True, Nothing))
        ' Zero is treated as no settlement, so an error is shown before any recordset is created
        ' and nothing needs closing on this path.
        If TVRID = 0 Then
            UserMessage.ShowError("Fant ikke tilhørende oppgjørs-ID ")
            Return BehandlerKrav
        End If

        Dim rs As New ADODB.Recordset

        sSql = "SELECT * FROM TKassen WHERE ID = " & TVRID

        ' Forward-only and read-only is enough because the row is read once, for Regningtype and
        ' KredittGuid. The recordset stays open until those fields are read further down.
        rs.Open(sSql, Con, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
        If Not rs.EOF Then
            ' Overwrites jrID, so the form writer gets the settlement's claim entry and not the
            ' entry the caller passed. Only entries with Kode 32000, 32001 or 22400 qualify, and
            ' an entry whose PID equals FinnTVRPID(-32000) is excluded. jrID is ByVal, so the
            ' caller's variable is untouched.
            sSql = "SELECT ID FROM Journal WHERE Kode IN (32000, 32001,22400) AND TVRID = " & TVRID & " AND PID <> " & FinnTVRPID(-32000)
            jrID = BNum(sqlGetNumber(sSql, True, Nothing))

            ' When no qualifying entry exists, the method falls through with no message, closes
            ' the recordset and returns the handler as given.
            If jrID > 0 Then
                ' A Regningtype of 0 means no form is written. The recordset is closed here
                ' because this early return skips the cleanup below. A null Regningtype makes CInt
                ' throw, which lands in Feil.
                If CInt(rs.Fields("Regningtype").Value) = 0 Then
                    rs.Close()
                    Return BehandlerKrav
                End If
                ' Example: Journal row 500 has TVRID 42. TKassen row 42 has Regningtype 1 and a
                ' KredittGuid, and Journal entry 510 has Kode 32001 and TVRID 42. The call then
                ' becomes SkrivNoTrygdSkjema14(BehandlerKrav, 510, PrintRpt, InsuranceSystem,
                ' bForce, True). With a null KredittGuid, the last argument is False.
                If Not IsDBNull(rs.Fields("KredittGuid").Value) Then
                    BehandlerKrav = SkrivNoTrygdSkjema14(BehandlerKrav, jrID, PrintRpt, InsuranceSystem, bForce, True)
                Else
                    BehandlerKrav = SkrivNoTrygdSkjema14(BehandlerKrav, jrID, PrintRpt, InsuranceSystem, bForce, False)
                End If
            End If
        Else
            ' Reached when TVRID was nonzero but no TKassen row has that ID.
            UserMessage.ShowError("Fant ikke tilhørende regning")
        End If

        rs.Close()
        rs = Nothing

        Return BehandlerKrav

' Any runtime error goes here, whether from a query, the CInt conversion or the form writer. Its
' description is shown, the recordset goes through LukkRecordset, and BehandlerKrav is returned as
' it stood, because a failed form call never completed its assignment.
Feil:
        UserMessage.ShowError(Err.Description)
        LukkRecordset(rs)
        Return BehandlerKrav
    End Function

    ''' <summary>
    ''' Follows the same flow as SkrivNoTrygdRegning14 and differs only in ending in
    ''' SkrivNoTrygdSkjema15. A change to the lookups or to the Regningtype and KredittGuid rules
    ''' has to be made in all eleven functions to keep them in step.
    ''' </summary>
    Public Function SkrivNoTrygdRegning15(BehandlerKrav As BehandlerKravHandler, ByVal jrID As Integer, ByVal PrintRpt As Boolean, ByVal InsuranceSystem As cls_HELFO.OpusNInsuranceSystem, Optional bForce As Boolean = False) As BehandlerKravHandler
        On Error GoTo Feil

        Dim sSql As String = "SELECT TVRID FROM Journal WHERE ID = " & jrID
        Dim TVRID As Integer = BNum(sqlGetNumber(sSql, True, Nothing))
        If TVRID = 0 Then
            UserMessage.ShowError("Fant ikke tilhørende oppgjørs-ID ")
            Return BehandlerKrav
        End If

        Dim rs As New ADODB.Recordset

        sSql = "SELECT * FROM TKassen WHERE ID = " & TVRID

        rs.Open(sSql, Con, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
        If Not rs.EOF Then
            ' The jrID that SkrivNoTrygdSkjema15 receives comes from this query, not from the
            ' caller.
            sSql = "SELECT ID FROM Journal WHERE Kode IN (32000, 32001,22400) AND TVRID = " & TVRID & " AND PID <> " & FinnTVRPID(-32000)
            jrID = BNum(sqlGetNumber(sSql, True, Nothing))

            If jrID > 0 Then
                If CInt(rs.Fields("Regningtype").Value) = 0 Then
                    rs.Close()
                    Return BehandlerKrav
                End If
                ' Only whether KredittGuid is null matters here; its value is never read.
                If Not IsDBNull(rs.Fields("KredittGuid").Value) Then
                    BehandlerKrav = SkrivNoTrygdSkjema15(BehandlerKrav, jrID, PrintRpt, InsuranceSystem, bForce, True)
                Else
                    BehandlerKrav = SkrivNoTrygdSkjema15(BehandlerKrav, jrID, PrintRpt, InsuranceSystem, bForce, False)
                End If
            End If
        Else
            UserMessage.ShowError("Fant ikke tilhørende regning")
        End If

        rs.Close()
        rs = Nothing

        Return BehandlerKrav

Feil:
        UserMessage.ShowError(Err.Description)
        LukkRecordset(rs)
        Return BehandlerKrav
    End Function

    ''' <summary>
    ''' Sends a settlement to SkrivNoTrygdSkjema16. It returns the result of that call when the call
    ''' is made, and otherwise the handler passed in.
    ''' </summary>
    Public Function SkrivNoTrygdRegning16(BehandlerKrav As BehandlerKravHandler, ByVal jrID As Integer, ByVal PrintRpt As Boolean, ByVal InsuranceSystem As cls_HELFO.OpusNInsuranceSystem, Optional bForce As Boolean = False) As BehandlerKravHandler
        On Error GoTo Feil

        Dim sSql As String = "SELECT TVRID FROM Journal WHERE ID = " & jrID
        Dim TVRID As Integer = BNum(sqlGetNumber(sSql, True, Nothing))
        If TVRID = 0 Then
            UserMessage.ShowError("Fant ikke tilhørende oppgjørs-ID ")
            Return BehandlerKrav
        End If

        Dim rs As New ADODB.Recordset

        sSql = "SELECT * FROM TKassen WHERE ID = " & TVRID

        rs.Open(sSql, Con, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
        If Not rs.EOF Then
            sSql = "SELECT ID FROM Journal WHERE Kode IN (32000, 32001,22400) AND TVRID = " & TVRID & " AND PID <> " & FinnTVRPID(-32000)
            jrID = BNum(sqlGetNumber(sSql, True, Nothing))

            If jrID > 0 Then
                ' Regningtype 0 ends the method before the form call. The recordset is closed
                ' explicitly here because the shared close at the end is skipped.
                If CInt(rs.Fields("Regningtype").Value) = 0 Then
                    rs.Close()
                    Return BehandlerKrav
                End If
                If Not IsDBNull(rs.Fields("KredittGuid").Value) Then
                    BehandlerKrav = SkrivNoTrygdSkjema16(BehandlerKrav, jrID, PrintRpt, InsuranceSystem, bForce, True)
                Else
                    BehandlerKrav = SkrivNoTrygdSkjema16(BehandlerKrav, jrID, PrintRpt, InsuranceSystem, bForce, False)
                End If
            End If
        Else
            UserMessage.ShowError("Fant ikke tilhørende regning")
        End If

        ' This close covers both the normal form call and the silent case where no claim entry was
        ' found.
        rs.Close()
        rs = Nothing

        Return BehandlerKrav

Feil:
        UserMessage.ShowError(Err.Description)
        LukkRecordset(rs)
        Return BehandlerKrav
    End Function

    ''' <summary>
    ''' Entry point for SkrivNoTrygdSkjema17. PrintRpt, InsuranceSystem and bForce are only passed
    ''' through; this method does not use them itself.
    ''' </summary>
    Public Function SkrivNoTrygdRegning17(BehandlerKrav As BehandlerKravHandler, ByVal jrID As Integer, ByVal PrintRpt As Boolean, ByVal InsuranceSystem As cls_HELFO.OpusNInsuranceSystem, Optional bForce As Boolean = False) As BehandlerKravHandler
        On Error GoTo Feil

        Dim sSql As String = "SELECT TVRID FROM Journal WHERE ID = " & jrID
        Dim TVRID As Integer = BNum(sqlGetNumber(sSql, True, Nothing))
        If TVRID = 0 Then
            UserMessage.ShowError("Fant ikke tilhørende oppgjørs-ID ")
            Return BehandlerKrav
        End If

        Dim rs As New ADODB.Recordset

        sSql = "SELECT * FROM TKassen WHERE ID = " & TVRID

        rs.Open(sSql, Con, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
        If Not rs.EOF Then
            sSql = "SELECT ID FROM Journal WHERE Kode IN (32000, 32001,22400) AND TVRID = " & TVRID & " AND PID <> " & FinnTVRPID(-32000)
            jrID = BNum(sqlGetNumber(sSql, True, Nothing))

            If jrID > 0 Then
                If CInt(rs.Fields("Regningtype").Value) = 0 Then
                    rs.Close()
                    Return BehandlerKrav
                End If
                If Not IsDBNull(rs.Fields("KredittGuid").Value) Then
                    BehandlerKrav = SkrivNoTrygdSkjema17(BehandlerKrav, jrID, PrintRpt, InsuranceSystem, bForce, True)
                Else
                    BehandlerKrav = SkrivNoTrygdSkjema17(BehandlerKrav, jrID, PrintRpt, InsuranceSystem, bForce, False)
                End If
            End If
        Else
            ' The message is shown, but the method still returns normally with the handler
            ' unchanged.
            UserMessage.ShowError("Fant ikke tilhørende regning")
        End If

        rs.Close()
        rs = Nothing

        Return BehandlerKrav

Feil:
        UserMessage.ShowError(Err.Description)
        LukkRecordset(rs)
        Return BehandlerKrav
    End Function

    ''' <summary>
    ''' Hands a settlement's claim entry to SkrivNoTrygdSkjema18.
    ''' </summary>
    Public Function SkrivNoTrygdRegning18(BehandlerKrav As BehandlerKravHandler, ByVal jrID As Integer, ByVal PrintRpt As Boolean, ByVal InsuranceSystem As cls_HELFO.OpusNInsuranceSystem, Optional bForce As Boolean = False) As BehandlerKravHandler
        On Error GoTo Feil

        Dim sSql As String = "SELECT TVRID FROM Journal WHERE ID = " & jrID
        Dim TVRID As Integer = BNum(sqlGetNumber(sSql, True, Nothing))
        If TVRID = 0 Then
            UserMessage.ShowError("Fant ikke tilhørende oppgjørs-ID ")
            Return BehandlerKrav
        End If

        Dim rs As New ADODB.Recordset

        sSql = "SELECT * FROM TKassen WHERE ID = " & TVRID

        rs.Open(sSql, Con, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
        If Not rs.EOF Then
            ' If several journal entries match, only the single number that sqlGetNumber returns
            ' is used.
            sSql = "SELECT ID FROM Journal WHERE Kode IN (32000, 32001,22400) AND TVRID = " & TVRID & " AND PID <> " & FinnTVRPID(-32000)
            jrID = BNum(sqlGetNumber(sSql, True, Nothing))

            If jrID > 0 Then
                If CInt(rs.Fields("Regningtype").Value) = 0 Then
                    rs.Close()
                    Return BehandlerKrav
                End If
                If Not IsDBNull(rs.Fields("KredittGuid").Value) Then
                    BehandlerKrav = SkrivNoTrygdSkjema18(BehandlerKrav, jrID, PrintRpt, InsuranceSystem, bForce, True)
                Else
                    BehandlerKrav = SkrivNoTrygdSkjema18(BehandlerKrav, jrID, PrintRpt, InsuranceSystem, bForce, False)
                End If
            End If
        Else
            UserMessage.ShowError("Fant ikke tilhørende regning")
        End If

        rs.Close()
        rs = Nothing

        Return BehandlerKrav

' On error, the handler returned is whatever BehandlerKrav held when the failure occurred.
Feil:
        UserMessage.ShowError(Err.Description)
        LukkRecordset(rs)
        Return BehandlerKrav
    End Function

    ''' <summary>
    ''' Handles forms for SkrivNoTrygdSkjema19 in the same way as the other SkrivNoTrygdRegning
    ''' functions.
    ''' </summary>
    Public Function SkrivNoTrygdRegning19(BehandlerKrav As BehandlerKravHandler, ByVal jrID As Integer, ByVal PrintRpt As Boolean, ByVal InsuranceSystem As cls_HELFO.OpusNInsuranceSystem, Optional bForce As Boolean = False) As BehandlerKravHandler
        On Error GoTo Feil

        Dim sSql As String = "SELECT TVRID FROM Journal WHERE ID = " & jrID
        Dim TVRID As Integer = BNum(sqlGetNumber(sSql, True, Nothing))
        If TVRID = 0 Then
            UserMessage.ShowError("Fant ikke tilhørende oppgjørs-ID ")
            Return BehandlerKrav
        End If

        Dim rs As New ADODB.Recordset

        sSql = "SELECT * FROM TKassen WHERE ID = " & TVRID

        ' The TKassen row must exist before the claim entry is searched; without it, no form is
        ' written.
        rs.Open(sSql, Con, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
        If Not rs.EOF Then
            sSql = "SELECT ID FROM Journal WHERE Kode IN (32000, 32001,22400) AND TVRID = " & TVRID & " AND PID <> " & FinnTVRPID(-32000)
            jrID = BNum(sqlGetNumber(sSql, True, Nothing))

            If jrID > 0 Then
                If CInt(rs.Fields("Regningtype").Value) = 0 Then
                    rs.Close()
                    Return BehandlerKrav
                End If
                ' True tells SkrivNoTrygdSkjema19 that the settlement has a KredittGuid. This flag
                ' is the only TKassen value that is forwarded.
                If Not IsDBNull(rs.Fields("KredittGuid").Value) Then
                    BehandlerKrav = SkrivNoTrygdSkjema19(BehandlerKrav, jrID, PrintRpt, InsuranceSystem, bForce, True)
                Else
                    BehandlerKrav = SkrivNoTrygdSkjema19(BehandlerKrav, jrID, PrintRpt, InsuranceSystem, bForce, False)
                End If
            End If
        Else
            UserMessage.ShowError("Fant ikke tilhørende regning")
        End If

        rs.Close()
        rs = Nothing

        Return BehandlerKrav

Feil:
        UserMessage.ShowError(Err.Description)
        LukkRecordset(rs)
        Return BehandlerKrav
    End Function

    ''' <summary>
    ''' Sends the settlement's claim entry to SkrivNoTrygdSkjema20.
    ''' </summary>
    Public Function SkrivNoTrygdRegning20(BehandlerKrav As BehandlerKravHandler, ByVal jrID As Integer, ByVal PrintRpt As Boolean, ByVal InsuranceSystem As cls_HELFO.OpusNInsuranceSystem, Optional bForce As Boolean = False) As BehandlerKravHandler
        On Error GoTo Feil

        Dim sSql As String = "SELECT TVRID FROM Journal WHERE ID = " & jrID
        Dim TVRID As Integer = BNum(sqlGetNumber(sSql, True, Nothing))
        If TVRID = 0 Then
            UserMessage.ShowError("Fant ikke tilhørende oppgjørs-ID ")
            Return BehandlerKrav
        End If

        Dim rs As New ADODB.Recordset

        sSql = "SELECT * FROM TKassen WHERE ID = " & TVRID

        rs.Open(sSql, Con, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
        If Not rs.EOF Then
            sSql = "SELECT ID FROM Journal WHERE Kode IN (32000, 32001,22400) AND TVRID = " & TVRID & " AND PID <> " & FinnTVRPID(-32000)
            jrID = BNum(sqlGetNumber(sSql, True, Nothing))

            If jrID > 0 Then
                ' Only exactly 0 is rejected, so every other Regningtype, negative values
                ' included, goes on to the form writer.
                If CInt(rs.Fields("Regningtype").Value) = 0 Then
                    rs.Close()
                    Return BehandlerKrav
                End If
                If Not IsDBNull(rs.Fields("KredittGuid").Value) Then
                    BehandlerKrav = SkrivNoTrygdSkjema20(BehandlerKrav, jrID, PrintRpt, InsuranceSystem, bForce, True)
                Else
                    BehandlerKrav = SkrivNoTrygdSkjema20(BehandlerKrav, jrID, PrintRpt, InsuranceSystem, bForce, False)
                End If
            End If
        Else
            UserMessage.ShowError("Fant ikke tilhørende regning")
        End If

        rs.Close()
        rs = Nothing

        Return BehandlerKrav

Feil:
        UserMessage.ShowError(Err.Description)
        LukkRecordset(rs)
        Return BehandlerKrav
    End Function

    ''' <summary>
    ''' Sends the settlement's claim entry to SkrivNoTrygdSkjema21.
    ''' </summary>
    Public Function SkrivNoTrygdRegning21(BehandlerKrav As BehandlerKravHandler, ByVal jrID As Integer, ByVal PrintRpt As Boolean, ByVal InsuranceSystem As cls_HELFO.OpusNInsuranceSystem, Optional bForce As Boolean = False) As BehandlerKravHandler
        On Error GoTo Feil

        Dim sSql As String = "SELECT TVRID FROM Journal WHERE ID = " & jrID
        Dim TVRID As Integer = BNum(sqlGetNumber(sSql, True, Nothing))
        If TVRID = 0 Then
            UserMessage.ShowError("Fant ikke tilhørende oppgjørs-ID ")
            Return BehandlerKrav
        End If

        Dim rs As New ADODB.Recordset

        sSql = "SELECT * FROM TKassen WHERE ID = " & TVRID

        rs.Open(sSql, Con, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
        If Not rs.EOF Then
            ' FinnTVRPID(-32000) is evaluated on each call, and its result is placed into the
            ' query as the PID to skip.
            sSql = "SELECT ID FROM Journal WHERE Kode IN (32000, 32001,22400) AND TVRID = " & TVRID & " AND PID <> " & FinnTVRPID(-32000)
            jrID = BNum(sqlGetNumber(sSql, True, Nothing))

            ' Zero or below counts as no claim entry, which skips the form call.
            If jrID > 0 Then
                If CInt(rs.Fields("Regningtype").Value) = 0 Then
                    rs.Close()
                    Return BehandlerKrav
                End If
                If Not IsDBNull(rs.Fields("KredittGuid").Value) Then
                    BehandlerKrav = SkrivNoTrygdSkjema21(BehandlerKrav, jrID, PrintRpt, InsuranceSystem, bForce, True)
                Else
                    BehandlerKrav = SkrivNoTrygdSkjema21(BehandlerKrav, jrID, PrintRpt, InsuranceSystem, bForce, False)
                End If
            End If
        Else
            UserMessage.ShowError("Fant ikke tilhørende regning")
        End If

        rs.Close()
        rs = Nothing

        Return BehandlerKrav

Feil:
        UserMessage.ShowError(Err.Description)
        LukkRecordset(rs)
        Return BehandlerKrav
    End Function

    ''' <summary>
    ''' Sends the settlement's claim entry to SkrivNoTrygdSkjema22.
    ''' </summary>
    Public Function SkrivNoTrygdRegning22(BehandlerKrav As BehandlerKravHandler, ByVal jrID As Integer, ByVal PrintRpt As Boolean, ByVal InsuranceSystem As cls_HELFO.OpusNInsuranceSystem, Optional bForce As Boolean = False) As BehandlerKravHandler
        On Error GoTo Feil

        Dim sSql As String = "SELECT TVRID FROM Journal WHERE ID = " & jrID
        Dim TVRID As Integer = BNum(sqlGetNumber(sSql, True, Nothing))
        If TVRID = 0 Then
            UserMessage.ShowError("Fant ikke tilhørende oppgjørs-ID ")
            Return BehandlerKrav
        End If

        Dim rs As New ADODB.Recordset

        sSql = "SELECT * FROM TKassen WHERE ID = " & TVRID

        rs.Open(sSql, Con, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
        If Not rs.EOF Then
            sSql = "SELECT ID FROM Journal WHERE Kode IN (32000, 32001,22400) AND TVRID = " & TVRID & " AND PID <> " & FinnTVRPID(-32000)
            jrID = BNum(sqlGetNumber(sSql, True, Nothing))

            If jrID > 0 Then
                If CInt(rs.Fields("Regningtype").Value) = 0 Then
                    rs.Close()
                    Return BehandlerKrav
                End If
                ' Both branches make the same call and differ only in the final Boolean, which
                ' reflects whether KredittGuid is null.
                If Not IsDBNull(rs.Fields("KredittGuid").Value) Then
                    BehandlerKrav = SkrivNoTrygdSkjema22(BehandlerKrav, jrID, PrintRpt, InsuranceSystem, bForce, True)
                Else
                    BehandlerKrav = SkrivNoTrygdSkjema22(BehandlerKrav, jrID, PrintRpt, InsuranceSystem, bForce, False)
                End If
            End If
        Else
            UserMessage.ShowError("Fant ikke tilhørende regning")
        End If

        ' Setting rs to Nothing after closing leaves no reference to the recordset once the method
        ' returns.
        rs.Close()
        rs = Nothing

        Return BehandlerKrav

Feil:
        UserMessage.ShowError(Err.Description)
        LukkRecordset(rs)
        Return BehandlerKrav
    End Function

    ''' <summary>
    ''' Sends the settlement's claim entry to SkrivNoTrygdSkjema23.
    ''' </summary>
    Public Function SkrivNoTrygdRegning23(BehandlerKrav As BehandlerKravHandler, ByVal jrID As Integer, ByVal PrintRpt As Boolean, ByVal InsuranceSystem As cls_HELFO.OpusNInsuranceSystem, Optional bForce As Boolean = False) As BehandlerKravHandler
        On Error GoTo Feil

        Dim sSql As String = "SELECT TVRID FROM Journal WHERE ID = " & jrID
        Dim TVRID As Integer = BNum(sqlGetNumber(sSql, True, Nothing))
        If TVRID = 0 Then
            UserMessage.ShowError("Fant ikke tilhørende oppgjørs-ID ")
            Return BehandlerKrav
        End If

        Dim rs As New ADODB.Recordset

        sSql = "SELECT * FROM TKassen WHERE ID = " & TVRID

        rs.Open(sSql, Con, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
        If Not rs.EOF Then
            sSql = "SELECT ID FROM Journal WHERE Kode IN (32000, 32001,22400) AND TVRID = " & TVRID & " AND PID <> " & FinnTVRPID(-32000)
            ' The TKassen recordset is still open while this second query runs through
            ' sqlGetNumber.
            jrID = BNum(sqlGetNumber(sSql, True, Nothing))

            If jrID > 0 Then
                If CInt(rs.Fields("Regningtype").Value) = 0 Then
                    rs.Close()
                    Return BehandlerKrav
                End If
                If Not IsDBNull(rs.Fields("KredittGuid").Value) Then
                    ' The returned handler replaces BehandlerKrav and becomes the method's result.
                    BehandlerKrav = SkrivNoTrygdSkjema23(BehandlerKrav, jrID, PrintRpt, InsuranceSystem, bForce, True)
                Else
                    BehandlerKrav = SkrivNoTrygdSkjema23(BehandlerKrav, jrID, PrintRpt, InsuranceSystem, bForce, False)
                End If
            End If
        Else
            UserMessage.ShowError("Fant ikke tilhørende regning")
        End If

        rs.Close()
        rs = Nothing

        Return BehandlerKrav

Feil:
        UserMessage.ShowError(Err.Description)
        LukkRecordset(rs)
        Return BehandlerKrav
    End Function

    ''' <summary>
    ''' Sends the settlement's claim entry to SkrivNoTrygdSkjema24, the last form writer in this
    ''' set.
    ''' </summary>
    Public Function SkrivNoTrygdRegning24(BehandlerKrav As BehandlerKravHandler, ByVal jrID As Integer, ByVal PrintRpt As Boolean, ByVal InsuranceSystem As cls_HELFO.OpusNInsuranceSystem, Optional bForce As Boolean = False) As BehandlerKravHandler
        On Error GoTo Feil

        Dim sSql As String = "SELECT TVRID FROM Journal WHERE ID = " & jrID
        Dim TVRID As Integer = BNum(sqlGetNumber(sSql, True, Nothing))
        If TVRID = 0 Then
            UserMessage.ShowError("Fant ikke tilhørende oppgjørs-ID ")
            Return BehandlerKrav
        End If

        Dim rs As New ADODB.Recordset

        sSql = "SELECT * FROM TKassen WHERE ID = " & TVRID

        rs.Open(sSql, Con, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
        ' Example: for a TVRID of 7, only Journal entries with TVRID 7 and one of the three codes
        ' are considered.
        If Not rs.EOF Then
            sSql = "SELECT ID FROM Journal WHERE Kode IN (32000, 32001,22400) AND TVRID = " & TVRID & " AND PID <> " & FinnTVRPID(-32000)
            jrID = BNum(sqlGetNumber(sSql, True, Nothing))

            If jrID > 0 Then
                If CInt(rs.Fields("Regningtype").Value) = 0 Then
                    rs.Close()
                    Return BehandlerKrav
                End If
                If Not IsDBNull(rs.Fields("KredittGuid").Value) Then
                    BehandlerKrav = SkrivNoTrygdSkjema24(BehandlerKrav, jrID, PrintRpt, InsuranceSystem, bForce, True)
                Else
                    BehandlerKrav = SkrivNoTrygdSkjema24(BehandlerKrav, jrID, PrintRpt, InsuranceSystem, bForce, False)
                End If
            End If
        Else
            UserMessage.ShowError("Fant ikke tilhørende regning")
        End If

        ' Reached after the form call, after a missing claim entry, or after a missing TKassen
        ' row; all three close the recordset here.
        rs.Close()
        rs = Nothing

        Return BehandlerKrav

' Errors show their description and return the current handler; the recordset is passed to
' LukkRecordset.
Feil:
        UserMessage.ShowError(Err.Description)
        LukkRecordset(rs)
        Return BehandlerKrav
    End Function

End Class
End Namespace
