Partial Public Class rptNoTSamleregning19
    Inherits DataDynamics.ActiveReports.ActiveReport

End Class
