Imports OPUS.Original
Namespace Global.OPUS.Original
Partial Public Class rptNoTRefusjon201
    Inherits DataDynamics.ActiveReports.ActiveReport

    Public Sub New()
        InitializeComponent()
    End Sub

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

End Class
End Namespace
