Partial Class rptNoTRefusjon19
	 Inherits DataDynamics.ActiveReports.ActiveReport
	
	Public Sub New()
		MyBase.New()
		
		'This call is required by the Active Reports Designer
		InitializeComponent()
	End Sub
	Protected Overloads Overrides Sub Dispose(disposing As Boolean)
		MyBase.Dispose(disposing)
	End Sub
	
End Class
