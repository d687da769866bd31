' Left out of the build (OPUSUIDBTool.vbproj): the menu handler that opens DBTools.frmRALLAVIKService, a service
' window that stands nowhere in the first commit. Moved unchanged out of frmMain.vb.
Namespace Global.OPUS.UI.DBTool
Partial Public Class frmMain

    ' Open new window
    Private Sub RALLAVIKServiceToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RALLAVIKServiceToolStripMenuItem.Click
        Me.Refresh()

        Dim frm As DBTools.frmRALLAVIKService = Nothing

        frm = New DBTools.frmRALLAVIKService

        frm.MdiParent = Me
        frm.Show()
        Me.Refresh()
    End Sub
End Class
End Namespace
