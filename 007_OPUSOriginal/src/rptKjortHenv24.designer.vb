<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class rptKjortHenv24
    Inherits DataDynamics.ActiveReports.ActiveReport
	
    Friend WithEvents Detail1 As DataDynamics.ActiveReports.Detail
    Friend WithEvents PageFooter1 As DataDynamics.ActiveReports.PageFooter
End Class
