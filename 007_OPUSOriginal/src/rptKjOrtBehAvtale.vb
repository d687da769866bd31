''' <summary>
''' Prints a diagnosis and then a treatment plan as two headed text blocks, using strings the caller
''' sets on the public fields before running the report. ReportStart resets the counter and flags.
''' Detail_Format then fills the same heading and text controls once per pass. The first pass prints
''' without advancing the record so Detail formats again, and the second pass advances. The
''' constructor sets the default printer copies to two.
''' </summary>
Public Class rptKjOrtBehAvtale
    Public strDiagnose As String
    Public strBehPlan As String
    Private i As Integer
    Private RepEnd As Boolean
    Private prnDiag As Boolean = True
    Private prnBeh As Boolean = True
    Public Sub New()
        MyBase.New()
        InitializeComponent()
        CType(Document.Printer, Drawing.Printing.PrintDocument).DefaultPageSettings.PrinterSettings.Copies = 2
    End Sub
    Private Sub rptKjOrtBehAvtale_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.ReportStart
        ' Resetting here lets the same instance print both blocks again if rerun, starting with
        ' the diagnosis.
        i = 1
        RepEnd = False
        prnDiag = True
        prnBeh = True
    End Sub

    Private Sub Detail_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Detail.Format
        If i <= 2 Then
            Select Case i
                Case 1
                    If prnDiag = True Then
                        prnDiag = False
                        dOverskrift.Text = "Diagnose"
                        dTekst.Text = strDiagnose
                        ' Without NextRecord Detail formats again for the same record, for the plan.
                        LayoutAction = DataDynamics.ActiveReports.LayoutAction.MoveLayout Or DataDynamics.ActiveReports.LayoutAction.PrintSection
                    End If
                Case 2
                    If prnBeh = True Then
                        prnBeh = False
                        dOverskrift.Text = "Behandlingsplan"
                        dTekst.Text = strBehPlan
                        ' NextRecord ends the repeat, so one record gives two detail prints: i=1
                        ' prints the diagnosis and i=2 prints the plan.
                        LayoutAction = DataDynamics.ActiveReports.LayoutAction.MoveLayout Or DataDynamics.ActiveReports.LayoutAction.NextRecord Or DataDynamics.ActiveReports.LayoutAction.PrintSection
                    End If
            End Select
            i += 1
        End If

    End Sub

End Class
