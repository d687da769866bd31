' Adds a navigation bookmark for each detail row that has an ID, labelled with the row's name, sum
' and ID.
Imports OPUS.Original
Imports DataDynamics.ActiveReports
Imports DataDynamics.ActiveReports.Document

Namespace Global.OPUS.Original

    Partial Public Class rptNoTRegning07
        Inherits DataDynamics.ActiveReports.ActiveReport

        Private Sub rptNoTRegning_ReportStart(ByVal sender As Object, ByVal eArgs As EventArgs) Handles Me.ReportStart
        End Sub

        Private Sub Detail_Format(ByVal sender As Object, ByVal eArgs As EventArgs) Handles Detail.Format
            If ID <> "" Then
                ' The backslash places this entry beneath the detail section's Tag text in the
                ' bookmark tree.
                Me.Detail.AddBookmark(Me.Detail.Tag & "\" & lblName.Text & " , kr " & txtSumTotal.Text & " - ID " & ID)
            End If
        End Sub

    End Class

End Namespace
