' Ten functions, one for each form number from 13 to 22, follow the same lookup path from a
' journal entry to the matching SkrivNoTrygdSkjema routine and differ only in which of those
' routines they name. Each reads the TVRID of journal row jrID and stops with an error message if
' it is not positive. It then opens the TKassen row with that ID on the connection Con and, if the
' row exists, searches Journal for a credit row with the same TVRID. The credit row's ID, not
' jrID, is what the form routine receives, together with a flag that says whether the TKassen row
' has a KredittGuid. The BehandlerKrav handed in is returned on every exit unless a form routine's
' result replaces it, and runtime errors are shown to the user instead of being passed to the
' caller.
Imports OPUS.UI.General
Imports Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.BehandlerKrav

Namespace GalbemexLink
Partial Public Class cls_HELFO

    ''' <summary>
    ''' The result is either the BehandlerKrav passed in or the one SkrivNoTrygdSkjema13 returns;
    ''' PrintRpt, InsuranceSystem and bForce are not used here and are only forwarded to that call.
    ''' </summary>
    Public Function SkrivNoTrygdRegning13(ByVal BehandlerKrav As BehandlerKravHandler, ByVal jrID As Integer, ByVal PrintRpt As Boolean, ByVal InsuranceSystem As OpusNInsuranceSystem, Optional ByVal bForce As Boolean = False) As BehandlerKravHandler

        ' Any runtime error jumps to ErrorHandler, which shows the error and returns the
        ' BehandlerKrav passed in.
        On Error GoTo ErrorHandler
        Dim SQLStr As String
        Dim TVRID As Double  ' id i kassen
        Dim sID As Double
        Dim kredNr As Double 'hvis riktig, samme som kred-id
        Dim tRS As ADODB.Recordset

        ' jrID is an Integer, so it is concatenated as plain decimal text; for example, jrID 1234
        ' gives SELECT TVRID FROM Journal WHERE ID = 1234.
        SQLStr = "SELECT TVRID FROM Journal WHERE ID = " & jrID
        TVRID = BNum(sqlGetNumber(SQLStr, True, Nothing))
        ' Not TVRID > 0 rejects zero and negative values alike, so a lookup that yields 0 shows
        ' the message and returns BehandlerKrav unchanged before any recordset is opened.
        If Not TVRID > 0 Then
            UserMessage.ShowError("Fant ikke tilhørende oppgjørs-ID ")
            Return BehandlerKrav
        End If

        tRS = New ADODB.Recordset
        ' TVRID is a Double, and an integral value such as 57 is written as 57, giving SELECT *
        ' FROM TKassen WHERE ID = 57.
        SQLStr = "SELECT * FROM TKassen WHERE ID = " & TVRID
        ' A forward-only, read-only cursor is enough because only the current row's Regningtype
        ' and KredittGuid are read and nothing is written back.
        tRS.Open(SQLStr, Con, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
        ' EOF right after Open means no TKassen row has this ID; that case shows the second
        ' message and then goes through the normal close and return.
        If Not tRS.EOF Then
            'FINN evt kreditt
            SQLStr = "SELECT ID FROM Journal" _
             & " WHERE Kode IN (32000, 32001,22400)" _
             & " AND TVRID = " & TVRID _
             & " AND PID <> " & FinnTVRPID(-32000)

            ' The query keeps journal rows with code 32000, 32001 or 22400 and the same TVRID,
            ' leaving out those whose PID equals FinnTVRPID(-32000); sqlGetNumber yields a single
            ' number, so only one matching ID is carried forward.
            sID = BNum(sqlGetNumber(SQLStr, True, Nothing))

            ' kredNr keeps the found ID for the form call, which receives it in place of jrID.
            kredNr = sID
            sID = 0

            If sID > 0 Then
                ' Regningtype 0 ends the method without writing a form; the recordset is closed
                ' here because this Return skips the close at the end.
                If tRS.Fields("Regningtype").Value = 0 Then
                    tRS.Close()
                    Return BehandlerKrav
                ElseIf Not IsDBNull(tRS.Fields("KredittGuid").Value) Then
                    ' A non-null KredittGuid in the TKassen row makes the last argument True and a
                    ' NULL makes it False; every other argument is forwarded unchanged.
                    BehandlerKrav = SkrivNoTrygdSkjema13(BehandlerKrav, kredNr, PrintRpt, InsuranceSystem, bForce, True)
                Else
                    BehandlerKrav = SkrivNoTrygdSkjema13(BehandlerKrav, kredNr, PrintRpt, InsuranceSystem, bForce, False)
                End If
            End If
        Else
            ' This is reached only when the TKassen lookup found no row, and BehandlerKrav is
            ' still returned unchanged after the message.
            UserMessage.ShowError("Fant ikke tilhørende regning")
        End If

        ' This close serves every normal path that opened tRS except the Regningtype 0 return,
        ' which closes it itself.
        tRS.Close()
        tRS = Nothing

        Return BehandlerKrav

' After an error the user is shown it, the recordset is closed and the BehandlerKrav passed in
' is returned.
ErrorHandler:
        ' Err.Description carries the message of whichever statement failed, for example one of
        ' the queries or a field read.
        UserMessage.ShowError(Err.Description)
        ' tRS may still be Nothing here when the failure happened before it was created, for
        ' example in the TVRID lookup.
        LukkRecordset(tRS)
        Return BehandlerKrav

    End Function

    ''' <summary>
    ''' Same lookup as SkrivNoTrygdRegning13, for form 14. It returns BehandlerKrav on normal paths
    ''' and after any runtime error.
    ''' </summary>
    Public Function SkrivNoTrygdRegning14(ByVal BehandlerKrav As BehandlerKravHandler, ByVal jrID As Integer, ByVal PrintRpt As Boolean, ByVal InsuranceSystem As OpusNInsuranceSystem, Optional ByVal bForce As Boolean = False) As BehandlerKravHandler

        ' The queries, checks and messages here are repeated line for line in the other nine
        ' functions, so a change to one normally has to be made in all ten.
        On Error GoTo ErrorHandler
        Dim SQLStr As String
        Dim TVRID As Double  ' id i kassen
        Dim sID As Double
        Dim kredNr As Double 'hvis riktig, samme som kred-id
        Dim tRS As ADODB.Recordset

        SQLStr = "SELECT TVRID FROM Journal WHERE ID = " & jrID
        TVRID = BNum(sqlGetNumber(SQLStr, True, Nothing))
        ' A non-positive TVRID ends the method here, before tRS is created, so nothing needs
        ' closing on this path.
        If Not TVRID > 0 Then
            UserMessage.ShowError("Fant ikke tilhørende oppgjørs-ID ")
            Return BehandlerKrav
        End If

        tRS = New ADODB.Recordset
        SQLStr = "SELECT * FROM TKassen WHERE ID = " & TVRID
        tRS.Open(SQLStr, Con, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
        ' Only the current row is examined, because the forward-only cursor is never moved.
        If Not tRS.EOF Then
            'FINN evt kreditt
            SQLStr = "SELECT ID FROM Journal" _
             & " WHERE Kode IN (32000, 32001,22400)" _
             & " AND TVRID = " & TVRID _
             & " AND PID <> " & FinnTVRPID(-32000)

            sID = BNum(sqlGetNumber(SQLStr, True, Nothing))
            ' kredNr, not jrID, is the ID handed to SkrivNoTrygdSkjema14.
            kredNr = sID
            sID = 0

            If sID > 0 Then
                If tRS.Fields("Regningtype").Value = 0 Then
                    tRS.Close()
                    Return BehandlerKrav
                ElseIf Not IsDBNull(tRS.Fields("KredittGuid").Value) Then
                    ' True here means the TKassen row has a KredittGuid value.
                    BehandlerKrav = SkrivNoTrygdSkjema14(BehandlerKrav, kredNr, PrintRpt, InsuranceSystem, bForce, True)
                Else
                    BehandlerKrav = SkrivNoTrygdSkjema14(BehandlerKrav, kredNr, PrintRpt, InsuranceSystem, bForce, False)
                End If
            End If
        Else
            UserMessage.ShowError("Fant ikke tilhørende regning")
        End If

        ' The Regningtype 0 branch closes tRS before returning, so this close covers the other
        ' normal paths.
        tRS.Close()
        tRS = Nothing
        Return BehandlerKrav
' After an error the user is shown it and BehandlerKrav is returned.
ErrorHandler:
        UserMessage.ShowError(Err.Description)
        LukkRecordset(tRS)
        Return BehandlerKrav

    End Function

    ''' <summary>
    ''' Same lookup as SkrivNoTrygdRegning13, for form 15. It returns BehandlerKrav after any
    ''' runtime error.
    ''' </summary>
    Public Function SkrivNoTrygdRegning15(ByVal BehandlerKrav As BehandlerKravHandler, ByVal jrID As Integer, ByVal PrintRpt As Boolean, ByVal InsuranceSystem As OpusNInsuranceSystem, Optional ByVal bForce As Boolean = False) As BehandlerKravHandler

        On Error GoTo ErrorHandler
        Dim SQLStr As String
        Dim TVRID As Double  ' id i kassen
        Dim sID As Double
        Dim kredNr As Double 'hvis riktig, samme som kred-id
        Dim tRS As ADODB.Recordset

        SQLStr = "SELECT TVRID FROM Journal WHERE ID = " & jrID
        TVRID = BNum(sqlGetNumber(SQLStr, True, Nothing))
        ' For example, a TVRID of 0 or -1 shows the first message and returns BehandlerKrav as it
        ' was received.
        If Not TVRID > 0 Then
            UserMessage.ShowError("Fant ikke tilhørende oppgjørs-ID ")
            Return BehandlerKrav
        End If

        tRS = New ADODB.Recordset
        SQLStr = "SELECT * FROM TKassen WHERE ID = " & TVRID
        tRS.Open(SQLStr, Con, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
        If Not tRS.EOF Then
            'FINN evt kreditt
            SQLStr = "SELECT ID FROM Journal" _
             & " WHERE Kode IN (32000, 32001,22400)" _
             & " AND TVRID = " & TVRID _
             & " AND PID <> " & FinnTVRPID(-32000)
            ' The credit lookup filters on TVRID rather than jrID, so it can find any journal row
            ' that shares jrID's TVRID, including rows other than jrID.
            sID = BNum(sqlGetNumber(SQLStr, True, Nothing))

            kredNr = sID
            sID = 0

            If sID > 0 Then
                ' The Regningtype test comes before the KredittGuid test, so a type-0 row writes
                ' nothing even when it has a KredittGuid.
                If tRS.Fields("Regningtype").Value = 0 Then
                    tRS.Close()
                    Return BehandlerKrav
                ElseIf Not IsDBNull(tRS.Fields("KredittGuid").Value) Then
                    ' SkrivNoTrygdSkjema15's result replaces BehandlerKrav and is what this
                    ' function returns.
                    BehandlerKrav = SkrivNoTrygdSkjema15(BehandlerKrav, kredNr, PrintRpt, InsuranceSystem, bForce, True)
                Else
                    BehandlerKrav = SkrivNoTrygdSkjema15(BehandlerKrav, kredNr, PrintRpt, InsuranceSystem, bForce, False)
                End If
            End If
        Else
            UserMessage.ShowError("Fant ikke tilhørende regning")
        End If

        tRS.Close()
        tRS = Nothing
        Return BehandlerKrav
' After an error the user is shown it and BehandlerKrav is returned.
ErrorHandler:
        UserMessage.ShowError(Err.Description)
        ' The error can come from any step after On Error, including the TKassen Open, so the
        ' recordset may or may not be open at this point.
        LukkRecordset(tRS)
        Return BehandlerKrav

    End Function

    ''' <summary>
    ''' Same lookup as SkrivNoTrygdRegning13, for form 16. It returns BehandlerKrav after any
    ''' runtime error.
    ''' </summary>
    Public Function SkrivNoTrygdRegning16(ByVal BehandlerKrav As BehandlerKravHandler, ByVal jrID As Integer, ByVal PrintRpt As Boolean, ByVal InsuranceSystem As OpusNInsuranceSystem, Optional ByVal bForce As Boolean = False) As BehandlerKravHandler

        On Error GoTo ErrorHandler
        Dim SQLStr As String
        Dim TVRID As Double  ' id i kassen
        Dim sID As Double
        Dim kredNr As Double 'hvis riktig, samme som kred-id
        Dim tRS As ADODB.Recordset

        SQLStr = "SELECT TVRID FROM Journal WHERE ID = " & jrID
        TVRID = BNum(sqlGetNumber(SQLStr, True, Nothing))
        If Not TVRID > 0 Then
            UserMessage.ShowError("Fant ikke tilhørende oppgjørs-ID ")
            Return BehandlerKrav
        End If

        tRS = New ADODB.Recordset
        SQLStr = "SELECT * FROM TKassen WHERE ID = " & TVRID
        tRS.Open(SQLStr, Con, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
        ' A missing TKassen row is reported but is not treated as a runtime error, so the function
        ' still returns normally through the close below.
        If Not tRS.EOF Then
            'FINN evt kreditt
            SQLStr = "SELECT ID FROM Journal" _
             & " WHERE Kode IN (32000, 32001,22400)" _
             & " AND TVRID = " & TVRID _
             & " AND PID <> " & FinnTVRPID(-32000)
            ' FinnTVRPID(-32000) is evaluated while the SQL text is built, so its value is fixed
            ' into the query as text.
            sID = BNum(sqlGetNumber(SQLStr, True, Nothing))

            kredNr = sID
            sID = 0

            If sID > 0 Then
                If tRS.Fields("Regningtype").Value = 0 Then
                    tRS.Close()
                    Return BehandlerKrav
                ElseIf Not IsDBNull(tRS.Fields("KredittGuid").Value) Then
                    ' Only the case where KredittGuid is present passes True to
                    ' SkrivNoTrygdSkjema16.
                    BehandlerKrav = SkrivNoTrygdSkjema16(BehandlerKrav, kredNr, PrintRpt, InsuranceSystem, bForce, True)
                Else
                    BehandlerKrav = SkrivNoTrygdSkjema16(BehandlerKrav, kredNr, PrintRpt, InsuranceSystem, bForce, False)
                End If
            End If
        Else
            UserMessage.ShowError("Fant ikke tilhørende regning")
        End If

        tRS.Close()
        tRS = Nothing
        Return BehandlerKrav
' After an error the user is shown it and BehandlerKrav is returned.
ErrorHandler:
        UserMessage.ShowError(Err.Description)
        ' Closing through LukkRecordset keeps the handler's cleanup separate from the normal
        ' tRS.Close at the end.
        LukkRecordset(tRS)
        Return BehandlerKrav

    End Function


    ''' <summary>
    ''' Same lookup as SkrivNoTrygdRegning13, for form 17. It returns BehandlerKrav after any
    ''' runtime error.
    ''' </summary>
    Public Function SkrivNoTrygdRegning17(ByVal BehandlerKrav As BehandlerKravHandler, ByVal jrID As Integer, ByVal PrintRpt As Boolean, ByVal InsuranceSystem As OpusNInsuranceSystem, Optional ByVal bForce As Boolean = False) As BehandlerKravHandler

        On Error GoTo ErrorHandler
        Dim SQLStr As String
        Dim TVRID As Double  ' id i kassen
        Dim sID As Double
        Dim kredNr As Double 'hvis riktig, samme som kred-id
        Dim tRS As ADODB.Recordset

        SQLStr = "SELECT TVRID FROM Journal WHERE ID = " & jrID
        TVRID = BNum(sqlGetNumber(SQLStr, True, Nothing))
        ' This exit and the one for a missing TKassen row both return the handler exactly as
        ' passed in.
        If Not TVRID > 0 Then
            UserMessage.ShowError("Fant ikke tilhørende oppgjørs-ID ")
            Return BehandlerKrav
        End If

        tRS = New ADODB.Recordset
        SQLStr = "SELECT * FROM TKassen WHERE ID = " & TVRID
        tRS.Open(SQLStr, Con, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
        If Not tRS.EOF Then
            'FINN evt kreditt
            SQLStr = "SELECT ID FROM Journal" _
             & " WHERE Kode IN (32000, 32001,22400)" _
             & " AND TVRID = " & TVRID _
             & " AND PID <> " & FinnTVRPID(-32000)
            ' BNum is applied to the credit lookup just as it is to the TVRID lookup, and the
            ' number is kept as a Double in kredNr.
            sID = BNum(sqlGetNumber(SQLStr, True, Nothing))
            kredNr = sID
            sID = 0

            If sID > 0 Then
                If tRS.Fields("Regningtype").Value = 0 Then
                    tRS.Close()
                    Return BehandlerKrav
                ElseIf Not IsDBNull(tRS.Fields("KredittGuid").Value) Then
                    ' The call passes kredNr, the credit journal ID, together with PrintRpt,
                    ' InsuranceSystem and bForce exactly as this function received them.
                    BehandlerKrav = SkrivNoTrygdSkjema17(BehandlerKrav, kredNr, PrintRpt, InsuranceSystem, bForce, True)
                Else
                    BehandlerKrav = SkrivNoTrygdSkjema17(BehandlerKrav, kredNr, PrintRpt, InsuranceSystem, bForce, False)
                End If
            End If
        Else
            UserMessage.ShowError("Fant ikke tilhørende regning")
        End If

        ' Setting tRS to Nothing after closing releases this function's reference to the
        ' recordset.
        tRS.Close()
        tRS = Nothing
        Return BehandlerKrav
' After an error the user is shown it and BehandlerKrav is returned.
ErrorHandler:
        UserMessage.ShowError(Err.Description)
        LukkRecordset(tRS)
        Return BehandlerKrav

    End Function


    ''' <summary>
    ''' Same lookup as SkrivNoTrygdRegning13, for form 18. It returns BehandlerKrav after any
    ''' runtime error.
    ''' </summary>
    Public Function SkrivNoTrygdRegning18(ByVal BehandlerKrav As BehandlerKravHandler, ByVal jrID As Integer, ByVal PrintRpt As Boolean, ByVal InsuranceSystem As OpusNInsuranceSystem, Optional ByVal bForce As Boolean = False) As BehandlerKravHandler

        On Error GoTo ErrorHandler
        Dim SQLStr As String
        Dim TVRID As Double  ' id i kassen
        Dim sID As Double
        Dim kredNr As Double 'hvis riktig, samme som kred-id
        Dim tRS As ADODB.Recordset

        SQLStr = "SELECT TVRID FROM Journal WHERE ID = " & jrID
        TVRID = BNum(sqlGetNumber(SQLStr, True, Nothing))
        ' Journal.TVRID links jrID to its TKassen row, and without a positive value there is no
        ' TKassen row to open.
        If Not TVRID > 0 Then
            UserMessage.ShowError("Fant ikke tilhørende oppgjørs-ID ")
            Return BehandlerKrav
        End If

        tRS = New ADODB.Recordset
        SQLStr = "SELECT * FROM TKassen WHERE ID = " & TVRID
        tRS.Open(SQLStr, Con, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
        ' The credit lookup runs only when the TKassen row exists, so a missing row leaves kredNr
        ' at 0.
        If Not tRS.EOF Then
            'FINN evt kreditt
            SQLStr = "SELECT ID FROM Journal" _
             & " WHERE Kode IN (32000, 32001,22400)" _
             & " AND TVRID = " & TVRID _
             & " AND PID <> " & FinnTVRPID(-32000)
            sID = BNum(sqlGetNumber(SQLStr, True, Nothing))
            kredNr = sID
            sID = 0

            If sID > 0 Then
                If tRS.Fields("Regningtype").Value = 0 Then
                    tRS.Close()
                    Return BehandlerKrav
                ElseIf Not IsDBNull(tRS.Fields("KredittGuid").Value) Then
                    ' SkrivNoTrygdSkjema18 receives the credit journal ID and the KredittGuid
                    ' flag, and its result becomes the value returned.
                    BehandlerKrav = SkrivNoTrygdSkjema18(BehandlerKrav, kredNr, PrintRpt, InsuranceSystem, bForce, True)
                Else
                    BehandlerKrav = SkrivNoTrygdSkjema18(BehandlerKrav, kredNr, PrintRpt, InsuranceSystem, bForce, False)
                End If
            End If
        Else
            UserMessage.ShowError("Fant ikke tilhørende regning")
        End If

        tRS.Close()
        tRS = Nothing
        Return BehandlerKrav
' After an error the user is shown it and BehandlerKrav is returned.
ErrorHandler:
        UserMessage.ShowError(Err.Description)
        LukkRecordset(tRS)
        Return BehandlerKrav

    End Function


    ''' <summary>
    ''' Same lookup as SkrivNoTrygdRegning13, for form 19. It returns BehandlerKrav after any
    ''' runtime error.
    ''' </summary>
    Public Function SkrivNoTrygdRegning19(ByVal BehandlerKrav As BehandlerKravHandler, ByVal jrID As Integer, ByVal PrintRpt As Boolean, ByVal InsuranceSystem As OpusNInsuranceSystem, Optional ByVal bForce As Boolean = False) As BehandlerKravHandler

        On Error GoTo ErrorHandler
        Dim SQLStr As String
        Dim TVRID As Double  ' id i kassen
        Dim sID As Double
        Dim kredNr As Double 'hvis riktig, samme som kred-id
        Dim tRS As ADODB.Recordset

        SQLStr = "SELECT TVRID FROM Journal WHERE ID = " & jrID
        TVRID = BNum(sqlGetNumber(SQLStr, True, Nothing))
        ' The message names the missing ID from Journal, which tells it apart from the missing
        ' TKassen row reported further down.
        If Not TVRID > 0 Then
            UserMessage.ShowError("Fant ikke tilhørende oppgjørs-ID ")
            Return BehandlerKrav
        End If

        tRS = New ADODB.Recordset
        SQLStr = "SELECT * FROM TKassen WHERE ID = " & TVRID
        tRS.Open(SQLStr, Con, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
        If Not tRS.EOF Then
            'FINN evt kreditt
            SQLStr = "SELECT ID FROM Journal" _
             & " WHERE Kode IN (32000, 32001,22400)" _
             & " AND TVRID = " & TVRID _
             & " AND PID <> " & FinnTVRPID(-32000)
            sID = BNum(sqlGetNumber(SQLStr, True, Nothing))
            kredNr = sID
            sID = 0

            ' A Regningtype read here comes from the same TKassen row opened above, the one with
            ' ID equal to TVRID.
            If sID > 0 Then
                If tRS.Fields("Regningtype").Value = 0 Then
                    tRS.Close()
                    Return BehandlerKrav
                ElseIf Not IsDBNull(tRS.Fields("KredittGuid").Value) Then
                    ' This call and the one below differ only in the last argument.
                    BehandlerKrav = SkrivNoTrygdSkjema19(BehandlerKrav, kredNr, PrintRpt, InsuranceSystem, bForce, True)
                Else
                    BehandlerKrav = SkrivNoTrygdSkjema19(BehandlerKrav, kredNr, PrintRpt, InsuranceSystem, bForce, False)
                End If
            End If
        Else
            UserMessage.ShowError("Fant ikke tilhørende regning")
        End If

        tRS.Close()
        tRS = Nothing
        Return BehandlerKrav
' After an error the user is shown it and BehandlerKrav is returned.
ErrorHandler:
        UserMessage.ShowError(Err.Description)
        LukkRecordset(tRS)
        Return BehandlerKrav

    End Function

    ''' <summary>
    ''' Same lookup as SkrivNoTrygdRegning13, for form 20. It returns BehandlerKrav after any
    ''' runtime error.
    ''' </summary>
    Public Function SkrivNoTrygdRegning20(ByVal BehandlerKrav As BehandlerKravHandler, ByVal jrID As Integer, ByVal PrintRpt As Boolean, ByVal InsuranceSystem As OpusNInsuranceSystem, Optional ByVal bForce As Boolean = False) As BehandlerKravHandler

        On Error GoTo ErrorHandler
        Dim SQLStr As String
        Dim TVRID As Double  ' id i kassen
        Dim sID As Double
        Dim kredNr As Double 'hvis riktig, samme som kred-id
        Dim tRS As ADODB.Recordset

        SQLStr = "SELECT TVRID FROM Journal WHERE ID = " & jrID
        TVRID = BNum(sqlGetNumber(SQLStr, True, Nothing))
        If Not TVRID > 0 Then
            UserMessage.ShowError("Fant ikke tilhørende oppgjørs-ID ")
            Return BehandlerKrav
        End If

        tRS = New ADODB.Recordset
        SQLStr = "SELECT * FROM TKassen WHERE ID = " & TVRID
        tRS.Open(SQLStr, Con, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
        ' The credit lookup runs only after the TKassen row is confirmed, so the queries always
        ' run in the same order: Journal, then TKassen, then Journal again.
        If Not tRS.EOF Then
            'FINN evt kreditt
            SQLStr = "SELECT ID FROM Journal" _
             & " WHERE Kode IN (32000, 32001,22400)" _
             & " AND TVRID = " & TVRID _
             & " AND PID <> " & FinnTVRPID(-32000)
            sID = BNum(sqlGetNumber(SQLStr, True, Nothing))
            kredNr = sID
            sID = 0

            If sID > 0 Then
                If tRS.Fields("Regningtype").Value = 0 Then
                    tRS.Close()
                    Return BehandlerKrav
                ElseIf Not IsDBNull(tRS.Fields("KredittGuid").Value) Then
                    ' SkrivNoTrygdSkjema20 is the only routine that differs from the other nine
                    ' functions; the rest of the body is the same.
                    BehandlerKrav = SkrivNoTrygdSkjema20(BehandlerKrav, kredNr, PrintRpt, InsuranceSystem, bForce, True)
                Else
                    BehandlerKrav = SkrivNoTrygdSkjema20(BehandlerKrav, kredNr, PrintRpt, InsuranceSystem, bForce, False)
                End If
            End If
        Else
            UserMessage.ShowError("Fant ikke tilhørende regning")
        End If

        tRS.Close()
        tRS = Nothing
        Return BehandlerKrav
' After an error the user is shown it and BehandlerKrav is returned.
ErrorHandler:
        UserMessage.ShowError(Err.Description)
        ' After the message, the handler is returned unchanged, so the caller gets the same object
        ' it passed in.
        LukkRecordset(tRS)
        Return BehandlerKrav

    End Function


    ''' <summary>
    ''' Same lookup as SkrivNoTrygdRegning13, for form 21. It returns BehandlerKrav after any
    ''' runtime error.
    ''' </summary>
    Public Function SkrivNoTrygdRegning21(ByVal BehandlerKrav As BehandlerKravHandler, ByVal jrID As Integer, ByVal PrintRpt As Boolean, ByVal InsuranceSystem As OpusNInsuranceSystem, Optional ByVal bForce As Boolean = False) As BehandlerKravHandler

        On Error GoTo ErrorHandler
        Dim SQLStr As String
        Dim TVRID As Double  ' id i kassen
        Dim sID As Double
        Dim kredNr As Double 'hvis riktig, samme som kred-id
        Dim tRS As ADODB.Recordset

        SQLStr = "SELECT TVRID FROM Journal WHERE ID = " & jrID
        TVRID = BNum(sqlGetNumber(SQLStr, True, Nothing))
        If Not TVRID > 0 Then
            UserMessage.ShowError("Fant ikke tilhørende oppgjørs-ID ")
            Return BehandlerKrav
        End If

        tRS = New ADODB.Recordset
        SQLStr = "SELECT * FROM TKassen WHERE ID = " & TVRID
        tRS.Open(SQLStr, Con, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)

        ' The same TKassen row check as in the other functions decides whether the credit lookup
        ' runs at all.
        If Not tRS.EOF Then
            'FINN evt kreditt
            SQLStr = "SELECT ID FROM Journal" _
             & " WHERE Kode IN (32000, 32001,22400)" _
             & " AND TVRID = " & TVRID _
             & " AND PID <> " & FinnTVRPID(-32000)
            sID = BNum(sqlGetNumber(SQLStr, True, Nothing))
            kredNr = sID
            sID = 0
            If sID > 0 Then
                If tRS.Fields("Regningtype").Value = 0 Then
                    tRS.Close()
                    Return BehandlerKrav
                ElseIf Not IsDBNull(tRS.Fields("KredittGuid").Value) Then
                    ' The last argument is True only when the TKassen row's KredittGuid is not
                    ' NULL.
                    BehandlerKrav = SkrivNoTrygdSkjema21(BehandlerKrav, kredNr, PrintRpt, InsuranceSystem, bForce, True)
                Else
                    BehandlerKrav = SkrivNoTrygdSkjema21(BehandlerKrav, kredNr, PrintRpt, InsuranceSystem, bForce, False)
                End If
            End If
        Else
            UserMessage.ShowError("Fant ikke tilhørende regning")
        End If

        tRS.Close()
        tRS = Nothing
        Return BehandlerKrav
' After an error the user is shown it and BehandlerKrav is returned.
ErrorHandler:
        UserMessage.ShowError(Err.Description)
        ' The recordset is released through LukkRecordset before returning, so the error path does
        ' not leave it open.
        LukkRecordset(tRS)
        Return BehandlerKrav

    End Function


    ''' <summary>
    ''' Same lookup as SkrivNoTrygdRegning13, for form 22. It returns BehandlerKrav after any
    ''' runtime error.
    ''' </summary>
    Public Function SkrivNoTrygdRegning22(ByVal BehandlerKrav As BehandlerKravHandler, ByVal jrID As Integer, ByVal PrintRpt As Boolean, ByVal InsuranceSystem As OpusNInsuranceSystem, Optional ByVal bForce As Boolean = False) As BehandlerKravHandler

        On Error GoTo ErrorHandler
        Dim SQLStr As String
        Dim TVRID As Double  ' id i kassen
        Dim sID As Double
        Dim kredNr As Double 'hvis riktig, samme som kred-id
        Dim tRS As ADODB.Recordset

        SQLStr = "SELECT TVRID FROM Journal WHERE ID = " & jrID
        TVRID = BNum(sqlGetNumber(SQLStr, True, Nothing))
        If Not TVRID > 0 Then
            UserMessage.ShowError("Fant ikke tilhørende oppgjørs-ID ")
            Return BehandlerKrav
        End If

        tRS = New ADODB.Recordset
        SQLStr = "SELECT * FROM TKassen WHERE ID = " & TVRID
        tRS.Open(SQLStr, Con, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
        ' A row found for TVRID leads to the credit lookup, and no row leads to the second error
        ' message.
        If Not tRS.EOF Then
            'FINN evt kreditt
            SQLStr = "SELECT ID FROM Journal" _
             & " WHERE Kode IN (32000, 32001,22400)" _
             & " AND TVRID = " & TVRID _
             & " AND PID <> " & FinnTVRPID(-32000)
            sID = BNum(sqlGetNumber(SQLStr, True, Nothing))
            kredNr = sID
            sID = 0
            If sID > 0 Then
                If tRS.Fields("Regningtype").Value = 0 Then
                    tRS.Close()
                    Return BehandlerKrav
                ElseIf Not IsDBNull(tRS.Fields("KredittGuid").Value) Then
                    ' SkrivNoTrygdSkjema22 is given kredNr and the KredittGuid flag, in the same
                    ' argument order as the other nine functions use.
                    BehandlerKrav = SkrivNoTrygdSkjema22(BehandlerKrav, kredNr, PrintRpt, InsuranceSystem, bForce, True)
                Else
                    BehandlerKrav = SkrivNoTrygdSkjema22(BehandlerKrav, kredNr, PrintRpt, InsuranceSystem, bForce, False)
                End If
            End If
        Else
            UserMessage.ShowError("Fant ikke tilhørende regning")
        End If

        tRS.Close()
        tRS = Nothing

        ' This is the normal exit; without this Return, execution would run on into the error
        ' handler and show an empty error.
        Return BehandlerKrav

' After an error the user is shown it and BehandlerKrav is returned.
ErrorHandler:
        ' This is reached only through On Error GoTo, so Err.Description holds the message of the
        ' failing statement.
        UserMessage.ShowError(Err.Description)
        LukkRecordset(tRS)
        Return BehandlerKrav

    End Function

End Class
End Namespace
