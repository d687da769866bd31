' Builds an ActiveReports report: the base constructor runs before InitializeComponent, and
' disposal passes unchanged to the base report.
Partial Public Class rptNoTRefusjon13

    Inherits DataDynamics.ActiveReports.ActiveReport

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub
End Class
