' Disposes the rptNoTSamleregning14 report by handing the disposing flag to ActiveReport
' unchanged.
Imports System
Imports DataDynamics.ActiveReports
Imports DataDynamics.ActiveReports.Document

Partial Public Class rptNoTSamleregning14
    Inherits DataDynamics.ActiveReports.ActiveReport

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The override frees nothing itself, so cleanup is left entirely to the base report.
        MyBase.Dispose(disposing)
    End Sub


End Class
