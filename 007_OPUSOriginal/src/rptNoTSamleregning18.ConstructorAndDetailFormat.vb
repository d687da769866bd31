' Adds a bookmark for each report detail row with a nonzero ID, for the insurance-system codes
' listed in Detail_Format, using the code passed to the constructor.
Imports OPUS.Original
Imports DataDynamics.ActiveReports
Imports DataDynamics.ActiveReports.Document

Namespace Global.OPUS.Original
Partial Public Class rptNoTSamleregning18
	Inherits DataDynamics.ActiveReports.ActiveReport


	Private Sub Detail_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Detail.Format
		' Rows where BNum(ID) is zero get no bookmark.
		If mod_Tekniker.BNum(ID) = 0 Then
			Exit Sub
		End If

		Select Case InsuranceSystem
            Case 200901, 201001, 201101, 201201, 201301, 201401, 201501, 201601, 201701, 201801
                ' The year is the code's first four digits, so 201501 gives 2015.
                Dim year As Integer = Integer.Parse(InsuranceSystem.ToString.Substring(0, 4))
                Me.Detail.AddBookmark("Samleregning HELFO " & year & "\Periode " & lblPeriod.Text & Detail.Tag & " - ID " & ID)

		End Select
	End Sub

	Public Sub New(ByVal _InsuranceSystem As Integer)
		InitializeComponent()

		' Codes outside the listed cases produce no bookmarks.
		InsuranceSystem = _InsuranceSystem
	End Sub
End Class
End Namespace
