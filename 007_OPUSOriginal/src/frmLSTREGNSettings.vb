''' <summary>
''' Lets the user toggle three print options stored through OpusSetting. Load creates the
''' OpusSetting, reads each stored value into a field and copies it onto its check box. Any
''' CheckedChanged event sets the shared modified flag. OK writes all three check box states back
''' under the same section and key pairs only when that flag is set, then closes. Cancel closes
''' without saving, and exceptions during load or save go to HandleError.
''' </summary>
Friend Class frmLSTREGNSettings
    Inherits OPUS.UI.General.frmBase
    Private _opusSetting As OPUS.Global.OpusSetting
    Private _settingPrintLines As Boolean = False
    Private _settingPrintName As Boolean = False
    Private _settingPrintAddress As Boolean = False

    ''' <summary>
    ''' Set by any check box change and never reset. It decides whether OK saves anything.
    ''' </summary>
    Private _modified As Boolean = False

    Public Overrides Sub Translate()
        Me.Text = UpgradeSupport.LoadResString(4951) & " " & UpgradeSupport.LoadResString("strSettings")
        Me.chkGrid.Text = UpgradeSupport.LoadResString(4952)
        Me.chkIncludeNamesInPrint.Text = UpgradeSupport.LoadResString("RPTRegn_PrintWithNames")
        Me.chkPrintAddress.Text = UpgradeSupport.LoadResString("RPTRegn_PrintWithAddress")

        Me.btnCancel.Text = OPUS.UI.General.Properties.Resources.cmdClose_Text
        Me.btnOK.Text = OPUS.UI.General.Properties.Resources.cmdOK_Text
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Try
            ' All three values are written together, even if only one box changed.
            If _modified Then
                _opusSetting.SaveSetting(9000, 11, Me.chkGrid.Checked)
                _opusSetting.SaveSetting(9000, 10, Me.chkIncludeNamesInPrint.Checked)
                _opusSetting.SaveSetting(9000, 12, Me.chkPrintAddress.Checked)
            End If
            MyClass.Close()
        Catch ex As Exception
            HandleError(ex)
        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        MyClass.Close()
    End Sub

    Private Sub frmLSTREGNSettings_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Translate()
        Try
            _opusSetting = New OPUS.Global.OpusSetting
            ' If the stored text does not parse as a Boolean, TryParse sets the field to False, so
            ' unset options load unchecked.
            Boolean.TryParse(_opusSetting.GetSetting(9000, 11), _settingPrintLines)
            Boolean.TryParse(_opusSetting.GetSetting(9000, 10), _settingPrintName)
            Boolean.TryParse(_opusSetting.GetSetting(9000, 12), _settingPrintAddress)

            ' If this changes a box's state, CheckedChanged fires and marks the form modified
            ' before any user action.
            Me.chkGrid.Checked = _settingPrintLines
            Me.chkIncludeNamesInPrint.Checked = _settingPrintName
            Me.chkPrintAddress.Checked = _settingPrintAddress

            Me.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle
        Catch ex As Exception
            HandleError(ex)
        End Try
    End Sub

    Private Sub SetModifed(ByVal modifed As Boolean)
        _modified = modifed
    End Sub

    Private Sub chkGrid_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkGrid.CheckedChanged
        SetModifed(True)
    End Sub

    Private Sub chkIncludeNamesInPrint_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkIncludeNamesInPrint.CheckedChanged
        SetModifed(True)
    End Sub

    Private Sub chkPrintAddress_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkPrintAddress.CheckedChanged
        SetModifed(True)
    End Sub
End Class
