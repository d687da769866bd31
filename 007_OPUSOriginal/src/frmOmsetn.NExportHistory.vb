' Loads the stored rows of one export, chosen by msOverforingsId, from the NExport table into
' arrGrid, one grid row per record, and hands back the first and last row dates through date1 and
' date2. A first query reads the detail rows and writes each amount, formatted with the "Standard"
' format, into a fixed column. A second query on the same export sums those amounts into the
' matching column footers of SS, and only after that is SS bound to arrGrid.DataTable. Both
' queries reuse the single recordset rs, so the first one has to be closed before the second is
' opened.
Option Strict Off
Option Explicit On

Imports OPUS.UI.General
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6


Partial Public Class frmOmsetn
    Inherits OPUS.UI.General.frmBase

    '/* for NExport  */


    Private Sub NExportHistory(ByRef date1 As Date, ByRef date2 As Date)
        '* krever at trykkekommandoen følger etter denne!!!
        '* eksporten identifiseres av msOverforingsId
        On Error Resume Next
        Dim rs As New ADODB.Recordset
        Dim sCommand As String
        Dim DateIsSet As Boolean
        ' A numeric id is placed into the SQL text as it stands, so "42" gives "EcoExport_ID =
        ' 42". Any other value gives "EcoExport_ID = NULL", which under SQL null comparison
        ' matches no row, so the code takes the warning branch below.
        Dim sId As String = If(IsNumeric(msOverforingsId), msOverforingsId, "NULL")
        rs.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        sCommand = "SELECT * FROM NExport WHERE EcoExport_ID = " & sId
        rs.Open(sCommand, AdoCon, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)
        'UPGRADE_NOTE: Object rs may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
        rs.ActiveConnection = Nothing
        SS.Text = LoadResString(3303) & msOverforingsId
        ' RowCount starts at -1 and is incremented before each AppendRows, so the first record is
        ' written to row 0 and the third to row 2.
        Dim RowCount As Integer = -1
        If rs.EOF Then
            ' When there are no rows, only the warning is shown: arrGrid is not cleared, the
            ' footers are not touched and date1 and date2 keep the values the caller passed in.
            Call UserMessage.ShowWarning(Me, LoadResString(3304))
        Else
            arrGrid.Clear()
            If Not rs.EOF Then
                RowCount = -1
                While Not rs.EOF
                    RowCount += 1
                    arrGrid.AppendRows()
                    ' date1 takes the Date of the first record read, and date2 is overwritten on
                    ' every record, so it ends with the last one. The query has no ORDER BY, so
                    ' first and last follow the order in which the recordset returns the rows.
                    If Not DateIsSet Then
                        date1 = rs.Fields("Date").Value
                        DateIsSet = True
                    End If
                    date2 = rs.Fields("Date").Value

                    ' The date is stored as text through CType, so its appearance follows the
                    ' current culture's date format.
                    arrGrid(RowCount, 2) = CType(rs.Fields("Date").Value, String)
                    arrGrid(RowCount, 4) = VB6.Format(IkkeNullTall(rs.Fields("Honorar").Value), "Standard")
                    'Changed to UK
                    'legeerklæring bør være en del av vanlige honorarer siden denne slettes og ikke kan fakteres.

                    arrGrid(RowCount, 12) = VB6.Format(IkkeNullTall(rs.Fields("Fakturagebyr").Value) + IkkeNullTall(rs.Fields("Renteinntekter").Value), "Standard")
                    ' Column 12 holds Fakturagebyr plus Renteinntekter, while column 23 holds
                    ' Renteinntekter alone. With 100 and 25, column 12 shows 125.00 and column 23
                    ' shows 25.00, the separators depending on the culture.
                    arrGrid(RowCount, 23) = VB6.Format(IkkeNullTall(rs.Fields("Renteinntekter").Value), "Standard")
                    arrGrid(RowCount, 15) = VB6.Format(IkkeNullTall(rs.Fields("Salg").Value), "Standard")
                    arrGrid(RowCount, 14) = VB6.Format(IkkeNullTall(rs.Fields("Tekniker").Value), "Standard")
                    arrGrid(RowCount, 13) = VB6.Format(IkkeNullTall(rs.Fields("Tap").Value), "Standard")
                    arrGrid(RowCount, 6) = VB6.Format(IkkeNullTall(rs.Fields("Kontant").Value), "Standard")
                    arrGrid(RowCount, 7) = VB6.Format(IkkeNullTall(rs.Fields("Kort").Value), "Standard")
                    arrGrid(RowCount, 11) = VB6.Format(IkkeNullTall(rs.Fields("POST").Value), "Standard")
                    arrGrid(RowCount, 10) = VB6.Format(IkkeNullTall(rs.Fields("Bankgiro").Value), "Standard")
                    arrGrid(RowCount, 9) = VB6.Format(IkkeNullTall(rs.Fields("Utestaende").Value), "Standard")
                    arrGrid(RowCount, 25) = VB6.Format(IkkeNullTall(rs.Fields("Fakturert").Value), "Standard")
                    arrGrid(RowCount, 20) = VB6.Format(IkkeNullTall(rs.Fields("HonRed").Value), "Standard")
                    arrGrid(RowCount, 21) = VB6.Format(IkkeNullTall(rs.Fields("HonRedGrpG").Value), "Standard")
                    arrGrid(RowCount, 30) = VB6.Format(IkkeNullTall(rs.Fields("InbetMFakt").Value), "Standard")
                    rs.MoveNext()
                End While
            End If
            ' The recordset must be closed here because rs is opened again below with the totals
            ' query, and ADO will not open a recordset that is already open.
            If rs.State <> ADODB.ObjectStateEnum.adStateClosed Then rs.Close()

            ' The aliases differ from the detail field names, so each footer below reads its sum
            ' by alias and writes it to the same column as the matching detail field. For example,
            ' SumOfKortInbet, which is Sum(Kort), goes to column 7, where Kort is shown.
            sCommand = "SELECT Sum(Honorar) as SumOfArvode ," &
                        "Sum(Fakturagebyr) as SumOfFinAvg , " &
                        " Sum(Renteinntekter) as SumOfRanta ," &
                        "Sum(Salg) as SumOfForsaljning , " &
                        " Sum(Tekniker) as SumOfTekniker ," &
                        "Sum(Tap) AS SumOfAvskrivningar, " &
                        " Sum(Kontant) AS SumOfKontInbet, " &
                        "Sum(Kort) AS SumOfKortInbet, " &
                        " Sum(Post) AS SumOfPostGiroInbet, " &
                        "Sum(Bankgiro) AS SumOfBankGiroInbet, " &
                        " Sum(Utestaende) AS SumOfUtestaende, " &
                        "Sum(Fakturert) AS SumOfFakturerat, " &
                        " Sum(HonRed) AS SumOfLandsting, " &
                        "SUM(HonRedGrpG) AS SumOfHonRedGrpG, " &
                        "Sum(InbetMFakt) AS SumOfInbetMFaktura " &
                       " FROM NExport WHERE EcoExport_ID = " & sId

            ' A forward-only cursor is enough because the single row of totals is read once,
            ' straight through.
            rs.Open(sCommand, AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
            If rs.EOF Then
                Call UserMessage.ShowWarning(Me, LoadResString(3305))
            Else
                Dim _SS_Grp0 As C1.Win.C1TrueDBGrid.C1TrueDBGrid
                _SS_Grp0 = SS
                _SS_Grp0.Columns(4).FooterText = VB6.Format(IkkeNullTall(rs.Fields("SumOfArvode").Value), "Standard")
                'Changed to UK
                'legeerklæring bør være en del av vanlige honorarer siden denne slettes og ikke kan fakteres.

                _SS_Grp0.Columns(12).FooterText = VB6.Format(IkkeNullTall(rs.Fields("SumOfFinAvg").Value) + IkkeNullTall(rs.Fields("SumOfRanta").Value), "Standard")
                ' These footers repeat the detail layout: footer 12 adds the two sums just as
                ' detail column 12 does, and footer 23 shows SumOfRanta alone.
                _SS_Grp0.Columns(23).FooterText = VB6.Format(IkkeNullTall(rs.Fields("SumOfRanta").Value), "Standard")
                _SS_Grp0.Columns(15).FooterText = VB6.Format(IkkeNullTall(rs.Fields("SumOfForsaljning").Value), "Standard")
                _SS_Grp0.Columns(14).FooterText = VB6.Format(IkkeNullTall(rs.Fields("SumOfTekniker").Value), "Standard")
                _SS_Grp0.Columns(13).FooterText = VB6.Format(IkkeNullTall(rs.Fields("SumOfAvskrivningar").Value), "Standard")
                _SS_Grp0.Columns(6).FooterText = VB6.Format(IkkeNullTall(rs.Fields("SumOfKontInbet").Value), "Standard")
                _SS_Grp0.Columns(7).FooterText = VB6.Format(IkkeNullTall(rs.Fields("SumOfKortInbet").Value), "Standard")
                _SS_Grp0.Columns(11).FooterText = VB6.Format(IkkeNullTall(rs.Fields("SumOfPostGiroInbet").Value), "Standard")
                _SS_Grp0.Columns(10).FooterText = VB6.Format(IkkeNullTall(rs.Fields("SumOfBankGiroInbet").Value), "Standard")
                _SS_Grp0.Columns(9).FooterText = VB6.Format(IkkeNullTall(rs.Fields("SumOfUtestaende").Value), "Standard")
                _SS_Grp0.Columns(25).FooterText = VB6.Format(IkkeNullTall(rs.Fields("SumOfFakturerat").Value), "Standard")
                _SS_Grp0.Columns(20).FooterText = VB6.Format(IkkeNullTall(rs.Fields("SumOfLandsting").Value), "Standard")
                _SS_Grp0.Columns(21).FooterText = VB6.Format(IkkeNullTall(rs.Fields("SumOfHonRedGrpG").Value), "Standard")
                _SS_Grp0.Columns(30).FooterText = VB6.Format(IkkeNullTall(rs.Fields("SumOfInbetMFaktura").Value), "Standard")
                _SS_Grp0 = Nothing
                ' The binding happens only in this branch, so if the totals query returns no row,
                ' the filled arrGrid is not bound to SS.
                SS.DataSource = arrGrid.DataTable
                rs.Close()
                'UPGRADE_NOTE: Object rs may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
                rs = Nothing
            End If
        End If
    End Sub

End Class
