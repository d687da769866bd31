' Adds two public fields, a Long and a Double, to this ActiveReports report class.
<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class rptNoTRefusjon162
  Inherits DataDynamics.ActiveReports.ActiveReport


#Region " ActiveReports Designer generated code "

#End Region

  Public sID As Long
  Public Hon As Double

End Class
