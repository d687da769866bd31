' Adds two public, caller-settable fields, a Long and a Double, to this ActiveReports report
' class.
<CompilerServices.DesignerGenerated()> _
Partial Public Class rptNoTRefusjon141
    Inherits DataDynamics.ActiveReports.ActiveReport

    Public sID As Long
    Public Hon As Double


End Class
