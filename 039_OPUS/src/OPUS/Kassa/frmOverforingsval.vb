' Dialog that collects a transfer ID into _iOverforingsID: cancelling stores -1, an empty box
' stores 0, and otherwise the typed number is parsed and stored before the form closes. Key
' presses pass through Evlevan.pEndastSiffror, and the captions are loaded from resource strings
' when the form loads.
Option Strict Off
Option Explicit On

Namespace OPUS.Kassa
Friend Class frmOverforingsval
	Inherits OPUS.UI.General.frmBase
	
	
    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click

        ' -1 tells cancelling apart from OK with an empty box, which stores 0.
        _iOverforingsID = -1
        Me.Close()
	End Sub
	
    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOk.Click

        If txtOverforing.Text = "" Then
            _iOverforingsID = 0
        Else
            ' OverforingsID is an int column; a value too long for Integer leaves the dialog open.
            Dim iID As Integer
            If Not Integer.TryParse(txtOverforing.Text, iID) Then
                txtOverforing.Focus()
                Exit Sub
            End If
            _iOverforingsID = iID
        End If
        Me.Close()
	End Sub
	
	Private Sub frmOverforingsval_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		Translate()
	End Sub
	
    Private Sub txtOverforing_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtOverforing.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        ' pEndastSiffror may change KeyAscii by reference; a result of 0 rejects the key, so
        ' Handled keeps it out of the box.
        Evlevan.pEndastSiffror(KeyAscii)
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub


    Public Overrides Sub Translate()
        cmdOk.Text = Evlevan.LoadResString(1) '&OK
        cmdCancel.Text = Evlevan.LoadResString(3) '&Avbryt
        Label1.Text = Evlevan.LoadResString(1051)
        Me.Text = Evlevan.LoadResString(1943)
    End Sub

End Class
End Namespace
