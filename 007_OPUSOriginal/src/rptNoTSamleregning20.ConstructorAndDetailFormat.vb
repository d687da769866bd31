' Adds a nested PDF bookmark for each detail record under a yearly heading for the listed
' insurance system codes, using the code passed to the constructor.
Imports DataDynamics.ActiveReports
Imports DataDynamics.ActiveReports.Document
Imports OPUS.UI.General
#Region "  Imports  "
Imports System.Data.SqlClient
Imports DataDynamics.ActiveReports.Export.Pdf
#End Region

Partial Public Class rptNoTSamleregning20
    Inherits DataDynamics.ActiveReports.ActiveReport

    Private WithEvents Shape3 As DataDynamics.ActiveReports.Shape

    Private WithEvents Shape2 As DataDynamics.ActiveReports.Shape

    Private WithEvents Shape1 As DataDynamics.ActiveReports.Shape

    Private WithEvents Shape7 As Global.DataDynamics.ActiveReports.Shape

    Private WithEvents Shape6 As Global.DataDynamics.ActiveReports.Shape

    Private WithEvents Shape5 As Global.DataDynamics.ActiveReports.Shape

    Private WithEvents Line13 As Global.DataDynamics.ActiveReports.Line

    Private WithEvents Line14 As Global.DataDynamics.ActiveReports.Line

    Private Sub Detail_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Detail.Format
        ' Records for which BNum(ID) returns zero get no bookmark.
        If BNum(ID) <> 0 Then
            Select Case InsuranceSystem
                ' Only these codes produce a bookmark; any other value skips the detail silently.
                Case 200901, 201001, 201101, 201201, 201301, 201401, 201501, 201601, 201701, 201801, 201901
                    ' The year is the first four digits of the code, so 201501 gives "2015".
                    Dim nTemp As Integer = Integer.Parse(InsuranceSystem.ToString.Substring(0, 4))
                    ' The backslash nests the period entry under the yearly heading, such as
                    ' "Samleregning HELFO 2015".
                    Me.Detail.AddBookmark("Samleregning HELFO " & nTemp & "\Periode " & Me.lblPeriod.Text & Me.Detail.Tag & " - ID " & ID)
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Detail_Format reads InsuranceSystem for every record, so it must be set here before the
    ''' report runs.
    ''' </summary>
    Public Sub New(ByVal _InsuranceSystem As Integer)
        MyBase.New()

        '    This call is required by the Windows Form Designer.
        InitializeComponent()

        '    Add any initialization after the InitializeComponent() call.
        InsuranceSystem = _InsuranceSystem
    End Sub

End Class
