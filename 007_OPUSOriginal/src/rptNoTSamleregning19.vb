' Declares part of an ActiveReports report class whose Dispose override simply defers to the base
' report.
Imports ADODB
Imports DataDynamics.ActiveReports
Imports DataDynamics.ActiveReports.Document

Partial Public Class rptNoTSamleregning19
    Inherits DataDynamics.ActiveReports.ActiveReport

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Passing disposing through lets the base report release its own resources.
        MyBase.Dispose(disposing)
    End Sub

End Class
