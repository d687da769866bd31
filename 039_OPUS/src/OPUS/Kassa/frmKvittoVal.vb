' Asks for a receipt number and leaves the answer in the shared field modUpdate._iKvittoNr for
' other code to read after the form closes. Cancel stores -1, OK with an empty box stores 0, and
' otherwise the typed number is stored. Each keystroke first passes through
' Evlevan.pEndastNumerisk.
Option Strict Off
Option Explicit On

Namespace OPUS.Kassa
Friend Class frmKvittoVal
	Inherits OPUS.UI.General.frmBase

    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        modUpdate._iKvittoNr = -1
        Me.Close()
    End Sub

    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
        If CStr(txtKvitto.Text) = "" Then
            modUpdate._iKvittoNr = 0
        Else
            modUpdate._iKvittoNr = CInt(txtKvitto.Text)
        End If
        Me.Close()
    End Sub

    Private Sub frmKvittoVal_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Call Translate()
    End Sub

	Private Sub txtKvitto_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtKvitto.KeyPress
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
		Call Evlevan.pEndastNumerisk(KeyAscii)
		eventArgs.KeyChar = Chr(KeyAscii)
		' If the filter has set the key code to 0, the key is marked handled so it never reaches
		' the text box.
		If KeyAscii = 0 Then
			eventArgs.Handled = True
		End If
	End Sub

	Public Overrides Sub Translate()
		cmdCancel.Text = Evlevan.LoadResString(3) ' Avbryt
		cmdOK.Text = Evlevan.LoadResString(1) ' OK
		lblKvitto.Text = Evlevan.LoadResString(573) ' Kvittonr
	End Sub
End Class
End Namespace
