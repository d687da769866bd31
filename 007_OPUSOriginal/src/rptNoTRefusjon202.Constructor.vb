Imports OPUS.Original
Namespace Global.OPUS.Original
Partial Public Class rptNoTRefusjon202
    Inherits DataDynamics.ActiveReports.ActiveReport
    Public Sub New()
        MyBase.New()
        '  This call is required by the ActiveReports Designer.
        InitializeComponent()
        '   Add any constuctor code after InitializeComponent call 
    End Sub
    ''' <summary>
    ''' Only forwards disposal to the base report class.
    ''' </summary>
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub
End Class
End Namespace
