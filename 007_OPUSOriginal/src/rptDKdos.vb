' Prints the statement for one dossier. ReportStart checks DOSSID first and cancels the report
' when it is zero. It then gives the report its data source: the dossier's journal rows, excluding
' code 22000. It reads the dossier's code-22000 row to fill the worker lines and the total fee.
' The page-header handler hides the header on page one and restores its saved height on later
' pages.
#Region "Usings"
Imports ADODB
Imports system.Globalization
#End Region

Public Class rptDKdos
    ''' <summary>
    ''' Zero makes ReportStart cancel the report. Any other value is concatenated into both queries
    ''' as the FaktID filter.
    ''' </summary>
    Public DOSSID As Long ' ID på første Transaktion i Dossier


    Private Sub rptDKdos_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.ReportStart
        Dim strSQL As String = ""
        Dim rs As Recordset = Nothing
        Dim rs1 As Recordset = Nothing

        If DOSSID <> 0 Then
             ' Each dossier row joins to its parent journal row through TVRID. Because Betaling is
             ' right-joined, rows without a payment still appear, and FaktNr falls back to
             ' JPas.KvittNr. Ordering by date lets the first and last records give the period.
             strSQL = "Select " & " JOS.dato,JOS.Hon, Pasient.Country, Pasient.Fdato,Pasient.Persnr,IsNull(betaling.[no],JPas.KvittNr) as FaktNr,JPAS.KODE" & _
            " From Pasient inner join (Betaling right join (Journal as JOS inner join journal as JPas on JOS.TVRID = JPas.ID) on betaling.ID = jPas.faktid) On Pasient.[ID] = JPas.PID" & _
            " Where JOS.Kode <> 22000 And JOS.FaktID = " & DOSSID & _
            " Order By JOS.Dato"

            ' This disconnected client-side copy only supplies RecordCount and the first and last
            ' dates. The report itself re-runs the same SQL through its own data source.
            rs1 = New Recordset
            rs1.CursorLocation = CursorLocationEnum.adUseClient
            rs1.Open(strSQL, AdoCon, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockReadOnly)
            rs1.ActiveConnection = Nothing
            txtCountTot.Text = "/ " & rs1.RecordCount

            ' The cast assumes the designer's data source is a SqlDBDataSource.
            Dim lcon As DataDynamics.ActiveReports.DataSources.SqlDBDataSource = Me.DataSource
            lcon.ConnectionString = AdoCon.ConnectionString
            lcon.SQL = strSQL
            Me.DataSource = lcon
        Else
            Cancel()
            Exit Sub
        End If
        rs = New Recordset
        rs.CursorLocation = CursorLocationEnum.adUseClient
        ' Only the first code-22000 row is used. If there is none, the employee and sum boxes keep
        ' their designed text.
        rs.Open("Select BID, RID,FaktHon from Journal where " & "KODE = 22000 and faktid = " & DOSSID, AdoCon, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)

        If Not rs.EOF Then
            WkrPrint.IniWorker(rs.Fields("BID").Value, rs.Fields("RID").Value)
            txtEmployeee.Text = WkrPrint.ReseptID & vbNewLine & _
                                                         WkrPrint.PrintLine_Renamed(1) & vbNewLine & _
                                                         WkrPrint.PrintLine_Renamed(2) & vbNewLine & _
                                                         WkrPrint.PrintLine_Renamed(3) & vbNewLine & _
                                                         WkrPrint.PrintLine_Renamed(4) & vbNewLine & _
                                                         WkrPrint.PrintLine_Renamed(5) & vbNewLine & _
                                                         WkrPrint.PrintLine_Renamed(6)

            txtSumBel.Text = "/" & Format(DataKonv.IkkeNullTall(rs.Fields("FaktHon").Value), "standard")
        End If
        lblDate1.Text = "Udskriftsdato: " & Format(Today, "Short date")
        lblDate2.Text = "Udskriftsdato: " & Format(Today, "Short date")
        ' With rows dated 01-02 and 15-02, the label ends as "...for 01-02 - 15-02". With no rows
        ' it is left untouched.
        If Not rs1.EOF Then lblSelection.Text = "Sygesikringsoppgrelse for " & Format(rs1.Fields("Dato").Value, "Short date") & " - "
        rs.Close()
        rs = Nothing
        If Not rs1.EOF Then
            rs1.MoveLast()
            lblSelection.Text &= Format(rs1.Fields("Dato").Value, "Short date")
        End If
        rs1.Close()
        rs1 = Nothing
    End Sub

    Private Sub PageFooter_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles PageFooter.Format

        txtPage.Text = PageNumber

    End Sub
    Private lngPageHeaderHeight As Single
    Private Sub PageHeader_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles PageHeader.Format
        ' Page one saves the header height before zeroing it, so later pages depend on page one
        ' formatting first.
        If PageNumber = 1 Then
            lngPageHeaderHeight = PageHeader.Height
            PageHeader.Height = 0
        Else
            PageHeader.Height = lngPageHeaderHeight
        End If
    End Sub


End Class
