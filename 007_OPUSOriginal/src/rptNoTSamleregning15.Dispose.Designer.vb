Partial Public Class rptNoTSamleregning15
   Inherits DataDynamics.ActiveReports.ActiveReport

   Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
      MyBase.Dispose(disposing)
   End Sub
End Class
