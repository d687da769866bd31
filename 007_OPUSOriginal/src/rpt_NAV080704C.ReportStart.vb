' On report start, binds the report to the NoNAV0807 row whose NoNAV0807ID equals ID, reading
' through AdoCon's connection string.
Imports DataDynamics.ActiveReports 
Imports DataDynamics.ActiveReports.Document 
Partial Public Class rpt_NAV080704C
    Inherits DataDynamics.ActiveReports.ActiveReport

    Private Sub rpt_NAV080704C_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ReportStart

        Dim rsSource As DataDynamics.ActiveReports.DataSources.OleDBDataSource
        rsSource = New DataDynamics.ActiveReports.DataSources.OleDBDataSource
        ' When ID is zero or negative, this handler leaves the report's DataSource unchanged.
        If ID > 0 Then
            rsSource.ConnectionString = AdoCon.ConnectionString
            rsSource.SQL = "Select * From NoNAV0807 Where NoNAV0807ID=" & ID
            Me.DataSource = rsSource
        End If

    End Sub

End Class
