' Holds the layout event handlers and extra control fields for an ActiveReports report. The page
' header is formatted once per page, and its handler shows it only on the first page, so the
' heading prints once at the top of the report. The detail section's format handler does nothing.
#Region "Imports statements"

Imports OPUS.UI.Main
Imports OPUS.Original.Funksjoner
Imports OPUS.BLL.BLLGlobal

#End Region

Partial Public Class rptKjortHenv20
    Inherits DataDynamics.ActiveReports.ActiveReport

#Region "Private Variables"
    ''' <summary>
    ''' These controls are declared WithEvents so that Handles clauses can attach to their events.
    ''' Most are Private and only reachable inside this class.
    ''' </summary>
    Private WithEvents Picture7 As DataDynamics.ActiveReports.Picture
    Private WithEvents TextBox60 As DataDynamics.ActiveReports.TextBox
    Private WithEvents TextBox61 As DataDynamics.ActiveReports.TextBox
    Private WithEvents TextBox62 As DataDynamics.ActiveReports.TextBox
    Private WithEvents TextBox63 As DataDynamics.ActiveReports.TextBox
    Private WithEvents Shape39 As DataDynamics.ActiveReports.Shape
    Private WithEvents Label6 As DataDynamics.ActiveReports.Label
    Private WithEvents Line17 As DataDynamics.ActiveReports.Line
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
    ''' <summary>
    ''' These five text boxes are Public, so code outside the report can read or set them before or
    ''' during the run.
    ''' </summary>
    Public WithEvents TextBox23 As DataDynamics.ActiveReports.TextBox
    Public WithEvents TextBox1 As DataDynamics.ActiveReports.TextBox
    Public WithEvents TextBox16 As DataDynamics.ActiveReports.TextBox
    Public WithEvents TextBox40 As DataDynamics.ActiveReports.TextBox
    Public WithEvents TextBox48 As DataDynamics.ActiveReports.TextBox
    Private WithEvents TextBox70 As DataDynamics.ActiveReports.TextBox
#End Region

    ''' <summary>
    ''' Runs each time the page header is laid out, once per page. PageNumber counts from 1. Visible
    ''' is set in both branches because the same section object is reused for every page. For
    ''' example, page 1 gives True, while pages 2 and 3 give False.
    ''' </summary>
    Private Sub PageHeader1_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles PageHeader1.Format
        If Me.PageNumber = 1 Then
            Me.PageHeader1.Visible = True
        Else
            Me.PageHeader1.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' The body is empty, so each detail record keeps the layout the section already has.
    ''' </summary>
    Private Sub Detail1_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Detail1.Format

    End Sub

End Class
