Namespace OPUS.Helfo
''' <summary>
''' Settings are kept in three groups. Group 9004 index 0 holds the chosen system as "0" (none), "1"
''' (Galbemex) or "2" (Communicate). Group 9005 holds Galbemex server, port, user name and password at
''' 0–3. Group 9006 holds Communicate server, user name and password at 0–2.
''' </summary>
Public Class frm_Settings
    Private _opusSettings As OPUS.Global.OpusSetting = Nothing
    Private _Settings As OPUS.General.GroupSetting = Nothing
    Private _SelectedSystem As String

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Only the group of the chosen system is written, so the other system's stored values stay as
    ''' they were. On an exception the error is shown and the form stays open.
    ''' </summary>
    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Dim oSetting As OPUS.General.Setting = Nothing

        Try
            ' Hente ut settingsgruppe 9004
            _Settings = _opusSettings.GetSettingGroup(9004)

            ' System favoritt
            oSetting = _Settings(0)
            If Me.optSystem0.Checked Then
                oSetting.Value = "0"
            ElseIf Me.optSystem1.Checked Then
                oSetting.Value = "1"
            ElseIf Me.optSystem2.Checked Then
                oSetting.Value = "2"
            End If

            _opusSettings.SaveSettingGroup(_Settings)
            ' Hente ut settingsgruppe avhengig av valgt system
            ' Galbemex
            If Me.optSystem1.Checked Then
                _Settings = _opusSettings.GetSettingGroup(9005)

                ' Lagre server
                oSetting = _Settings(0)
                oSetting.Value = Me.txtServer1.Text

                ' Lagre port
                oSetting = _Settings(1)
                oSetting.Value = Me.txtPort1.Text

                ' Lagre brukernavn
                oSetting = _Settings(2)
                oSetting.Value = Me.txtBrukernavn1.Text

                ' Lagre passord
                oSetting = _Settings(3)
                oSetting.Value = Me.txtPassord1.Text

                _opusSettings.SaveSettingGroup(_Settings)
            ElseIf Me.optSystem2.Checked Then
                ' This group has no port, so user name and password sit at 1 and 2, the same
                ' indices the load code reads.
                _Settings = _opusSettings.GetSettingGroup(9006)

                ' Lagre server
                oSetting = _Settings(0)
                oSetting.Value = Me.txtServer2.Text

                ' Lagre brukernavn
                oSetting = _Settings(1)
                oSetting.Value = Me.txtBrukernavn2.Text

                ' Lagre passord
                oSetting = _Settings(2)
                oSetting.Value = Me.txtPassord2.Text

                _opusSettings.SaveSettingGroup(_Settings)
            End If
        Catch ex As System.Exception
            System.Windows.Forms.MessageBox.Show(ex.Message, Me.Text, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
            Exit Sub
        End Try
        Me.Close()
    End Sub

    Private Sub frm_Settings_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim bSaveGroup As Boolean = False
        Dim oSetting As OPUS.General.Setting = Nothing

        Try
            ' Instansiere funksjonalitet for å hente og lagre settings.
            _opusSettings = New OPUS.Global.OpusSetting(False)

            ' Hente ut settingsgruppe 9004
            _Settings = _opusSettings.GetSettingGroup(9004)

            ' System favoritt
            oSetting = _Settings(0)
            ' With no stored choice, Galbemex is chosen only if a Galbemex server is stored. Otherwise
            ' the designer default, optSystem0, stays checked.
            If oSetting.IsValueEmpty Then
                ' Er verdi tom sjekkes eventuelt verdi i galbemex, settes galbemex som default
                _Settings = _opusSettings.GetSettingGroup(9005)
                oSetting = _Settings(0)
                If Not oSetting.IsValueEmpty Or oSetting.Value <> "" Then
                    _SelectedSystem = 1
                    Me.optSystem1.Checked = True
                End If
            ElseIf oSetting.Value = 0 Then
                Me.optSystem0.Checked = True
            ElseIf oSetting.Value = 1 Then
                Me.optSystem1.Checked = True
            ElseIf oSetting.Value = 2 Then
                Me.optSystem2.Checked = True
            End If

            ' Henter hvilken tab som skal være aktiv ved å se på hvilken radiobutton som er markert
            If Me.optSystem0.Checked Then
                Me.SettingsTab.Enabled = False
                Me.SettingsTab.SelectedIndex = 0
            ElseIf Me.optSystem1.Checked Then
                Me.SettingsTab.Enabled = True
                Me.SettingsTab.SelectedIndex = 0
            ElseIf Me.optSystem2.Checked Then
                Me.SettingsTab.Enabled = True
                Me.SettingsTab.SelectedIndex = 1
            End If

            ' Hente ut settingsgruppe 9005 hvis Galbemex
            bSaveGroup = False

            ' Each Galbemex value that is empty in group 9005 is copied from the older per-user
            ' registry section OPUS\Galbemex. Values already in the group are never overwritten.
            _Settings = _opusSettings.GetSettingGroup(9005)

            ' Server
            oSetting = _Settings(0)
            If oSetting.IsValueEmpty Or oSetting.Value = "" Then
                If GetSetting("OPUS", "Galbemex", "Server", "") <> "" Then
                    oSetting.Value = GetSetting("OPUS", "Galbemex", "Server", "")
                    bSaveGroup = True
                End If
            End If

            ' Port
            oSetting = _Settings(1)
            If oSetting.IsValueEmpty Or oSetting.Value = "" Then
                If GetSetting("OPUS", "Galbemex", "Port", "") <> "" Then
                    oSetting.Value = GetSetting("OPUS", "Galbemex", "Port", "")
                    bSaveGroup = True
                End If
            End If

            ' Brukernavn
            oSetting = _Settings(2)
            If oSetting.IsValueEmpty Or oSetting.Value = "" Then
                If GetSetting("OPUS", "Galbemex", "Brukernavn", "") <> "" Then
                    oSetting.Value = GetSetting("OPUS", "Galbemex", "Brukernavn", "")
                    bSaveGroup = True
                End If
            End If

            ' Passord
            oSetting = _Settings(3)
            If oSetting.IsValueEmpty Or oSetting.Value = "" Then
                If GetSetting("OPUS", "Galbemex", "Passord", "") <> "" Then
                    oSetting.Value = GetSetting("OPUS", "Galbemex", "Passord", "")
                    bSaveGroup = True
                End If
            End If
            ' The group is saved only when at least one registry value was copied.
            If bSaveGroup Then
                ' Trenger lagre gruppen
                _opusSettings.SaveSettingGroup(_Settings)
                bSaveGroup = False
            End If

            ' Hente ut settingsgruppe 9005 hvis Galbemex
            _Settings = _opusSettings.GetSettingGroup(9005)

            ' Server
            oSetting = _Settings(0)
            ' An empty setting leaves the text box blank.
            If Not oSetting.IsValueEmpty Or oSetting.Value <> "" Then
                Me.txtServer1.Text = oSetting.Value
            End If

            ' Port
            oSetting = _Settings(1)
            If Not oSetting.IsValueEmpty Or oSetting.Value <> "" Then
                Me.txtPort1.Text = oSetting.Value
            End If

            ' Brukernavn
            oSetting = _Settings(2)
            If Not oSetting.IsValueEmpty Or oSetting.Value <> "" Then
                Me.txtBrukernavn1.Text = oSetting.Value
            End If

            ' Passord
            oSetting = _Settings(3)
            If Not oSetting.IsValueEmpty Or oSetting.Value <> "" Then
                Me.txtPassord1.Text = oSetting.Value
            End If

            ' Hente ut settingsgruppe 9006 hvis CommIt
            bSaveGroup = False

            ' Communicate values have no registry fallback. Empty settings simply leave the fields
            ' blank.
            _Settings = _opusSettings.GetSettingGroup(9006)

            ' Server
            oSetting = _Settings(0)
            If Not oSetting.IsValueEmpty Or oSetting.Value <> "" Then
                Me.txtServer2.Text = oSetting.Value
            End If

            ' Brukernavn
            oSetting = _Settings(1)
            If Not oSetting.IsValueEmpty Or oSetting.Value <> "" Then
                Me.txtBrukernavn2.Text = oSetting.Value
            End If

            ' Passord
            oSetting = _Settings(2)
            If Not oSetting.IsValueEmpty Or oSetting.Value <> "" Then
                Me.txtPassord2.Text = oSetting.Value
            End If

        Catch ex As System.Exception
            Me.cmdOK.Enabled = False
            System.Windows.Forms.MessageBox.Show(ex.Message, Me.Text, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' With no system chosen, the tabs are disabled and not cleared, so their values are kept but
    ''' not saved on OK.
    ''' </summary>
    Private Sub optSystem0_CheckedChanged(sender As Object, e As EventArgs) Handles optSystem0.CheckedChanged
        Me.SettingsTab.Enabled = False
        Me.SettingsTab.SelectedIndex = 0
    End Sub

    Private Sub optSystem1_CheckedChanged(sender As Object, e As EventArgs) Handles optSystem1.CheckedChanged
        Me.SettingsTab.Enabled = True
        Me.SettingsTab.SelectedIndex = 0
    End Sub

    Private Sub optSystem2_CheckedChanged(sender As Object, e As EventArgs) Handles optSystem2.CheckedChanged
        Me.SettingsTab.Enabled = True
        Me.SettingsTab.SelectedIndex = 1
    End Sub
End Class

End Namespace
