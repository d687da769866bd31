' Loads and sets up a statistics report form: it fits the form to its MDI parent, sets default
' dates, gender choices and age-group limits by language, and builds the grids and tab pages. The
' Load handler calls the setup routines in a fixed order, so group settings and grid layouts exist
' before Translate and ClickTab run. InitializeGroupAge fills the shared age limits and cohort
' ages (MinA, MaxA, MaxD, MinF, MaxF, IndKull) that depend on OpusLang. The Resize handler re-fits
' the grid on the selected tab, and SettHeading builds the report title from the same choices. Any
' load error goes to one handler that reports it and clears it.
Option Strict Off
Option Explicit On

Imports System
Imports Microsoft.VisualBasic.Compatibility
Imports C1.Win.C1TrueDBGrid
Imports OPUS.BLL
Imports OPUS.HelseFormidling
Imports Rallavik.ERecept.Utility

Partial Friend Class frmRptTHD
	Inherits OPUS.UI.General.frmBase

	''' <summary>
	''' Column limits passed to ResizeC1TDBGrid in the Resize handler; the Libretto grid gets 52,
	''' the other grids get 50.
	''' </summary>
	Private Const maxCol As Integer = 50
    Private Const maxColLibretto As Integer = 52


    Private Sub frmRptTHD_Load(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles MyBase.Load
		'[frmRptTHD]

        On Error GoTo Feil

        ' As an MDI child the form fills the parent's client area, less 5 pixels of width and 101
        ' of height.
        If IsMdiChild Then
            Left = 0
            Top = 0
            Width = MdiParent.ClientSize.Width - 5
            Height = MdiParent.ClientSize.Height - 101
        End If

        ' Without BRO the picture area shrinks to 109 and the tab control moves up to 109, so the
        ' tabs start right below it with the BRO group hidden.
        If Not UseBRO Then
            _pic_1.Height = 109
            SSTab.Top = 109
            grpBRO.Visible = False
        End If

        'Initialiserer datovelgere
        FormatMSDate(_cboDato_0)
        FormatMSDate(_cboDato_1)


        ' The default period runs from 1 January of the current year through today.
        _cboDato_0.Value = DataKonv.MakeDate(VB6.Format(Today, "yyyy"), "01", "01")
        _cboDato_1.Value = DateTime.Today

        'laster opp to valg i kjønnlisten
        cboKjonn.Items.Add(LoadResString(4642) & "&" & LoadResString(4643))
        ' The list order matters: index 0 is both genders, 1 the first and 2 the second, and
        ' SettHeading appends M or K for indexes 1 and 2.
        cboKjonn.Items.Add(LoadResString(4642))
        cboKjonn.Items.Add(LoadResString(4643))
        'Setter teksten til det første listeindexet
        cboKjonn.SelectedIndex = 0
        'Leser frem maks mellomtanningsalder for aktuelt språk


        Select Case OpusLang
            ' OpusLang 1 gives a limit of 7 and any other language 6, so the text box shows 6 or 5
            ' because it displays the limit minus one.
            Case 1
                GLBGrenseMT = 7
            Case Else
                GLBGrenseMT = 6
        End Select

        SettKretser() 'Setter riktig antall kretser i kretsarray'n, GLBAntKretser

        'Skriver grensen for maks mellomtanning til formen
        txtGrenseMT.Text = CStr(GLBGrenseMT - 1)

        ' Definerer hvilke grupper som skal være med i tallmaterialet
        SettGruppe()

        ' Definerer hvordan gridene skal se ut
        PreIniC1TDBGrid()

        'Setter opp kolonneoverskriftene i gridene
        IniC1TDBGrid()
        IniC1TDBGrid0()
        IniC1TDBGrid1()
        InitializeLagByClinicGrid()

        If IsNorway() Then
            InitializeGridFissureSealing()
        Else
            ' The fissure sealing tab is kept only for Norway and is removed from the tab control
            ' otherwise.
            SSTab.Controls.Remove(tabFissureSealing)
        End If

        'Fjerner tabene fra Tabcontrolen
        SSTab.TabPages.Remove(_SSTab_TabPage3)
        ' These pages are removed even though their grids are still set up below; the clinic tab
        ' is added back only for users with the Clinic/Statistic permission.
        SSTab.TabPages.Remove(_SSTab_TabPage4)
        SSTab.TabPages.Remove(_SSTab_TabPage5)
		SSTab.TabPages.Remove(tabLagByClinic)
        SSTab.TabPages.Remove(tabSymfoni)

        _hasAccessToExtendedStatistics = _opusGlb.App.Permission.HasAccess(OPUS.Main.Entity.Clinic, OPUS.Main.Permission.Statistic)
        If _hasAccessToExtendedStatistics Then
            SSTab.TabPages.Add(tabLagByClinic)
        End If

        IniC1TDBGridLibretto()
        IniC1TDBGridChild2011US()
        IniC1TDBGridChild2011EPI()
        IniGridSymfoni()
        InitializeGroupAge()

		' setter eventuelle språkegenskapar
        Translate()

        Dim d As Short
        ' Fills the list from the current year Y down to Y-20, 21 entries in all, so index 0
        ' selects the current year.
        For d = CInt(VB6.Format(Today, "yyyy")) To VB6.Format(Today, "yyyy") - 20 Step -1
            cboYear.Items.Add(CStr(d))
        Next
        cboYear.SelectedIndex = 0

        ClickTab()
        C1TDBGrid0.BringToFront()
        ' This flag is reached only after every step above has run, because the error path leaves
        ' the Sub before it.
        bLoaded = True

        btnTransfer.Visible = False
        btnTransferJalsalio.Visible = False
        lblLibrettoStatus.Visible = False
        lblLibrettoStatus.TextAlign = Drawing.ContentAlignment.BottomLeft
        lblLibrettoStatus.Text = ""

        optRegnskap.Checked = True
        ' AndAlso binds tighter than OrElse, so country 8 alone is enough, and the service-type
        ' test applies only to NorwegiaGodt.
        If _opusGlb.App.Country = 8 OrElse (_opusGlb.App.Country = Main.OpusCountry.NorwegiaGodt) AndAlso _opusGlb.App.MajorType = Main.MajorApplicationType.scService Then
            ShowHomeAndPatientGroup()
        End If

        Exit Sub

' After an error the rest of the setup is skipped; the error is shown, then cleared so the form
' still opens.
Feil:
		'Opus_Feilhåndtering
		'======================
		VisErr("frmRptTHD, Form_Load")
		Err.Clear()
	End Sub

    Private Sub InitializeGroupAge()
        '-------------------------------------------
        'Purpose: Initialization of group variables and controls for this report.
        '
        '-------------------------------------------
        Select Case OpusLang
            ' Norway: children 0-18, D up to 20, F from 21 to 120. In the public sector MaxD comes
            ' from GetMaxAgeD3 and F starts one year above it. This case also fills IndKull(4)
            ' with 15 and shows the 15-year option.
            Case 0      'Norsk
                MinA = 0
                MaxA = 18
                MaxD = 20
                MinF = 21
                MaxF = 120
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

                Kull3Opt.Top = 0
                Kull5Opt.Top = 16
                Kull12Opt.Top = 32
                Kull15Opt.Top = 48
                Kull15Opt.Left = 0
                Kull18Opt.Top = 64
                Kull3Opt.Visible = True
                Kull15Opt.Visible = True

            ' Sweden: IndKull(4) is not fixed but is computed from today's date by AgeChild2011US,
            ' and the 21-year option appears only when the current year passes the check below.
            Case 1  ' Svensk
                MinA = 0
                MaxA = 19
                MinF = 20
                MaxF = 120
                IndKull(0) = 3
                IndKull(1) = 6
                IndKull(2) = 12
                IndKull(3) = 19
                IndKull(4) = AgeChild2011US(Today)

                Kull3Opt.Visible = True
                Kull3Opt.Top = 0
                Kull5Opt.Top = 16
                Kull12Opt.Top = 32
                Kull18Opt.Top = 48

                If (Year(Today) >= 2017) Then
                    Kull21Opt.Top = 65
                    Kull21Opt.Left = 0
                    Kull21Opt.Visible = True
                End If

                TaMedTobakk = True
                TaMedRisiko = True
                TaMedDMFS = True
                'brukes ikke for FIN nye rapporter
                FraFilPB.Visible = False
                VisDMFSChk.CheckState = System.Windows.Forms.CheckState.Checked

            ' Other languages set no MaxD and no IndKull(4), so those keep whatever values they
            ' already had.
            Case Else ' Annet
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
        ' The sender is read late-bound under Option Strict Off; checking the other-age option
        ' moves focus to the age box and selects its text so a new age can be typed at once.
        If eventSender.Checked Then
            With AlderT
                If AnnenAlderOpt.Checked Then
                    .Focus()
                    selText(AlderT)
                End If
            End With
        End If
    End Sub

    Private Sub chkNavn_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkNavn.CheckStateChanged
        ' Columns 4 and 5 of the grid appear only while the names box is checked.
        If chkNavn.CheckState = System.Windows.Forms.CheckState.Checked Then
            C1TDBGrid1.Splits(0).DisplayColumns(4).Visible = True
            C1TDBGrid1.Splits(0).DisplayColumns(5).Visible = True
        Else
            C1TDBGrid1.Splits(0).DisplayColumns(4).Visible = False
            C1TDBGrid1.Splits(0).DisplayColumns(5).Visible = False
        End If
    End Sub

    Private Sub frmRptTHD_Resize(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Resize
        ' Errors here are ignored, for example when no tab is selected yet during start-up.
        On Error Resume Next

        If Not Me.WindowState = System.Windows.Forms.FormWindowState.Minimized Then
            Select Case SSTab.SelectedTab.Name
                Case _SSTab_TabPage0.Name
                    'SelSchools Grid, which cannot be resized
                    Exit Sub
                Case _SSTab_TabPage1.Name
                    ' The tab 1 grid is resized through the overload that takes no grid or column
                    ' limit.
                    ResizeC1TDBGrid(False)
                Case _SSTab_TabPage2.Name
                    ResizeC1TDBGrid(C1TDBGrid1, maxCol, False)
                Case _SSTab_TabPage3.Name
                    ResizeC1TDBGrid(C1TDBGridLibretto, maxColLibretto, False)
                Case _SSTab_TabPage4.Name
                    ResizeC1TDBGrid(C1TDBGridChild2011US, maxCol, False)
                Case _SSTab_TabPage5.Name
                    ResizeC1TDBGrid(C1TDBGridChild2011EPI, maxCol, False)
				Case tabLagByClinic.Name
					ResizeLagByClinicGrid()
			End Select
        End If
    End Sub

    Private Sub BlankPB_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BlankPB.Click
    End Sub

    Private Sub FraFilPB_Click(ByVal sender As Object, ByVal e As EventArgs) Handles FraFilPB.Click

    End Sub

    Private Sub SettHeading()
        'Denne subrutinen setter en formatert overskrift med en del valg som
        'er besluttende for det numeriske tallmaterielet.
        'Denne overskriften benyttes igjen på utstertingsrapporter.

        'Lagrer strengen som skal være med i overskriften for selve tabell
        'overskriften
        sHeading = (LoadResString(4757) & " - ") & (LoadResString(4758) & ": ") & objWkr.CompName 'Rapport for klinikken

        If lstSchool.Items.Count > 0 Then
            sHeading = sHeading & " - " & LoadResString(4534) & ": " & CreateSchoolNamesString()
        End If


        ' The dash comes before the age choice; when all ages is chosen, no separator is added
        ' here.
        If Not btnLibrettoAllAges.Checked Then
            sHeading = sHeading & " - "
        End If

        Select Case True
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

                ' For a custom age the heading shows the typed age, a dash and a resource text.
                sHeading = (sHeading & AlderT.Text & "-") & LoadResString(4668)

            Case KlasseOpt.Checked

                sHeading = sHeading & KlasseOpt.Text & ": " & KlasseT.Text

            Case GruppeOpt.Checked

                sHeading = sHeading & GruppeOpt.Text & ": " & GruppeCbo.Text
        End Select

        ' Index 0 (both genders) adds nothing to the heading.
        Select Case cboKjonn.SelectedIndex
            Case 1
                sHeading = sHeading & " - Kön: M"
            Case 2
                sHeading = sHeading & " - Kön: K"
        End Select

        'Legger til perioden for valgt regnskap
        If optFromTom.Checked Then

            ' A from-to period shows both date values; otherwise the heading shows the year chosen
            ' in the year list.
            sHeading = sHeading & " - " & LoadResString(4669) & ": " & _cboDato_0.Value & " - " & _cboDato_1.Value

        Else

            sHeading = sHeading & " - " & LoadResString(4522) & ": " & cboYear.Text

        End If

    End Sub

End Class
