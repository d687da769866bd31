' Sets up the report through InitializeComponent when constructed and passes disposal straight to
' the ActiveReports base class.
Imports DataDynamics.ActiveReports 
Imports DataDynamics.ActiveReports.Document 

Partial Public Class rptNoTRefusjon16
    Inherits DataDynamics.ActiveReports.ActiveReport

    Public Sub New()
        InitializeComponent()
    End Sub

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

End Class
