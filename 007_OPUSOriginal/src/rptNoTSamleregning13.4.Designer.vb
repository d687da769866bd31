Partial Public Class rptNoTSamleregning13
    Inherits DataDynamics.ActiveReports.ActiveReport

End Class
