' A report class whose page header and footer format handlers switch controls on or off by page
' number. The header appears only on the first page, and the footer's txtHelfoUrl box appears only
' on page three. The detail section's handler makes no changes.
Imports DataDynamics.ActiveReports
Imports DataDynamics.ActiveReports.Document

Partial Public Class rptKjortHenv25
    Inherits DataDynamics.ActiveReports.ActiveReport

    Private WithEvents Picture10 As DataDynamics.ActiveReports.Picture
    Private WithEvents Shape43 As DataDynamics.ActiveReports.Shape
    Private WithEvents TextBox65 As DataDynamics.ActiveReports.TextBox
    Private WithEvents TextBox66 As DataDynamics.ActiveReports.TextBox
    Private WithEvents Picture11 As DataDynamics.ActiveReports.Picture
    Private WithEvents TextBox67 As DataDynamics.ActiveReports.TextBox
    Private WithEvents TextBox68 As DataDynamics.ActiveReports.TextBox
    Private WithEvents TextBox69 As DataDynamics.ActiveReports.TextBox
    Private WithEvents Label7 As DataDynamics.ActiveReports.Label
    Private WithEvents PageBreak2 As DataDynamics.ActiveReports.PageBreak
    Private WithEvents Shape3 As DataDynamics.ActiveReports.Shape
    Private WithEvents Shape7 As DataDynamics.ActiveReports.Shape
    Private WithEvents Line8 As DataDynamics.ActiveReports.Line
    Private WithEvents Line19 As DataDynamics.ActiveReports.Line
    Private WithEvents TextBox3 As DataDynamics.ActiveReports.TextBox
    Private WithEvents TextBox5 As DataDynamics.ActiveReports.TextBox
    Private WithEvents TextBox70 As DataDynamics.ActiveReports.TextBox
    ''' <summary>
    ''' Only txtHenviser and txtHPRNr are Public, so code outside the class can set them before the
    ''' report runs.
    ''' </summary>
    Public WithEvents txtHenviser As DataDynamics.ActiveReports.TextBox
    Public WithEvents txtHPRNr As DataDynamics.ActiveReports.TextBox
    Private WithEvents txtHelfoUrl As DataDynamics.ActiveReports.TextBox
    Private WithEvents Line17 As DataDynamics.ActiveReports.Line

    Private Sub PageHeader1_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles PageHeader1.Format
        ' PageNumber counts from 1. Setting Visible in both branches keeps the first page's True
        ' from carrying over to later pages.
        If Me.PageNumber = 1 Then
            PageHeader1.Visible = True
        Else
            PageHeader1.Visible = False
        End If

    End Sub

    ''' <summary>
    ''' This handler is empty, so the detail section prints as designed.
    ''' </summary>
    Private Sub Detail1_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Detail1.Format

    End Sub

    Private Sub PageFooter1_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles PageFooter1.Format
        ' On a report of fewer than three pages, txtHelfoUrl never appears; from page four on it
        ' is hidden again.
        If Me.PageNumber = 3 Then
            txtHelfoUrl.Visible = True
        Else
            txtHelfoUrl.Visible = False
        End If
    End Sub

End Class
