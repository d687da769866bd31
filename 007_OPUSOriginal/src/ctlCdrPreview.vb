' Shows the images of a study's view set as clickable thumbnails laid out in a panel, and reports
' clicks through ImageSelected. Setting Study first runs LoadViewset, which loads the view set by
' UID and queries each item's image into _DisplayImages. It then runs UpdateDisplay, which frees
' the previous picture boxes and tooltips and builds one scaled PictureBox per loaded image.
' Resizing and ReloadViewset repeat the same rebuild, so the layout follows the current panel
' size. Image_Click marks the clicked box with a border and raises ImageSelected with the image
' UID, the image and its tooltip text; a right click also sets Remove.
Option Explicit On
Option Infer Off

Imports OPUS.UI.General

Public Class ctlCdrPreview

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#Region " Events "

    ''' <summary>
    ''' Raised from Image_Click on each click of a thumbnail; handlers receive the drawn
    ''' System.Drawing.Image itself, not a copy made for them.
    ''' </summary>
    Public Event ImageSelected As ImageSelectedEventHandler


#End Region

#Region " Types "

    ''' <summary>
    ''' Pairs a view set item, which holds the layout rectangle, with its retrieved image and the
    ''' tooltip text built in LoadViewset.
    ''' </summary>
    Private Class NamedImage

        Public ViewsetItem As CDRDATALib.CDRViewSetItem
        Public Image As CDRDATALib.ICDRImage
        Public Tag As String

        Public Sub New(ByVal viewsetitem As CDRDATALib.CDRViewSetItem, ByVal image As CDRDATALib.ICDRImage, ByVal tag As String)
            Me.ViewsetItem = viewsetitem
            Me.Image = image
            Me.Tag = tag
        End Sub

    End Class

#End Region

#Region " Public API "

    Private _Study As CDRDATALib.ICDRStudy
    Private _ViewSet As CDRDATALib.ICDRViewSet
    ''' <summary>
    ''' Holds NamedImage entries in view set order; UpdateDisplay creates one picture box per entry.
    ''' </summary>
    Private _DisplayImages As New ArrayList
    ''' <summary>
    ''' Setting Study reloads the view set, or clears it for Nothing, and rebuilds the display at
    ''' once, even when the same study is assigned again.
    ''' </summary>
    Public Property Study() As CDRDATALib.ICDRStudy
        Get
            Return _Study
        End Get
        Set(ByVal Value As CDRDATALib.ICDRStudy)
            _Study = Value
            If _Study Is Nothing Then
                _ViewSet = Nothing
                _DisplayImages.Clear()
            Else
                LoadViewset()
            End If
            UpdateDisplay()
        End Set
    End Property

#End Region

#Region " Private API "

    ''' <summary>
    ''' Rebuilds all thumbnails from _DisplayImages without querying again; called after loading and
    ''' on each resize.
    ''' </summary>
    Private Sub UpdateDisplay()
        ReleasePictures()
        pnlPictures.Controls.Clear()

        ' These factors map view set coordinates from a 1024 by 768 layout onto the panel. For a
        ' 512 by 384 panel both are 0.5, so an item at left 200 with width 400 becomes left 100
        ' with width 200.
        Dim pRatio As Single = CType(pnlPictures.ClientRectangle.Width / 1024.0, Single)
        Dim pHeight As Single = CType(pnlPictures.ClientRectangle.Height / 768.0, Single)
        Dim ratio As Single = CType(pRatio / pHeight, Single)

        Dim di As NamedImage

        For Each di In _DisplayImages

            Dim vsi As CDRDATALib.CDRViewSetItem
            Dim img As System.Drawing.Image
            Dim zoom As Single
            Dim pbox As New PictureBox
            Dim tip As New ToolTip

            vsi = di.ViewsetItem
            img = AxConvert.FromOLE_Picture(CType(di.Image.Picture, stdole.StdPicture))

            pbox.Width = CType(CType(vsi.ViewRectWidth, Integer) * pRatio, Integer)
            ' The caption height is subtracted so the box covers only the image area; a height of
            ' 300 with a caption of 40 at factor 0.5 gives 130.
            pbox.Height = CType(CType(vsi.ViewRectHeight - vsi.CaptionHeight, Integer) * pHeight, Integer)
            pbox.Left = CType(CType(vsi.ViewRectLeft, Integer) * pRatio, Integer)
            ' 130 is taken off the top before scaling; at factor 0.5 a top of 330 maps to 100.
            pbox.Top = CType(CType(vsi.ViewRectTop - 130, Integer) * pHeight, Integer)
            pbox.Image = img
            ' The UID is stored on the box and the tooltip text on the image, and Image_Click
            ' reads both back to fill ImageSelectedEventArgs.
            pbox.Tag = di.Image.UID
            pbox.Image.Tag = di.Tag
            tip.SetToolTip(pbox, di.Tag)
            ' Tooltips are kept so that ReleasePictures can dispose them on the next rebuild.
            _Tips.Add(tip)
            AddHandler pbox.Click, AddressOf Image_Click
            pnlPictures.Controls.Add(pbox)

            pbox.SizeMode = PictureBoxSizeMode.StretchImage
            pbox.Refresh()
        Next
    End Sub

    Private _Tips As New ArrayList

    ''' <summary>
    ''' Disposes the tooltips and picture boxes of the previous display. The images stay alive
    ''' because ImageSelected hands them to subscribers.
    ''' </summary>
    Private Sub ReleasePictures()
        Dim tip As ToolTip
        For Each tip In _Tips
            tip.Dispose()
        Next
        _Tips.Clear()
        ' The loop runs backwards because disposing a control removes it from the collection and
        ' shifts the later indexes.
        For n As Integer = pnlPictures.Controls.Count - 1 To 0 Step -1
            pnlPictures.Controls(n).Dispose()
        Next
        ' The selection pointed into the disposed boxes, so it is dropped.
        _SelectedImage = Nothing
    End Sub

    ''' <summary>
    ''' Fills _ViewSet and _DisplayImages from the current study; on an error the handler shows the
    ''' message and keeps whatever entries were added before it.
    ''' </summary>
    Private Sub LoadViewset()

        On Error GoTo ErrHandler

        Dim CDRDataFactory As CDRDATALib.CDRDataFactory
        Dim query As CDRDATALib.ICDRDataQuery
        Dim i As CDRDATALib.ICDRImage
        Dim tip As String = ""

        _ViewSet = Nothing
        _DisplayImages.Clear()

        ' An empty ViewSetUID returns with an empty list instead of attempting the load.
        If _Study Is Nothing OrElse _Study.ViewSetUID = "" Then Exit Sub        'avoid repeated error messages

        CDRDataFactory = CType(CreateObject("CDRDATALib.CDRDataFactory.1"), CDRDATALib.CDRDataFactory)

        _ViewSet = CDRDataFactory.CreateUnassignedViewSet()
        ' If the load fails, _ViewSet stays set but no images are added.
        If Not _ViewSet.Load(_Study.ViewSetUID) Then Exit Sub
        query = CDRDataFactory.CreateDataQuery()

        For Each vsi As CDRDATALib.CDRViewSetItem In _ViewSet
            ' Items without an image UID are skipped, as are items whose query finds nothing, so
            ' the list can be shorter than the view set.
            If Not vsi.ImageUID = "" Then
                query.Clear()
                query.Study_UID = _Study.UID
                query.Series_UID = vsi.SeriesUID
                query.Image_UID = vsi.ImageUID
                ' The query is narrowed to study, series and image, and only the first result is
                ' used.
                If query.DoRetrieval(CDRDATALib.SEARCH_LEVEL.IMAGE_LEVEL) > 0 Then
                    i = CType(query.GetData(0), CDRDATALib.ICDRImage)
                    ' Three tooltip lines separated by CR LF: a fixed label, the acquisition date
                    ' and the sensor type.
                    tip = "Schick CDR" & Chr(13) & Chr(10) & CType(i.AcqDate, String) & Chr(13) & Chr(10) & i.SensorType
                    _DisplayImages.Add(New NamedImage(vsi, i, tip))
                End If
            End If
        Next vsi

        Exit Sub

ErrHandler:
        UserMessage.ShowError(CStr(Err.Description))
    End Sub

    ''' <summary>
    ''' Refetches the data for the current study without reassigning Study.
    ''' </summary>
    Public Sub ReloadViewset()
        LoadViewset()
        UpdateDisplay()
    End Sub

    Protected Overrides Sub OnSizeChanged(ByVal e As System.EventArgs)
        UpdateDisplay()
        MyBase.OnSizeChanged(e)
    End Sub

#End Region

#Region " Image selection "

    ''' <summary>
    ''' The currently highlighted box; only this one carries a FixedSingle border.
    ''' </summary>
    Private _SelectedImage As System.Windows.Forms.PictureBox

    Public Delegate Sub ImageSelectedEventHandler(ByVal sender As Object, ByVal e As ImageSelectedEventArgs)
    Private Sub Image_Click(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Dim ise As ImageSelectedEventArgs

        ' Both branches highlight the clicked box the same way; only a right click passes True for
        ' Remove.
        If e.Button = Windows.Forms.MouseButtons.Right Then
            If Not _SelectedImage Is Nothing Then _SelectedImage.BorderStyle = BorderStyle.None
            _SelectedImage = CType(sender, System.Windows.Forms.PictureBox)
            _SelectedImage.BorderStyle = BorderStyle.FixedSingle
            ise = New ImageSelectedEventArgs(CStr(_SelectedImage.Tag), _SelectedImage.Image, CStr(_SelectedImage.Image.Tag), True)
            RaiseEvent ImageSelected(Me, ise)
        Else
            If Not _SelectedImage Is Nothing Then _SelectedImage.BorderStyle = BorderStyle.None
            _SelectedImage = CType(sender, System.Windows.Forms.PictureBox)
            _SelectedImage.BorderStyle = BorderStyle.FixedSingle
            ise = New ImageSelectedEventArgs(CStr(_SelectedImage.Tag), _SelectedImage.Image, CStr(_SelectedImage.Image.Tag))
            RaiseEvent ImageSelected(Me, ise)
        End If

    End Sub

#End Region

End Class

Public Class ImageSelectedEventArgs
    Inherits System.EventArgs

    Public ImageUID As String
    Public Image As System.Drawing.Image
    Public ImageTag As String
    ''' <summary>
    ''' False unless the constructor's optional argument is given.
    ''' </summary>
    Public Remove As Boolean

    Public Sub New(ByVal imageUID As String, ByVal image As System.Drawing.Image, ByVal imageTag As String, Optional ByVal remove As Boolean = False)
        Me.ImageUID = imageUID
        Me.Image = image
        Me.ImageTag = imageTag
        Me.Remove = remove
    End Sub

End Class
