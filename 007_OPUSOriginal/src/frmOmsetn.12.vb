Imports OPUS.UI.General
Imports OPUS.[Global]
Imports Microsoft.Win32
Imports Microsoft.VisualBasic.Compatibility

Partial Public Class frmOmsetn
    Inherits frmBase

    Private Sub SS_HeadClick(ByVal sender As System.Object, ByVal e As C1.Win.C1TrueDBGrid.ColEventArgs) Handles SS.HeadClick

    End Sub





End Class
