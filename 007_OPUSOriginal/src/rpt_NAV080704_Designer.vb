Option Strict Off
Option Explicit On

Partial Public Class rpt_NAV080704
  Inherits DataDynamics.ActiveReports.ActiveReport
End Class
