''' <summary>
''' Keeps the form's height equal to its width divided by AspectRatio on every resize.
''' </summary>
Friend Class frmImage

    Friend AspectRatio As Double

    Private Sub frmDxImage_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        ' Zero leaves sizing free and avoids dividing by zero.
        If AspectRatio = 0 Then Exit Sub
        Me.Height = Me.Width / AspectRatio
    End Sub
End Class
