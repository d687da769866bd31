''' <summary>
''' A panel that shows one image in a child PictureBox docked to fill it, with a solid border
''' painted around it. Setting Picture stores the image and passes it straight to the child box.
''' Setting BorderWidth also sets the dock padding on all four sides. That insets the child box by
''' the border width, so the border drawn in OnPaint stays visible. BorderColor only stores the
''' colour that OnPaint uses for all four sides; setting it does not itself repaint. The panel
''' paints itself, double-buffered.
''' </summary>
Public Class PicturePanel
    Inherits Panel

    Private valPicture As System.Drawing.Image
    Private valBorderWidth As Integer = 1
    Private valBorderColor As Color = Color.Red

    Public Property Picture() As System.Drawing.Image
        Get
            Return valPicture

        End Get
        Set(ByVal newPicure As System.Drawing.Image)
            valPicture = newPicure
            mPictureBox.Image = newPicure
        End Set
    End Property

    Public Property BorderWidth() As Integer
        Get
            Return (Me.valBorderWidth)
        End Get
        Set(ByVal Value As Integer)
            valBorderWidth = Value
            Me.DockPadding.All = Value
        End Set
    End Property

    Public Property BorderColor() As Color
        Get
            Return (Me.valBorderColor)
        End Get
        Set(ByVal Value As Color)
            Me.valBorderColor = Value
        End Set
    End Property

    Private mPictureBox As PictureBox = Nothing

    Public Sub New()
        MyBase.new()

        Me.SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.DoubleBuffer, True)
        mPictureBox = New PictureBox
        mPictureBox.Dock = DockStyle.Fill
        Me.Controls.Add(mPictureBox)

    End Sub

    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        MyBase.OnPaint(e)

        ControlPaint.DrawBorder(e.Graphics, e.ClipRectangle, BorderColor, valBorderWidth, ButtonBorderStyle.Solid, BorderColor, valBorderWidth, ButtonBorderStyle.Solid, BorderColor, valBorderWidth, ButtonBorderStyle.Solid, BorderColor, valBorderWidth, ButtonBorderStyle.Solid)
    End Sub

End Class
