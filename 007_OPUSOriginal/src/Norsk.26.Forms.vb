' Left out: members moved unchanged out of Norsk.26.vb; they wait for members of left-out code PrintFaktura, pAterforJournal.
' Re-checked s7-T (with today's forms in): 3 wait, none compiles yet; first errors: TilbakeforNoTSLinjer, TilbakeforNoTRLinjer: BC30451 'pAterforJournal' is not declared; NoPrintAll: BC30451 'PrintFaktura' is not declared.
' s8-norsk: NoPrintAll is back in Norsk.26.vb (PrintFaktura builds); TilbakeforNoTSLinjer and TilbakeforNoTRLinjer wait for JOURNAL1's pAterforJournal (JOURNAL1.Gaps.vb: EmployeeType.StudentEmployee).
Imports OPUS.UI.General.MessageBoxModule
Imports ADODB.SchemaTypeEnum
Imports ADODB.ConnectionModeEnum
Imports ADODB.CursorTypeEnum
Imports ADODB.LockTypeEnum
Imports IGS = Infragistics
Imports IGSC = Infragistics.Shared
Imports IGU = Infragistics.Win.UltraWinGrid
Imports IGST = Infragistics.Win
Imports IGL = Infragistics.Win.UltraWinListView
Imports IGC = Infragistics.Win.Misc
Imports IGTT = Infragistics.Win.UltraWinToolTip
Imports System.Windows.Forms
Imports System.Windows.Forms.DataVisualization.Charting

Partial Module Norsk

    ''' <summary>
    ''' Same flow as TilbakeforNoTRLinjer, but for application lines grouped by TSID, with codes
    ''' 22301/22304 as the reversible lines.
    ''' </summary>
    Public Sub TilbakeforNoTSLinjer(ByVal ID As Integer)
        On Error GoTo VisFeil
        Dim AdoCon As ADODB.Connection
        Dim rs As ADODB.Recordset
        Dim strSQL As String
        Dim lngTSID As Integer
        Dim lngKode As Double
        Dim boEn As Boolean = False
        Dim lngOff As Long


        lngTSID = IkkeNullTall(sqlGet("SELECT TSID FROM Journal WHERE ID = " & ID, True, Nothing))
        If lngTSID = 0 Then
            UserMessage.ShowWarning("Fant ikke søknads-ID")
            Exit Sub
        End If

        AdoCon = New ADODB.Connection
        AdoCon.ConnectionString = UpgradeSupport.AdoCon.ConnectionString
        AdoCon.Open()
        rs = New ADODB.Recordset
        strSQL = "SELECT * FROM Journal WHERE TSID = " & lngTSID & " ORDER BY ID"
        rs.Open(strSQL, AdoCon, adOpenForwardOnly, adLockReadOnly)
        Do While Not rs.EOF
            lngKode = IkkeNullTall(rs.Fields("kode").Value)
            If lngKode = 22301 Or lngKode = 22304 Then
                pAterforJournal(rs.Fields("ID").Value, boEn, lngOff, Nothing, -1)
            Else
                Dim strSQL32 As String = "UPDATE Journal SET TSID = Null WHERE ID = " & rs.Fields("ID").Value
                Dim lngID32 As Integer = 0
                sqlExecute(strSQL32, lngID32, True)
            End If
            rs.MoveNext()
        Loop
        rs.Close()
        rs = Nothing
        AdoCon.Close()
        AdoCon = Nothing
        Exit Sub
VisFeil:
        errMod.VisErr("Norsk.TilbakeforNoTSLinjer")
        AdoCon.Close()
        AdoCon = Nothing
    End Sub

    ''' <summary>
    ''' Unlike ResetNoTRLinjer, there is no transaction and no collective-invoice check. Each row is
    ''' changed by its own call, so rows handled before an error stay changed. The picked line is
    ''' detached too.
    ''' </summary>
    Public Sub TilbakeforNoTRLinjer(ByVal ID As Integer)
        On Error GoTo VisFeil
        Dim AdoCon As ADODB.Connection
        Dim rs As ADODB.Recordset
        Dim strSQL As String
        Dim lngTVRID As Integer
        Dim lngKode As Double
        Dim boEn As Boolean = False
        Dim lngOff As Long


        lngTVRID = IkkeNullTall(sqlGet("SELECT TVRID FROM Journal WHERE ID = " & ID, True, Nothing))
        If lngTVRID = 0 Then
            UserMessage.ShowWarning("Fant ikke oppgjørs-ID")
            Exit Sub
        End If

        AdoCon = New ADODB.Connection
        AdoCon.ConnectionString = UpgradeSupport.AdoCon.ConnectionString
        AdoCon.Open()
        rs = New ADODB.Recordset
        strSQL = "SELECT * FROM Journal WHERE TVRID = " & lngTVRID & " ORDER BY ID"
        ' A read-only snapshot on a separate connection. The updates go through pAterforJournal
        ' and sqlExecute, not through this recordset.
        rs.Open(strSQL, AdoCon, adOpenForwardOnly, adLockReadOnly)
        Do While Not rs.EOF
            ' IkkeNullTall turns a null kode into 0, so such rows are detached rather than
            ' reversed.
            lngKode = IkkeNullTall(rs.Fields("kode").Value)
            If lngKode = 32000 Or lngKode = 32001 Then
                pAterforJournal(rs.Fields("ID").Value, boEn, lngOff, Nothing, -1)
            Else
                Dim strSQl32 As String = "UPDATE Journal SET TVRID = Null WHERE ID = " & rs.Fields("ID").Value
                Dim lngID32 As Integer = 0
                sqlExecute(strSQl32, lngID32, True)
            End If
            rs.MoveNext()
        Loop
        rs.Close()
        rs = Nothing
        AdoCon.Close()
        AdoCon = Nothing
        Exit Sub
VisFeil:
        errMod.VisErr("Norsk.TilbakeforNoTRLinjer")
        AdoCon.Close()
        AdoCon = Nothing
    End Sub

End Module
