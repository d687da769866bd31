' Adds a bookmark for each detail section when BNum accepts ID and InsuranceSystem is one of the
' listed codes, naming the year taken from that code.
Partial Public Class rptNoTSamleregning17
    Inherits DataDynamics.ActiveReports.ActiveReport

    Private Sub Detail_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Detail.Format
        Dim i As Integer

        If BNum(ID) Then
            Select Case InsuranceSystem
                Case 200901, 201001, 201101, 201201, 201301, 201401, 201501, 201601, 201701
                    ' Takes the year from the first four digits, e.g. 201301 gives 2013.
                    i = Integer.Parse(InsuranceSystem.ToString.Substring(0, 4))
                    Me.Detail.AddBookmark("Samleregning HELFO " & i & "\Periode " & Me.lblPeriod.Text & Me.Detail.Tag & " - ID " & ID)
            End Select
        End If
    End Sub

    Public Sub New(ByVal _InsuranceSystem As Integer)
        InitializeComponent()

        ' Detail_Format reads this code; a code not in its list adds no bookmark.
        InsuranceSystem = _InsuranceSystem
    End Sub
End Class
