' Extends the ActiveReports report class with public fields that any code holding the report can
' read or set.
<Microsoft.VisualBasic.CompilerServices.DesignerGenerated>
Partial Public Class rptNoTSamleregning17
    Inherits DataDynamics.ActiveReports.ActiveReport

    Public ID As Long, sID As Long
    Public CanvasTag As String
    Public TOCnode As String
    Public InsuranceSystem As Integer
End Class
