Option Strict Off
Option Explicit On
Imports System.Windows.Forms
Imports OPUS.Global
Imports OPUS.Main

Namespace GalbemexLink
''' <summary>
''' The GalbemexLink settings window that Service.GetGalbemexLinkSettings opens.
''' It edits the settings that GalbemexExternalService.CheckGalbemexSettings reads: group 9005, at the places
''' of GalbemexLinkSettings (server, port, user name, password, window), read and saved as HELFO's frm_Settings does.
''' </summary>
Public Class frm_LinkSettings
    Inherits Form

    ''' <summary>
    ''' Created in the Load handler and reused by cmdOK_Click to save, so OK needs the form to have
    ''' loaded first.
    ''' </summary>
    Private _opusSettings As OpusSetting = Nothing
    Private _Settings As OPUS.General.GroupSetting = Nothing
    ''' <summary>
    ''' The upper bound is GalbemexLinkSettings.Window. Index i links label names(i), box _txt(i)
    ''' and setting _Settings(i), so the order of the names must follow GalbemexLinkSettings.
    ''' </summary>
    Private ReadOnly _txt(GalbemexLinkSettings.Window) As TextBox
    Private WithEvents cmdOK As New Button
    Private WithEvents cmdCancel As New Button

    Public Sub New()
        Dim names() As String = {"Server", "Port", "Brukernavn", "Passord", "Window"}
        For i As Integer = 0 To names.Length - 1
            ' Rows are 27 pixels apart. For i = 2, the label sits at y 69 and the box at y 66,
            ' three pixels higher so their text lines up.
            Dim lbl As New Label With {.Text = names(i), .Location = New Drawing.Point(12, 15 + i * 27), .AutoSize = True}
            _txt(i) = New TextBox With {.Name = "txt" & names(i), .Location = New Drawing.Point(100, 12 + i * 27), .Width = 200}
            Controls.Add(lbl)
            Controls.Add(_txt(i))
        Next
        _txt(GalbemexLinkSettings.Passord).UseSystemPasswordChar = True
        cmdOK.Text = "OK"
        cmdOK.Location = New Drawing.Point(144, 150)
        cmdCancel.Text = "Avbryt"
        cmdCancel.Location = New Drawing.Point(225, 150)
        Controls.Add(cmdOK)
        Controls.Add(cmdCancel)
        ' Enter runs OK and Esc runs Cancel.
        AcceptButton = cmdOK
        CancelButton = cmdCancel
        ClientSize = New Drawing.Size(315, 185)
        FormBorderStyle = FormBorderStyle.FixedDialog
        Text = "GalbemexLink"
    End Sub

    Private Sub frm_LinkSettings_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        _opusSettings = New OpusSetting(False)
        _Settings = _opusSettings.GetSettingGroup(9005)
        For i As Integer = 0 To _txt.Length - 1
            ' Each box is filled from the setting at its own position in group 9005.
            _txt(i).Text = _Settings(i).ValueToString()
        Next
    End Sub

    Private Sub cmdOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdOK.Click
        For i As Integer = 0 To _txt.Length - 1
            ' Every box is written back as text, including the port.
            _Settings(i).Value = _txt(i).Text
        Next
        ' The whole group is saved in one call before the window closes. Cancel only closes, so
        ' its edits are dropped.
        _opusSettings.SaveSettingGroup(_Settings)
        Me.Close()
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub
End Class
End Namespace
