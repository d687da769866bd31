Partial Public Class rptNoTRefusjon07
    Inherits DataDynamics.ActiveReports.ActiveReport

End Class
