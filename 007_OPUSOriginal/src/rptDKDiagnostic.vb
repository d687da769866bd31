Partial Public Class rptDKDiagnostic
	Inherits DataDynamics.ActiveReports.ActiveReport

#Region " ActiveReports Designer generated code "

#End Region

End Class
