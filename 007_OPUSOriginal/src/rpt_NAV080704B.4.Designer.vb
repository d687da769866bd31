Partial Public Class rpt_NAV080704B
    Inherits DataDynamics.ActiveReports.ActiveReport

End Class
