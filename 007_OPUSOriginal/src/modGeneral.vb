' Helpers that turn DBNull database fields into an empty string or zero, and a routine that prints
' an rptAutoRead report either through a preview dialog or directly through PrintUI.
Option Strict Off
Option Explicit On

Imports OPUS.UI.General

Partial Module modGeneral

    Public Function IfNullString(ByRef Felt As Object) As String
        If Not IsDBNull(Felt) Then
            ' With Option Strict Off, any non-null value is converted implicitly to String here.
            IfNullString = Felt
        Else
            IfNullString = ""
        End If
    End Function

    ''' <summary>
    ''' DBNull becomes 0; any other value is converted to Double (as 017's modGeneral.IfNullDouble).
    ''' </summary>
    Public Function IfNullDouble(ByRef Felt As Object) As Double
        If Not IsDBNull(Felt) Then Return CDbl(Felt) Else Return 0
    End Function


    Public Sub PrintReport(ByVal reportId As Integer, ByVal reportType As Short, ByVal preview As Boolean)
        Dim rpt As New rptAutoRead

        ' Both the preview and direct-print paths use these two settings.
        rpt.ID = reportId
        rpt.intType = reportType

        If preview Then
            ' Run builds the document before the preview form reads its name.
            rpt.Run()
            Dim printer As New DataDynamics.ActiveReports.Interop.SystemPrinter()
            Dim f As New frmPrintPreview(rpt, rpt.Document.Name, printer)
            Try
                f.ShowDialog()
            Finally
                f.Dispose()
                rpt.Dispose()
                Dim printerDisposable As IDisposable = TryCast(printer, IDisposable)
                If printerDisposable IsNot Nothing Then printerDisposable.Dispose()
            End Try
        Else
            PrintUI.PrintReport(rpt, PrintType.reportFios)
        End If
    End Sub

End Module
