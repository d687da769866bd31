<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class rptKjortHenv26
    Inherits DataDynamics.ActiveReports.ActiveReport

End Class
