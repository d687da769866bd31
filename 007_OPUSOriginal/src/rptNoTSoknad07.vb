Partial Public Class rptNoTSoknad07
    Inherits DataDynamics.ActiveReports.ActiveReport

    ''' <summary>
    ''' WithEvents on both labels lets Handles clauses in this class bind their events.
    ''' </summary>
    Public WithEvents Label5 As DataDynamics.ActiveReports.Label
    Public WithEvents lblDentistHPR As DataDynamics.ActiveReports.Label

End Class
