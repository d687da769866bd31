' Partial ActiveReports report class that adds four public fields, which any code holding the
' report can read or assign.
Imports DataDynamics.ActiveReports
Imports DataDynamics.ActiveReports.Document

<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class rptNoTRefusjon151
    Inherits DataDynamics.ActiveReports.ActiveReport

    Public ID As Long
    Public sID As Long
    Public CanvasTag As String
    Public Hon As Double

End Class
