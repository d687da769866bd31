' A form built on the shared base form that does nothing but close itself when the close button is
' clicked.
Option Strict Off
Option Explicit On

Namespace OPUS.Kassa
Friend Class frmKontering
	Inherits OPUS.UI.General.frmBase

    Private Sub cmdStäng_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdStäng.Click
        Me.Close()
    End Sub

    Private Sub SSDBCommand1_AfterClick()

    End Sub
End Class
End Namespace
