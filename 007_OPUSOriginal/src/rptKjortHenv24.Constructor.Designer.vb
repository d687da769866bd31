Imports OPUS.Original
Namespace Global.OPUS.Original
Partial Public Class rptKjortHenv24
    Inherits DataDynamics.ActiveReports.ActiveReport


    Public Sub New()
        InitializeComponent()
    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub
End Class
End Namespace
