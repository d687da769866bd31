Imports DataDynamics.ActiveReports
Imports DataDynamics.ActiveReports.Document

Partial Public Class rptNoTRefusjon08
    Inherits DataDynamics.ActiveReports.ActiveReport

#Region " Windows Form Designer generated code "

#End Region

End Class
