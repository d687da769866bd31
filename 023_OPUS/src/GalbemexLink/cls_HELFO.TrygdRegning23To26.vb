' Finds the settlement (TKassen row) behind a journal entry and, when that settlement qualifies,
' hands the work to the matching SkrivNoTrygdSkjema form writer (23, 24, 25 or 26). Each of the
' four public functions runs the same steps. It reads TVRID from the given Journal row and opens
' the TKassen row with that ID. It then looks up a second Journal ID under the same TVRID and
' passes a flag telling whether KredittGuid is filled. On every path the function returns the
' BehandlerKrav handler, either as passed in or as returned by the form writer, and errors are
' shown to the user rather than raised.
Imports System.Data.SqlClient
Imports Microsoft.VisualBasic
Imports Galbemex.Unique.Common.Libraries.Samhandling

Imports OPUS.UI.General
Imports Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.BehandlerKrav
Imports Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Common

Namespace GalbemexLink
Partial Public Class cls_HELFO

    ''' <summary>
    ''' The jrID argument only locates TVRID; it is then overwritten with the settlement's own
    ''' journal line. For example, a call with jrID 500 whose TVRID is 77, where Journal row 612 has
    ''' Kode 32001 and TVRID 77, makes SkrivNoTrygdSkjema23 receive 612, not 500.
    ''' </summary>
    Public Function SkrivNoTrygdRegning23(ByVal BehandlerKrav As BehandlerKravHandler, ByVal jrID As Integer, ByVal PrintRpt As Boolean, ByVal InsuranceSystem As OpusNInsuranceSystem, Optional ByVal bForce As Boolean = False) As BehandlerKravHandler
        ' Any runtime error in the lookups or in the form writer jumps to L0, which shows the
        ' error and hands back the handler.
        On Error GoTo L0
        Dim rsTkassen As ADODB.Recordset

        Dim strSql As String
        Dim lngTVRID As Integer

        strSql = "SELECT TVRID FROM Journal WHERE ID = " & jrID
        ' A result of 0 counts as no settlement, so a message is shown and the handler comes back
        ' untouched before any recordset is created.
        lngTVRID = CInt(BNum(sqlGetNumber(strSql, True, Nothing)))
        If lngTVRID = 0 Then UserMessage.ShowError("Fant ikke tilhørende oppgjørs-ID ") : SkrivNoTrygdRegning23 = BehandlerKrav : Exit Function

        rsTkassen = New ADODB.Recordset
        strSql = "SELECT * FROM TKassen WHERE ID = " & lngTVRID
        ' The row is read once and only Regningtype and KredittGuid are inspected, so a
        ' forward-only, read-only cursor is enough.
        rsTkassen.Open(strSql, Con, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)


        If Not rsTkassen.EOF Then
            ' Looks up the journal line of the same settlement carrying one of the three listed
            ' codes, leaving out lines whose PID equals what FinnTVRPID returns for -32000.
            strSql = "SELECT ID FROM Journal WHERE Kode IN (32000, 32001,22400) " _
               & "AND TVRID = " & lngTVRID & " " _
               & "AND PID <> " & FinnTVRPID(-32000)

            jrID = CInt(BNum(sqlGetNumber(strSql, True, Nothing)))

            ' When no such line is found (0), nothing is written and no message is shown; the
            ' recordset is closed below and the handler is returned unchanged.
            If jrID > 0 Then
                ' Regningtype 0 stops the run before any form is written, and this path closes the
                ' recordset itself because it exits before the shared close below.
                If CInt(rsTkassen.Fields("Regningtype").Value) = 0 Then
                    rsTkassen.Close()
                    SkrivNoTrygdRegning23 = BehandlerKrav
                    Exit Function
                End If

                ' The last argument tells the form writer whether the settlement has a
                ' KredittGuid: a DBNull value passes False, any other value passes True.
                If Not IsDBNull(rsTkassen.Fields("KredittGuid").Value) Then
                    BehandlerKrav = SkrivNoTrygdSkjema23(BehandlerKrav, jrID, PrintRpt, InsuranceSystem, bForce, True)
                Else
                    BehandlerKrav = SkrivNoTrygdSkjema23(BehandlerKrav, jrID, PrintRpt, InsuranceSystem, bForce, False)
                End If

            End If
        Else
            UserMessage.ShowError("Fant ikke tilhørende regning")
        End If

        ' Reached both after a form write and when TKassen had no row; in both cases the recordset
        ' is still open at this point.
        rsTkassen.Close()
        rsTkassen = Nothing

        SkrivNoTrygdRegning23 = BehandlerKrav
        Exit Function
L0:
        UserMessage.ShowError(Err.Description)
        ' The error can occur before rsTkassen is created or after it has already been closed, so
        ' it is closed only when it exists and is still open.
        If Not rsTkassen Is Nothing AndAlso rsTkassen.State <> ADODB.ObjectStateEnum.adStateClosed Then rsTkassen.Close()
        SkrivNoTrygdRegning23 = BehandlerKrav
    End Function
    ''' <summary>
    ''' Same steps as SkrivNoTrygdRegning23, but the form goes to SkrivNoTrygdSkjema24; a change to
    ''' the lookup rules has to be repeated in all four functions to keep them alike.
    ''' </summary>
    Public Function SkrivNoTrygdRegning24(ByVal BehandlerKrav As BehandlerKravHandler, ByVal jrID As Integer, ByVal PrintRpt As Boolean, ByVal InsuranceSystem As OpusNInsuranceSystem, Optional ByVal bForce As Boolean = False) As BehandlerKravHandler
        On Error GoTo L0
        Dim rsTkassen As ADODB.Recordset

        Dim strSql As String
        Dim lngTVRID As Integer

        strSql = "SELECT TVRID FROM Journal WHERE ID = " & jrID
        lngTVRID = CInt(BNum(sqlGetNumber(strSql, True, Nothing)))
        If lngTVRID = 0 Then UserMessage.ShowError("Fant ikke tilhørende oppgjørs-ID ") : SkrivNoTrygdRegning24 = BehandlerKrav : Exit Function

        rsTkassen = New ADODB.Recordset
        strSql = "SELECT * FROM TKassen WHERE ID = " & lngTVRID
        rsTkassen.Open(strSql, Con, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)


        If Not rsTkassen.EOF Then
            strSql = "SELECT ID FROM Journal WHERE Kode IN (32000, 32001,22400) " _
               & "AND TVRID = " & lngTVRID & " " _
               & "AND PID <> " & FinnTVRPID(-32000)

            ' The caller's jrID is passed ByVal, so this reassignment changes only the local copy
            ' that goes to the form writer.
            jrID = CInt(BNum(sqlGetNumber(strSql, True, Nothing)))

            If jrID > 0 Then
                If CInt(rsTkassen.Fields("Regningtype").Value) = 0 Then
                    rsTkassen.Close()
                    SkrivNoTrygdRegning24 = BehandlerKrav
                    Exit Function
                End If

                ' A DBNull KredittGuid passes False; any other value passes True.
                If Not IsDBNull(rsTkassen.Fields("KredittGuid").Value) Then
                    BehandlerKrav = SkrivNoTrygdSkjema24(BehandlerKrav, jrID, PrintRpt, InsuranceSystem, bForce, True)
                Else
                    BehandlerKrav = SkrivNoTrygdSkjema24(BehandlerKrav, jrID, PrintRpt, InsuranceSystem, bForce, False)
                End If

            End If
        Else
            UserMessage.ShowError("Fant ikke tilhørende regning")
        End If

        rsTkassen.Close()
        rsTkassen = Nothing

        SkrivNoTrygdRegning24 = BehandlerKrav
        Exit Function
L0:
        UserMessage.ShowError(Err.Description)
        ' Closing only an open recordset avoids a second Close on the paths that closed it before
        ' failing.
        If Not rsTkassen Is Nothing AndAlso rsTkassen.State <> ADODB.ObjectStateEnum.adStateClosed Then rsTkassen.Close()
        SkrivNoTrygdRegning24 = BehandlerKrav
    End Function
    ''' <summary>
    ''' Identical flow to SkrivNoTrygdRegning23, ending in SkrivNoTrygdSkjema25.
    ''' </summary>
    Public Function SkrivNoTrygdRegning25(ByVal BehandlerKrav As BehandlerKravHandler, ByVal jrID As Integer, ByVal PrintRpt As Boolean, ByVal InsuranceSystem As OpusNInsuranceSystem, Optional ByVal bForce As Boolean = False) As BehandlerKravHandler
        On Error GoTo L0
        Dim rsTkassen As ADODB.Recordset

        Dim strSql As String
        Dim lngTVRID As Integer

        strSql = "SELECT TVRID FROM Journal WHERE ID = " & jrID
        lngTVRID = CInt(BNum(sqlGetNumber(strSql, True, Nothing)))
        If lngTVRID = 0 Then UserMessage.ShowError("Fant ikke tilhørende oppgjørs-ID ") : SkrivNoTrygdRegning25 = BehandlerKrav : Exit Function

        rsTkassen = New ADODB.Recordset
        strSql = "SELECT * FROM TKassen WHERE ID = " & lngTVRID
        rsTkassen.Open(strSql, Con, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)


        If Not rsTkassen.EOF Then
            strSql = "SELECT ID FROM Journal WHERE Kode IN (32000, 32001,22400) " _
               & "AND TVRID = " & lngTVRID & " " _
               & "AND PID <> " & FinnTVRPID(-32000)

            jrID = CInt(BNum(sqlGetNumber(strSql, True, Nothing)))

            ' A zero ID from the second lookup leaves the handler as passed in.
            If jrID > 0 Then
                If CInt(rsTkassen.Fields("Regningtype").Value) = 0 Then
                    rsTkassen.Close()
                    SkrivNoTrygdRegning25 = BehandlerKrav
                    Exit Function
                End If

                If Not IsDBNull(rsTkassen.Fields("KredittGuid").Value) Then
                    BehandlerKrav = SkrivNoTrygdSkjema25(BehandlerKrav, jrID, PrintRpt, InsuranceSystem, bForce, True)
                Else
                    BehandlerKrav = SkrivNoTrygdSkjema25(BehandlerKrav, jrID, PrintRpt, InsuranceSystem, bForce, False)
                End If

            End If
        Else
            UserMessage.ShowError("Fant ikke tilhørende regning")
        End If

        rsTkassen.Close()
        rsTkassen = Nothing

        SkrivNoTrygdRegning25 = BehandlerKrav
        Exit Function
L0:
        UserMessage.ShowError(Err.Description)
        ' The handler is returned even on error, so the caller always gets back a usable
        ' BehandlerKrav.
        If Not rsTkassen Is Nothing AndAlso rsTkassen.State <> ADODB.ObjectStateEnum.adStateClosed Then rsTkassen.Close()
        SkrivNoTrygdRegning25 = BehandlerKrav
    End Function
    ''' <summary>
    ''' Identical flow to SkrivNoTrygdRegning23, ending in SkrivNoTrygdSkjema26.
    ''' </summary>
    Public Function SkrivNoTrygdRegning26(ByVal BehandlerKrav As BehandlerKravHandler, ByVal jrID As Integer, ByVal PrintRpt As Boolean, ByVal InsuranceSystem As OpusNInsuranceSystem, Optional ByVal bForce As Boolean = False) As BehandlerKravHandler
        On Error GoTo L0
        Dim rsTkassen As ADODB.Recordset

        Dim strSql As String
        Dim lngTVRID As Integer

        strSql = "SELECT TVRID FROM Journal WHERE ID = " & jrID
        lngTVRID = CInt(BNum(sqlGetNumber(strSql, True, Nothing)))
        If lngTVRID = 0 Then UserMessage.ShowError("Fant ikke tilhørende oppgjørs-ID ") : SkrivNoTrygdRegning26 = BehandlerKrav : Exit Function

        rsTkassen = New ADODB.Recordset
        strSql = "SELECT * FROM TKassen WHERE ID = " & lngTVRID
        rsTkassen.Open(strSql, Con, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)


        If Not rsTkassen.EOF Then
            strSql = "SELECT ID FROM Journal WHERE Kode IN (32000, 32001,22400) " _
               & "AND TVRID = " & lngTVRID & " " _
               & "AND PID <> " & FinnTVRPID(-32000)

            jrID = CInt(BNum(sqlGetNumber(strSql, True, Nothing)))

            If jrID > 0 Then
                ' Regningtype 0 ends the run here, after the recordset is closed.
                If CInt(rsTkassen.Fields("Regningtype").Value) = 0 Then
                    rsTkassen.Close()
                    SkrivNoTrygdRegning26 = BehandlerKrav
                    Exit Function
                End If

                If Not IsDBNull(rsTkassen.Fields("KredittGuid").Value) Then
                    BehandlerKrav = SkrivNoTrygdSkjema26(BehandlerKrav, jrID, PrintRpt, InsuranceSystem, bForce, True)
                Else
                    BehandlerKrav = SkrivNoTrygdSkjema26(BehandlerKrav, jrID, PrintRpt, InsuranceSystem, bForce, False)
                End If

            End If
        Else
            UserMessage.ShowError("Fant ikke tilhørende regning")
        End If

        rsTkassen.Close()
        rsTkassen = Nothing

        SkrivNoTrygdRegning26 = BehandlerKrav
        Exit Function
L0:
        UserMessage.ShowError(Err.Description)
        ' The recordset is left open neither on failure nor on success.
        If Not rsTkassen Is Nothing AndAlso rsTkassen.State <> ADODB.ObjectStateEnum.adStateClosed Then rsTkassen.Close()
        SkrivNoTrygdRegning26 = BehandlerKrav
    End Function

End Class
End Namespace
