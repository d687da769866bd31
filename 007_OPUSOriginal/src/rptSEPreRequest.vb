Option Explicit On

Imports DataDynamics.ActiveReports
Imports DataDynamics.ActiveReports.Document


Partial Public Class rptSEPreRequest

	Inherits ActiveReport

End Class
