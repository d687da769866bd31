' Defines an ActiveReports report that, when it starts, binds itself to an OLE DB query returning
' the NoNAV0807 rows whose NoNAV0807ID equals ID, using the connection string from AdoCon. The
' declared label, check box, line and text box controls present the fetched fields.
Option Strict Off
Option Explicit On
Partial Public Class rpt_NAV080704
	Inherits DataDynamics.ActiveReports.ActiveReport
#Region "Windows Form Designer generated code "
	''' <summary>
	''' WithEvents lets Handles clauses attach to these controls' events.
	''' </summary>
	Private WithEvents Line55 As DataDynamics.ActiveReports.Line
	Private WithEvents Label76 As DataDynamics.ActiveReports.Label
	Private WithEvents Label77 As DataDynamics.ActiveReports.Label
	Private WithEvents Label78 As DataDynamics.ActiveReports.Label
	Private WithEvents CheckBox15 As DataDynamics.ActiveReports.CheckBox
	Private WithEvents CheckBox16 As DataDynamics.ActiveReports.CheckBox
	Private WithEvents Label79 As DataDynamics.ActiveReports.Label
	Private WithEvents Label80 As DataDynamics.ActiveReports.Label
	Private WithEvents Label81 As DataDynamics.ActiveReports.Label
	Private WithEvents CheckBox17 As DataDynamics.ActiveReports.CheckBox
	Private WithEvents CheckBox18 As DataDynamics.ActiveReports.CheckBox
	Private WithEvents Label82 As DataDynamics.ActiveReports.Label
	Private WithEvents Label83 As DataDynamics.ActiveReports.Label
	Private WithEvents Label84 As DataDynamics.ActiveReports.Label
	Private WithEvents CheckBox19 As DataDynamics.ActiveReports.CheckBox
	Private WithEvents CheckBox20 As DataDynamics.ActiveReports.CheckBox
	Private WithEvents Label85 As DataDynamics.ActiveReports.Label
	Private WithEvents txtField_6_6_3 As DataDynamics.ActiveReports.TextBox
#End Region
	''' <summary>
	''' ReportStart runs before the report reads any data, so the data source must be assigned here.
	''' </summary>
	Private Sub rpt_NAV080704_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ReportStart
		Dim MyDataSource As New DataDynamics.ActiveReports.DataSources.OleDBDataSource
		MyDataSource.ConnectionString = AdoCon.ConnectionString
		' ID is concatenated into the filter, so an ID of 12 yields "Select * From NoNAV0807 Where
		' NoNAV0807ID=12".
		MyDataSource.SQL = "Select * From NoNAV0807 Where NoNAV0807ID=" & ID
		Me.DataSource = MyDataSource
	End Sub
End Class
