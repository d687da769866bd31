' Builds a report of summed transaction amounts per date and account for a set of export IDs, with
' each amount placed in one of two columns by its sign. The constructor fixes the SQL text, and
' report start runs it and binds the first result table. Each detail row adds its amount to a
' per-date subtotal and to a grand total, the group footer prints both, and report end prints the
' final grand totals.
Imports System.Globalization
Imports OPUS.BusinessLogic
Imports OPUS.Global

Public Class rptTOKassaDagbokReciept

#Region " Fields "

    Private nSummaPlus As Double
    Private nSummaMinus As Double
    Private nDelsummaPlus As Double
    Private nDelsummaMinus As Double
    Private _sqlQuery As String
    Private EndReport As Boolean

#End Region

#Region " Constructors "

    ''' <summary>
    ''' The IDs must be stored before PrepareSQL runs, because the query text embeds them and is
    ''' built only once, here.
    ''' </summary>
    Public Sub New(ByVal ecoExportIDs As List(Of Integer))
        MyBase.New()
        Me.InitializeComponent()

        _ecoExportIDs = ecoExportIDs

        PrepareSQL()

    End Sub

#End Region

#Region " Properties "

    Public ReadOnly Property SQLQuery As String
        Get
            Return _sqlQuery
        End Get
    End Property

    Private _ecoExportIDs As List(Of Integer)


#End Region

#Region " Private Methods "

    Private Sub rptTOKassaDagbokReciept_ReportEnd(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ReportEnd
        ' By report end both totals hold every detail row, and the minus total is negated for
        ' display.
        dTotalPlus.Text = Format(nSummaPlus, "### ### ### ##0.00")
        dTotalMinus.Text = Format(-(nSummaMinus), "### ### ### ##0.00")
    End Sub

    Private Sub rptTOKassaDagbokReciept_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ReportStart

        Translate()

        Dim ds As New DataSet
        ' The command is plain text with a 30-second timeout, and only the first returned table
        ' feeds the report.
        ds = DA.DatabaseFactory.ExecuteDataSet(SQLQuery, Nothing, Nothing, Nothing, 30, CommandType.Text)

        Me.DataSource = ds.Tables(0)

        dBeloppplus.DataField = "Belopp"
        dBeloppminus.DataField = "Belopp"

        ' Grouping on Datum gives one subtotal per date, and it relies on the query's ORDER BY
        ' Datum so that rows of the same date arrive together.
        GroupHeader1.DataField = "Datum"
        dDatum.DataField = "Datum"
        dDatum.OutputFormat = CultureInfo.CurrentCulture.DateTimeFormat.ShortDatePattern
        dKonto.DataField = "KontoID"
        dText.DataField = "KontoBenamning"
        ' Resetting every accumulator here means that running the report again does not carry over
        ' earlier sums.
        gfBeloppplus.Value = 0
        nSummaPlus = 0
        nSummaMinus = 0
        nDelsummaPlus = 0
        nDelsummaMinus = 0
        EndReport = False

    End Sub

    Private Sub PrepareSQL()

        ' Rows are summed per date, account number and account name, limited to the given exports
        ' and to the active business and accounting.
        _sqlQuery = "SELECT TR.Datum, TR.KontoID, A.AccountName AS KontoBenamning, 0 AS Comp, SUM(Belopp) AS Belopp" & Environment.NewLine
        _sqlQuery &= "FROM TransReg TR" & Environment.NewLine
        _sqlQuery &= "INNER JOIN Account A ON TR.KontoID = A.ExternNo" & Environment.NewLine
        _sqlQuery &= "INNER JOIN EcoExportItem EI ON EI.TransEvlevan_ID = TR.TransID" & Environment.NewLine
        _sqlQuery &= "WHERE EI.EcoExport_ID IN (" & String.Join(",", _ecoExportIDs) & ")" & Environment.NewLine
        _sqlQuery &= "AND TR.Kod NOT IN (3001, 3002, 11001)" & Environment.NewLine
        _sqlQuery &= "AND TR.KontoID <> 0" & Environment.NewLine
        _sqlQuery &= "AND TR.Business_ID = " & OpusGlobal.Instance.ActiveBusiness.ActorID & Environment.NewLine
        _sqlQuery &= "AND A.Accounting_ID = " & OpusGlobal.Instance.ActiveBusiness.BLID & Environment.NewLine
        _sqlQuery &= "AND A.AccountOwner IS NOT NULL" & Environment.NewLine
        _sqlQuery &= "GROUP BY TR.Datum, TR.KontoID, A.AccountName" & Environment.NewLine
        _sqlQuery &= "ORDER BY TR.Datum ASC"

    End Sub

    Private Sub Detail1_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Detail1.Format

        ' Both amount fields are bound to Belopp, so dBeloppplus.Value is the signed amount. For
        ' example, -150 shows 150.00 in the minus column, and 150 is subtracted from both minus
        ' sums, which therefore stay negative.
        If dBeloppplus.Value >= 0 Then
            dBeloppplus.Text = Format(dBeloppplus.Value, "### ### ### ##0.00")
            'For the group sum
            nDelsummaPlus += dBeloppplus.Value
            'For the summary
            nSummaPlus += dBeloppplus.Value
            dBeloppminus.Text = ""
        Else
            dBeloppminus.Text = Format(-(dBeloppplus.Value), "### ### ### ##0.00")
            'For the group sum
            nDelsummaMinus += dBeloppplus.Value
            'For the summary
            nSummaMinus += dBeloppplus.Value
            dBeloppplus.Text = ""
        End If

    End Sub

    Private Sub GroupFooter1_AfterPrint(ByVal sender As Object, ByVal e As System.EventArgs) Handles GroupFooter1.AfterPrint
        ' This runs after the footer has printed, so the Format handler has already read the
        ' subtotals before they are cleared for the next date.
        gfBeloppplus.Value = 0
        nDelsummaMinus = 0
        nDelsummaPlus = 0
    End Sub

    Private Sub GroupFooter1_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles GroupFooter1.Format
        dTestGrupp.Text = Format(nDelsummaPlus, "### ### ### ##0.00")
        dGruppminus.Text = Format(-(nDelsummaMinus), "### ### ### ##0.00")
        ' Each footer also shows the running grand totals up to and including that date.
        dTotalPlus.Text = Format(nSummaPlus, "### ### ### ##0.00")
        dTotalMinus.Text = Format(-(nSummaMinus), "### ### ### ##0.00")
    End Sub

    Private Sub GroupHeader1_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles GroupHeader1.Format
        If EndReport Then
        End If

    End Sub

    Private Sub Translate()
        ' Label texts are fixed Swedish strings and do not depend on the current culture.
        lblDate.Text = "Datum"
        lblAccount.Text = "Konto"
        lblDescription.Text = "Beskrivning"
        lblKredit.Text = "Kredit"
        lblDebet.Text = "Debet"
        lblPartSum.Text = "Delsumma"
        lblPage.Text = "Sida"
        lblPageof.Text = "av"
        lblSum.Text = "Summa"
        lblTransmittedtoCash.Text = "Transaktioner kassadagbok"
        lblName.Text = "Namn:"
        lblOrgnr.Text = "Organisationsnr:"
        lblPrintOutDate.Text = "Utskriftsdatum:"
    End Sub
#End Region
End Class
