' Designer-generated partial ActiveReports report class holding one picture control and public
' identifier, tag and numeric fields.
<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class rptNoTRefusjon181
    Inherits DataDynamics.ActiveReports.ActiveReport

    ''' <summary>
    ''' WithEvents lets methods elsewhere in this partial class handle this picture's events through
    ''' Handles clauses.
    ''' </summary>
    Friend WithEvents imgTanntap As DataDynamics.ActiveReports.Picture

    Public ID As Long
    Public sID As Long
    Public CanvasTag As String
    Public Hon As Double

End Class
