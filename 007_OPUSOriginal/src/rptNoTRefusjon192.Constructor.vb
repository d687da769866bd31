Partial Public Class rptNoTRefusjon192
    Inherits DataDynamics.ActiveReports.ActiveReport

    Public Sub New()
        ' The ActiveReport base must be constructed before InitializeComponent builds the designer
        ' layout.
        MyBase.New()
        ' Dette kallet er forskrevet av designeren.
        InitializeComponent()
        ' Legg all Initialize i feltet nedenfor.
    End Sub


    'ActiveReport overstyrer løpende Clean resources til å rydde opp i komponenten-liste.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Ryd opp i egendefinerte ressurser her.
        MyBase.Dispose(disposing)
    End Sub


End Class
