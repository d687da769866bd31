Partial Class rptNoTRefusjon20
    Inherits DataDynamics.ActiveReports.ActiveReport

End Class
