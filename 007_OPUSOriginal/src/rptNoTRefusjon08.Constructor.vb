' Creates an ActiveReports report: the constructor runs the base setup and then
' InitializeComponent, and Dispose only forwards to the base report.
Partial Public Class rptNoTRefusjon08
    Inherits DataDynamics.ActiveReports.ActiveReport

#Region " ActiveReport Designer generated code "

    Public Sub New()
        MyBase.New()
        ' Required for ActiveReport Designer support
        InitializeComponent()
    End Sub

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

#End Region


End Class
