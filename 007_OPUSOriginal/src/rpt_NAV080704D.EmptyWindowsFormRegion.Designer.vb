Option Strict Off
Option Explicit On

Partial Public Class rpt_NAV080704D
	Inherits DataDynamics.ActiveReports.ActiveReport
#Region "Windows Form Designer generated code "
#End Region 
   End Class
