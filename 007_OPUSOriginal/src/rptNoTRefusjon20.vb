Partial Public Class rptNoTRefusjon20

    Inherits DataDynamics.ActiveReports.ActiveReport
    
    Public Sub New()
        ' Base report must be constructed before the designer layout is built.
        MyBase.New()
        'This call is required by the Active Reports Designer
        InitializeComponent()
        'Add any initialization after the InitializeComponent() call
    End Sub

    'ActiveReports Designer will NOT delete or modify the following procedure.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Only forwards disposal to the base report class.
        MyBase.Dispose(disposing)
    End Sub
End Class
