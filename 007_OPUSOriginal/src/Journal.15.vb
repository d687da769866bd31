Imports OPUS.Global

Partial Public Class Journal
    Inherits OPUS.UI.General.frmBase
#Region "Journal "


















    ''' <summary>
    ''' This adds no journal line. It only sets GLBLong to 1, and the next diagnosis click resets it
    ''' to 0.
    ''' </summary>
    Friend Sub UtfM_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles UtfM.Click
        GLBLong = 1
    End Sub
    Friend Sub UtfM_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles UtfM.Popup
        UtfM_Click(eventSender, eventArgs)
    End Sub


    ''' <summary>
    ''' sender is late-bound, so any control with BackColor and ForeColor works here. Anything else
    ''' fails at run time.
    ''' </summary>
    Private Sub cmdDiag_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs)
        sender.BackColor = System.Drawing.SystemColors.ControlLightLight
        sender.ForeColor = System.Drawing.SystemColors.HotTrack
    End Sub

    Private Sub cmdDiag_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs)
        sender.BackColor = System.Drawing.SystemColors.Control
        sender.ForeColor = System.Drawing.SystemColors.ControlText
    End Sub

    Private Sub cmdUtf_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs)
        sender.BackColor = System.Drawing.SystemColors.ControlLightLight
        sender.ForeColor = System.Drawing.SystemColors.HotTrack
    End Sub

    Private Sub cmdUtf_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs)
        sender.BackColor = System.Drawing.SystemColors.Control
        sender.ForeColor = System.Drawing.SystemColors.ControlText
    End Sub
    ''' <summary>
    ''' Only Checked shades the box. Unchecked and Indeterminate both clear it to transparent.
    ''' </summary>
    Private Sub chkVis1_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkVis1_1.CheckedChanged, chkVis1_2.CheckedChanged, chkVis1_3.CheckedChanged, chkVis1_4.CheckedChanged, chkVis1_5.CheckedChanged, chkVis1_6.CheckedChanged, chkVis1_7.CheckedChanged
        If sender.CheckState = System.Windows.Forms.CheckState.Checked Then
            sender.BackColor = System.Drawing.SystemColors.ControlDark
        Else
            sender.BackColor = System.Drawing.Color.Transparent
        End If
    End Sub

    Private Sub chkVis1_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkVis1_1.MouseEnter, chkVis1_2.MouseEnter, chkVis1_3.MouseEnter, chkVis1_4.MouseEnter, chkVis1_5.MouseEnter, chkVis1_6.MouseEnter, chkVis1_7.MouseEnter

    End Sub

    Private Sub chkVis1_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkVis1_1.MouseLeave, chkVis1_2.MouseLeave, chkVis1_3.MouseLeave, chkVis1_4.MouseLeave, chkVis1_5.MouseLeave, chkVis1_6.MouseLeave, chkVis1_7.MouseLeave

    End Sub
    ''' <summary>
    ''' This follows the same shading rule as chkVis1, applied to the sixteen chkVis2 boxes.
    ''' </summary>
    Private Sub chkVis2_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkVis2_1.CheckedChanged, chkVis2_2.CheckedChanged, chkVis2_3.CheckedChanged, chkVis2_4.CheckedChanged, chkVis2_5.CheckedChanged, chkVis2_6.CheckedChanged, chkVis2_7.CheckedChanged, chkVis2_8.CheckedChanged, chkVis2_9.CheckedChanged, chkVis2_10.CheckedChanged, chkVis2_11.CheckedChanged, chkVis2_12.CheckedChanged, chkVis2_13.CheckedChanged, chkVis2_14.CheckedChanged, chkVis2_15.CheckedChanged, chkVis2_16.CheckedChanged
        If sender.CheckState = System.Windows.Forms.CheckState.Checked Then
            sender.BackColor = System.Drawing.SystemColors.ControlDark
        Else
            sender.BackColor = System.Drawing.Color.Transparent
        End If
    End Sub

    Private Sub chkVis2_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkVis2_1.MouseEnter, chkVis2_2.MouseEnter, chkVis2_3.MouseEnter, chkVis2_4.MouseEnter, chkVis2_5.MouseEnter, chkVis2_6.MouseEnter, chkVis2_7.MouseEnter, chkVis2_8.MouseEnter, chkVis2_9.MouseEnter, chkVis2_10.MouseEnter, chkVis2_11.MouseEnter, chkVis2_12.MouseEnter, chkVis2_13.MouseEnter, chkVis2_14.MouseEnter, chkVis2_15.MouseEnter, chkVis2_16.MouseEnter

    End Sub

    Private Sub chkVis2_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkVis2_1.MouseLeave, chkVis2_2.MouseLeave, chkVis2_3.MouseLeave, chkVis2_4.MouseLeave, chkVis2_5.MouseLeave, chkVis2_6.MouseLeave, chkVis2_7.MouseLeave, chkVis2_8.MouseLeave, chkVis2_9.MouseLeave, chkVis2_10.MouseLeave, chkVis2_11.MouseLeave, chkVis2_12.MouseLeave, chkVis2_13.MouseLeave, chkVis2_14.MouseLeave, chkVis2_15.MouseLeave, chkVis2_16.MouseLeave

    End Sub

    Private Sub cmdFunn_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdFunn1.MouseEnter

    End Sub
    Private Sub cmdFunn_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdFunn1.MouseLeave

    End Sub
    Private Sub cmdTerapi_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdTerapi1.MouseEnter

    End Sub
    Private Sub cmdTerapi_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdTerapi1.MouseLeave

    End Sub


#End Region



End Class
