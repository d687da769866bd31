' Adds a bookmark for each detail section, filed under a year folder chosen by the
' insurance-system code passed to the constructor.
Option Strict Off
Option Explicit On

Partial Public Class rptNoTSamleregning13
    Inherits DataDynamics.ActiveReports.ActiveReport

    Private Sub Detail_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Detail.Format
        ' No bookmark is added unless BNum returns true for the current ID.
        If BNum(Me.ID) Then
            ' Only these five codes add a bookmark; any other code leaves the section without one.
            Select Case Me.InsuranceSystem
                Case 200901
                    Me.Detail.AddBookmark("Samleregning HELFO 2009\Periode " & lblPeriod.Text & Me.Detail.Tag & " - ID " & ID)
                Case 201001
                    Me.Detail.AddBookmark("Samleregning HELFO 2010\Periode " & lblPeriod.Text & Me.Detail.Tag & " - ID " & ID)
                Case 201101
                    Me.Detail.AddBookmark("Samleregning HELFO 2011\Periode " & lblPeriod.Text & Me.Detail.Tag & " - ID " & ID)
                Case 201201
                    Me.Detail.AddBookmark("Samleregning HELFO 2012\Periode " & lblPeriod.Text & Me.Detail.Tag & " - ID " & ID)
                Case 201301
                    Me.Detail.AddBookmark("Samleregning HELFO 2013\Periode " & lblPeriod.Text & Me.Detail.Tag & " - ID " & ID)
            End Select
        End If
    End Sub

    Public Sub New(ByVal _InsuranceSystem As Integer)
        InitializeComponent()

        ' Detail_Format reads this on every format event, so it is set here at construction.
        Me.InsuranceSystem = _InsuranceSystem
    End Sub

End Class
