' Designer-generated part of an ActiveReports report that declares one event-wired picture control
' and public Long, String and Double fields.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class rptNoTRefusjon161
    Inherits DataDynamics.ActiveReports.ActiveReport

    Friend WithEvents imgTanntap As DataDynamics.ActiveReports.Picture

    ''' <summary>
    ''' Both ID and sID are typed Long by this one declaration.
    ''' </summary>
    Public ID, sID As Long
    Public CanvasTag As String
    Public Hon As Double

End Class
