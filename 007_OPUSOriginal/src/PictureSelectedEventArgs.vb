''' <summary>
''' Event data carrying a picture's file name, its image and the mouse event that selected it.
''' </summary>
Public Class PictureSelectedEventArgs
    Inherits System.EventArgs
    Public FileName As String
    Public Image As Image
    Public mouseEvent As MouseEventArgs

    Public Sub New(ByVal fileName As String, ByVal image As Image, ByVal MouseEvent As MouseEventArgs)
        Me.FileName = fileName
        Me.Image = image
        Me.mouseEvent = MouseEvent
    End Sub


End Class
