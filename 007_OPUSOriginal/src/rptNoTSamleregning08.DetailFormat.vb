' Adds a bookmark for each detail section as it is formatted, built from the period label, the
' section's Tag and the ID, whenever BNum(ID) is nonzero.
Partial Public Class rptNoTSamleregning08

    Inherits DataDynamics.ActiveReports.ActiveReport

    Private Sub Detail_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Detail.Format

        If BNum(ID) <> 0 Then
            Detail.AddBookmark("Samleregning 2008\Periode " & lblPeriod.Text & Detail.Tag & " - ID " & ID)
        End If

    End Sub

#Region "ActiveReports Designer generated code"
    Public WithEvents Detail As DataDynamics.ActiveReports.Detail
#End Region

End Class
