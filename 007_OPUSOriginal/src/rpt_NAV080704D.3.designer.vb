Partial Public Class rpt_NAV080704D
    Inherits DataDynamics.ActiveReports.ActiveReport

End Class
