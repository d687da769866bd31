''' <summary>
''' Lays out a payment-plan report from shared objects. At report start, headings are translated, an
''' address block is built from objPas and six business lines from WkrPrint, and the instalment
''' cursor is reset. Each Detail1 pass fills one row from arrspes(i) and advances i. The group
''' footer reads its totals from the last arrspes element and shows strEffRente, which the caller
''' must set before the report runs.
''' </summary>
Public Class rptKjOrtSpes

    Public strEffRente As String
    ''' <summary>
    ''' Cursor into arrspes shared by Detail1_Format; it is never reset between rows, only at report
    ''' start.
    ''' </summary>
    Dim i As Integer

    Private Sub Translate()
        Label1.Text = LoadResString(2858)
        Label2.Text = LoadResString(2859)
        Label3.Text = LoadResString(2860)
        Label4.Text = LoadResString(2861)
        Label5.Text = LoadResString(2862)
        Label6.Text = LoadResString(2863)
        Label7.Text = LoadResString(2864)
        Label8.Text = LoadResString(2865)
        Label9.Text = LoadResString(2877)
        lblInvoiceDate.Text = LoadResString(2102)
        lblOCR.Text = ProjectResources.frmAutoRead_KIDID
        lblPaymentPlan.Text = ProjectResources.rptKjOrtSpes_PaymentPlan
    End Sub

    Private Sub rptKjOrtSpes_ReportStart(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.ReportStart
        Translate()
        SetGeneralTexts()
        ' Starting at 1 means arrspes(0) is never printed as a row.
        i = 1
    End Sub

    Private Sub SetGeneralTexts()
        ' Prepares WkrPrint so that PrintLine_Renamed below returns lines for this objWkr.
        WkrPrint.IniWorker(objWkr.ID, objWkr.RID)

        Dim sb As New System.Text.StringBuilder()
        sb.AppendLine(objPas.PasFNavn & " " & objPas.PasENavn)
        sb.AppendLine(DataKonv.IkkeNull(objPas.PasAdr1))
        sb.AppendLine(DataKonv.IkkeNull(objPas.PasAdr2))
        ' Append rather than AppendLine keeps the postcode, two spaces and the place name on one
        ' line.
        sb.Append(DataKonv.IkkeNull(objPas.PasPostNr & "  "))
        sb.AppendLine(objPas.PasPostSted)
        lblInfo.Text = sb.ToString()
        sb.Clear()

        sb.AppendLine(WkrPrint.PrintLine_Renamed(1))
        sb.AppendLine(WkrPrint.PrintLine_Renamed(2))
        sb.AppendLine(WkrPrint.PrintLine_Renamed(3))
        sb.AppendLine(WkrPrint.PrintLine_Renamed(4))
        sb.AppendLine(WkrPrint.PrintLine_Renamed(5))
        sb.AppendLine(WkrPrint.PrintLine_Renamed(6))
        lblBusinessInfo.Text = sb.ToString()

        txtAccountNo.Text = objWkr.PGkonto
    End Sub

    Private Sub Detail1_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Detail1.Format
        ' Example: with arrspes.Length = 5, rows come from i = 1 to 3, because element 4 is held
        ' back for the footer totals.
        If i < arrspes.Length - 1 Then
            ' A Termin of zero or past the array bound fills no row and leaves i unchanged.
            If arrspes(i).Termin > 0 And arrspes(i).Termin <= arrspes.Length - 1 Then
                txtTermin.Text = arrspes(i).Termin
                txtInvoiceDate.Text = Format(arrspes(i).InvoiceDate, "Short Date")
                txtForfall.Text = Format(arrspes(i).Forfall, "Short Date")
                txtStartsaldo.Text = Format(arrspes(i).StartSaldo, "Standard")
                txtAvdrag.Text = Format(arrspes(i).Avdrag, "Standard")
                txtRenter.Text = Format(arrspes(i).Renter, "Standard")
                txtGebyr.Text = Format(arrspes(i).Gebyr, "Standard")
                txtBelop.Text = Format(arrspes(i).TerminBelop, "Standard")
                txtSaldo.Text = Format(arrspes(i).SluttSaldo, "Standard")
                txtOCR.Text = arrspes(i).Ocr

                Me.LayoutAction = DataDynamics.ActiveReports.LayoutAction.MoveLayout Or DataDynamics.ActiveReports.LayoutAction.NextRecord
                i = i + 1
            End If
        Else
            Me.LayoutAction = DataDynamics.ActiveReports.LayoutAction.PrintSection
            i = i + 1
        End If
    End Sub

    Private Sub GroupFooter1_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles GroupFooter1.Format
        ' The last array element carries the totals rather than an instalment.
        SumAvdrag.Text = Format(arrspes(arrspes.Length - 1).Avdrag, "Standard")
        SumRenter.Text = Format(arrspes(arrspes.Length - 1).Renter, "Standard")
        SumGebyr.Text = Format(arrspes(arrspes.Length - 1).Gebyr, "Standard")
        SumBelop.Text = Format(arrspes(arrspes.Length - 1).TerminBelop, "Standard")
        txtEffRente.Text = strEffRente
    End Sub
End Class
