' Adds a bookmark for each formatted detail section, with a year heading picked from the insurance
' system code given to the constructor and kept in InsuranceSystem.
Imports DataDynamics.ActiveReports
Imports DataDynamics.ActiveReports.Document

Partial Public Class rptNoTSamleregning14
    Inherits DataDynamics.ActiveReports.ActiveReport

    Private Sub Detail_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Detail.Format
        ' Sections where BNum(ID) is zero get no bookmark, and codes other than the six listed
        ' below also get none.
        If BNum(ID) <> 0 Then
            Select Case InsuranceSystem
                Case 200901
                    ' For 200901 the text is "Samleregning HELFO 2009\Periode ", then
                    ' lblPeriod.Text, Detail.Tag, " - ID " and ID, so the part before the
                    ' backslash is shared by every entry of that year.
                    Detail.AddBookmark("Samleregning HELFO 2009\Periode " & lblPeriod.Text & Detail.Tag & " - ID " & ID)
                Case 201001
                    Detail.AddBookmark("Samleregning HELFO 2010\Periode " & lblPeriod.Text & Detail.Tag & " - ID " & ID)
                Case 201101
                    Detail.AddBookmark("Samleregning HELFO 2011\Periode " & lblPeriod.Text & Detail.Tag & " - ID " & ID)
                Case 201201
                    Detail.AddBookmark("Samleregning HELFO 2012\Periode " & lblPeriod.Text & Detail.Tag & " - ID " & ID)
                Case 201301
                    Detail.AddBookmark("Samleregning HELFO 2013\Periode " & lblPeriod.Text & Detail.Tag & " - ID " & ID)
                Case 201401
                    Detail.AddBookmark("Samleregning HELFO 2014\Periode " & lblPeriod.Text & Detail.Tag & " - ID " & ID)
            End Select
        End If
    End Sub

#Region " ActiveReports Designer generated code (Dont modify) "
    Public Sub New(ByVal _InsuranceSystem As Integer)
        MyBase.New()
        'This call is required by the ActiveReports Designer.
        InitializeComponent()
        ' Stored here because Detail_Format reads it for every detail section when the report
        ' runs.
        InsuranceSystem = _InsuranceSystem
    End Sub
#End Region

End Class
