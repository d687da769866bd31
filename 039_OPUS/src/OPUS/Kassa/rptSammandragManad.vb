' Builds a transaction summary report, with one line per account showing the summed amount in
' either a positive or a negative column, plus running totals. ReportStart sets the labels through
' Translate, opens a recordset with the per-account sums for the sDatumFrom–sDatumTom range, and
' zeroes the totals. Detail_Format consumes that recordset one row per call and drives the section
' repeats itself through LayoutAction. ReportEnd closes the recordset. Both dates are read in
' ReportStart, so they need to be set before the report runs.
Namespace OPUS.Kassa
Partial Public Class rptSammandragManad

    ''' <summary>
    ''' Set to True when Detail_Format finds no row left to print, and reset to False in
    ''' ReportStart.
    ''' </summary>
    Private EndReport As Boolean
    ''' <summary>
    ''' Running totals of the positive and the negative sums. nSummaMinus stays negative and is only
    ''' negated when it is displayed.
    ''' </summary>
    Dim nSummaPlus, nSummaMinus As Double
    Dim nDelsummaPlus, nDelsummaMinus As Double
    ''' <summary>
    ''' Opened in ReportStart, read row by row in Detail_Format, and closed in ReportEnd, so it
    ''' relies on ReportStart having run first.
    ''' </summary>
    Dim rdoRS As ADODB.Recordset
    Public sDatumFrom As Date
    Public sDatumTom As Date

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub rptSammandragManad_ReportEnd(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.ReportEnd

        rdoRS.Close()
        rdoRS = Nothing

    End Sub

    Private Sub rptSammandragManad_ReportStart(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.ReportStart

        Dim sSQL As String
        Call Translate()

        ' The first branch covers transactions linked to an account by Account_InternNo, summed
        ' per account id and name.
        sSQL = "SELECT transreg.kontoid, Account.AccountName, SUM(belopp) AS sbelopp"
        sSQL = sSQL & " FROM transreg INNER JOIN Account ON transreg.Account_InternNo = Account.InternNo WHERE "
        ' The bounds widen to whole days, so equal from and to dates still cover that entire day.
        sSQL = sSQL & "datum  >= '" & Format(sDatumFrom, "yyyy-MM-dd 00:00:00") & "' "
        sSQL = sSQL & "AND datum  <= '" & Format(sDatumTom, "yyyy-MM-dd 23:59:59") & "' "
        sSQL = sSQL & "AND Business_Id = " & Evlevan.gsBusiness_ID
        sSQL = sSQL & " AND kod NOT IN (3001, 3002, 11001) AND [Accounting_ID] = " & OPUS.Global.OpusGlobal.Instance().ActiveBusiness.BLID
        sSQL = sSQL & " AND TransReg.Kod != 11001"
        sSQL = sSQL & " AND AccountOwner IS NOT NULL"
        sSQL = sSQL & " AND TransReg.KontoID <> 0"
        sSQL = sSQL & " GROUP BY transreg.kontoID, Account.AccountName"
        sSQL = sSQL & " UNION ALL "
        ' The second branch covers transactions with no Account_InternNo, matched by KontoId to
        ' Account.ExternNo. Grouping by ExternNo with MIN(AccountName) gives one name per
        ' ExternNo, so the join cannot duplicate amounts.
        sSQL = sSQL & "SELECT TransReg.KontoId, Account1.AccountName, SUM(Belopp) AS Sbelopp FROM TransReg INNER JOIN "
        sSQL = sSQL & "(SELECT DISTINCT ExternNo, MIN(AccountName) AS AccountName FROM Account WHERE Accounting_ID = " & OPUS.Global.OpusGlobal.Instance().ActiveBusiness.BLID
        sSQL = sSQL & " AND AccountOwner IS NOT NULL GROUP BY ExternNo) AS Account1 ON TransReg.KontoId = Account1.ExternNo "
        sSQL = sSQL & "WHERE TransReg.Account_InternNo IS NULL AND "
        sSQL = sSQL & "Datum  >= '" & Format(sDatumFrom, "yyyy-MM-dd 00:00:00") & "' "
        sSQL = sSQL & "AND Datum  <= '" & Format(sDatumTom, "yyyy-MM-dd 23:59:59") & "' "
        sSQL = sSQL & "AND Business_Id = " & Evlevan.gsBusiness_ID
        sSQL = sSQL & " AND Kod NOT IN (3001, 3002, 11001) "
        sSQL = sSQL & " AND TransReg.Kod != 11001"
        sSQL = sSQL & " AND TransReg.KontoID <> 0"
        sSQL = sSQL & " GROUP BY TransReg.KontoID, Account1.AccountName"

        ' This ORDER BY sorts the combined UNION ALL result, not just the second branch.
        sSQL = sSQL & " ORDER BY transreg.kontoID"

        rdoRS = New ADODB.Recordset
        rdoRS.Open(sSQL, Evlevan.ConnOpus, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)

        ' Totals are reset for each run, so a rerun does not add to earlier sums.
        nSummaPlus = 0
        nSummaMinus = 0
        nDelsummaPlus = 0
        nDelsummaMinus = 0
        EndReport = False

    End Sub

    Private Sub Detail_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Detail.Format
        ' Any statement that fails while filling a row is skipped, and formatting continues.
        On Error Resume Next

        If Not rdoRS.EOF Then

            dKonto.Text = rdoRS.Fields("KontoID").Value
            dText.Text = rdoRS.Fields("AccountName").Value
            ' Example: a sum of 150 shows 150.00 under plus; a sum of -40 shows 40.00 under minus
            ' and adds -40 to nSummaMinus, so the minus total also reads 40.00.
            If rdoRS.Fields("sbelopp").Value >= 0 Then
                dBeloppplus.Text = Format(rdoRS.Fields("sbelopp").Value, "### ### ### ##0.00")
                nDelsummaPlus = nDelsummaPlus + rdoRS.Fields("sbelopp").Value
                nSummaPlus = nSummaPlus + rdoRS.Fields("sbelopp").Value
                dBeloppminus.Text = ""
            Else
                If rdoRS.Fields("sbelopp").Value < 0 Then
                    dBeloppminus.Text = Format(-rdoRS.Fields("sbelopp").Value, "### ### ### ##0.00")
                    nDelsummaMinus = nDelsummaMinus + rdoRS.Fields("sbelopp").Value
                    nSummaMinus = nSummaMinus + rdoRS.Fields("sbelopp").Value
                    dBeloppplus.Text = ""
                Else
                    dBeloppminus.Text = ""
                    dBeloppplus.Text = Format("0", "currency")
                End If
            End If
            ' The totals are rewritten on every row, so the printed values after the last row are
            ' the grand totals.
            dTotalPlus.Text = Format(nSummaPlus, "### ### ### ##0.00")
            dTotalMinus.Text = Format(-nSummaMinus, "### ### ### ##0.00")
            rdoRS.MoveNext()
            If Not rdoRS.EOF Then
                ' Each Format call prints one recordset row and advances by hand. Without
                ' NextRecord the section formats again, for the next row; the last row ends it.
                Me.LayoutAction = DataDynamics.ActiveReports.LayoutAction.MoveLayout Or DataDynamics.ActiveReports.LayoutAction.PrintSection
            Else
                ' After the last row, NextRecord lets the engine leave the detail section.
                Me.LayoutAction = DataDynamics.ActiveReports.LayoutAction.MoveLayout Or DataDynamics.ActiveReports.LayoutAction.NextRecord Or DataDynamics.ActiveReports.LayoutAction.PrintSection
            End If
        Else
            ' With no rows, the section is printed once with its controls left unfilled.
            EndReport = True
            Me.LayoutAction = DataDynamics.ActiveReports.LayoutAction.MoveLayout Or DataDynamics.ActiveReports.LayoutAction.NextRecord Or DataDynamics.ActiveReports.LayoutAction.PrintSection
        End If
    End Sub

    Private Sub Translate()
        ' The label texts come from numbered resource strings, looked up each time the report
        ' starts.
        lblSammandrag.Text = Evlevan.LoadResString(387) 'Sammandrag Transaktioner
        lblKstAnsvar.Text = Evlevan.LoadResString(132) & ":" 'Kostnadsställe
        Label3.Text = Evlevan.LoadResString(194) & ":" 'Namn
        Label4.Text = Evlevan.LoadResString(367) & ":" 'Datum från
        Label5.Text = Evlevan.LoadResString(276) & ":" 'Datum tom
        Label6.Text = Evlevan.LoadResString(549) & ":" 'Utskriftsdatum
        Label8.Text = Evlevan.LoadResString(553) 'Konto
        Label9.Text = Evlevan.LoadResString(1546) 'Beskrivning
        Label10.Text = Evlevan.LoadResString(554) 'Kredit
        Label11.Text = Evlevan.LoadResString(583) 'Debet
        lblSumma.Text = Evlevan.LoadResString(56) & ":" 'Summa
    End Sub
End Class
End Namespace
