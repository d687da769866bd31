Imports DataDynamics.ActiveReports
Imports DataDynamics.ActiveReports.Document
''' <summary>
''' A4 page, no margins; the public text boxes start empty.
''' </summary>
Public Class rptPlusgiro16

    ''' <summary>
    ''' Controls exist only after InitializeComponent, so set them afterwards.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the ActiveReports designer
        InitializeComponent()

    End Sub

End Class
