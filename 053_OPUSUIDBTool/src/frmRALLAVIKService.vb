' The window of frmMain's RALLAVIKService menu item (shown by ShowRALLAVIKService when the OPUSSERVICE Windows service
' is installed) over that service: its status and Start/Stop.
Namespace Global.OPUS.UI.DBTools
Public Class frmRALLAVIKService
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Stays Nothing when no installed service matches, and ShowStatus then disables Start and
    ''' Stop, so the click handlers only run once a service was found.
    ''' </summary>
    Private _service As System.ServiceProcess.ServiceController
    Friend WithEvents lblStatus As New Label With {.Location = New Point(12, 15), .AutoSize = True}
    Friend WithEvents btnStart As New Button With {.Text = "Start", .Location = New Point(12, 45)}
    Friend WithEvents btnStop As New Button With {.Text = "Stop", .Location = New Point(97, 45)}
    Friend WithEvents btnRefresh As New Button With {.Text = "Refresh", .Location = New Point(182, 45)}

    Public Sub New()
        Text = "RALLAVIKService"
        ClientSize = New Size(270, 85)
        Controls.AddRange(New Control() {lblStatus, btnStart, btnStop, btnRefresh})
        ' The same service frmMain.ShowRALLAVIKService looks for.
        For Each ser As System.ServiceProcess.ServiceController In System.ServiceProcess.ServiceController.GetServices
            ' ToUpper makes the match ignore case, so "OpusService" also matches; the first match
            ' is kept.
            If ser.ServiceName.ToUpper = "OPUSSERVICE" Then
                _service = ser
                Exit For
            End If
        Next
        ShowStatus()
    End Sub

    Private Sub ShowStatus()
        If _service Is Nothing Then
            lblStatus.Text = "OPUSSERVICE: -"
            btnStart.Enabled = False
            btnStop.Enabled = False
            Return
        End If
        ' Refresh makes Status re-read the current state instead of returning the value cached at
        ' the previous read.
        _service.Refresh()
        lblStatus.Text = _service.ServiceName & ": " & _service.Status.ToString()
        ' Start is enabled only when Stopped and Stop only when Running, so both stay disabled
        ' during pending or paused states.
        btnStart.Enabled = _service.Status = System.ServiceProcess.ServiceControllerStatus.Stopped
        btnStop.Enabled = _service.Status = System.ServiceProcess.ServiceControllerStatus.Running
    End Sub

    Private Sub btnStart_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnStart.Click
        _service.Start()
        ' Blocks the window for up to 30 seconds and throws System.ServiceProcess.TimeoutException
        ' if Running is not reached, in which case ShowStatus is skipped.
        _service.WaitForStatus(System.ServiceProcess.ServiceControllerStatus.Running, TimeSpan.FromSeconds(30))
        ShowStatus()
    End Sub

    Private Sub btnStop_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnStop.Click
        _service.Stop()
        _service.WaitForStatus(System.ServiceProcess.ServiceControllerStatus.Stopped, TimeSpan.FromSeconds(30))
        ShowStatus()
    End Sub

    Private Sub btnRefresh_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnRefresh.Click
        ShowStatus()
    End Sub
End Class
End Namespace
