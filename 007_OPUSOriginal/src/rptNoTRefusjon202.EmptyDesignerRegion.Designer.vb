Partial Public Class rptNoTRefusjon202
    Inherits DataDynamics.ActiveReports.ActiveReport

#Region "ActiveReport Designer generated code"
#End Region

End Class
