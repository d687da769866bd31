' Partial ActiveReports report class that only declares public ID, sID, CanvasTag, TOCnode and
' InsuranceSystem fields.
<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class rptNoTSamleregning20
    Inherits DataDynamics.ActiveReports.ActiveReport
    Public ID As Long
    Public sID As Long
    Public CanvasTag As String
    Public TOCnode As String
    Public InsuranceSystem As Integer
End Class
