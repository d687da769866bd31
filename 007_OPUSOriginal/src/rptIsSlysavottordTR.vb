''' <summary>
''' Construction sets up the class's components by calling InitializeComponent.
''' </summary>
Public Class rptIsSlysavottordTR

    Public Sub New()
        InitializeComponent()
    End Sub

End Class
