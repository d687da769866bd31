Imports OPUS.UI.General
Imports OPUS.[Global]
Imports Microsoft.Win32
Imports Microsoft.VisualBasic.Compatibility

Partial Public Class frmOmsetn
    Inherits frmBase

    Private Sub SS_HeadClick(ByVal sender As System.Object, ByVal e As C1.Win.C1TrueDBGrid.ColEventArgs) Handles SS.HeadClick

    End Sub





    Private Sub FellesOpt_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FellesOpt.CheckedChanged

        If Not FellesOpt.Checked Then Exit Sub

        SetPermissions()

    End Sub
    Private Sub EgetOpt_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EgetOpt.CheckedChanged

        If Not EgetOpt.Checked Then Exit Sub

        SetPermissions()

    End Sub
    Private Sub SS_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles SS.Resize
        If Not _IsInitialized Then Exit Sub
        ResizeKolonner(False, False)
    End Sub
End Class
