Partial Public Class rptNoTRefusjon09
    Inherits DataDynamics.ActiveReports.ActiveReport

	Public Sub New()
		MyBase.New()
		InitializeComponent()
	End Sub

	Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
		MyBase.Dispose(disposing)
	End Sub

End Class
