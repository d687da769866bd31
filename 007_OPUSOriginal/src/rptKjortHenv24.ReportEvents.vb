' These report event handlers make parts of the page depend on the current page number.
' ActiveReports raises a section's Format event each time it lays that section out on a page, and
' each handler reads PageNumber at that moment. The page header appears only on the first page.
' The footer text box txtHelfoUrl appears only on the third page.
Partial Public Class rptKjortHenv24
    Inherits DataDynamics.ActiveReports.ActiveReport

    Private WithEvents PageHeader1 As DataDynamics.ActiveReports.PageHeader
    Private WithEvents Line18 As DataDynamics.ActiveReports.Line
    Private WithEvents Shape40 As DataDynamics.ActiveReports.Shape
    Private WithEvents Picture8 As DataDynamics.ActiveReports.Picture
    Private WithEvents Shape41 As DataDynamics.ActiveReports.Shape
    Private WithEvents TextBox41 As DataDynamics.ActiveReports.TextBox
    Private WithEvents TextBox42 As DataDynamics.ActiveReports.TextBox
    Private WithEvents Picture9 As DataDynamics.ActiveReports.Picture
    Private WithEvents TextBox43 As DataDynamics.ActiveReports.TextBox
    Private WithEvents TextBox44 As DataDynamics.ActiveReports.TextBox
    Private WithEvents TextBox64 As DataDynamics.ActiveReports.TextBox
    Private WithEvents Shape42 As DataDynamics.ActiveReports.Shape
    Private WithEvents Picture10 As DataDynamics.ActiveReports.Picture
    Private WithEvents Shape43 As DataDynamics.ActiveReports.Shape
    Private WithEvents TextBox65 As DataDynamics.ActiveReports.TextBox
    Private WithEvents TextBox66 As DataDynamics.ActiveReports.TextBox
    Private WithEvents Picture11 As DataDynamics.ActiveReports.Picture
    Private WithEvents TextBox67 As DataDynamics.ActiveReports.TextBox
    Private WithEvents TextBox68 As DataDynamics.ActiveReports.TextBox
    Private WithEvents TextBox69 As DataDynamics.ActiveReports.TextBox
    Private WithEvents Shape44 As DataDynamics.ActiveReports.Shape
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
    ''' These two text boxes are Public, unlike the other controls, so code outside the class can
    ''' reach them directly.
    ''' </summary>
    Public WithEvents txtHenviser As DataDynamics.ActiveReports.TextBox
    Public WithEvents txtHPRNr As DataDynamics.ActiveReports.TextBox
    Private WithEvents txtHelfoUrl As DataDynamics.ActiveReports.TextBox

    ''' <summary>
    ''' The Else branch matters because Visible keeps its last value from page to page. If the
    ''' header were set to True on page 1 and never reset, it would also print on every later page.
    ''' </summary>
    Private Sub PageHeader1_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles PageHeader1.Format

        If Me.PageNumber = 1 Then
            PageHeader1.Visible = True
        Else
            PageHeader1.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Detail records keep their designed layout, because this handler changes nothing per record.
    ''' </summary>
    Private Sub Detail1_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Detail1.Format


    End Sub

    ''' <summary>
    ''' Only an exact match on 3 shows the box. In a four-page run it prints on page 3 alone, and a
    ''' report shorter than three pages never shows it.
    ''' </summary>
    Private Sub PageFooter1_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles PageFooter1.Format
        If Me.PageNumber = 3 Then
            Me.txtHelfoUrl.Visible = True
        Else
            Me.txtHelfoUrl.Visible = False
        End If
    End Sub
End Class
