' Loads chosen bitmap files from a folder and lays them out as picture boxes in a panel, in rows
' that wrap at a width limit. Set Files before Directory: setting Directory reloads matching files
' into _Images and rebuilds the panel, while Scaling, the dimensions and Spacing only rebuild it.
' UpdateDisplay discards the old boxes, places new ones on a grid of _xDimension by _yDimension
' cells, and records the width or height the layout needs. A click highlights a box and raises
' PictureSelected; a double-click raises PictureDoubleClicked.
Imports OPUS.Original.Controls

Public Class ctlDxPreview

    Public RemainingFiles As Int32 = 0


    ''' <summary>
    ''' Set on each vertical rebuild: the control's width, or a computed one- to three-column width,
    ''' plus a closing spacing margin.
    ''' </summary>
    Public Width_VerticalOrientation As Integer
    ''' <summary>
    ''' Horizontal layout height: borders and one cell, one more cell per wrapped row up to three
    ''' rows in all, plus one spacing.
    ''' </summary>
    Public Height_HorisontalOrientation As Integer

    ''' <summary>
    ''' Declared Integer but assigned a Boolean, so it holds -1 for True; set when the images
    ''' stacked in one column exceed three control heights.
    ''' </summary>
    Public HasScrollBar_VerticalOrientation As Integer

    ''' <summary>
    ''' The tooltip is not a child control, so it is disposed through a Disposed handler.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        AddHandler Me.Disposed, Sub(s, e) _ToolTip.Dispose()

    End Sub

    Public Enum Orientation
        Horizontal
        Vertical
    End Enum

    ''' <summary>
    ''' Pairs a loaded bitmap with its file name, which becomes the picture box's Tag and tooltip.
    ''' </summary>
    Private Class NamedImage
        Public Image As System.Drawing.Image
        Public FileName As String

        Public Sub New(ByVal image As System.Drawing.Image, ByVal fileName As String)
            Me.Image = image
            Me.FileName = fileName
        End Sub
    End Class

    Public Event PictureSelected(ByVal sender As Object, ByVal e As PictureSelectedEventArgs)
    Public Event PictureDoubleClicked(ByVal sender As Object, ByVal e As PictureSelectedEventArgs)

    Private _Orientation As Orientation = Orientation.Vertical
    ''' <summary>
    ''' _Scaling multiplies image sizes; _xDimension by _yDimension is the grid cell, _Border the
    ''' outer margin, _Spacing the gap between cells.
    ''' </summary>
    Private _Scaling As Single = 1.0F, _Directory As String, _xDimension As Integer, _yDimension As Integer, _Border As Integer = 5, _Spacing As Integer = 5
    Private _Images As New List(Of NamedImage)
    ''' <summary>
    ''' Bare file names to show; images appear in this list's order, and a name listed twice loads
    ''' twice.
    ''' </summary>
    Private _Files As New ArrayList()
    Private _ToolTip As New ToolTip

    Public Property ImageLayout() As Orientation
        Get
            Return _Orientation
        End Get
        Set(ByVal orientation As Orientation)
            _Orientation = orientation
            ' Rebuilds with a fixed 120 by 120 picture size without reloading the images.
            UpdateDisplay(120, 120)
        End Set
    End Property
    ''' <summary>
    ''' Replacing the list does not reload; the names take effect on the next Directory set or
    ''' RefreshImages call.
    ''' </summary>
    Public Property Files() As ArrayList
        Get
            Return _Files
        End Get
        Set(ByVal Value As ArrayList)
            _Files = Value
        End Set
    End Property
    Public Property Directory() As String
        Get
            Return _Directory
        End Get
        Set(ByVal value As String)
            ' GetImages adds images to the list and updates image limits.
            _Directory = value
            GetImages()
            UpdateDisplay()
        End Set
    End Property
    ''' <summary>
    ''' Stored in a Single field. Changing it only rebuilds, so the cell size computed at load time
    ''' keeps the old scale until a reload.
    ''' </summary>
    Public Property Scaling() As Double
        Get
            Return _Scaling
        End Get
        Set(ByVal value As Double)
            _Scaling = value
            UpdateDisplay()
        End Set
    End Property
    ''' <summary>
    ''' Holds only until the next GetImages, which resets the cell to 80 and recomputes it.
    ''' </summary>
    Public Property xDimension() As Integer
        Get
            Return _xDimension
        End Get
        Set(ByVal value As Integer)
            _xDimension = value
            UpdateDisplay()
        End Set
    End Property
    Public Property yDimension() As Integer
        Get
            Return _yDimension
        End Get
        Set(ByVal value As Integer)
            _yDimension = value
            UpdateDisplay()
        End Set
    End Property

    Public Property Spacing() As Integer
        Get
            Return _Spacing
        End Get
        Set(ByVal value As Integer)
            _Spacing = value
            UpdateDisplay()
        End Set
    End Property

    ''' <summary>
    ''' Frees the old bitmaps, resets the cell to 80 by 80, then grows it to the largest scaled
    ''' image. For example, a 200 by 100 bitmap at scale 0.5 gives a 100 by 80 cell.
    ''' </summary>
    Private Sub GetImages(Optional ByVal Width As Integer = 0, Optional ByVal Height As Integer = 0)
        ' Empty the list of images and reset the image size specifications.
        For Each img As NamedImage In _Images
            img.Image.Dispose()
        Next
        _Images.Clear()
        _xDimension = 80
        _yDimension = 80

        ' Make sure a directory has been set.
        If Directory <> "" Then
            ' Create an object to use to enumerate the filenames.
            Dim di As New System.IO.DirectoryInfo(Directory)

            ' Cycle through the filenames adding them to the list and updating size specifications.
            Dim image As Image, file As System.IO.FileInfo, s As String

            For Each s In _Files
                For Each file In di.GetFiles("*.bmp")
                    If file.Name = s Then
                        Using stream As New System.IO.FileStream(file.FullName, System.IO.FileMode.Open, System.IO.FileAccess.Read)
                            ' Copying into a new Bitmap lets the stream and decoded image be
                            ' disposed, so the file is not kept open.
                            Using loaded As System.Drawing.Image = System.Drawing.Image.FromStream(stream)
                                image = New System.Drawing.Bitmap(loaded)
                            End Using
                            _Images.Add(New NamedImage(image, file.Name))
                            If CInt(image.Width * _Scaling) > _xDimension Then _xDimension = image.Width * _Scaling
                            If CInt(image.Height * _Scaling) > _yDimension Then _yDimension = image.Height * _Scaling

                            ' Positive Width and Height override the computed cell, but only once
                            ' an image has loaded; with no match the cell stays 80 by 80.
                            If (Width > 0 And Height > 0) Then
                                _xDimension = Width
                                _yDimension = Height
                            End If
                        End Using
                    End If
                Next
            Next s
        End If
    End Sub

    ''' <summary>
    ''' Places one box per image left to right, wrapping when the next cell would cross the limit.
    ''' When Width and Height are both positive, every box gets that size times Scaling.
    ''' </summary>
    Private Sub UpdateDisplay(Optional ByVal Width As Integer = 0, Optional ByVal Height As Integer = 0)
        ' Empty the container panel of all picture boxes.
        _picSelected = Nothing
        _ToolTip.RemoveAll()
        ' Images are detached because the bitmaps stay owned by _Images; ToList copies the
        ' collection because disposing removes each box from it.
        For Each oldPic As PictureBoxEx In pnlPictures.Controls.Cast(Of PictureBoxEx)().ToList()
            oldPic.Image = Nothing
            oldPic.Dispose()
        Next
        pnlPictures.Controls.Clear()

        ' Assign graphics with location.
        ' Starting location for images.
        Dim x As Integer = _Border, y As Integer = _Border
        Dim xOffset As Integer = 0
        Dim yOffset As Integer = 0

        Dim numberOfRows As Integer
        ' Vertical layout wraps at the control's width unless explicit sizes make
        ' CalculateWidth_VerticalOrientation replace it.
        If (ImageLayout = Orientation.Vertical) Then
            Width_VerticalOrientation = Me.Width
            CalculateWidth_VerticalOrientation(Width, Height, Width_VerticalOrientation)
        Else
            Height_HorisontalOrientation = y + _yDimension + _Border
            numberOfRows = 1
        End If

        For Each img As NamedImage In _Images
            ' Create a new picturebox in each position in the panel.
            Dim pic As New PictureBoxEx
            pic.Image = img.Image
            pic.SizeMode = PictureBoxSizeMode.StretchImage
            pic.Tag = img.FileName

            'Lägg till tooltip på pictureBox
            Dim LastPosPerSistoreNum As Int32 = InStr(img.FileName, ".Bmp")
            If LastPosPerSistoreNum > 4 Then
                _ToolTip.SetToolTip(pic, img.FileName.Substring(0, LastPosPerSistoreNum - 1))
            End If

            ' Need to set xOffset and yOffset to center image.
            If (Width > 0 And Height > 0) Then
                pic.Size = New System.Drawing.Size(Width * _Scaling, Height * _Scaling)
            Else
                pic.Size = New System.Drawing.Size(img.Image.Width * _Scaling, img.Image.Height * _Scaling)
            End If

            ' Offsets centre the box in its cell: an 80-wide cell and 60-wide box give 10. A
            ' larger box gets 0 and overlaps the next cell.
            xOffset = (_xDimension - pic.Width) / 2
            yOffset = (_yDimension - pic.Height) / 2

            If xOffset < 0 Then
                xOffset = 0
            End If
            If yOffset < 0 Then
                yOffset = 0
            End If

            ' ParentForm is dereferenced per image, so the control must be on a form when this
            ' runs.
            Dim form As String = Me.ParentForm.Name
            If pic.Width > Me.ParentForm.Width Then
                xOffset = 0
            Else
                If xOffset >= Screen.PrimaryScreen.WorkingArea.Width Then
                    xOffset = (Screen.PrimaryScreen.WorkingArea.Width - pic.Width) / 2
                End If
            End If

            If pic.Height > Me.ParentForm.Height Then
                yOffset = 0
            Else
                If yOffset >= Screen.PrimaryScreen.WorkingArea.Height Then
                    yOffset = (Screen.PrimaryScreen.WorkingArea.Height - pic.Height) / 2
                End If
            End If


            pic.Location = New Point(x + xOffset, y + yOffset)
            pic.BorderStyle = BorderStyle.None

            ' Attach event handlers.
            AddHandler pic.MouseClick, New System.Windows.Forms.MouseEventHandler(AddressOf pic_Click)
            AddHandler pic.MouseDoubleClick, New System.Windows.Forms.MouseEventHandler(AddressOf Me.pic_DoubleClick)

            ' Add the control to the panel
            pnlPictures.Controls.Add(pic)

            ' Make sure that the next image is postioned correctly horizontally. 
            x += (_xDimension + _Spacing)

            ' Width 300, cell 80, spacing and border 5: x goes 5, 90, 175, then 260 + 85 > 300, so
            ' three fit per row.
            If ImageLayout = Orientation.Vertical Then
                If x + _xDimension + _Border > Width_VerticalOrientation Then
                    ' Need to shift down to the next row.
                    x = _Border
                    y += _yDimension + _Spacing
                End If
            Else
                If x + _xDimension + _Border > Me.Width Then

                    x = _Border
                    y += _yDimension + _Spacing
                    numberOfRows += 1
                    ' Only the second and third rows add height; later rows are placed but not
                    ' counted.
                    If numberOfRows <= 3 Then
                        Height_HorisontalOrientation += _yDimension + _Spacing
                    End If
                End If
            End If
        Next

        If ImageLayout = Orientation.Vertical Then
            If HasScrollBar_VerticalOrientation Then
                Width_VerticalOrientation += (Spacing * 5)
            Else
                Width_VerticalOrientation += (Spacing * 1)
            End If
        Else
            Height_HorisontalOrientation += (Spacing * 1)
        End If

    End Sub

    ''' <summary>
    ''' Reloads from disk, then rebuilds using the same optional fixed picture size.
    ''' </summary>
    Public Sub RefreshImages(Optional ByVal Width As Integer = 0, Optional ByVal Height As Integer = 0)
        GetImages(Width, Height)
        UpdateDisplay(Width, Height)
    End Sub

    ''' <summary>
    ''' Moves only the first box to the panel's middle using usedScaling times its image size. A 400
    ''' by 200 image at 0.5 in a 300 by 300 panel lands at (50, 100).
    ''' </summary>
    Public Sub CenterImage(ByVal usedScaling As Double)
        If pnlPictures.Controls.Count >= 1 Then
            Dim smallPic As PictureBoxEx = pnlPictures.Controls(0)

            Dim height As Integer = usedScaling * smallPic.Image.Size.Height
            Dim width As Integer = usedScaling * smallPic.Image.Size.Width

            Dim panelheight As Integer = pnlPictures.Size.Height
            Dim panelWidth As Integer = pnlPictures.Size.Width

            smallPic.Location = New System.Drawing.Size(panelWidth / 2 - width / 2, panelheight / 2 - height / 2)
        End If
    End Sub
    ''' <summary>
    ''' Scale is the smaller of control/image width and height ratios, capped at 1, else cut 2%
    ''' (vertical) or 4% (horizontal) with a 0.05 floor. A 1000 by 500 image in a 600 by 400
    ''' vertical control gives 0.588.
    ''' </summary>
    Public Sub RefreshImageScalingToFitWindow()

        If _Images.Count = 0 Then
            Return
        End If

        Dim usedScaling As Double = 1.0

        'fitImageToScreen
        Dim picImage As Bitmap = _Images.Item(0).Image


        Dim workingAreaWidth As Integer = Me.Width
        Dim workingAreaHeight As Integer = Me.Height

        Dim widthRatio As Double = workingAreaWidth / picImage.Width
        Dim heightRatio As Double = workingAreaHeight / picImage.Height

        usedScaling = Math.Min(widthRatio, heightRatio)
        If usedScaling >= 1 Then
            usedScaling = 1
        Else

            If Me.ImageLayout = Orientation.Vertical Then
                usedScaling *= 0.98
            Else
                usedScaling *= 0.96
            End If


            If usedScaling <= 0.05 Then
                usedScaling = 0.05
            End If
        End If

        Scaling = usedScaling
        Dim pic As PictureBoxEx = pnlPictures.Controls(0)
        ' The rebuild guarantees a first box; this drops its centring offset and pins it to the
        ' border corner.
        pic.Location = New Size(_Border, _Border)

    End Sub
    ''' <summary>
    ''' Disposes every box and bitmap; Files, Directory and the cell size remain for a later
    ''' RefreshImages.
    ''' </summary>
    Public Sub ClearImages()

        _picSelected = Nothing
        For Each pic As PictureBoxEx In pnlPictures.Controls.Cast(Of PictureBoxEx)().ToList()
            pic.Image = Nothing
            pic.Dispose()
        Next
        pnlPictures.Controls.Clear()

        For Each img As NamedImage In _Images
            img.Image.Dispose()
            img.Image = Nothing
        Next
        _Images.Clear()

    End Sub

    Protected Overrides Sub OnSizeChanged(ByVal e As System.EventArgs)
        MyBase.OnSizeChanged(e)
    End Sub

    ''' <summary>
    ''' Reset to Nothing on each rebuild or clear, so a disposed box is never un-highlighted.
    ''' </summary>
    Private _picSelected As PictureBoxEx

    ''' <summary>
    ''' Moves the highlight, then raises PictureSelected with the Tag file name, the image and the
    ''' mouse arguments.
    ''' </summary>
    Private Sub pic_Click(ByVal sender As Object, ByVal e As MouseEventArgs)
        Dim pic As PictureBoxEx = CType(sender, PictureBoxEx)

        If _picSelected IsNot Nothing Then
            _picSelected.DrawBorder = False
        End If

        If pic IsNot Nothing Then
            pic.DrawBorder = True
        End If

        Dim pictureEvent As New PictureSelectedEventArgs(pic.Tag, pic.Image, e)
        RaiseEvent PictureSelected(Me, pictureEvent)
        _picSelected = pic
    End Sub

    'Dubbelklick
    Private Sub pic_DoubleClick(ByVal sender As Object, ByVal e As MouseEventArgs)
        ' A double-click fires MouseClick first, so the box is already highlighted; here the box
        ' itself is the sender.
        RaiseEvent PictureDoubleClicked(sender, New PictureSelectedEventArgs(CType(sender, PictureBox).Tag, CType(sender, PictureBox).Image, e))
    End Sub

    ''' <summary>
    ''' Unlike ImageLayout, this does not rebuild; the layout applies on the next rebuild.
    ''' </summary>
    Public Sub SetImageLayout(ByVal orientation As Orientation)
        _Orientation = orientation
    End Sub

    'Vertical disabled scrollBar width calculation
    Private Sub CalculateWidth_VerticalOrientation(vWidth As Integer, vHeight As Integer, ByRef newWidth As Integer)
        If (vWidth = 0) Then Return

        Dim numberOfColumns As Integer = 1

        Dim maxWidthFor3Columns As Integer = 2 * Me.Height

        Dim panelHeight = Me.Height
        Dim numberOfImages As Integer = _Images.Count
        Dim heightOfimages As Integer = vHeight
        Dim width_HeightOfImages_ForVerticalPanel As Integer = (_Border * 2 + numberOfImages * (heightOfimages + _Spacing)) - _Spacing
        If (width_HeightOfImages_ForVerticalPanel > maxWidthFor3Columns) Then
            numberOfColumns = 3
        ElseIf (width_HeightOfImages_ForVerticalPanel > panelHeight) Then
            numberOfColumns = 2
        End If

        newWidth = _Border + ((vWidth + _Spacing) * (numberOfColumns)) - _Spacing + _Border

        HasScrollBar_VerticalOrientation = If(width_HeightOfImages_ForVerticalPanel > (3 * panelHeight), True, False)
    End Sub
End Class
