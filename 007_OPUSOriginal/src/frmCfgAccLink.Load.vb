' Loads, lays out and saves the accounting-link settings form. On load, the active economy type
' and language set show flags that pick which frames appear. Per-computer path settings are read
' into text boxes, and account data is loaded when an account section is shown; IsBellaren systems
' also get a dimension panel. The OK handler writes the same settings back and saves accounts only
' after OkToSave passes, so it depends on the flags and the _opusSetting object that the Load
' handler sets up.
Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic.Compatibility.VB6
Imports OPUS.UI.General
Imports OPUS.BusinessLogic.Extensions
Imports OPUS.DataAccess.Extensions
Imports OPUS.BusinessLogic.Enums
Imports OPUS.BusinessLogic
Imports OPUS.DataAccess.Main

Partial Public Class frmCfgAccLink
	Inherits OPUS.UI.General.frmBase
#Region "Windows Form Designer generated code "
    Public WithEvents OKPB As OPUS.UI.General.OpusButton
    Public WithEvents lblCompanyName As OPUS.UI.General.OpusLabel
    Public WithEvents _Label3_0 As OPUS.UI.General.OpusLabel
    Public WithEvents Label4 As OPUS.UI.General.OpusLabel
    Public WithEvents _Label3_1 As OPUS.UI.General.OpusLabel
    Public WithEvents _cboDato_1 As OPUS.UI.General.OpusDateTimePicker
    Public WithEvents _cboDato_0 As OPUS.UI.General.OpusDateTimePicker
    Public WithEvents txtCompanyName As OPUS.UI.General.OpusTextBox
    Public WithEvents fraSIE As OPUS.UI.General.OpusGroupBox
    Public WithEvents fraExtendedSIE As OPUS.UI.General.OpusGroupBox
    Public WithEvents OpusLabel4 As OPUS.UI.General.OpusLabel
    Public WithEvents OpusLabel3 As OPUS.UI.General.OpusLabel
    Public WithEvents OpusLabel2 As OPUS.UI.General.OpusLabel
    Public WithEvents OpusLabel1 As OPUS.UI.General.OpusLabel
    Public WithEvents dtoSieXML2 As OPUS.UI.General.OpusDateTimePicker
    Public WithEvents dtoSieXML1 As OPUS.UI.General.OpusDateTimePicker
    Public WithEvents txtSieXMLCompanyName As OPUS.UI.General.OpusTextBox
    Public WithEvents chkSieXML As OPUS.UI.General.OpusCheckBox
    Public WithEvents chkExtendedSie As OPUS.UI.General.OpusCheckBox
    Public WithEvents chkCostCenter As OPUS.UI.General.OpusCheckBox
    Public WithEvents chkEmployee As OPUS.UI.General.OpusCheckBox
    Public WithEvents fraSieXmlLANVIVIOInfo As OPUS.UI.General.OpusGroupBox
    Public WithEvents gbAgressoExport As OPUS.UI.General.OpusGroupBox
    Public WithEvents txtAgressoExportFolder As OPUS.UI.General.OpusTextBox
    Public WithEvents lblAgressoExport As OPUS.UI.General.OpusLabel
#End Region 
    Public WithEvents chkUseDailyCashRecord As OPUS.UI.General.OpusCheckBox
    ''' <summary>
    ''' Shown only by PrepareGUIForDimensions, which also decides its vertical position.
    ''' </summary>
    Public WithEvents grpDimension As OPUS.UI.General.OpusGroupBox
    Public WithEvents lblDimensionProject As OPUS.UI.General.OpusLabel
    Public WithEvents lblDimensionAccount As OPUS.UI.General.OpusLabel
    Public WithEvents cboDimensionProject As OPUS.UI.General.OpusComboBox
    Public WithEvents cboDimensionAccount As OPUS.UI.General.OpusComboBox

	''' <summary>
	''' Closes without saving; settings are written only in OKPB_Click.
	''' </summary>
	Private Sub AvbrytPB_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles AvbrytPB.Click
		Me.Close()
	End Sub

    ''' <summary>
    ''' Only the first row whose ConnectionType equals the requested type is added, and it is
    ''' selected at once. If no row matches, or the table is empty, the combo stays empty with no
    ''' selection. The item text is the resource label, a space and DimensionNo, so a DimensionNo of
    ''' 2 gives the label followed by " 2".
    ''' </summary>
    Private Sub FillCboDimension(ByVal cbo As Global.OPUS.UI.General.OpusComboBox, ByVal connectionType As DimensionConnectionType, ByVal dsDimensions As DataSet)
        cbo.Items.Clear()

        For Each dr As DataRow In dsDimensions.Tables(0).Rows
            If CInt(dr.Item("ConnectionType").ToString) = connectionType Then
                cbo.Items.Add(New CboItemOpus(CInt(dr.Item("BusinessDimensionID").ToString), ProjectResources.ACCLINK_Dimension & " " & dr.Item("DimensionNo").ToString))
                cbo.SelectedIndex = 0
                Return
            End If
        Next
    End Sub

	''' <summary>
	''' Drops the form's reference to the accounts object when the form closes.
	''' </summary>
	Private Sub frmCfgAccLink_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
		objAccounts = Nothing
	End Sub

	Private Sub frmCfgAccLink_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		' With Resume Next, a failing step is skipped and loading goes on, so the form can open
		' with some sections unfilled.
		On Error Resume Next

        Translate()

        InitializeTurnOverTables()

        ' Kept in a field because OKPB_Click saves through the same instance, so that handler
        ' relies on this load having run.
        _opusSetting = New Global.OPUS.Global.OpusSetting()

        ' Both paths are keyed to the active computer, so each machine keeps its own values;
        ' OKPB_Click saves them back under the same keys.
        RegnskapT.Text = _opusSetting.GetSetting(9000, 14, OPUS.Global.OpusGlobal.Instance().ActiveComputer.ComputerID, SettingType.Computer)
        RegnskapFilT.Text = _opusSetting.GetSetting(9000, 13, OPUS.Global.OpusGlobal.Instance().ActiveComputer.ComputerID, SettingType.Computer)

        ' The export folder group appears only for this language value and these two minor
        ' application types; any other case keeps the group's visibility as designed and fixes the
        ' form at 455 by 585.
        If (OpusLang = 1) And ((OPUS.Global.OpusGlobal.Instance().App.MinorType = Main.MinorApplicationType.Karius) Or (OPUS.Global.OpusGlobal.Instance().App.MinorType = Main.MinorApplicationType.Kariusnord)) Then
            txtAgressoExportFolder.Text = _opusSetting.GetSetting(9000, 17, OPUS.Global.OpusGlobal.Instance().ActiveComputer.ComputerID, SettingType.Computer)

            gbAgressoExport.Visible = True
        Else
            Me.Size = New System.Drawing.Size(455, 585)
        End If

        txtCompanyName.Text = OPUS.Global.OpusGlobal.Instance().ActiveBusiness.CompanyName

        ' Only the first matching branch sets the flags. A branch that doesn't assign a flag, such
        ' as bShowAccountInfo in several cases, leaves its earlier value in place.
        If UpgradeSupport.IsBellaren Then
            bShowKommando = True
            bShowPath = True
            bShowAccount = True
            bShowAccountInfo = True
        ElseIf UpgradeSupport.objNet.REGNSKAP = 7 Then
            bShowKommando = False
            bShowPath = False
            Select Case OpusLang
                Case 1, 2
                    bShowAccount = True
                Case Else
                    bShowAccount = False
            End Select
        ElseIf UpgradeSupport.IsEconomyTypeAgresso Then
            bShowKommando = False
            bShowPath = True
            bShowAccount = True
            bShowAccountInfo = True
            fraEvlevan.Visible = True
        ElseIf UpgradeSupport.IsEconomyTypeSie Then
            Me.Size = New System.Drawing.Size(475, 585)
            grpExternalAccounts.Size = New Size(465, 305)
            bShowKommando = True
            bShowPath = True
            bShowAccount = True

        ElseIf UpgradeSupport.ProgRegn10 Or UpgradeSupport.ProgRegn11 Then
            bShowKommando = True
            bShowPath = True
            bShowAccount = True
            bShowAccountInfo = True
        ElseIf UpgradeSupport.GlbUseKasseDagbok And Not UpgradeSupport.ProgRegn9 Then
            bShowKommando = True
            bShowPath = True
            bShowAccount = False
            bShowAccountInfo = True

        ElseIf UpgradeSupport.ProgRegn5 And Not OPUS.Global.OpusGlobal.Instance().App.Permission.HasAccess(CType(27, Entity), CType(32, Permission)) Then
            bShowAccount = True
            bShowPath = True
            bShowKommando = True

        Else
            bShowAccount = False
            bShowPath = True
            If UpgradeSupport.IsEconomyTypePresident Then
                bShowKommando = False
                pbFinnAccOvfFil.Visible = False
                lbl(0).Text = LoadResString(5376)
                ' Stretches the file box to the frame's right edge: a 400-pixel frame with the box
                ' at left 120 gives a width of about 280 pixels after the twip conversions.
                RegnskapFilT.Width = TwipsToPixelsX((PixelsToTwipsX(fraPath.Width) - PixelsToTwipsX(RegnskapFilT.Left)))
                ' This overrides the False set above, so President still shows account settings
                ' through fraSieXmlLANVIVIOInfo.
                bShowAccount = True
                dtoSieXML2.ShowCheckBox = True
                dtoSieXML2.Size = New System.Drawing.Size(95, 20)

            Else
                bShowKommando = True
            End If
        End If

        ' A second chain picks which account frame to show, checking economy types in a slightly
        ' different order from the first chain.
        If bShowAccount Then
            If UpgradeSupport.IsBellaren Then
                fraEvlevan.Visible = True
            ElseIf UpgradeSupport.objNet.REGNSKAP = 7 Then
                fraGalbemex.Visible = True
            ElseIf UpgradeSupport.IsEconomyTypeSie Then
                fraSIE.Visible = True
            ElseIf UpgradeSupport.ProgRegn10 Or UpgradeSupport.ProgRegn11 Then
                If UpgradeSupport.GlbUseKasseDagbok Then
                    fraEvlevan.Visible = True
                End If
            ElseIf UpgradeSupport.IsEconomyTypePresident Then
                fraSieXmlLANVIVIOInfo.Visible = True
            End If
        Else

            ' Without account settings, fraEvlevan can still appear for cash-book systems that
            ' aren't ProgRegn9.
            If bShowAccountInfo Then
                If (UpgradeSupport.GlbUseKasseDagbok) And Not (UpgradeSupport.ProgRegn9) Then
                    fraEvlevan.Visible = True
                End If

            End If
        End If

        If bShowKommando Then
            fraKommando.Visible = True
        Else
            fraKommando.Visible = False
        End If

        If bShowPath Then
            fraPath.Visible = True
        Else
            fraPath.Visible = False
        End If

        ' Account data is loaded only when an account section is shown, and OKPB_Click saves
        ' accounts under the same condition.
        If bShowAccount Or bShowAccountInfo Then
            Call GetAccount(pubCID)
        End If

        ' AndAlso binds tighter than Or, so this reads (Sweden AndAlso Bellaren) Or Sie: every
        ' Sie system shows the cash book group, whatever the country.
        If _opusCountry = Main.OpusCountry.Sweden AndAlso UpgradeSupport.IsBellaren Or UpgradeSupport.IsEconomyTypeSie Then
            ' The group follows the cash-book setting, so it stays hidden when that setting is
            ' off, even for the matching systems.
            grpKassadagbok.Visible = UpgradeSupport.GlbUseKasseDagbok
        Else
            grpKassadagbok.Visible = False
        End If

        ' Must run after grpKassadagbok's visibility is set above, because the dimension panel is
        ' positioned from it.
        If UpgradeSupport.IsBellaren Then
            PrepareGUIForDimensions()
        End If

    End Sub
    ''' <summary>
    ''' Fetches the business's dimension settings, fills the account and project dimension combos
    ''' from them, places the dimension panel and widens the turnover grid to make room.
    ''' </summary>
    Private Sub PrepareGUIForDimensions()
        Dim dsDimensionSettings As DataSet
        Dim fetcher As New EconomicFetcher

        dsDimensionSettings = fetcher.GetDimensionsForBusiness(OPUS.Global.OpusGlobal.Instance().ActiveBusiness.ActorID, True)

        FillCboDimension(cboDimensionAccount, DimensionConnectionType.Account, dsDimensionSettings)
        FillCboDimension(cboDimensionProject, DimensionConnectionType.Project, dsDimensionSettings)

        ' The panel takes the cash-book group's place, or sits below it when that group is
        ' visible. A top of 300 and a height of 60 give 368.
        Me.grpDimension.Top = Me.grpKassadagbok.Top
        If Me.grpKassadagbok.Visible Then
            Me.grpDimension.Top += Me.grpKassadagbok.Height + 8
        End If

        grpDimension.Visible = True

        ' Fill weights are relative: of these five columns' total of 6.6, AccountName gets 2.2,
        ' about a third of their width.
        Me.dgvTurnOver.Columns.Item("VatCode").FillWeight = 1
        Me.dgvTurnOver.Columns.Item("Project").FillWeight = 1
        Me.dgvTurnOver.Columns.Item("Account").FillWeight = 1
        Me.dgvTurnOver.Columns.Item("AccountName").FillWeight = 2.2
        Me.dgvTurnOver.Columns.Item("AccountID").FillWeight = 1.4

        Me.grpExternalAccounts.Width = 800
    End Sub
	''' <summary>
	''' The three settings are saved before validation, so they persist even when OkToSave fails and
	''' the form stays open. The export folder is saved even when its group was hidden.
	''' </summary>
	Private Sub OKPB_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OKPB.Click
        _opusSetting.SaveSetting(9000, 14, OPUS.Global.OpusGlobal.Instance().ActiveComputer.ComputerID, 21, RegnskapT.Text)
        _opusSetting.SaveSetting(9000, 13, OPUS.Global.OpusGlobal.Instance().ActiveComputer.ComputerID, 21, RegnskapFilT.Text)
        _opusSetting.SaveSetting(9000, 17, OPUS.Global.OpusGlobal.Instance().ActiveComputer.ComputerID, 21, txtAgressoExportFolder.Text)

        If bShowAccount Or bShowAccountInfo Then
            ' A failed check leaves the form open so the user can correct the accounts.
            If OkToSave() Then
                SaveAccount()
                Me.Close()
            End If
        Else
            Me.Close()
        End If
    End Sub
End Class
