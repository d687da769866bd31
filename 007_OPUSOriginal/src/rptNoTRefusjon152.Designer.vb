Partial Public Class rptNoTRefusjon152
    Inherits DataDynamics.ActiveReports.ActiveReport

	
    Public Sub New()
        MyBase.New()
        InitializeComponent()
	End Sub
	
	
#Region "ActiveReports Designer generated code"
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
		MyBase.Dispose(disposing)
	End Sub
	
	#End Region
End Class
