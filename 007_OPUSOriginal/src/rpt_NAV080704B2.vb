' Binds the report at start to the NoNAV0807 row whose NoNAV0807ID equals ID, read through an OLE
' DB source on the shared AdoCon connection.
Imports OPUS.Original
Namespace Global.OPUS.Original
Public Class rpt_NAV080704B2
    ''' <summary>
    ''' Must be set before the report runs, since ReportStart reads it once.
    ''' </summary>
    Public ID As Long

    Private Sub rpt_NAV080704B2_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ReportStart
        Dim ds As DataDynamics.ActiveReports.DataSources.OleDBDataSource
        ds = New DataDynamics.ActiveReports.DataSources.OleDBDataSource

        ' With ID zero or negative, no data source is assigned.
        If ID > 0 Then
            ds.ConnectionString = AdoCon.ConnectionString
            ds.SQL = "Select * From NoNAV0807 Where NoNAV0807ID=" & ID
            Me.DataSource = ds
        End If
    End Sub
End Class
End Namespace
