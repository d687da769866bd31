Option Strict Off
Option Explicit On
' Left out: members moved unchanged out of modGeneral.vb; they wait for the forms/reports rptAutoRead (issues 14, 15).
' Re-checked s7-T (with today's forms in): 1 wait, none compiles yet; first errors: PrintReport: BC30002 Type 'rptAutoRead' is not defined.
Imports OPUS.UI.General

Partial Module modGeneral
    Public Sub PrintReport(ByVal reportId As Integer, ByVal reportType As Short, ByVal preview As Boolean)
        Dim rpt As New rptAutoRead

        rpt.ID = reportId
        rpt.intType = reportType

        ' The preview needs the report run first so its Document exists; the print branch hands it
        ' over unrun.
        If preview Then
            rpt.Run()
            Dim printer As New DataDynamics.ActiveReports.Interop.SystemPrinter()
            Dim f As New frmPrintPreview(rpt, rpt.Document.Name, printer)
            f.ShowDialog()
        Else
            PrintUI.PrintReport(rpt, PrintType.reportFios)
        End If
    End Sub
End Module
