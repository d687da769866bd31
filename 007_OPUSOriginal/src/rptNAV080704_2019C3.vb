''' <summary>
''' Layout, data field bindings and page settings live in the designer partial.
''' </summary>
Public Class rptNAV080704_2019C3

    Public Sub New()
        MyBase.New()
        '     This call is required by the Active Reports  Designer
        InitializeComponent()
        '     Add any initialization after the InitializeComponent() call
    End Sub

End Class
