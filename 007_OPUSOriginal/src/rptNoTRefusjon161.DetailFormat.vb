' Adds a bookmark as each detail record is formatted, but only when BNum returns True for the
' current ID.
Imports System.Windows.Forms
Imports DataDynamics.ActiveReports.Document
Imports System


Partial Public Class rptNoTRefusjon161
    Inherits DataDynamics.ActiveReports.ActiveReport

    Private WithEvents Label18 As DataDynamics.ActiveReports.Label
    Private WithEvents Label19 As DataDynamics.ActiveReports.Label
    Private WithEvents Label21 As DataDynamics.ActiveReports.Label
    Private WithEvents Label22 As DataDynamics.ActiveReports.Label

    Private Sub Detail_Format(sender As Object, e As EventArgs) Handles Detail.Format


        ' The backslash places the entry under a Detail.Tag parent in the report's bookmark tree.
        If BNum(ID) Then Detail.AddBookmark(Detail.Tag & "\" & CanvasTag & " - ID " & ID)

    End Sub
End Class
