Partial Public Class rptNoTRefusjon19
    Inherits DataDynamics.ActiveReports.ActiveReport

#Region " ActiveReports Designer generated code "

#End Region

End Class
