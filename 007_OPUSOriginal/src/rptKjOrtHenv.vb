' ActiveReports report whose detail section sets its own layout actions on the first pass only,
' and whose footer shows the page number.
Imports DataDynamics.ActiveReports
Imports DataDynamics.ActiveReports.Document
Public Class rptKjOrtHenv
    Public i As Integer
    Public Sub PageHeader_Format(ByVal sender As Object, ByVal eArgs As System.EventArgs) Handles PageHeader.Format

    End Sub


    Public RepEnd As Boolean           'true hvis reportet er slutt
    Public Sub rptKjOrtHenv_ReportStart(ByVal sender As Object, ByVal eArgs As System.EventArgs) Handles Me.ReportStart
        On Error Resume Next

        i = 1
        ' Clearing the flag at report start lets a rerun of the report use the explicit layout
        ' actions again.
        RepEnd = False
    End Sub


    Public Sub Detail_Format(ByVal sender As Object, ByVal eArgs As System.EventArgs) Handles Detail.Format
        If Not RepEnd Then
            ' Runs only on the first pass because RepEnd is then set, so later passes keep
            ' whatever action the engine already holds.
            Me.LayoutAction = DataDynamics.ActiveReports.LayoutAction.MoveLayout Or DataDynamics.ActiveReports.LayoutAction.NextRecord Or DataDynamics.ActiveReports.LayoutAction.PrintSection
            RepEnd = True
        End If
    End Sub

    Public Sub PageFooter_Format(ByVal sender As Object, ByVal eArgs As System.EventArgs) Handles PageFooter.Format
        ' On page 3 this gives "Side: 3".
        Sidenr.Text = "Side: " & Me.PageNumber
    End Sub


End Class
