''' <summary>
''' Lets the text box grow at report start, then before printing either places two lines just below
''' it or trims it to end at 8.7, and pins the date box.
''' </summary>
Public Class rptDResept

    Private Sub rptDResept_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.ReportStart
        On Error Resume Next

        Me.txtText1.CanGrow = True
        Me.PageHeader.CanGrow = False
    End Sub

    Private Sub PageHeader_BeforePrint()
        Dim row As Single
        ' Example: Top 1 and Height 2 give 3.05, so the lines are drawn there.
        row = Me.txtText1.Top + Me.txtText1.Height + 0.05
        If row < 8.7 Then
            Me.Line1.Y1 = row
            Me.Line1.Y2 = Me.Line1.Y1
            Me.Line2.Y1 = Me.Line1.Y1
            Me.Line1.Visible = True
            Me.Line2.Visible = True
        Else
            Me.txtText1.Height = 8.7 - Me.txtText1.Top - 0.05
        End If

        Me.txtDato.Top = 9.375
    End Sub
End Class
