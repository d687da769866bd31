' Binds this report to a single row of the NoNAV0807 table when it starts running. The control
' fields below are declared WithEvents so that the report's event handlers can reach them. The
' ReportStart handler reads ID and AdoCon and replaces the report's data source only for a
' positive ID.
Option Strict Off
Option Explicit On

Imports DataDynamics.ActiveReports
Imports DataDynamics.ActiveReports.Document
Imports DataDynamics.ActiveReports.DataSources
Imports DataDynamics.ActiveReports.Section

Partial Public Class rpt_NAV080704B
    Inherits DataDynamics.ActiveReports.ActiveReport

    ''' <summary>
    ''' Check boxes, labels, text boxes and a line drawn on the report layout, held as fields so
    ''' code can refer to them.
    ''' </summary>
    Private WithEvents CheckBox10 As DataDynamics.ActiveReports.CheckBox
    Private WithEvents CheckBox11 As DataDynamics.ActiveReports.CheckBox
    Private WithEvents txtField_6_3 As DataDynamics.ActiveReports.TextBox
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

    ''' <summary>
    ''' Runs once as the report begins, before any data is read.
    ''' </summary>
    Private Sub rpt_NAV080704B_ReportStart(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.ReportStart
        Dim thisDataSource As New OleDBDataSource
        ' When ID is zero or negative, DataSource is left untouched.
        If (ID > 0) Then
            thisDataSource.ConnectionString = AdoCon.ConnectionString
            ' For example, ID = 42 gives "Select * From NoNAV0807 Where NoNAV0807ID=42".
            thisDataSource.SQL = "Select * From NoNAV0807 Where NoNAV0807ID=" & ID
            Me.DataSource = thisDataSource
        End If
    End Sub
End Class
