' Builds the Norwegian NoTrygd invoice report for a journal entry by looking up its settlement and
' the matching TKassen row, then handing off to a form builder. Each function first assigns a new
' empty ActiveReport as its result, so every early exit returns that empty report rather than
' Nothing. Each one follows the same path: journal ID to TVRID, TVRID to the TKassen row, and then
' a second journal lookup that replaces jrID. The numbered variants send every non-zero
' Regningtype to their matching SkrivNoTrygdSkjema version and pass bForce and TOCItem through.
' SkrivNoTrygdRegning picks one of three builders by Regningtype.
Option Strict Off
Option Explicit On

Imports ADODB
Imports OPUS.Original.DataKonv
Imports OPUS.UI.General

Partial Public Module Norsk

    '=========================================================================

    '=========================================================================

    '=========================================================================

    '===============================================================================================================================

    '===============================================================================================================================


    Function SkrivNoTrygdRegning11(ByVal jrID As Integer, ByVal PrintRpt As Boolean, Optional ByVal bForce As Boolean = False, Optional ByVal TOCItem As String = "") As DataDynamics.ActiveReports.ActiveReport
        On Error GoTo ErrorHandler
        Dim Rs As ADODB.Recordset
        Dim Sql As String

        'This function is a clone of SkrivNoTrygdRegning09 and is almost identical.
        'This clone allows the user to handle different versions of the SkrivNoTrygdSkema
        'See SkrivNoTrygdSkjema() for the actual code

        SkrivNoTrygdRegning11 = New DataDynamics.ActiveReports.ActiveReport

        ' Only the TVRID of the caller's journal row is used from here on. The incoming jrID
        ' itself is overwritten further down.
        Sql = "SELECT TVRID FROM Journal WHERE ID = " & jrID
        Dim Tx As Integer = IkkeNullTall(sqlGetNumber(Sql, True, Nothing))
        ' A result of 0 counts as no settlement, and the caller gets the empty report created
        ' above.
        If Tx = 0 Then
            UserMessage.ShowError("Fant ikke tilhørende oppgjørs-ID ")
            Exit Function
        End If

        Rs = New ADODB.Recordset
        Sql = "SELECT * FROM TKassen WHERE ID = " & Tx
        Rs.Open(Sql, AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
        ' When TKassen has no row for this TVRID, an error is shown and the empty report is
        ' returned after the recordset is closed.
        If Not Rs.EOF Then
            'Test
            Sql = "SELECT ID FROM Journal WHERE Kode IN (32000, 32001,22400) AND TVRID = " & Tx & " AND PID <> " & Svensk.FinnTVRPID(-32000)
            ' jrID now holds the journal row under the same TVRID with one of the listed codes,
            ' excluding the PID returned by Svensk.FinnTVRPID(-32000). This ID, not the caller's,
            ' is what the form builder receives.
            jrID = IkkeNullTall(sqlGetNumber(Sql, True, Nothing))
            ' When no such row exists, nothing is shown to the user and the empty report is
            ' returned.
            If jrID > 0 Then

                ' A Null Regningtype makes CInt raise an error, which goes to ErrorHandler. Every
                ' non-zero value, including negative ones, takes the same branch here.
                Select Case CInt(Rs.Fields("Regningtype").Value)
                    Case 0
                        ' This path closes the recordset itself because Exit Function skips the
                        ' shared cleanup below. The result stays the empty report.
                        Rs.Close()
                        Exit Function

                    Case Else
                        ' The builder's report replaces the empty one. If the builder raises an
                        ' error instead, the empty report is what gets returned.
                        SkrivNoTrygdRegning11 = SkrivNoTrygdSkjema11(jrID, PrintRpt, bForce, TOCItem)
                End Select
            End If
        Else
            UserMessage.ShowError("Fant ikke tilhørende regning")
        End If

        Rs.Close()
        Rs = Nothing

        Exit Function
' VisErr is called with this function's name. The recordset is then closed only if it was opened
' and is still open, since an error before the recordset is created leaves Rs as Nothing. The
' function returns whatever report was assigned before the error.
ErrorHandler:
        Call ErrMod.VisErr("Norsk.SkrivNoTrygdRegning11")
        If Not Rs Is Nothing AndAlso Rs.State <> ADODB.ObjectStateEnum.adStateClosed Then Rs.Close()
    End Function

    Function SkrivNoTrygdRegning09(ByVal jrID As Integer, ByVal PrintRpt As Boolean, Optional ByVal bForce As Boolean = False, Optional ByVal TOCItem As String = "") As DataDynamics.ActiveReports.ActiveReport
        '=========================================================================
        'This function is a clone of SkrivNoTrygdRegning08 and is almost identical.
        'This clone allows the user to handle different versions of the SkrivNoTrygdSkema
        On Error GoTo ErrorHandler
        Dim Rs As ADODB.Recordset
        Dim Sql As String

        ' Same lookup and dispatch as SkrivNoTrygdRegning11, except that non-zero types go to
        ' SkrivNoTrygdSkjema09.
        SkrivNoTrygdRegning09 = New DataDynamics.ActiveReports.ActiveReport

        Sql = "SELECT TVRID FROM Journal WHERE ID = " & jrID
        Dim Tx As Integer = IkkeNullTall(sqlGetNumber(Sql, True, Nothing))
        If Tx = 0 Then
            UserMessage.ShowError("Fant ikke tilhørende oppgjørs-ID ")
            Exit Function
        End If

        Rs = New ADODB.Recordset
        Sql = "SELECT * FROM TKassen WHERE ID = " & Tx
        Rs.Open(Sql, AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
        If Not Rs.EOF Then
            'Test
            Sql = "SELECT ID FROM Journal WHERE Kode IN (32000, 32001,22400) AND TVRID = " & Tx & " AND PID <> " & Svensk.FinnTVRPID(-32000)
            jrID = IkkeNullTall(sqlGetNumber(Sql, True, Nothing))
            If jrID > 0 Then

                ' For example, Regningtype 7 goes to SkrivNoTrygdSkjema09 here, whereas
                ' SkrivNoTrygdRegning would send it to SkrivNoTrygdRegnOrto.
                Select Case CInt(Rs.Fields("Regningtype").Value)
                    Case 0
                        Rs.Close()
                        Exit Function

                    Case Else
                        SkrivNoTrygdRegning09 = SkrivNoTrygdSkjema09(jrID, PrintRpt, bForce, TOCItem)
                End Select
            End If
        Else
            UserMessage.ShowError("Fant ikke tilhørende regning")
        End If

        Rs.Close()
        Rs = Nothing

        Exit Function
ErrorHandler:
        Call ErrMod.VisErr("Norsk.SkrivNoTrygdRegning09")
        If Not Rs Is Nothing AndAlso Rs.State <> ADODB.ObjectStateEnum.adStateClosed Then Rs.Close()
    End Function


    Function SkrivNoTrygdRegning12(ByVal jrID As Integer, ByVal PrintRpt As Boolean, Optional ByVal bForce As Boolean = False, Optional ByVal TOCItem As String = "") As DataDynamics.ActiveReports.ActiveReport
        ' Same flow as the other numbered variants, but non-zero types go to SkrivNoTrygdSkjema12.
        ' The error message names this function, so the messages tell the variants apart.
        On Error GoTo ErrorHandler
        Dim Rs As ADODB.Recordset
        Dim Sql As String

        'This function is a clone of SkrivNoTrygdRegning09 and is almost identical.
        'This clone allows the user to handle different versions of the SkrivNoTrygdSkema
        'See SkrivNoTrygdSkjema() for the actual code

        SkrivNoTrygdRegning12 = New DataDynamics.ActiveReports.ActiveReport

        Sql = "SELECT TVRID FROM Journal WHERE ID = " & jrID
        Dim Tx As Integer = IkkeNullTall(sqlGetNumber(Sql, True, Nothing))
        If Tx = 0 Then
            UserMessage.ShowError("Fant ikke tilhørende oppgjørs-ID ")
            Exit Function
        End If

        Rs = New ADODB.Recordset
        Sql = "SELECT * FROM TKassen WHERE ID = " & Tx
        Rs.Open(Sql, AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
        If Not Rs.EOF Then
            'Test
            Sql = "SELECT ID FROM Journal WHERE Kode IN (32000, 32001,22400) AND TVRID = " & Tx & " AND PID <> " & Svensk.FinnTVRPID(-32000)
            jrID = IkkeNullTall(sqlGetNumber(Sql, True, Nothing))
            If jrID > 0 Then

                Select Case CInt(Rs.Fields("Regningtype").Value)
                    Case 0
                        Rs.Close()
                        Exit Function

                    Case Else
                        SkrivNoTrygdRegning12 = SkrivNoTrygdSkjema12(jrID, PrintRpt, bForce, TOCItem)
                End Select
            End If
        Else
            UserMessage.ShowError("Fant ikke tilhørende regning")
        End If

        Rs.Close()
        Rs = Nothing

        Exit Function
ErrorHandler:
        Call ErrMod.VisErr("Norsk.SkrivNoTrygdRegning12")
        If Not Rs Is Nothing AndAlso Rs.State <> ADODB.ObjectStateEnum.adStateClosed Then Rs.Close()
    End Function
    ''' <summary>
    ''' Same flow as SkrivNoTrygdRegning09, with SkrivNoTrygdSkjema08 as the target. Keep the
    ''' numbered variants in step when changing the lookup queries.
    ''' </summary>
    Function SkrivNoTrygdRegning08(ByVal jrID As Integer, ByVal PrintRpt As Boolean, Optional ByVal bForce As Boolean = False, Optional ByVal TOCItem As String = "") As DataDynamics.ActiveReports.ActiveReport
        '=========================================================================
        On Error GoTo ErrorHandler
        Dim Rs As ADODB.Recordset
        Dim Sql As String

        SkrivNoTrygdRegning08 = New DataDynamics.ActiveReports.ActiveReport

        Sql = "SELECT TVRID FROM Journal WHERE ID = " & jrID
        Dim Tx As Integer = IkkeNullTall(sqlGetNumber(Sql, True, Nothing))
        If Tx = 0 Then
            UserMessage.ShowError("Fant ikke tilhørende oppgjørs-ID ")
            Exit Function
        End If

        Rs = New ADODB.Recordset
        Sql = "SELECT * FROM TKassen WHERE ID = " & Tx
        Rs.Open(Sql, AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
        If Not Rs.EOF Then
            'Test
            Sql = "SELECT ID FROM Journal WHERE Kode IN (32000, 32001,22400) AND TVRID = " & Tx & " AND PID <> " & Svensk.FinnTVRPID(-32000)
            jrID = IkkeNullTall(sqlGetNumber(Sql, True, Nothing))
            If jrID > 0 Then

                Select Case CInt(Rs.Fields("Regningtype").Value)
                    Case 0
                        Rs.Close()
                        Exit Function

                    Case Else
                        SkrivNoTrygdRegning08 = SkrivNoTrygdSkjema08(jrID, PrintRpt, bForce, TOCItem)
                End Select
            End If
        Else
            UserMessage.ShowError("Fant ikke tilhørende regning")
        End If

        Rs.Close()
        Rs = Nothing

        Exit Function
ErrorHandler:
        Call ErrMod.VisErr("Norsk.SkrivNoTrygdRegning08")
        If Not Rs Is Nothing AndAlso Rs.State <> ADODB.ObjectStateEnum.adStateClosed Then Rs.Close()
    End Function

    ''' <summary>
    ''' Unversioned entry point. It takes no bForce or TOCItem and chooses among three builders by
    ''' Regningtype instead of always using one form version.
    ''' </summary>
    Function SkrivNoTrygdRegning(ByVal jrID As Integer, ByVal PrintRpt As Boolean) As DataDynamics.ActiveReports.ActiveReport
        '=========================================================================
        On Error GoTo ErrorHandler
        Dim Rs As ADODB.Recordset
        Dim Sql As String

        SkrivNoTrygdRegning = New DataDynamics.ActiveReports.ActiveReport

        Sql = "SELECT TVRID FROM Journal WHERE ID = " & jrID
        Dim Tx As Integer = IkkeNullTall(sqlGetNumber(Sql, True, Nothing))
        If Tx = 0 Then
            UserMessage.ShowError("Fant ikke tilhørende oppgjørs-ID ")
            Exit Function
        End If

        Rs = New ADODB.Recordset
        Sql = "SELECT * FROM TKassen WHERE ID = " & Tx
        Rs.Open(Sql, AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
        If Not Rs.EOF Then
            'Test
            Sql = "SELECT ID FROM Journal WHERE Kode IN (32000, 32001,22400) AND TVRID = " & Tx & " AND PID <> " & Svensk.FinnTVRPID(-32000)
            jrID = IkkeNullTall(sqlGetNumber(Sql, True, Nothing))
            ' Unlike the numbered variants, the early exits jump to ExitSub so the recordset is
            ' closed in one place.
            If jrID <= 0 Then GoTo ExitSub
            'Slutt test

            Select Case CInt(Rs.Fields("Regningtype").Value)
                Case 0
                    GoTo ExitSub
                ' Types 1, 9, 10, 11 and 12 go to SkrivNoTrygdSkjema. For example, 10 gives the
                ' standard form, 7 goes to SkrivNoTrygdRegnOrto, and 3 or -1 fall through to
                ' SkrivNoTrygdRegnAnnen.
                Case 1, 9, 10, 11, 12 'Vanlig regning til NoTrygd
                    SkrivNoTrygdRegning = SkrivNoTrygdSkjema(jrID, PrintRpt)
                Case 7
                    SkrivNoTrygdRegning = SkrivNoTrygdRegnOrto(jrID, PrintRpt)
                Case Else
                    SkrivNoTrygdRegning = SkrivNoTrygdRegnAnnen(jrID, PrintRpt)
            End Select
        Else
            UserMessage.ShowError("Fant ikke tilhørende regning")
        End If
' Reached by normal completion, by jrID <= 0, by type 0 and after a missing TKassen row. In every
' case the recordset is open here, so closing it is always valid.
ExitSub:
        Rs.Close()
        Rs = Nothing
        Exit Function
ErrorHandler:
        ' The same cleanup as the numbered variants. The result remains the empty report unless a
        ' builder had already returned one.
        Call ErrMod.VisErr("Norsk.SkrivNoTrygdRegning")
        If Not Rs Is Nothing AndAlso Rs.State <> ADODB.ObjectStateEnum.adStateClosed Then Rs.Close()
    End Function

End Module
