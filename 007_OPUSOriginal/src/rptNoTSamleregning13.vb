' Partial ActiveReports report class whose only member here passes disposal straight to the base
' report.
Imports DataDynamics.ActiveReports 
Imports DataDynamics.ActiveReports.Document

Partial Public Class rptNoTSamleregning13
    Inherits DataDynamics.ActiveReports.ActiveReport
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)

        MyBase.Dispose(disposing)
    End Sub




End Class
