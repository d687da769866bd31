' Adds five public fields to a partial ActiveReports report class; none of its code here reads or
' sets them.
Imports DataDynamics.ActiveReports 
Imports DataDynamics.ActiveReports.Document 

<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class rptNoTSamleregning16
    Inherits DataDynamics.ActiveReports.ActiveReport

    Public ID As Long
    Public sID As Long
    ''' <summary>
    ''' String fields start as Nothing until they are assigned, while the numeric fields start at
    ''' zero.
    ''' </summary>
    Public CanvasTag As String
    Public TOCnode As String
    Public InsuranceSystem As Integer

End Class
