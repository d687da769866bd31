Imports OPUS.Original
Imports DataDynamics.ActiveReports
Imports DataDynamics.ActiveReports.Document

Namespace Global.OPUS.Original
Partial Public Class rptNoTRefusjon182
    Inherits DataDynamics.ActiveReports.ActiveReport

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub


End Class
End Namespace
