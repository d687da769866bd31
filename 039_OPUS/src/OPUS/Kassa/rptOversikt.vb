' Prints one detail row per row of the recordset the caller assigns to rdoRSutskrift.
' Detail_Format reads the current row, fills the controls, adds the amount to one of two running
' totals and advances the recordset itself. The detail section keeps repeating because the layout
' action omits NextRecord until the recordset reaches its end.
Namespace OPUS.Kassa
Partial Public Class rptOversikt
    Private EndReport As Boolean
    ''' <summary>
    ''' nSummaPlus sums amounts of zero or more; nSummaMinus sums negative amounts, so it is never
    ''' positive, and it is shown negated.
    ''' </summary>
    Private nSummaPlus, nSummaMinus As Double

    ''' <summary>
    ''' Must be open and on its first row before the report starts.
    ''' </summary>
    Public rdoRSutskrift As ADODB.Recordset

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub rptOversikt_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.ReportStart
        Translate()
        Dim nValue As Long = 0
        Dim nMax As Long = 1

        ' Reset here so that running the report again does not carry the old totals over.
        nSummaPlus = 0
        nSummaMinus = 0
        EndReport = False

        Detail.CanGrow = True
        Detail.CanShrink = True
        Detail.KeepTogether = True

    End Sub

    Private Sub Detail_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Detail.Format
        ' A failing field read or format skips only that statement, so the report keeps going.
        On Error Resume Next
        If rdoRSutskrift.EOF = False Then
            txtID.Text = Format(rdoRSutskrift.Fields("OverforingsID").Value, "#")
            dStatus.Text = Convert.ToString(rdoRSutskrift.Fields("Status").Value)
            If economyType = EconomyTypeEnum.economyLANVIVIO Then
                dDatum.Text = Format(rdoRSutskrift.Fields("Datum").Value, "yyyy-MM-dd")
            Else
                dDatum.Text = Format(rdoRSutskrift.Fields("Datum").Value, "dd.MM.yyyy")
            End If
            dKonto.Text = Format(rdoRSutskrift.Fields("KontoID").Value, "#")
            dKvitto.Text = Format(rdoRSutskrift.Fields("KvittoID").Value, "#")
            dText.Text = Convert.ToString(rdoRSutskrift.Fields("Text").Value)
            ' Example: amounts 100, -40 and 25 give a plus total of 125 and nSummaMinus of -40,
            ' which is shown as 40.
            If rdoRSutskrift.Fields("Belopp").Value >= 0 Then
                dBeloppPlus.Text = Format(rdoRSutskrift.Fields("Belopp").Value, "### ### ### ##0.00")
                nSummaPlus = nSummaPlus + rdoRSutskrift.Fields("Belopp").Value
                dBeloppMinus.Text = ""
            Else
                If rdoRSutskrift.Fields("Belopp").Value < 0 Then
                    dBeloppMinus.Text = Format(-rdoRSutskrift.Fields("Belopp").Value, "### ### ### ##0.00")
                    nSummaMinus = nSummaMinus + rdoRSutskrift.Fields("Belopp").Value
                    dBeloppPlus.Text = ""
                Else
                    dBeloppMinus.Text = ""
                    dBeloppPlus.Text = Format("0", "### ### ### ##0.00")
                End If
            End If


            ' Rewritten on every row, so these show the cumulative totals up to this row.
            DTotalPlus.Text = Format(nSummaPlus, "### ### ### ##0.00")
            DTotalMinus.Text = Format(-nSummaMinus, "### ### ### ##0.00")
            rdoRSutskrift.MoveNext()

            ' Without NextRecord the engine formats the detail again for the row MoveNext reached.
            If rdoRSutskrift.EOF = False Then
                LayoutAction = DataDynamics.ActiveReports.LayoutAction.MoveLayout Or DataDynamics.ActiveReports.LayoutAction.PrintSection
            Else
                LayoutAction = DataDynamics.ActiveReports.LayoutAction.MoveLayout Or DataDynamics.ActiveReports.LayoutAction.NextRecord Or DataDynamics.ActiveReports.LayoutAction.PrintSection
            End If

        Else

            ' Reached when no row is left; no fields are written, and NextRecord ends the detail
            ' loop.
            EndReport = True
            LayoutAction = DataDynamics.ActiveReports.LayoutAction.MoveLayout Or DataDynamics.ActiveReports.LayoutAction.NextRecord Or DataDynamics.ActiveReports.LayoutAction.PrintSection
        End If
    End Sub

    ''' <summary>
    ''' Fills captions from resource strings by ID.
    ''' </summary>
    Private Sub Translate()

        lblHeader.Text = LoadResString(1701)
        Label3.Text = LoadResString(549) & ":"
        Label5.Text = LoadResString(1703)
        Label11.Text = LoadResString(654)
        Label12.Text = LoadResString(554)
        Label18.Text = LoadResString(583)
        Label19.Text = LoadResString(553)
        Label20.Text = LoadResString(9)
        Label21.Text = LoadResString(1709)
        Label22.Text = LoadResString(260) & ":"
        Label23.Text = LoadResString(1711) & ":"
        lblNamn.Text = LoadResString(254) & ":"
        Label13.Text = LoadResString(56) & ":"
    End Sub
End Class
End Namespace
