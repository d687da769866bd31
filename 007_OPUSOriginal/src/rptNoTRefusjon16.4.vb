Partial Public Class rptNoTRefusjon16
    Inherits DataDynamics.ActiveReports.ActiveReport

End Class
