''' <summary>
''' Its only constructor calls the base constructor, then InitializeComponent, in that order.
''' </summary>
Public Class rptNAV080704_2019B2

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

End Class
