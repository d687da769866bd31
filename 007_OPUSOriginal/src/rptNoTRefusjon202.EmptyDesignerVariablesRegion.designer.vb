Partial Public Class rptNoTRefusjon202

    Inherits DataDynamics.ActiveReports.ActiveReport

#Region " Designer Variables "
#End Region

End Class
