' Binds the report at start to the one NoNAV0807 row selected by ID, reusing the connection string
' of AdoCon.
Option Strict Off
Option Explicit On
Imports DataDynamics.ActiveReports 
Imports DataDynamics.ActiveReports.Document

Public Class rpt_NAV080704C2

  Private Sub rpt_NAV080704C2_ReportStart(sender As Object, e As EventArgs) Handles Me.ReportStart

    Dim objDS As New DataDynamics.ActiveReports.DataSources.OleDBDataSource
    ' ID must be set before the report runs; zero or a negative value leaves the data source
    ' unassigned here.
    If ID > 0 Then
      objDS.ConnectionString = CType(AdoCon, ADODB._Connection).ConnectionString
      objDS.SQL = "Select * From NoNAV0807 Where NoNAV0807ID=" & CStr(ID)

      Me.DataSource = objDS
    End If
  End Sub


  Public ID As Long

End Class
