Partial Public Class rptNoTRefusjon19
    Inherits DataDynamics.ActiveReports.ActiveReport

End Class
