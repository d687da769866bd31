' Bookmarks each detail record under the year of the insurance system code that the constructor
' stores, so that code must be set before the report runs.
Option Strict Off
Option Explicit On

Partial Public Class rptNoTSamleregning19
       Inherits DataDynamics.ActiveReports.ActiveReport

	Private WithEvents Shape3 As DataDynamics.ActiveReports.Shape
	Private WithEvents Shape2 As DataDynamics.ActiveReports.Shape
	Private WithEvents Shape1 As DataDynamics.ActiveReports.Shape
	Private WithEvents Shape7 As DataDynamics.ActiveReports.Shape
	Private WithEvents Shape6 As DataDynamics.ActiveReports.Shape
	Private WithEvents Shape5 As DataDynamics.ActiveReports.Shape
	Private WithEvents Line13 As DataDynamics.ActiveReports.Line
	Private WithEvents Line14 As DataDynamics.ActiveReports.Line

       Private Sub Detail_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Detail.Format
           ' Records where BNum(ID) is zero get no bookmark.
           If BNum(ID) = 0 Then
           Else
               Select Case Me.InsuranceSystem
                   ' Codes not in this list fall through with no bookmark.
                   Case 200901, 201001, 201101, 201201, 201301, 201401, 201501, 201601, 201701, 201801, 201901

                       Dim mPeriod As Integer
                       ' The first four digits give the year, so 201901 yields 2019.
                       mPeriod = Integer.Parse(Me.InsuranceSystem.ToString.Substring(0, 4))
                       ' The backslash nests the period entry under the year entry.
                       Me.Detail.AddBookmark("Samleregning HELFO " & mPeriod & "\Periode " & lblPeriod.Text & Me.Detail.Tag & " - ID " & ID)
               End Select
           End If
       End Sub

       Public Sub New(ByVal _InsuranceSystem As Integer)
           MyBase.New()
           InitializeComponent()
           ' Detail_Format reads this value on every record.
           Me.InsuranceSystem = _InsuranceSystem
       End Sub
   End Class
