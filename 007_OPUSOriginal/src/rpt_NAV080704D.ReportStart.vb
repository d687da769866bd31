' On report start, binds the report to the one NoNAV0807 row matching ID, through an OLE DB source
' using the shared ADO connection string.
Imports DataDynamics.ActiveReports.DataSources

Partial Public Class rpt_NAV080704D
   Inherits DataDynamics.ActiveReports.ActiveReport

   Private WithEvents Shape2 As DataDynamics.ActiveReports.Shape
   Private WithEvents Shape3 As DataDynamics.ActiveReports.Shape

   Private Sub rpt_NAV080704D_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ReportStart
      Dim arDS As New OleDBDataSource()

      ' With ID zero or below, DataSource is left as it was.
      If ID > 0 Then
         arDS.ConnectionString = UpgradeSupport.AdoCon.ConnectionString
         arDS.SQL = "Select * From NoNAV0807 Where NoNAV0807ID=" & ID
         DataSource = arDS
      End If
   End Sub


End Class
