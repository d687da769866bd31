' Provides Norwegian-side journal helpers: a municipality lookup by postcode, a price-list GUID
' lookup by insurance system, and filling a combo box with active insurance systems while
' preselecting the one for the current year. It also has four routines that break up a group of
' Journal rows sharing a TSID or TVRID. The Reset pair rewrites the coded rows in place inside one
' transaction on a private connection. The Tilbakefor pair hands the coded rows to pAterforJournal
' and detaches the others one UPDATE at a time. NoPrintAll walks the partner rows of one invoice
' and prints each linked invoice.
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
    ''' Any error jumps to Ungódig and yields an empty string, including a failed connection or
    ''' query, so callers cannot tell an unknown postcode from a database failure.
    ''' </summary>
    Public Function FinnKommune(ByVal Postnr As String) As String
        On Error GoTo Ungódig
        Dim AdoCon As ADODB.Connection
        Dim strSQL As String
        Dim rs As ADODB.Recordset
        AdoCon = UpgradeSupport.AdoCon
        ' Doubling each single quote keeps a postcode containing an apostrophe inside the SQL
        ' string literal.
        strSQL = "select KommuneNavn from  Postadresseregister where Postnr = '" & Replace(Postnr, "'", "''") & "'"
        rs = AdoCon.Execute(strSQL, CType(System.Type.Missing, Object), CType(-1, Integer))
        If Not rs.EOF Then
            ' Only the first matching row is read, and a null KommuneNavn passes through IkkeNull.
            FinnKommune = IkkeNull(rs.Fields("KommuneNavn").Value)
        Else
            FinnKommune = ""
        End If
        rs.Close()
        rs = Nothing
        Exit Function
Ungódig:
        FinnKommune = ""
        Err.Clear()
    End Function

    ''' <summary>
    ''' There is no error handler here, so a failed Open propagates to the caller. When no Type 2
    ''' price list exists for the system, the result is the literal text "NULL" rather than an empty
    ''' string. CStr turns the enum into its integer value for the SQL.
    ''' </summary>
    Public Function GetPriceListGUIDFromInsuranceSystem(ByVal _ins As Norsk.OpusNInsuranceSystem) As String
        GetPriceListGUIDFromInsuranceSystem = ""
        Dim l_sSQL As String = "SELECT PriceListGUID FROM PriceList WHERE (InsuranceSystem = " + CStr(_ins) + ") AND (Type = 2)"
        Dim l_rs As ADODB.Recordset = New ADODB.Recordset
        l_rs.Open(l_sSQL, UpgradeSupport.AdoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
        If l_rs.EOF = False Then
            GetPriceListGUIDFromInsuranceSystem = CStr(l_rs.Fields("PriceListGUID").Value.ToString)
        Else
            GetPriceListGUIDFromInsuranceSystem = "NULL"
        End If
        l_rs.Close()
        l_rs = Nothing
    End Function

    '(Type = 2) 2 = Norway
    Public Sub FillcboNOInsuranceSystem(ByRef cbo As System.Windows.Forms.ComboBox)
        ' Rows arrive in descending Name order, and each item carries InsuranceSystem as its
        ' ItemData, which the preselection loop below matches against. The combo is cleared only
        ' when at least one row comes back, so an empty result leaves earlier items in place.
        Dim l_rs As ADODB.Recordset = Nothing
        Dim l_sSql As String = "SELECT Name, InsuranceSystem FROM PriceList WHERE (NOT (InsuranceSystem IS NULL)) AND (Active <> 0) AND (Type = 2) ORDER BY Name DESC"
        Dim l_i As Integer = 0
        Dim ins As Norsk.OpusNInsuranceSystem
        Try
            l_rs = New ADODB.Recordset
            l_rs.Open(l_sSql, UpgradeSupport.AdoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
            If l_rs.EOF = False Then
                cbo.Items.Clear()
                Do While l_rs.EOF = False
                    cbo.Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem(CStr(l_rs.Fields("Name").Value), CInt(l_rs.Fields("InsuranceSystem").Value)))
                    l_rs.MoveNext()
                Loop
            End If

            ' Each branch tests a half-open range from one first-of-January bound up to the next,
            ' so exactly one branch matches. Any day at or past the last bound falls to IS2026.
            ' Day and month are both 01 in every literal, so CDate gives the same value whether
            ' the culture reads day or month first.
            If System.DateTime.Compare(Today, CDate("01.01.2008")) < 0 Then
                ins = OpusNInsuranceSystem.IS2007
            ElseIf System.DateTime.Compare(Today, CDate("01.01.2008")) >= 0 And System.DateTime.Compare(Today, CDate("01.01.2009")) < 0 Then
                ins = OpusNInsuranceSystem.IS2008
            ElseIf System.DateTime.Compare(Today, CDate("01.01.2009")) >= 0 And System.DateTime.Compare(Today, CDate("01.01.2010")) < 0 Then
                ins = OpusNInsuranceSystem.IS2009
            ElseIf System.DateTime.Compare(Today, CDate("01.01.2010")) >= 0 And System.DateTime.Compare(Today, CDate("01.01.2011")) < 0 Then
                ins = OpusNInsuranceSystem.IS2010
            ElseIf System.DateTime.Compare(Today, CDate("01.01.2011")) >= 0 And System.DateTime.Compare(Today, CDate("01.01.2012")) < 0 Then
                ins = OpusNInsuranceSystem.IS2011
            ElseIf System.DateTime.Compare(Today, CDate("01.01.2012")) >= 0 And System.DateTime.Compare(Today, CDate("01.01.2013")) < 0 Then
                ins = OpusNInsuranceSystem.IS2012
            ElseIf System.DateTime.Compare(Today, CDate("01.01.2013")) >= 0 And System.DateTime.Compare(Today, CDate("01.01.2014")) < 0 Then
                ins = OpusNInsuranceSystem.IS2013
            ElseIf System.DateTime.Compare(Today, CDate("01.01.2014")) >= 0 And System.DateTime.Compare(Today, CDate("01.01.2015")) < 0 Then
                ins = OpusNInsuranceSystem.IS2014
            ElseIf System.DateTime.Compare(Today, CDate("01.01.2015")) >= 0 And System.DateTime.Compare(Today, CDate("01.01.2016")) < 0 Then
                ins = OpusNInsuranceSystem.IS2015
            ElseIf System.DateTime.Compare(Today, CDate("01.01.2016")) >= 0 And System.DateTime.Compare(Today, CDate("01.01.2017")) < 0 Then
                ins = OpusNInsuranceSystem.IS2016
            ElseIf System.DateTime.Compare(Today, CDate("01.01.2017")) >= 0 And System.DateTime.Compare(Today, CDate("01.01.2018")) < 0 Then
                ins = OpusNInsuranceSystem.IS2017
            ElseIf System.DateTime.Compare(Today, CDate("01.01.2018")) >= 0 And System.DateTime.Compare(Today, CDate("01.01.2019")) < 0 Then
                ins = OpusNInsuranceSystem.IS2018
            ElseIf System.DateTime.Compare(Today, CDate("01.01.2019")) >= 0 And System.DateTime.Compare(Today, CDate("01.01.2020")) < 0 Then
                ins = OpusNInsuranceSystem.IS2019
            ElseIf System.DateTime.Compare(Today, CDate("01.01.2020")) >= 0 And System.DateTime.Compare(Today, CDate("01.01.2021")) < 0 Then
                ins = OpusNInsuranceSystem.IS2020
            ElseIf System.DateTime.Compare(Today, CDate("01.01.2021")) >= 0 And System.DateTime.Compare(Today, CDate("01.01.2022")) < 0 Then
                ins = OpusNInsuranceSystem.IS2021
            ElseIf System.DateTime.Compare(Today, CDate("01.01.2022")) >= 0 And System.DateTime.Compare(Today, CDate("01.01.2023")) < 0 Then
                ins = OpusNInsuranceSystem.IS2022
            ElseIf System.DateTime.Compare(Today, CDate("01.01.2023")) >= 0 And System.DateTime.Compare(Today, CDate("01.01.2024")) < 0 Then
                ins = OpusNInsuranceSystem.IS2023
            ElseIf System.DateTime.Compare(Today, CDate("01.01.2024")) >= 0 And System.DateTime.Compare(Today, CDate("01.01.2025")) < 0 Then
                ins = OpusNInsuranceSystem.IS2024
            ElseIf System.DateTime.Compare(Today, CDate("01.01.2025")) >= 0 And System.DateTime.Compare(Today, CDate("01.01.2026")) < 0 Then
                ins = OpusNInsuranceSystem.IS2025
            ElseIf System.DateTime.Compare(Today, CDate("01.01.2026")) >= 0 Then
                ins = OpusNInsuranceSystem.IS2026
            End If

            ' The first match wins. Example: with ins set to IS2015, the first item whose ItemData
            ' equals CInt(IS2015) becomes selected. If no item carries that value, for instance
            ' when that year's price list is inactive, SelectedIndex stays as it was.
            For l_i = 0 To cbo.Items.Count - 1
                If CInt(Microsoft.VisualBasic.Compatibility.VB6.Support.GetItemData(cbo, l_i)) = CInt(ins) Then
                    cbo.SelectedIndex = l_i
                    Exit For
                End If
            Next l_i
        Catch ex As Exception
            ' The failure is shown, not rethrown, so the combo may be left partly filled.
            errMod.VisErr("Norsk.FillcboNOInsuranceSystem")
        Finally
            ' Only an opened recordset is closed, so a failure in New or Open leaves nothing to
            ' close here.
            If l_rs IsNot Nothing AndAlso l_rs.State = ADODB.ObjectStateEnum.adStateOpen Then l_rs.Close()
            l_rs = Nothing
        End Try

    End Sub



    ''' <summary>
    ''' Neutralises a TSID group in place, keeping the coded rows as emptied entries and detaching
    ''' the rest.
    ''' </summary>
    Public Sub ResetNoTSLinjer(ByVal ID As Integer)
        On Error GoTo VisFeil
        Dim AdoCon As ADODB.Connection
        Dim rs As ADODB.Recordset
        Dim strSQL As String
        Dim lngTSID As Integer

        ' IkkeNullTall turns a missing row or a null TSID into 0, which stops here with a warning
        ' before any connection is opened.
        lngTSID = IkkeNullTall(sqlGet("SELECT TSID FROM Journal WHERE ID = " & ID, True, Nothing))
        If lngTSID = 0 Then
            UserMessage.ShowWarning("Fant ikke journalposten")
            Exit Sub
        End If

        ' A private connection built from the shared connection string holds the transaction, so
        ' BeginTrans and CommitTrans bracket only these updates and not other work on
        ' UpgradeSupport.AdoCon.
        AdoCon = New ADODB.Connection
        AdoCon.ConnectionString = UpgradeSupport.AdoCon.ConnectionString
        AdoCon.Open()
        AdoCon.BeginTrans()
        rs = New ADODB.Recordset
        strSQL = "SELECT * FROM Journal WHERE TSID = " & lngTSID & " ORDER BY ID"
        ' A dynamic cursor with optimistic locking lets each row be edited and written back
        ' through rs.Update.
        rs.Open(strSQL, AdoCon, adOpenDynamic, adLockOptimistic)
        Do While Not rs.EOF
            ' Rows with kode 22301 or 22304 stay in the group but are emptied: kode becomes 0,
            ' Tekst gets the "Slettet: " prefix, and Hon and FKHon are nulled. Every other row has
            ' its TSID nulled, except the row the caller passed. Example: a group of rows 10 (kode
            ' 22301), 11 and 12, called with ID 12, ends with 10 emptied, 11 detached and 12
            ' untouched.
            If rs.Fields("kode").Value = 22301 Or rs.Fields("kode").Value = 22304 Then
                rs.Fields("kode").Value = 0
                rs.Fields("Tekst").Value = "Slettet: " & rs.Fields("Tekst").Value
                rs.Fields("Hon").Value = System.DBNull.Value
                rs.Fields("FKHon").Value = System.DBNull.Value
            Else
                If rs.Fields("ID").Value <> ID Then
                    rs.Fields("TSID").Value = System.DBNull.Value
                End If
            End If
            rs.Update()
            rs.MoveNext()
        Loop
        rs.Close()
        rs = Nothing
        ' The commit comes only after every row is updated, so a failure on any row reaches
        ' VisFeil and the rollback undoes all of them.
        AdoCon.CommitTrans()
        AdoCon.Close()
        AdoCon = Nothing
        Exit Sub
VisFeil:
        errMod.VisErr("Norsk.ResetNoTSLinjer")
        On Error GoTo -1
        On Error Resume Next
        AdoCon.RollbackTrans()
        AdoCon.Close()
        AdoCon = Nothing
    End Sub

    ''' <summary>
    ''' Performs the same in-place rewrite as ResetNoTSLinjer, but for a TVRID group with codes
    ''' 32000 and 32001, and only after the Fakturert guard passes.
    ''' </summary>
    Public Sub ResetNoTRLinjer(ByVal ID As Integer)
        On Error GoTo VisFeil
        Dim AdoCon As ADODB.Connection
        Dim rs As ADODB.Recordset
        Dim strSQL As String
        Dim lngTVRID As Integer

        ' Reads Fakturert from the rows that share the given row's TVRID and whose PID equals
        ' FinnTVRPID(-32000). If the value sqlGet returns is true, the reset is refused before
        ' anything is written.
        Dim b1 As Boolean = IkkeNullBool(sqlGet("SELECT Fakturert FROM Journal WHERE TVRID = (SELECT TVRID FROM Journal WHERE ID = " & ID & ") AND PID = " & FinnTVRPID(-32000), True, Nothing))
        If b1 Then
            UserMessage.ShowInformation("Kan ikke slette oppgjør som er del av en samleregning")
            Exit Sub
        End If

        lngTVRID = IkkeNullTall(sqlGet("SELECT TVRID FROM Journal WHERE ID = " & ID, True, Nothing))
        ' Unlike the TS variant, a missing or null TVRID exits without any message.
        If lngTVRID = 0 Then Exit Sub

        AdoCon = New ADODB.Connection
        AdoCon.ConnectionString = UpgradeSupport.AdoCon.ConnectionString
        AdoCon.Open()
        AdoCon.BeginTrans()
        rs = New ADODB.Recordset
        strSQL = "SELECT * FROM Journal WHERE TVRID = " & lngTVRID & " ORDER BY ID"
        rs.Open(strSQL, AdoCon, adOpenDynamic, adLockOptimistic)
        Do While Not rs.EOF
            If rs.Fields("kode").Value = 32000 Or rs.Fields("kode").Value = 32001 Then
                rs.Fields("kode").Value = 0
                rs.Fields("Tekst").Value = "Slettet: " & rs.Fields("Tekst").Value
                rs.Fields("Hon").Value = System.DBNull.Value
                rs.Fields("FKHon").Value = System.DBNull.Value
            Else
                If rs.Fields("ID").Value <> ID Then
                    rs.Fields("TVRID").Value = System.DBNull.Value
                End If
            End If
            rs.Update()
            rs.MoveNext()
        Loop
        rs.Close()
        rs = Nothing
        AdoCon.CommitTrans()
        AdoCon.Close()
        AdoCon = Nothing
        Exit Sub
VisFeil:
        errMod.VisErr("Norsk.ResetNoTRLinjer")
        ' GoTo -1 ends the active handler, so that Resume Next lets rollback and close run even when
        ' the connection never opened or the transaction never began.
        On Error GoTo -1
        On Error Resume Next
        AdoCon.RollbackTrans()
        AdoCon.Close()
        AdoCon = Nothing
    End Sub

    ''' <summary>
    ''' Reverses a TSID group instead of rewriting it: coded rows go to pAterforJournal and all
    ''' other rows are detached.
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
        ' This recordset is only read; all writes go through pAterforJournal and sqlExecute. No
        ' transaction wraps them, so a failure partway leaves the earlier rows already changed.
        rs.Open(strSQL, AdoCon, adOpenForwardOnly, adLockReadOnly)
        Do While Not rs.EOF
            ' A null kode reads as 0 through IkkeNullTall, so such a row is treated as ordinary
            ' and detached.
            lngKode = IkkeNullTall(rs.Fields("kode").Value)
            If lngKode = 22301 Or lngKode = 22304 Then
                ' boEn and lngOff are declared once outside the loop and passed to every call for
                ' the group.
                pAterforJournal(rs.Fields("ID").Value, boEn, lngOff, Nothing, -1)
            Else
                ' There is no ID check here, unlike ResetNoTSLinjer, so the starting row also
                ' loses its TSID unless it carries one of the two codes.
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
        On Error GoTo -1
        On Error Resume Next
        AdoCon.Close()
        AdoCon = Nothing
    End Sub

    ''' <summary>
    ''' This is the TVRID counterpart of TilbakeforNoTSLinjer, and it has no Fakturert guard, unlike
    ''' ResetNoTRLinjer.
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
        rs.Open(strSQL, AdoCon, adOpenForwardOnly, adLockReadOnly)
        Do While Not rs.EOF
            lngKode = IkkeNullTall(rs.Fields("kode").Value)
            If lngKode = 32000 Or lngKode = 32001 Then
                pAterforJournal(rs.Fields("ID").Value, boEn, lngOff, Nothing, -1)
            Else
                ' As in the TS variant, the starting row is detached too unless it carries code
                ' 32000 or 32001.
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
        On Error GoTo -1
        On Error Resume Next
        AdoCon.Close()
        AdoCon = Nothing
    End Sub

    Public Sub NoPrintAll(ByVal lngFaktID As Integer)
        On Error GoTo VisFeil
        Dim strSQL As String
        Dim rs As ADODB.Recordset
        ' The self-join pairs each row of invoice lngFaktID whose Kode is not 22000 with the other
        ' Journal rows sharing its anbetid and RID. The first half emits 'F' with the partner's
        ' FaktID and the second emits 'B' with its BetID. UNION drops only rows equal in all four
        ' columns, so two partners with the same FaktID and PID but different Hon give two rows,
        ' and that invoice prints twice.
        strSQL = "(Select 'F' as Prefix,JPas.FaktID as TempID, JPas.PID,JOS.hon from Journal as JOS inner join journal as JPas on " & _
                 "JOS.anbetid = JPas.anbetid AND JOS.RID = JPas.RID where JOS.Kode <> 22000 And JOS.FaktID = " & lngFaktID & " and JOS.id <> JPas.id and not JPas.FaktID is null) " & _
                 "Union (Select 'B' as Prefix, JPas.BetID as TempID, JPas.PID,JOS.Hon from Journal as JOS inner join journal as JPas on " & _
                 "JOS.anbetid = JPas.anbetid AND JOS.RID = JPas.RID where JOS.Kode <> 22000 And JOS.FaktID = " & lngFaktID & " and JOS.id <> JPas.id and not JPas.BetID is Null) order by TempID"
        rs = New ADODB.Recordset
        ' A client-side cursor loads the whole union result before the loop starts printing.
        rs.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        rs.Open(strSQL, UpgradeSupport.AdoCon, adOpenForwardOnly, adLockReadOnly)
        Do While Not rs.EOF
            ' 'B' rows are fetched and ordered with the rest, but nothing is done with them.
            If rs.Fields("Prefix").Value = "F" Then
                ' prnFaktId is assigned just before each call so it holds this row's TempID while
                ' PrintFaktura runs; keep the two lines in this order.
                prnFaktId = rs.Fields("TempID").Value
                PrintFaktura(rs.Fields("PID").Value, True)
            End If
            rs.MoveNext()
        Loop
        rs.Close()
        rs = Nothing
        Exit Sub
VisFeil:
        ' The error is shown and cleared, so invoices already printed stand and the remaining rows
        ' are skipped.
        errMod.VisErr("NorskNoPrintAll")
        Err.Clear()
    End Sub

End Module
