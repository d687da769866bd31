Partial Class frmDxImageViewer
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents ImageList4 As System.Windows.Forms.ImageList

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDxImageViewer))
        Me.ImageList4 = New System.Windows.Forms.ImageList(Me.components)
        Me.btnSplitterVer = New System.Windows.Forms.Button
        Me.btnSplitterHor = New System.Windows.Forms.Button
        Me.btnZoomIn = New System.Windows.Forms.Button
        Me.btnZoomOut = New System.Windows.Forms.Button
        Me.BitmapViewer1 = New OPUS.Original.ctlDxPreview
        Me.cbScalingChoices = New System.Windows.Forms.ComboBox
        Me.SuspendLayout()
        '
        'ImageList4
        '
        Me.ImageList4.ImageStream = CType(resources.GetObject("ImageList4.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList4.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList4.Images.SetKeyName(0, "DxStart16.png")
        Me.ImageList4.Images.SetKeyName(1, "DxSelImg16.png")
        Me.ImageList4.Images.SetKeyName(2, "DxImgRet16.png")
        Me.ImageList4.Images.SetKeyName(3, "DxCeph16.png")
        Me.ImageList4.Images.SetKeyName(4, "DxPano16.png")
        Me.ImageList4.Images.SetKeyName(5, "DxIntraOral16.png")
        Me.ImageList4.Images.SetKeyName(6, "DxIntraCam16.png")
        Me.ImageList4.Images.SetKeyName(7, "DxTwain16.png")
        Me.ImageList4.Images.SetKeyName(8, "DxScanner16.png")
        Me.ImageList4.Images.SetKeyName(9, "Calendar_scheduleHS.png")
        Me.ImageList4.Images.SetKeyName(10, "DxCephWhite16.PNG")
        Me.ImageList4.Images.SetKeyName(11, "DxPanoWhite16.PNG")
        Me.ImageList4.Images.SetKeyName(12, "DxIntraOralWhite16.PNG")
        Me.ImageList4.Images.SetKeyName(13, "DxIntraCamWhite16.PNG")
        Me.ImageList4.Images.SetKeyName(14, "DxTwainWhite16.PNG")
        Me.ImageList4.Images.SetKeyName(15, "DxScannerWhite16.PNG")
        '
        'btnSplitterVer
        '
        Me.btnSplitterVer.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSplitterVer.Image = CType(resources.GetObject("btnSplitterVer.Image"), System.Drawing.Image)
        Me.btnSplitterVer.Location = New System.Drawing.Point(583, 422)
        Me.btnSplitterVer.Name = "btnSplitterVer"
        Me.btnSplitterVer.Size = New System.Drawing.Size(23, 23)
        Me.btnSplitterVer.TabIndex = 6
        Me.btnSplitterVer.UseVisualStyleBackColor = True
        '
        'btnSplitterHor
        '
        Me.btnSplitterHor.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSplitterHor.Image = CType(resources.GetObject("btnSplitterHor.Image"), System.Drawing.Image)
        Me.btnSplitterHor.Location = New System.Drawing.Point(606, 422)
        Me.btnSplitterHor.Name = "btnSplitterHor"
        Me.btnSplitterHor.Size = New System.Drawing.Size(23, 23)
        Me.btnSplitterHor.TabIndex = 7
        Me.btnSplitterHor.UseVisualStyleBackColor = True
        '
        'btnZoomIn
        '
        Me.btnZoomIn.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnZoomIn.BackColor = System.Drawing.Color.Transparent
        Me.btnZoomIn.Image = CType(resources.GetObject("btnZoomIn.Image"), System.Drawing.Image)
        Me.btnZoomIn.Location = New System.Drawing.Point(355, 421)
        Me.btnZoomIn.Name = "btnZoomIn"
        Me.btnZoomIn.Size = New System.Drawing.Size(23, 23)
        Me.btnZoomIn.TabIndex = 92
        Me.btnZoomIn.UseVisualStyleBackColor = False
        '
        'btnZoomOut
        '
        Me.btnZoomOut.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnZoomOut.BackColor = System.Drawing.Color.Transparent
        Me.btnZoomOut.Image = CType(resources.GetObject("btnZoomOut.Image"), System.Drawing.Image)
        Me.btnZoomOut.Location = New System.Drawing.Point(254, 421)
        Me.btnZoomOut.Name = "btnZoomOut"
        Me.btnZoomOut.Size = New System.Drawing.Size(23, 23)
        Me.btnZoomOut.TabIndex = 93
        Me.btnZoomOut.UseVisualStyleBackColor = False
        '
        'BitmapViewer1
        '
        Me.BitmapViewer1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BitmapViewer1.BackColor = System.Drawing.SystemColors.AppWorkspace
        Me.BitmapViewer1.Directory = Nothing
        Me.BitmapViewer1.Files = CType(resources.GetObject("BitmapViewer1.Files"), System.Collections.ArrayList)
        Me.BitmapViewer1.ImageLayout = OPUS.Original.ctlDxPreview.Orientation.Horizontal
        Me.BitmapViewer1.Location = New System.Drawing.Point(0, 0)
        Me.BitmapViewer1.Name = "BitmapViewer1"
        Me.BitmapViewer1.Padding = New System.Windows.Forms.Padding(1)
        Me.BitmapViewer1.Scaling = 1
        Me.BitmapViewer1.Size = New System.Drawing.Size(632, 415)
        Me.BitmapViewer1.Spacing = 5
        Me.BitmapViewer1.TabIndex = 91
        Me.BitmapViewer1.xDimension = 80
        Me.BitmapViewer1.yDimension = 80
        '
        'cbScalingChoices
        '
        Me.cbScalingChoices.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cbScalingChoices.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cbScalingChoices.FormattingEnabled = True
        Me.cbScalingChoices.Location = New System.Drawing.Point(281, 422)
        Me.cbScalingChoices.Name = "cbScalingChoices"
        Me.cbScalingChoices.Size = New System.Drawing.Size(70, 21)
        Me.cbScalingChoices.TabIndex = 96
        '
        'frmDxImageViewer
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(632, 446)
        Me.Controls.Add(Me.cbScalingChoices)
        Me.Controls.Add(Me.btnZoomOut)
        Me.Controls.Add(Me.btnZoomIn)
        Me.Controls.Add(Me.BitmapViewer1)
        Me.Controls.Add(Me.btnSplitterHor)
        Me.Controls.Add(Me.btnSplitterVer)
        Me.Name = "frmDxImageViewer"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Dx Image Viewer"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnSplitterVer As System.Windows.Forms.Button
    Friend WithEvents btnSplitterHor As System.Windows.Forms.Button
    Friend WithEvents btnZoomIn As System.Windows.Forms.Button
    Friend WithEvents btnZoomOut As System.Windows.Forms.Button
    Friend WithEvents cbScalingChoices As System.Windows.Forms.ComboBox
    Friend WithEvents BitmapViewer1 As OPUS.Original.ctlDxPreview
End Class
