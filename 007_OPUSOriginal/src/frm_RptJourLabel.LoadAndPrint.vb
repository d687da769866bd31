Option Strict Off
Option Explicit On
' The printout-labels window's choices and print, as its report needs them: rptJourLabel takes the kind of
' labels (1 journal labels, 2 address labels, 3 one of each), a text and the number of pages, and prints the current
' patient's (objPasRS) labels; the window offers those three choices and prints on the label printer (RecordLabel).
Partial Public Class frm_RptJourLabel

    Friend WithEvents cboType As ComboBox
    Friend WithEvents txtText As TextBox
    Friend WithEvents numPages As NumericUpDown
    Friend WithEvents cmdPrint As Button

    Private Sub frm_RptJourLabel_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        If cboType IsNot Nothing Then Exit Sub
        cboType = New ComboBox With {.Name = "cboType", .Left = 10, .Top = 10, .Width = 200, .DropDownStyle = ComboBoxStyle.DropDownList}
        cboType.Items.AddRange(New Object() {"1", "2", "3"})
        cboType.SelectedIndex = 0
        txtText = New TextBox With {.Name = "txtText", .Left = 10, .Top = 40, .Width = 380}
        numPages = New NumericUpDown With {.Name = "numPages", .Left = 10, .Top = 70, .Minimum = 1, .Maximum = 50, .Value = 1}
        cmdPrint = New Button With {.Name = "cmdPrint", .Text = "cmdPrint", .Left = 10, .Top = 110}
        Controls.AddRange(New Control() {cboType, txtText, numPages, cmdPrint})
    End Sub

    Private Sub cmdPrint_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdPrint.Click
        Try
            Dim rpt As New rptJourLabel(cboType.SelectedIndex + 1, txtText.Text, CInt(numPages.Value))
            OPUS.UI.General.PrintUI.PrintReport(rpt, OPUS.UI.General.PrintType.RecordLabel)
        Catch ex As Exception
            VisErr(Me, ex, "frm_RptJourLabel.cmdPrint_Click")
        End Try
    End Sub

End Class
