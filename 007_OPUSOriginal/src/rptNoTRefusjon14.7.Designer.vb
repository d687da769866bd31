Partial Public Class rptNoTRefusjon14
    Inherits DataDynamics.ActiveReports.ActiveReport

End Class
