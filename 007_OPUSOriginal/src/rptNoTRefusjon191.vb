' Designer-generated partial ActiveReports report class declaring one picture control and four
' public fields.
<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class rptNoTRefusjon191
    Inherits DataDynamics.ActiveReports.ActiveReport

    ''' <summary>
    ''' WithEvents lets methods in this class handle the picture's events through Handles clauses.
    ''' </summary>
    Friend WithEvents imgTanntap As DataDynamics.ActiveReports.Picture

    Public ID As Long
    Public sID As Long
    Public CanvasTag As String
    Public Hon As Double
End Class
