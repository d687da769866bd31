Option Strict Off
Option Explicit On
Imports ADODB
Imports OPUS.ERecept
Imports OPUS.BusinessLogic
Imports OPUS.BusinessLogic.Helpers
Imports Microsoft.VisualBasic.Compatibility

Partial Friend Class InngGiro2
    Inherits OPUS.UI.General.frmBase

    Public bCancel As Boolean
    Dim objReminders As clsReminders
    Public _opusGlobal As OPUS.[Global].OpusGlobal



    Private Sub LukkPB_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Try
            Me.Close()
        Catch ex As Exception
            ErrMod.VisErr(Me, ex, "InngGiro2.LukkPB_Click")
        End Try
    End Sub


End Class
