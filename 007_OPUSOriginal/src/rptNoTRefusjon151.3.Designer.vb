Partial Public Class rptNoTRefusjon151
    Inherits DataDynamics.ActiveReports.ActiveReport

End Class
