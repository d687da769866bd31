''' <summary>
''' On form load, shows the optType08 element at index 3.
''' </summary>
Public Class tmpForm

    Private Sub tmpForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        optType08(3).Visible = True

    End Sub

End Class
