''' <summary>
''' Creates this report type, calling InitializeComponent only after the base constructor completes.
''' </summary>
Public Class rptNAV080704_2019D1

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

End Class
