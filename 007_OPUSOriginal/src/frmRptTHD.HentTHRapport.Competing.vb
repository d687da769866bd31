' Fills and configures the THD report form. HentTHRapport runs one data query per age cohort,
' writes a count row and a ratio row for each cohort into an OPUSXarrayDB table, and binds that
' table to the C1TDBGrid. Translate loads the form's captions from resource strings. ClickTab
' reconfigures the controls when the selected tab changes. OpusLang decides how many cohorts and
' rows the summary holds, and the IndKull values drive both the cohort option captions and the
' summary headers. ClickTab calls Translate first and then overrides cohort values and captions
' for the export tabs, so that order must be kept.
#Region "Imports"

Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports OPUS.UI.General

Imports ActiveReports
Imports System.Drawing.Printing
Imports OPUS.Rome.Service
Imports OPUS.Kassa.Component

#End Region

Partial Friend Class frmRptTHD
    Inherits OPUS.UI.General.frmBase

    Private Sub HentTHRapport()

        ' C4–C7 are passed to HentData on each pass and read back afterwards. C4 is the
        ' denominator of every average and percentage except the first, which is C4 over C5. C6 is
        ' used only to widen C4 when chkUS is checked.
        Dim C4 As Long
        Dim C5 As Long
        Dim C6 As Long
        Dim C7 As Long

        On Error GoTo ErrorHandler

        ' Rows come in pairs: row X holds a cohort's raw counts and row X+1 its derived ratios.
        ' Column 0 holds the cohort header and column 1 the row labels.
        Dim Enkelt As New OPUSXarrayDB

        Dim X As Short
        Dim Y As Short

        Dim headerColumn As Short

        'Max antall kolonner (Pálslagte )
        Dim antallKol As Integer

        ' antallKol equals the last column index written. Without the three Norwegian-only rows, Y
        ' runs from 1 to 14; Norwegian adds the fluorine coated, D1/D2 caries teeth and
        ' initial-caries patient rows, reaching 17.
        antallKol = 14

        ' headerColumn is the count-row index of the last cohort. Norwegian has five cohorts (rows
        ' 0, 2, 4, 6, 8), Swedish four (0 to 6), and other languages three (0, 2, 4).
        Select Case OpusLang
            Case LANG_NORWEGIAN
                antallKol = 17
                headerColumn = 8
            Case LANG_SWEDISH
                headerColumn = 6
            Case Else
                headerColumn = 4
        End Select

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.AppStarting

        Enkelt.ReDim(0, 0, 0, antallKol)

        ' Appends headerColumn + 2 rows (for example 10 for Norwegian), so the ratio row X+1 of
        ' the last cohort exists.
        For X = 0 To headerColumn + 1
            Enkelt.AppendRows()
        Next X

        PBar.Maximum = 1

        ' Each pass checks one cohort option, writes its header into column 0 of its count row,
        ' runs the query, then fills columns 1 onward of both rows.
        For X = 0 To headerColumn Step 2
            Select Case OpusLang
                Case LANG_NORWEGIAN
                    ' The Norwegian order does not follow IndKull index order: row 6 uses
                    ' IndKull(4) with Kull15Opt, and row 8 uses IndKull(3) with Kull18Opt.
                    Select Case X
                        Case 0
                            Kull3Opt.Checked = True
                            lblGruppe.Text = Kull3Opt.Text
                            Enkelt.Data(X, 0) = IndKull(0) & " " & LoadResString(4715)
                        Case 2
                            Kull5Opt.Checked = True
                            lblGruppe.Text = Kull5Opt.Text
                            Enkelt.Data(X, 0) = IndKull(1) & " " & LoadResString(4715)
                        Case 4
                            Kull12Opt.Checked = True
                            lblGruppe.Text = Kull12Opt.Text
                            Enkelt.Data(X, 0) = IndKull(2) & " " & LoadResString(4715)
                        Case 6
                            Kull15Opt.Checked = True
                            lblGruppe.Text = Kull15Opt.Text
                            Enkelt.Data(X, 0) = IndKull(4) & " " & LoadResString(4715)
                        Case 8
                            Kull18Opt.Checked = True
                            lblGruppe.Text = Kull18Opt.Text
                            Enkelt.Data(X, 0) = IndKull(3) & " " & LoadResString(4715)
                    End Select
                Case LANG_SWEDISH
                    Select Case X
                        Case 0
                            Kull3Opt.Checked = True
                            lblGruppe.Text = Kull3Opt.Text
                            Enkelt.Data(X, 0) = IndKull(0) & " " & LoadResString(4715)
                        Case 2
                            Kull5Opt.Checked = True
                            lblGruppe.Text = Kull5Opt.Text
                            Enkelt.Data(X, 0) = IndKull(1) & " " & LoadResString(4715)
                        Case 4
                            Kull12Opt.Checked = True
                            lblGruppe.Text = Kull12Opt.Text
                            Enkelt.Data(X, 0) = IndKull(2) & " " & LoadResString(4715)
                        Case 6
                            Kull18Opt.Checked = True
                            lblGruppe.Text = Kull18Opt.Text
                            Enkelt.Data(X, 0) = IndKull(3) & " " & LoadResString(4715)
                    End Select
                Case Else
                    'Case LANG_DANISH, LANG_FINNISH
                    Select Case X
                        Case 0
                            Kull5Opt.Checked = True
                            lblGruppe.Text = Kull5Opt.Text
                            Enkelt.Data(X, 0) = IndKull(1) & " " & LoadResString(4715)
                        Case 2
                            Kull12Opt.Checked = True
                            lblGruppe.Text = Kull12Opt.Text
                            Enkelt.Data(X, 0) = IndKull(2) & " " & LoadResString(4715)
                        Case 4
                            Kull18Opt.Checked = True
                            lblGruppe.Text = Kull18Opt.Text
                            Enkelt.Data(X, 0) = IndKull(3) & " " & LoadResString(4715)
                    End Select
            End Select

            lblGruppe.Visible = True
            ' Processes pending UI messages so the cohort label is painted before the query runs.
            Application.DoEvents()

            ' When Stopped is set, the query is skipped but the rows are still written from the
            ' current variable values; the table is then emptied after the loop.
            If Not Stopped Then
                Call HentData(False, C5, C4, C6, C7, 0, 0)
            End If

            lblGruppe.Visible = False

            ' With chkUS checked, C6 is added into C4, which raises the denominator of every ratio
            ' below. For example, C4 = 80 and C6 = 20 gives 100.
            If chkUS.CheckState = System.Windows.Forms.CheckState.Checked Then
                C4 = C4 + C6
            End If

            Y = 1
            Enkelt.Data(X, Y) = LoadResString(35) & ":"
            Enkelt.Data(X + 1, Y) = LoadResString(4718) & "/" & Chr(13) & LoadResString(4719)
            Y = Y + 1
            Enkelt.Data(X, Y) = C5
            Y = Y + 1
            Enkelt.Data(X, Y) = C4
            ' Share of C5 covered by C4, shown as a percentage. For example, C4 = 80 and C5 = 100
            ' gives "80.0 %".
            Enkelt.Data(X + 1, Y) = VB6.Format(NullDiv(C4, C5) * 100, "0.0") & " %"
            Y = Y + 1
            If OpusLang = LANG_NORWEGIAN Then
                Enkelt.Data(X, Y) = _sumFluorineCoated
                Enkelt.Data(X + 1, Y) = VB6.Format(NullDiv(_sumFluorineCoated, C4), "0.0")
                Y = Y + 1
            End If
            ' Per-patient averages divide by C4 and use the "0.0" format with no percent sign. For
            ' example, ST = 120 and C4 = 80 gives "1.5".
            Enkelt.Data(X, Y) = ST
            Enkelt.Data(X + 1, Y) = VB6.Format(NullDiv(ST, C4), "0.0")
            Y = Y + 1
            If OpusLang = LANG_NORWEGIAN Then
                Enkelt.Data(X, Y) = _teethWithCariesD1AndD2
                Enkelt.Data(X + 1, Y) = VB6.Format(NullDiv(_teethWithCariesD1AndD2, C4), "0.0")
                Y = Y + 1
            End If
            Enkelt.Data(X, Y) = DT
            Enkelt.Data(X + 1, Y) = VB6.Format(NullDiv(DT, C4), "0.0")
            Y = Y + 1
            Enkelt.Data(X, Y) = MT
            Enkelt.Data(X + 1, Y) = VB6.Format(NullDiv(MT, C4), "0.0")
            Y = Y + 1
            Enkelt.Data(X, Y) = FT
            Enkelt.Data(X + 1, Y) = VB6.Format(NullDiv(FT, C4), "0.0")
            Y = Y + 1
            ' The combined row sums this pass's DT, MT and FT counts, and its average uses the
            ' same C4 denominator.
            Enkelt.Data(X, Y) = DT + MT + FT
            Enkelt.Data(X + 1, Y) = VB6.Format(NullDiv(DT + MT + FT, C4), "0.0")
            Y = Y + 1
            ' From here on, each ratio is a share of C4 multiplied by 100 and shown with a percent
            ' sign.
            Enkelt.Data(X, Y) = DT0
            Enkelt.Data(X + 1, Y) = VB6.Format(NullDiv(DT0, C4) * 100, "0.0") & " %"
            Y = Y + 1
            If OpusLang = LANG_NORWEGIAN Then
                Enkelt.Data(X, Y) = _patientCountWithInitialCariesD1OrD2AndDMFT0
                Enkelt.Data(X + 1, Y) = VB6.Format(NullDiv(_patientCountWithInitialCariesD1OrD2AndDMFT0, C4) * 100, "0.0") & " %"
                Y = Y + 1
            End If
            Enkelt.Data(X, Y) = DMFT0
            Enkelt.Data(X + 1, Y) = VB6.Format(NullDiv(DMFT0, C4) * 100, "0.0") & " %"
            Y = Y + 1
            Enkelt.Data(X, Y) = DMFT1TIL4
            Enkelt.Data(X + 1, Y) = VB6.Format(NullDiv(DMFT1TIL4, C4) * 100, "0.0") & " %"
            Y = Y + 1
            Enkelt.Data(X, Y) = DMFT5TIL9
            Enkelt.Data(X + 1, Y) = VB6.Format(NullDiv(DMFT5TIL9, C4) * 100, "0.0") & " %"
            Y = Y + 1
            ' The 10–14 and 15+ groups are merged into one row, both in the count and in the
            ' percentage.
            Enkelt.Data(X, Y) = DMFT10TIL14 + DMFT15PLUSS
            Enkelt.Data(X + 1, Y) = VB6.Format(NullDiv(DMFT10TIL14 + DMFT15PLUSS, C4) * 100, "0.0") & " %"
            Y = Y + 1
            Enkelt.Data(X, Y) = C7
            Enkelt.Data(X + 1, Y) = VB6.Format(NullDiv(C7, C4) * 100, "0.0") & " %"
        Next X

        ' The table is bound once, after all cohorts are filled. IniC1TDBGrid runs after Rebind,
        ' and the split caption shows either the chosen year or the from–to dates.
        C1TDBGrid.DataSource = Enkelt.DataTable

        C1TDBGrid.Rebind(True)

        Call IniC1TDBGrid()
        If optYear.Checked = True Then
            C1TDBGrid.Splits(0).Caption = LoadResString(4720) & ": " & cboYear.Text
        Else
            C1TDBGrid.Splits(0).Caption = LoadResString(4721) & " " & _cboDato_0.Value & " - " & _cboDato_1.Value
        End If

        ' An interrupted run discards the partly filled table and reshapes it to maxCol columns,
        ' so the grid is rebound empty.
        If Stopped Then
            Enkelt.Clear()
            Enkelt.ReDim(0, 0, 0, maxCol)
            C1TDBGrid.Rebind(True)
        End If

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        Exit Sub

ErrorHandler:
        ' Any runtime error in the queries or grid steps lands here; it is reported with this
        ' location text and cleared, and the method returns.
        ErrMod.VisErr("frmRptTHD, HentTHRapport")
        Err.Clear()
    End Sub

    Public Overrides Sub Translate()
        ' On Error Resume Next keeps one failing caption assignment from stopping the rest.
        On Error Resume Next

        Me.Text = LoadResString(4521)
        optYear.Text = LoadResString(4522)
        optFromTom.Text = LoadResString(4523)
        chkSluttet.Text = LoadResString(4524)
        chkUS.Text = LoadResString(4525)
        VisFormelChk.Text = LoadResString(4526)


        _frame_1.Text = LoadResString(4527)
        GruppeOpt.Text = LoadResString(4528)
        KlasseOpt.Text = LoadResString(4529)
        AnnenAlderOpt.Text = LoadResString(4530)
        ' Cohort option captions join an IndKull age value with a resource suffix; for example,
        ' IndKull(1) = 7 gives "7-" followed by that suffix. They must be rebuilt whenever IndKull
        ' changes, as ClickTab does for the export tabs.
        Kull3Opt.Text = IndKull(0) & "-" & LoadResString(4668)
        Kull5Opt.Text = IndKull(1) & "-" & LoadResString(4668)
        Kull12Opt.Text = IndKull(2) & "-" & LoadResString(4668)
        Kull18Opt.Text = IndKull(3) & "-" & LoadResString(4668)
        Kull15Opt.Text = IndKull(4) & "-" & LoadResString(4668)
        Kull21Opt.Text = IndKull(4) & "-" & LoadResString(4668)
        lblMunicipality.Text = LoadResString(4830)
        _lbl_1.Text = LoadResString(4534)
        lblKjonn.Text = LoadResString(4647)
        _SSTab_TabPage0.Text = LoadResString(4521)
        _SSTab_TabPage1.Text = LoadResString(4535)
        _SSTab_TabPage2.Text = LoadResString(4757)
        tabLagByClinic.Text = ProjectResources.frmRptTHD_LagByClinic
        LukkPB.Text = LoadResString(4)

        VelgPB.Text = LoadResString(22)

        SavePB.Text = LoadResString(42)

        FraFilPB.Text = LoadResString(4536)

        BlankPB.Text = LoadResString(4537)
        chkNavn.Text = LoadResString(4745)
        VisDMFSChk.Text = LoadResString(4682)

        lblGrenseMT.Text = LoadResString(4767)
        lblKull.Text = "-" & LoadResString(4668)
        chkVisHovedtall.Text = LoadResString("THDRpt_Hovedtall")
        optBehandler.Text = LoadResString(1258)
        optRegnskap.Text = LoadResString(8778)
        optOrganisasjon.Text = LoadResString(5172)
        lblHome.Text = ProjectResources.frmRptTHD_Home
        lblPatientGroup.Text = ProjectResources.frmRptTHD_PatientGroup

    End Sub

    Private Sub ClickTab()

        ' Export-only controls are hidden first and shown again only by the export-tab case below.
        btnTransfer.Visible = False
        btnTransferJalsalio.Visible = False
        lblLibrettoStatus.Visible = False
        btnLibrettoAllAges.Visible = False

        ' Leaving the all-ages state falls back to a single cohort option before the group ages
        ' are reinitialised.
        If btnLibrettoAllAges.Checked = True Then
            Kull5Opt.Checked = True
        End If

        chkVisHovedtall.Checked = False

        InitializeGroupAge()

        ' Translate runs before the per-tab block, so any captions and IndKull values set later
        ' for the export tabs take precedence over what Translate wrote.
        Translate()
        ' The report tabs enable their controls here, while the export tabs call
        ' ToggleControls(False) in their own case.
        Select Case SSTab.SelectedTab.Name
            Case _SSTab_TabPage0.Name, _SSTab_TabPage1.Name, _SSTab_TabPage2.Name, tabLagByClinic.Name, tabFissureSealing.Name
                ToggleControls(True)
        End Select

        Select Case SSTab.SelectedTab.Name
            Case _SSTab_TabPage0.Name  'Hovedtall
                cmdExcel.Visible = True
                _frame_1.Visible = True
                VisFormelChk.Visible = True
                chkNavn.Visible = False
                BlankPB.Visible = True
                ' Outside Norwegian, FraFilPB keeps whatever visibility it already had.
                If OpusLang = LANG_NORWEGIAN Then
                    FraFilPB.Visible = True
                End If
                SavePB.Visible = True
                txtGrenseMT.ReadOnly = False
                chkVisHovedtall.Visible = True

            Case _SSTab_TabPage1.Name
                cmdExcel.Visible = True
                _frame_1.Visible = False
                VisFormelChk.Visible = False
                chkNavn.Visible = False
                BlankPB.Visible = False
                FraFilPB.Visible = False
                SavePB.Visible = False
                ' The limit is shown one below GLBGrenseMT and locked; for example, GLBGrenseMT =
                ' 8 shows 7.
                txtGrenseMT.Text = GLBGrenseMT - 1
                txtGrenseMT.ReadOnly = True
                chkVisHovedtall.Visible = False

            Case _SSTab_TabPage2.Name
                cmdExcel.Visible = True
                _frame_1.Visible = True
                VisFormelChk.Visible = False
                chkNavn.Visible = True
                BlankPB.Visible = False
                FraFilPB.Visible = False
                SavePB.Visible = False
                txtGrenseMT.ReadOnly = False
                chkVisHovedtall.Visible = False

            ' The export tabs set IndKull(0..3) to 3, 7, 13 and 19 and rebuild those four option
            ' captions, because Translate has already run with the previous values; IndKull(4) and
            ' Kull15Opt are left untouched.
            Case _SSTab_TabPage3.Name, _SSTab_TabPage4.Name, _SSTab_TabPage5.Name, tabSymfoni.Name
                chkNavn.Checked = True
                btnTransfer.Visible = True
                lblLibrettoStatus.Visible = True
                cmdExcel.Visible = True
                _frame_1.Visible = True
                VisFormelChk.Visible = False
                chkNavn.Visible = True
                BlankPB.Visible = False
                FraFilPB.Visible = False
                SavePB.Visible = False
                txtGrenseMT.ReadOnly = False
                txtGrenseMT.Text = 7
                chkVisHovedtall.Visible = False
                IndKull(0) = 3
                IndKull(1) = 7
                IndKull(2) = 13
                IndKull(3) = 19
                Kull3Opt.Text = IndKull(0) & "-" & LoadResString(4668)
                Kull5Opt.Text = IndKull(1) & "-" & LoadResString(4668)
                Kull12Opt.Text = IndKull(2) & "-" & LoadResString(4668)
                Kull18Opt.Text = IndKull(3) & "-" & LoadResString(4668)
                btnLibrettoAllAges.Visible = True
                ToggleControls(False)
                ' The first export tab overrides the editable limit of 7 with a fixed 6 and adds
                ' the second transfer button.
                If SSTab.SelectedTab.Name = _SSTab_TabPage3.Name Then
                    btnTransferJalsalio.Visible = True
                    txtGrenseMT.ReadOnly = True
                    txtGrenseMT.Text = 6
                    lblGrenseMT.Visible = True
                    txtGrenseMT.Visible = True
                    lblKull.Visible = True
                End If
                ' Restores the all-ages toggle from showLibretto after the tab switch had reset
                ' it.
                btnLibrettoAllAges.Checked = showLibretto

            Case tabLagByClinic.Name
                cmdExcel.Visible = True
                FraFilPB.Visible = False
                SavePB.Visible = False

            Case tabFissureSealing.Name
                cmdExcel.Visible = True
                _frame_1.Visible = False
                VisFormelChk.Visible = False
                chkNavn.Visible = False
                BlankPB.Visible = False
                FraFilPB.Visible = False
                SavePB.Visible = False
                txtGrenseMT.Text = GLBGrenseMT - 1
                txtGrenseMT.ReadOnly = True
                chkVisHovedtall.Visible = False

        End Select

        ' The export button caption is chosen per export tab. Other tabs leave it unchanged, but
        ' the button stays hidden from the start of this method.
        Select Case SSTab.SelectedTab.Name

            Case _SSTab_TabPage3.Name
                btnTransfer.Text = "Exportera till Libretto"
            Case _SSTab_TabPage4.Name, _SSTab_TabPage5.Name
                btnTransfer.Text = "Exportera till Barn 2011"
            Case tabSymfoni.Name
                btnTransfer.Text = "Exportera till Symfoni"
        End Select
    End Sub
End Class
