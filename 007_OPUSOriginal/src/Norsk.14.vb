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
                        Exit Function

                    Case Else
                        ' This call to SkrivNoTrygdSkjema11 is what ties this function to its form
                        ' version.
                        SkrivNoTrygdRegning11 = SkrivNoTrygdSkjema11(jrID, PrintRpt, bForce, TOCItem)
                End Select
            End If
        Else
            UserMessage.ShowError("Fant ikke tilhørende regning")
        End If

        Rs = Nothing

        Exit Function
ErrorHandler:
        Call ErrMod.VisErr("Norsk.SkrivNoTrygdRegning11")
    End Function

    Function SkrivNoTrygdRegning09(ByVal jrID As Integer, ByVal PrintRpt As Boolean, Optional ByVal bForce As Boolean = False, Optional ByVal TOCItem As String = "") As DataDynamics.ActiveReports.ActiveReport
        '=========================================================================
        'This function is a clone of SkrivNoTrygdRegning08 and is almost identical.
        'This clone allows the user to handle different versions of the SkrivNoTrygdSkema
        On Error GoTo ErrorHandler
        Dim Rs As ADODB.Recordset
        Dim Sql As String

        ' Differs from SkrivNoTrygdRegning08 only in the form it calls.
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

                Select Case CInt(Rs.Fields("Regningtype").Value)
                    Case 0
                        Exit Function

                    Case Else
                        ' This call to SkrivNoTrygdSkjema09 is what ties this function to its form
                        ' version.
                        SkrivNoTrygdRegning09 = SkrivNoTrygdSkjema09(jrID, PrintRpt, bForce, TOCItem)
                End Select
            End If
        Else
            UserMessage.ShowError("Fant ikke tilhørende regning")
        End If

        Rs = Nothing

        Exit Function
ErrorHandler:
        Call ErrMod.VisErr("Norsk.SkrivNoTrygdRegning09")
    End Function

End Module
