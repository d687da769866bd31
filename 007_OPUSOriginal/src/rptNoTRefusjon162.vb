Imports DataDynamics.ActiveReports

Partial Public Class rptNoTRefusjon162
    Inherits ActiveReport

    Sub New()
        MyBase.New()

        'This call is required by the Active Reports Designer.
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Cleanup is left entirely to the base ActiveReport implementation.
    ''' </summary>
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

End Class
