Partial Public Class rptNoTRegning07
    Inherits DataDynamics.ActiveReports.ActiveReport

#Region "Designer Items"

    Public WithEvents Shape1 As DataDynamics.ActiveReports.Shape
    Public WithEvents Label1 As DataDynamics.ActiveReports.Label
    Public WithEvents Line1 As DataDynamics.ActiveReports.Line
    Public WithEvents Label2 As DataDynamics.ActiveReports.Label
#End Region

End Class
