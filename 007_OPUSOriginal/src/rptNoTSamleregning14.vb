' Partial ActiveReports report exposing public fields for two IDs, a canvas tag, a TOC node and an
' insurance system.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Public Class rptNoTSamleregning14
    Inherits DataDynamics.ActiveReports.ActiveReport

    Public ID As Long
    Public sID As Long
    Public CanvasTag As String
    Public TOCnode As String
    Public InsuranceSystem As Integer
End Class
