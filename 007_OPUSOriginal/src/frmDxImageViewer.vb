' Hosts an image viewer control and keeps a scaling combo box in step with it. The zoom buttons
' change the viewer's scaling in steps of 0.05 and write the rounded percentage back into the
' combo text. Picking a preset from the list sets a fixed factor instead. Every scaling change
' ends by calling CenterImage with the new factor, so the view is recentred after each zoom.
Imports OPUS.UI.General

Public Class frmDxImageViewer


#Region " Constructors "

    Public Sub New()
        InitializeComponent()
        btnSplitterVer.Visible = False
        btnSplitterHor.Visible = False
        btnZoomOut.Enabled = True
        ' The order of these presets must match the Select Case in
        ' ScalingChoices_SelectedIndexChanged, which maps each index to its factor, so change both
        ' together.
        cbScalingChoices.Items.AddRange(New Object() {"12%", "25%", "50%", "100%", "150%", "200%", "400%", "800%"})
        cbScalingChoices.Text = "100%"
    End Sub

    Public Sub New(ByVal initialScaling As Double)
        InitializeComponent()
        btnSplitterVer.Visible = False
        btnSplitterHor.Visible = False
        btnZoomOut.Enabled = True
        cbScalingChoices.Items.AddRange(New Object() {"12%", "25%", "50%", "100%", "150%", "200%", "400%", "800%"})
        ' The scaling is shown as a whole percentage with no leading space: 1.5 becomes "150%".
        cbScalingChoices.Text = CStr(CInt(initialScaling * 100)) & "%"
    End Sub

#End Region

#Region " Methods "

    Private Sub BitmapViewer1_PictureSelected(ByVal sender As Object, ByVal e As OPUS.Original.PictureSelectedEventArgs) Handles BitmapViewer1.PictureSelected

        UserMessage.ShowInformation("You chose " & e.FileName)
    End Sub

    Private Sub btnSplitterVer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSplitterVer.Click

        BitmapViewer1.ImageLayout = ctlDxPreview.Orientation.Vertical
    End Sub

    Private Sub btnSplitterHor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSplitterHor.Click

        BitmapViewer1.ImageLayout = ctlDxPreview.Orientation.Horizontal
    End Sub

    Private Sub btnZoomOut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnZoomOut.Click
        BitmapViewer1.Scaling = BitmapViewer1.Scaling - 0.05
        ' The check runs after the subtraction, so one more step past 0.05 disables the button:
        ' 0.08 becomes 0.03, which is below 0.05. Zooming in enables it again.
        If BitmapViewer1.Scaling < 0.05 Then
            btnZoomOut.Enabled = False
        End If
        Dim pctScaling As Integer = CInt(BitmapViewer1.Scaling * 100)
        ' Unlike the constructor's CStr, Str puts a leading space before a non-negative number, so
        ' 95 shows as " 95%".
        cbScalingChoices.Text = Str(pctScaling) & "%"
        BitmapViewer1.CenterImage(BitmapViewer1.Scaling)
    End Sub

    Private Sub btnZoomIn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnZoomIn.Click
        BitmapViewer1.Scaling = BitmapViewer1.Scaling + 0.05
        btnZoomOut.Enabled = True
        Dim pctScaling As Integer = CInt(BitmapViewer1.Scaling * 100)
        cbScalingChoices.Text = Str(pctScaling) & "%"
        BitmapViewer1.CenterImage(BitmapViewer1.Scaling)
    End Sub

    Private Sub ScalingChoices_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbScalingChoices.SelectedIndexChanged
        ' Case Else also covers index -1, when no list item is selected, and falls back to 100%.
        Select Case cbScalingChoices.SelectedIndex
            Case 0
                BitmapViewer1.Scaling = 0.12
            Case 1
                BitmapViewer1.Scaling = 0.25
            Case 2
                BitmapViewer1.Scaling = 0.5
            Case 3
                BitmapViewer1.Scaling = 1
            Case 4
                BitmapViewer1.Scaling = 1.5
            Case 5
                BitmapViewer1.Scaling = 2
            Case 6
                BitmapViewer1.Scaling = 4
            Case 7
                BitmapViewer1.Scaling = 8
            Case Else
                BitmapViewer1.Scaling = 1
        End Select
        BitmapViewer1.CenterImage(BitmapViewer1.Scaling)
    End Sub


#End Region

End Class
