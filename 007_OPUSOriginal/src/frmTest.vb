''' <summary>
''' Pauses in the debugger through Stop whenever the form receives a key-down or key-press event.
''' </summary>
Public Class frmTest

    Private Sub frmTest_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        Stop
    End Sub

    Private Sub frmTest_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        Stop
    End Sub

End Class
