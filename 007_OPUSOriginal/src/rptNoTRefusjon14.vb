' ActiveReports report that runs InitializeComponent when constructed and leaves disposal entirely
' to the base report.
Partial Public Class rptNoTRefusjon14
    Inherits DataDynamics.ActiveReports.ActiveReport

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

End Class
