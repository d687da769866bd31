' Prepares the tooth health statistics form when it loads and builds its report heading from the
' current filter choices. The load handler sizes the form, fills the date, gender and year
' pickers, sets limits and cohort ages from the language code, sets up the grids and picks the
' first tab. InitializeGroupAge fills the shared age bounds and IndKull array for the chosen
' language. SettHeading reads the same filter controls to compose sHeading.
Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic.Compatibility
Imports OPUS.Data.Dental.Libretto
Imports OPUS.Data.Dental.Child2011

Partial Friend Class frmSnomedToothHealthStatus
	Inherits OPUS.UI.General.frmBase
	
    ''' <summary>
    ''' Four cohort ages (indexes 0 to 3), filled by InitializeGroupAge: 3, 6, 12, 19 for language
    ''' 1, otherwise 3, 5, 12, 18.
    ''' </summary>
    Dim IndKull(3) As Short 'Ungdom

    Dim arrGrid As Rome.Service.OPUSXarrayDB = New Rome.Service.OPUSXarrayDB
    Dim arrGrid1 As Rome.Service.OPUSXarrayDB = New Rome.Service.OPUSXarrayDB
    Dim MINCOLWIDTH As Integer = 38
    ''' <summary>
    ''' When set to False, Load shrinks _pic_1 to a height of 109 and hides grpBRO.
    ''' </summary>
    Dim UseBRO As Boolean = True

    Dim showLibretto As Boolean = False
    Dim showChild2011 As Boolean = False

    Private WithEvents _librettoXmlGenerator As LibrettoXmlGenerator
    Private WithEvents _Child2011USXmlGenerator As Child2011USXmlGenerator
    Private WithEvents _Child2011EPIXmlGenerator As Child2011EPIXmlGenerator

#Region "Windows Form Designer generated code "
#End Region

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    ''' -------------------------------------------------------------------
    ''' <summary>
    ''' Form_Load
    ''' </summary>
    ''' -------------------------------------------------------------------
    Private Sub frmSnomedToothHealthStatus_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim nMax As Short
        Dim n As Short

        ' Any error jumps to ErrorHandler, which shows it and clears it, so every setup step after
        ' the failing one is skipped.
        On Error GoTo ErrorHandler

        If IsMdiChild Then
            Left = 0
            Top = 0
            ' As an MDI child the form fills the parent's client area, less 5 in width and 101 in
            ' height.
            With [MdiParent].ClientSize
                Width = .Width - 5
                Height = .Height - 101
            End With
        End If

        If Not UseBRO Then
            With _pic_1
                .Height = 109
            End With
            With grpBRO
                .Visible = False
            End With
        End If

        FormatMSDate(_cboDato_0)
        FormatMSDate(_cboDato_1)
        ' The default range runs from January 1 of the current year to today.
        _cboDato_0.Value = DataKonv.MakeDate(VB6.Format(Today, "yyyy"), "01", "01")
        _cboDato_1.Value = Today

        With cboKjonn
            ' The item order matters: index 0 is both genders, 1 and 2 are single genders, and
            ' SettHeading adds "Kön: M" or "Kön: K" for indexes 1 and 2.
            .Items.Add(UpgradeSupport.LoadResString(4642) & "&" & UpgradeSupport.LoadResString(4643))
            .Items.Add(UpgradeSupport.LoadResString(4642))
            .Items.Add(UpgradeSupport.LoadResString(4643))
            .SelectedIndex = 0
        End With


        ' Language 1 sets the limit to 7 and every other language to 6; the text box then shows
        ' one less, 6 or 5.
        Select Case UpgradeSupport.OpusLang
            Case 1
                GLBGrenseMT = 7
            Case Else
                GLBGrenseMT = 6
        End Select

        SettKretser()

        txtGrenseMT.Text = GLBGrenseMT - 1
        SettGruppe()


        IniGridSNOMEDStatistics()

        _hasAccessToExtendedStatistics = OPUS.Global.OpusGlobal.Instance().App.Permission.HasAccess(OPUS.Main.Entity.Dental, OPUS.Main.Permission.ToolbarButton)

        IniC1TDBGridLibretto()
        IniC1TDBGridChild2011US()
        IniC1TDBGridChild2011EPI()
        InitializeGroupAge()

        Translate()

        ' Fills the list from the current year back 20 years, newest first, which gives 21
        ' entries, so index 0 selects the current year.
        nMax = CInt(VB6.Format(Today, "yyyy"))
        'legger ikke til future year
        For n = nMax To CShort(VB6.Format(Today, "yyyy") - 20) Step -1
            cboYear.Items.Add(CStr(n))
        Next
        cboYear.SelectedIndex = 0

        Call ClickTab()
        gridSNOMEDStatistics.BringToFront()

        ' This is reached only when every earlier step succeeded.
        bLoaded = True

        btnTransfer.Visible = False
        lblLibrettoStatus.Visible = False
        lblLibrettoStatus.TextAlign = ContentAlignment.BottomLeft
        lblLibrettoStatus.Text = ""

        optRegnskap.Checked = True

        Exit Sub
ErrorHandler:
        ErrMod.VisErr("frmRptTHD, Form_Load")
        Err.Clear()
    End Sub

    Private Sub InitializeGroupAge()

        ' Language 1 uses child ages 0–19 and adult ages 20–120, shows Kull3Opt and stacks the
        ' four cohort options 16 apart. Other languages use 0–18 and 21–120.
        Select Case UpgradeSupport.OpusLang
            Case 1
                MinA = 0
                MaxA = 19
                MinF = 20
                MaxF = 120
                IndKull(0) = 3
                IndKull(1) = 6
                IndKull(2) = 12
                IndKull(3) = 19
                Kull3Opt.Visible = True
                Kull3Opt.Top = 0
                Kull5Opt.Top = 16
                Kull12Opt.Top = 32
                Kull18Opt.Top = 48

                TaMedTobakk = True
                TaMedRisiko = True
                TaMedDMFS = True

                'Bare vis den visualle modusen for sveitsisk
                'For annen stat velges datafil prental og prevention
                FraFilPB.Visible = False
                VisDMFSChk.CheckState = System.Windows.Forms.CheckState.Checked
            Case Else
                MinA = 0
                MaxA = 18
                MinF = 21
                MaxF = 120
                IndKull(0) = 3
                IndKull(1) = 5
                IndKull(2) = 12
                IndKull(3) = 18
        End Select

    End Sub

    Private Sub AnnenAlderOpt_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles AnnenAlderOpt.CheckedChanged
        ' The event fires on both check and uncheck, so focus moves to AlderT and its text is
        ' selected only when the option becomes checked.
        If eventSender.Checked Then
            If AnnenAlderOpt.Checked = True Then
                AlderT.Focus()
                selText(AlderT)
            End If
        End If

    End Sub

    Private Sub chkNavn_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkNavn.CheckStateChanged
        Dim _State As Integer = chkNavn.CheckState

    End Sub


    Private Sub frmRptTHD_Resize(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Resize
        Dim i As Integer

        On Error Resume Next

        i = Me.WindowState

    End Sub

	Private Sub SettHeading()

		' Each heading part is joined with " - ", starting with the title and the company name,
		' then the school names when any are listed.
		sHeading = UpgradeSupport.LoadResString(4757) & " - " & UpgradeSupport.LoadResString(4758) & ": " & UpgradeSupport.objWkr.CompName
		If lstSchool.Items.Count > 0 Then
            sHeading = sHeading & " - " & UpgradeSupport.LoadResString(4534) & ": " & CreateSchoolNamesString()
		End If

		' The separator before the cohort part is added only when the all-ages option is off.
		' Select Case True then adds the first checked age option, so if none is checked nothing
		' follows.
		If btnLibrettoAllAges.Checked = False Then
			sHeading = sHeading & " - "
		End If
		Select Case True
			Case Kull3Opt.Checked
				sHeading = sHeading & (Kull3Opt.Text)
			Case Kull5Opt.Checked
				sHeading = sHeading & (Kull5Opt.Text)
			Case Kull12Opt.Checked
				sHeading = sHeading & (Kull12Opt.Text)
			Case Kull18Opt.Checked
				sHeading = sHeading & (Kull18Opt.Text)
			Case AnnenAlderOpt.Checked
				sHeading = sHeading & AlderT.Text & "-" & UpgradeSupport.LoadResString(4668)
			Case KlasseOpt.Checked
				sHeading = sHeading & KlasseOpt.Text & ": " & KlasseT.Text
			Case GruppeOpt.Checked
				sHeading = sHeading & GruppeOpt.Text & ": " & GruppeCbo.Text
		End Select
		Select Case cboKjonn.SelectedIndex
			Case 1
				sHeading = sHeading & " - " & "Kön: M"
			Case 2
				sHeading = sHeading & " - " & "Kön: K"
		End Select
		' The period part is either the explicit from–to dates or just the selected year.
		If optFromTom.Checked = True Then
            sHeading = sHeading & " - " & UpgradeSupport.LoadResString(4669) & ": " & _cboDato_0.Value & " - " & _cboDato_1.Value
		Else
            sHeading = sHeading & " - " & UpgradeSupport.LoadResString(4522) & ": " & cboYear.Text
		End If
    End Sub

End Class
