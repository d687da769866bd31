' Adds a table-of-contents bookmark for each detail row while the report renders. The constructor
' stores an insurance-system code, and Detail_Format uses that code to pick the year in the
' bookmark's top level.
#Region "Imports"
Imports Vb = Microsoft.VisualBasic
#End Region

Partial Public Class rptNoTSamleregning15
    Inherits DataDynamics.ActiveReports.ActiveReport

    Private Sub Detail_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Detail.Format
        If BNum(ID) Then
            ' Only the seven listed codes add a bookmark, and any other value adds none. For
            ' example, 201301 gives the top level "Samleregning HELFO 2013".
            Select Case InsuranceSystem
                Case 200901
                    ' The backslash splits the bookmark into two levels, so each period-and-ID
                    ' entry nests under its year node.
                    Detail.AddBookmark("Samleregning HELFO 2009" & "\" & "Periode " & lblPeriod.Text & Detail.Tag & " - ID " & ID)
                Case 201001
                    Detail.AddBookmark("Samleregning HELFO 2010" & "\" & "Periode " & lblPeriod.Text & Detail.Tag & " - ID " & ID)
                Case 201101
                    Detail.AddBookmark("Samleregning HELFO 2011" & "\" & "Periode " & lblPeriod.Text & Detail.Tag & " - ID " & ID)
                Case 201201
                    Detail.AddBookmark("Samleregning HELFO 2012" & "\" & "Periode " & lblPeriod.Text & Detail.Tag & " - ID " & ID)
                Case 201301
                    Detail.AddBookmark("Samleregning HELFO 2013" & "\" & "Periode " & lblPeriod.Text & Detail.Tag & " - ID " & ID)
                Case 201401
                    Detail.AddBookmark("Samleregning HELFO 2014" & "\" & "Periode " & lblPeriod.Text & Detail.Tag & " - ID " & ID)
                Case 201501
                    Detail.AddBookmark("Samleregning HELFO 2015" & "\" & "Periode " & lblPeriod.Text & Detail.Tag & " - ID " & ID)
            End Select
        End If
    End Sub

    Public Sub New(ByVal _InsuranceSystem As Int32)
        InitializeComponent()
        ' Stored at construction, so Detail_Format sees this value when the report runs.
        InsuranceSystem = _InsuranceSystem
    End Sub
End Class
