' Sets up and drives a report form with several grid tabs, age-group options, a gender filter and
' a date-or-year period. The Load handler sizes the form, fills the filter controls and
' initializes every grid. It then removes optional tabs and adds them back according to flags and
' permissions, so the final tab order follows the order of those adds. After the grids exist it
' applies the age bounds for the current OpusLang and translates the captions. SettHeading later
' reads the same controls to build the report heading in sHeading.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Imports System.Data.SqlClient
Imports OPUS.UI.General
Imports log4net
Imports OPUS.Global
Imports OPUS.Main
Imports Rallavik.BusinessLogic

Partial Friend Class frmRptTHD
    Inherits OPUS.UI.General.frmBase



    ''' <summary>
    ''' Chooses the age bounds and the IndKull values by OpusLang, and for the first two cases also
    ''' positions the age option buttons. Case Else leaves MaxD, IndKull(4) and all option positions
    ''' and visibility unchanged.
    ''' </summary>
    Private Sub InitializeGroupAge()
        Select Case OpusLang()
            Case 0
                MinA = 0
                MaxA = 18
                MaxD = 20
                MinF = 21
                MaxF = 120
                ' MinF is derived from the configured limit so the two ranges meet without a gap.
                ' For example, if GetMaxAgeD3 returns 23, then MaxD = 23 and MinF = 24.
                If _isNorwayPublicSector Then
                    MaxD = GetMaxAgeD3()
                    MinF = MaxD + 1
                    MaxF = 120
                End If
                IndKull(0) = 3
                IndKull(1) = 5
                IndKull(2) = 12
                IndKull(3) = 18
                IndKull(4) = 15
                ' The option buttons are stacked in 16-pixel steps. Kull15Opt is moved to the left
                ' edge so it lines up with the others.
                Kull3Opt.Top = 0
                Kull5Opt.Top = 16
                Kull12Opt.Top = 32
                Kull15Opt.Top = 48
                Kull15Opt.Left = 0
                Kull18Opt.Top = 64
                Kull3Opt.Visible = True
                Kull15Opt.Visible = True
            Case 1
                MinA = 0
                MaxA = 19
                MinF = 20
                MaxF = 120
                IndKull(0) = 3
                IndKull(1) = 6
                IndKull(2) = 12
                IndKull(3) = 19
                ' Unlike the fixed values above, the fifth entry is computed from today's date
                ' each time the form loads.
                IndKull(4) = AgeChild2011US(Today)
                Kull3Opt.Visible = True
                Kull3Opt.Top = 0
                Kull5Opt.Top = 16
                Kull12Opt.Top = 32
                Kull18Opt.Top = 48
                ' The extra age option is shown only once the current year reaches the threshold
                ' in this check. Its Top of 65 places it below the fourth button.
                If Year(Today) >= 2017 Then
                    Kull21Opt.Top = 65                        '21 year option
                    Kull21Opt.Left = 0
                    Kull21Opt.Visible = True
                End If
                ' These flags, the hidden FraFilPB button and the ticked VisDMFSChk are set only
                ' for this OpusLang.
                TaMedTobakk = True
                TaMedRisiko = True
                TaMedDMFS = True

                FraFilPB.Visible = False
                VisDMFSChk.CheckState = 1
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
        ' The event fires both when the option is checked and when it is cleared, so the handler
        ' acts only on checking. It then focuses AlderT and selects its text so a typed age
        ' replaces the old one.
        If eventSender.Checked Then
            If AnnenAlderOpt.Checked Then
                AlderT.Focus()
                selText(AlderT)
            End If
        End If
    End Sub


    ''' <summary>
    ''' Any state other than 1 hides the two columns, including an indeterminate check state.
    ''' </summary>
    Private Sub chkNavn_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkNavn.CheckStateChanged
        If chkNavn.CheckState = 1 Then

            With C1TDBGrid1.Splits(0)
                .DisplayColumns.Item(4).Visible = True
                .DisplayColumns.Item(5).Visible = True
            End With

        Else

            With C1TDBGrid1.Splits(0)
                .DisplayColumns.Item(4).Visible = False
                .DisplayColumns.Item(5).Visible = False
            End With

        End If

    End Sub

    ''' <summary>
    ''' Errors are ignored here, for example when no tab is selected. Resizing is skipped while
    ''' minimized so the grids are not shrunk to the minimized size. Each grid tab resizes its own
    ''' grid, and the first tab needs no resize.
    ''' </summary>
    Private Sub frmRptTHD_Resize(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Resize
        On Error Resume Next
        If Me.WindowState = System.Windows.Forms.FormWindowState.Minimized Then Exit Sub
        Select Case SSTab.SelectedTab.Name
            Case _SSTab_TabPage0.Name
            Case _SSTab_TabPage1.Name
                ResizeC1TDBGrid(False)
            Case _SSTab_TabPage2.Name
                ResizeC1TDBGrid(C1TDBGrid1, maxCol, False)
            Case _SSTab_TabPage3.Name
                ResizeC1TDBGrid(C1TDBGridLibretto, maxColLibretto, False)
            Case _SSTab_TabPage4.Name
                ResizeC1TDBGrid(C1TDBGridChild2011EPI, maxCol, False)
            Case _SSTab_TabPage5.Name
                ResizeC1TDBGrid(C1TDBGridChild2011US, maxCol, False)
            Case tabLagByClinic.Name
                ResizeLagByClinicGrid()
        End Select
    End Sub

    Private Sub BlankPB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BlankPB.Click

    End Sub


    Private Sub FraFilPB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FraFilPB.Click

    End Sub

    ''' <summary>
    ''' Builds the heading from the company name, the listed schools, the checked age or group
    ''' option, the gender choice and the period.
    ''' </summary>
    Private Sub SettHeading()
        Dim i As Boolean
        sHeading = LoadResString(4757) & " - " & LoadResString(4758) & ": " & objWkr.CompName
        If Me.lstSchool.Items.Count > 0 Then
            sHeading = sHeading & " - " & LoadResString(4534) & ": " & CreateSchoolNamesString()
        End If
        If Not Me.btnLibrettoAllAges.Checked Then
            sHeading = sHeading & " - "
        End If
        ' The Select Case True pattern appends only the first checked option in the listed order.
        ' If none is checked, nothing is appended.
        i = True
        Select Case i
            Case Kull3Opt.Checked
                sHeading = sHeading & Kull3Opt.Text
            Case Kull5Opt.Checked
                sHeading = sHeading & Kull5Opt.Text
            Case Kull12Opt.Checked
                sHeading = sHeading & Kull12Opt.Text
            Case Kull18Opt.Checked
                sHeading = sHeading & Kull18Opt.Text
            Case Kull21Opt.Checked
                sHeading = sHeading & Kull21Opt.Text
            Case AnnenAlderOpt.Checked
                sHeading = sHeading & AlderT.Text & "-" & LoadResString(4668)
            Case KlasseOpt.Checked
                sHeading = sHeading & KlasseOpt.Text & ": " & KlasseT.Text
            Case GruppeOpt.Checked
                sHeading = sHeading & GruppeOpt.Text & ": " & GruppeCbo.Text
        End Select
        ' Index 0 is the combined entry added in Load, so only a single-gender choice adds a
        ' suffix.
        Select Case cboKjonn.SelectedIndex
            Case 1
                sHeading = sHeading & " - Kön: M"
            Case 2
                sHeading = sHeading & " - Kön: K"
        End Select
        ' The period is the date range when optFromTom is checked, otherwise the year chosen in
        ' cboYear.
        If optFromTom.Checked Then
            sHeading = sHeading & " - " & LoadResString(4669) & ": " & CStr(_cboDato_0.Value) & " - " & CStr(_cboDato_1.Value)
        Else
            sHeading = sHeading & " - " & LoadResString(4522) & ": " & cboYear.Text
        End If

    End Sub
    Private Sub frmRptTHD_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        ' Any error jumps to ErrHandler, which skips the rest of the setup, so bLoaded is not set.
        On Error GoTo ErrHandler

        Dim i As Short
        If Me.IsMdiChild Then
            Me.Left = 0
            Me.Top = 0
            ' The MDI client size is converted to twips, reduced by a margin of 75 wide and 1100
            ' high, and converted back to pixels.
            Me.Width = VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(Me.MdiParent.ClientSize.Width) - 75)
            Me.Height = VB6.TwipsToPixelsY(VB6.PixelsToTwipsY(Me.MdiParent.ClientSize.Height) - 1100)
        End If

        ' Without the BRO group, the top panel shrinks to 1700 twips and the tab control moves up
        ' to fill the space.
        If UseBRO = False Then
            Me._pic_1.Height = VB6.TwipsToPixelsY(1700)
            Me.SSTab.Top = VB6.TwipsToPixelsY(1700)
            Me.grpBRO.Visible = False
        End If

        FormatMSDate(_cboDato_0)
        FormatMSDate(_cboDato_1)
        ' The default period runs from 1 January of the current year to today.
        _cboDato_0.Value = MakeDate(Format(Today, "yyyy"), "01", "01")
        _cboDato_1.Value = Date.Today

        ' The item order fixes the indexes that SettHeading checks: 0 is both genders combined, 1
        ' and 2 are the single genders.
        cboKjonn.Items.Add(LoadResString(4642) & "&" & LoadResString(4643))
        cboKjonn.Items.Add(LoadResString(4642))
        cboKjonn.Items.Add(LoadResString(4643))
        cboKjonn.SelectedIndex = 0

        Select Case OpusLang
            Case 1
                GLBGrenseMT = 7
            Case Else
                GLBGrenseMT = 6
        End Select
        SettKretser()
        ' The text box shows one less than the stored limit, for example 6 when GLBGrenseMT is 7.
        txtGrenseMT.Text = CStr(GLBGrenseMT - 1)

        Call SettGruppe()
        PreIniC1TDBGrid()
        Call IniC1TDBGrid()
        IniC1TDBGrid0()
        IniC1TDBGrid1()
        InitializeLagByClinicGrid()

        If IsNorway() Then
            InitializeGridFissureSealing()
        Else
            SSTab.Controls.Remove(tabFissureSealing)
        End If

        ' The optional tabs are removed here and added back below only when their flag or
        ' permission allows it.
        SSTab.TabPages.Remove(_SSTab_TabPage3)
        SSTab.TabPages.Remove(_SSTab_TabPage4)
        SSTab.TabPages.Remove(_SSTab_TabPage5)
        SSTab.TabPages.Remove(tabLagByClinic) 'this tab is hidden by default
        SSTab.TabPages.Remove(tabSymfoni)

        ' Libretto 2003
        showLibretto = True
        ' showLibretto was set True on the line above, so this block runs on every load.
        btnLibrettoAllAges.Checked = showLibretto
        If showLibretto Then
            Dim foundTab As Boolean = False
            ' The tab is looked up by its Name string, so it is added only when no tab with that
            ' name is already present.
            For Each tab As TabPage In SSTab.TabPages
                If tab.Name = "_SSTab_TabPage3" Then
                    foundTab = True
                End If
            Next
            If Not foundTab Then
                _SSTab_TabPage3.Controls.Add(C1TDBGridLibretto)
                _SSTab_TabPage3.Location = New System.Drawing.Point(4, 22)
                _SSTab_TabPage3.Name = "_SSTab_TabPage3"
                _SSTab_TabPage3.Size = New System.Drawing.Size(997, 302)
                _SSTab_TabPage3.TabIndex = 3
                _SSTab_TabPage3.Text = "Libretto"
                _SSTab_TabPage3.UseVisualStyleBackColor = True
                SSTab.TabPages.Add(_SSTab_TabPage3)
            End If
        End If

        ' Both child tabs depend on this permission and are added in the same order each time.
        showChild2011 = _opusGlb.App.Permission.HasAccess(Entity.Statistics, Permission.Page1)
        _showTabSymfoni = True
        If showChild2011 Then
            ' Libretto 2011-US
            btnLibrettoAllAges.Checked = showChild2011
            If showChild2011 Then
                Dim foundTab As Boolean = False
                For Each tab As TabPage In SSTab.TabPages
                    If tab.Name = "_SSTab_TabPage4" Then
                        foundTab = True
                    End If
                Next
                If Not foundTab Then
                    _SSTab_TabPage4.Controls.Add(C1TDBGridChild2011EPI)
                    _SSTab_TabPage4.Location = New System.Drawing.Point(4, 22)
                    _SSTab_TabPage4.Name = "_SSTab_TabPage4"
                    _SSTab_TabPage4.Size = New System.Drawing.Size(997, 302)
                    _SSTab_TabPage4.TabIndex = 4
                    _SSTab_TabPage4.Text = "Barn 2011-EPI"
                    _SSTab_TabPage4.UseVisualStyleBackColor = True
                    SSTab.TabPages.Add(_SSTab_TabPage4)
                End If

                foundTab = False
                For Each tab As TabPage In SSTab.TabPages
                    If tab.Name = "_SSTab_TabPage5" Then
                        foundTab = True
                    End If
                Next
                If Not foundTab Then
                    _SSTab_TabPage5.Controls.Add(C1TDBGridChild2011US)
                    _SSTab_TabPage5.Location = New System.Drawing.Point(4, 22)
                    _SSTab_TabPage5.Name = "_SSTab_TabPage5"
                    _SSTab_TabPage5.Size = New System.Drawing.Size(997, 302)
                    _SSTab_TabPage5.TabIndex = 5
                    _SSTab_TabPage5.Text = "Barn 2011-US"
                    _SSTab_TabPage5.UseVisualStyleBackColor = True
                    SSTab.TabPages.Add(_SSTab_TabPage5)
                End If
            End If
        End If
        ' _showTabSymfoni is set True above, so the Symfoni tab is added back after the child
        ' tabs.
        If _showTabSymfoni Then
            SSTab.TabPages.Add(tabSymfoni)
        End If

        ' The lag-by-clinic tab is added last and only for users who pass this permission check.
        _hasAccessToExtendedStatistics = _opusGlb.App.Permission.HasAccess(Entity.PasswordConfiguration, Permission.Page1)
        If _hasAccessToExtendedStatistics Then ' permission to see tab "Lag by clinic"
            SSTab.TabPages.Add(tabLagByClinic)
        End If

        ' These grids are initialized after their tabs have been placed.
        IniC1TDBGridLibretto()
        IniC1TDBGridChild2011US()
        IniC1TDBGridChild2011EPI()
        IniGridSymfoni()

        ' The age bounds are applied before Translate runs.
        InitializeGroupAge()
        Translate()

        ' The years are listed newest first, covering the current year and the 20 years before it.
        ' That gives 21 entries, so index 0 is the current year.
        For i = CShort(Format(Today, "yyyy")) To CShort(Format(Today, "yyyy") - 20) Step -1
            Me.cboYear.Items.Add(CStr(i))
        Next
        cboYear.SelectedIndex = 0

        ClickTab()
        C1TDBGrid0.BringToFront()

        ' bLoaded is set only after every step above has succeeded.
        bLoaded = True
        btnTransfer.Visible = False
        btnTransferJalsalio.Visible = False
        lblLibrettoStatus.Visible = False
        lblLibrettoStatus.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        lblLibrettoStatus.Text = ""
        optRegnskap.Checked = True

        ' The home and patient group controls are shown only for the United Kingdom, or for New
        ' Zealand with the Opus_N application type.
        If _opusGlb.App.Country = OpusCountry.UnitedKingdom OrElse (_opusGlb.App.Country = OpusCountry.NewZealand AndAlso _opusGlb.App.MajorType = MajorApplicationType.Opus_N) Then
            ShowHomeAndPatientGroup()
        End If

        Exit Sub
' Reports the error with its location and clears it. The form stays open with only part of its
' setup done.
ErrHandler:
        VisErr("frmRptTHD, Form_Load")
        Err.Clear()
    End Sub

End Class
