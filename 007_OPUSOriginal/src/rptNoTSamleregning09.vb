' Partial ActiveReports report class exposing public ID, sID, CanvasTag, TOCnode and
' InsuranceSystem fields for callers to set.
<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class rptNoTSamleregning09
    Inherits DataDynamics.ActiveReports.ActiveReport

    Public ID As Long
    Public sID As Long
    Public CanvasTag As String
    Public TOCnode As String
    Public InsuranceSystem As Integer

End Class
