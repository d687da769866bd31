Option Strict Off
Option Explicit On

Imports OPUS.UI.General
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Public Class frmJrLinje
    Inherits OPUS.UI.General.frmBase


    ''' <summary>
    ''' Sets up the journal line form for the active OpusLang and the selected GrpMain/GrpCode. The
    ''' main block runs once per form instance because bFormLoaded is set only at its end. The font,
    ''' price list, permission and HideKI steps after that block run on every call. Any exception
    ''' skips everything after the failing step, and bFormLoaded then stays False, so the next call
    ''' repeats the whole setup.
    ''' </summary>
    Public Sub LoadForm()
        Try
            'If permissions are used for this form and User has no permissions to see anything all Fieldsets will be hidden...
            PrepareForPermissions()

            '**************************
            'If opus setup is set for maxilo-facial or other specialities, text in description should be shown bigger
            '--------------------------

            If OPUS.Global.OpusGlobal.Instance.ActiveEmployeeHandler.DentalSurgeon Then
                setTekstFont()
            End If
            '**************************
            '--------------------------

            If bFormLoaded = False Then
                'Valg av tekst som skal bygges i tekstfeltet
                If GrpCode = 29600 Or GrpCode = 29700 Or GrpCode = 29800 Or GrpCode = 26100 Or GrpCode = 26000 Then
                    ' BuildText is only ever set True here, never reset to False.
                    BuildText = True
                End If

                'Hovedgrupper GrpMain  Undersøkelse  : U,u
                '               Profylakse   : P,p
                '               Dentaljournal: D,d
                '               Kjeveortopedi: K,k
                '               Tannproteser:  T,t
                '               Konservering:  C,c
                '               Kirurgi:       I,i
                '               Endo:          E,e

                'Linjegrupper  Notat    : 0, 1
                '              Hony JB  : 2
                '              Minutter : 3
                JOURNAL1.bCanceled = False
                ' Kept as a string and converted with CInt and ColorTranslator.FromOle at each use
                ' below.
                strGreen = CStr(32768)
                ' Stays True through all the setup below and is cleared only at the end of the
                ' block. If an exception stops the load, it stays True.
                bStartup = True
                bSaveMode = False
                dblMaxRate = 0
                '**********************************
                'initialiser LDato for kommentarer til  dagens dato:
                LDato = Now
                'Hente språkvalg fra Opus
                Translate()

                ' The jaw list depends on OpusLang. For 0 it is filled with fixed items whose
                ' ItemData values are 0, 1, 2, 10, 20, 30 and 40, and the first one is
                ' preselected.
                If OpusLang = 4 Then
                    JOURNAL1.FillcboISO3950Sites(cboJaw, True)
                ElseIf OpusLang = 0 Then
                    cboJaw.Items.Clear()
                    cboJaw.Items.Add(New VB6.ListBoxItem("Hele munnen", 0))
                    cboJaw.Items.Add(New VB6.ListBoxItem("Overkjeve", 1))
                    cboJaw.Items.Add(New VB6.ListBoxItem("Underkjeve", 2))
                    cboJaw.Items.Add(New VB6.ListBoxItem("Øvre høyre side", 10))
                    cboJaw.Items.Add(New VB6.ListBoxItem("Øvre venstre side", 20))
                    cboJaw.Items.Add(New VB6.ListBoxItem("Nedre venstre side", 30))
                    cboJaw.Items.Add(New VB6.ListBoxItem("Nedre høyre side", 40))
                    cboJaw.SelectedIndex = 0
                Else
                    JOURNAL1.FillJawCbo(cboJaw, False)
                End If

                Dim i As Short
                FormatMSDate(cboPrescrDate)
                FormatMSDate(dtpBehDato)
                If GrpMain = "U" Or GrpMain = "P" Then
                    VisRegBehTid()
                End If


                ' Price and insurance lists are shown only for GrpMain "U" or "P", and never for
                ' GrpCode 29500.
                If GrpMain = "U" OrElse GrpMain = "P" Then
                    If GrpCode <> 29500 Then
                        cboPricelist.Visible = True
                        cboInsurancelist.Visible = True
                        lblPricelist.Visible = True
                        lblInsurancelist.Visible = True
                    Else
                        cboPricelist.Visible = False
                        cboInsurancelist.Visible = False
                        lblPricelist.Visible = False
                        lblInsurancelist.Visible = False
                    End If
                Else
                    cboPricelist.Visible = False
                    cboInsurancelist.Visible = False
                    lblPricelist.Visible = False
                    lblInsurancelist.Visible = False
                End If

                frameExaminationInterval.Visible = False

                Select Case OpusLang

                    Case 0
                        '***************************************
                        'initialisere refusjon for pasienten:
                        PasProsent = Norsk.SettRefProsent(objPas.Refusjon)

                        ' With And, both sides are always evaluated. Direct settlement is preset
                        ' only when neither the employee handles insurance nor the patient is set
                        ' to handle it.
                        If objWkr.PatDealsWithInsurance = False And objPas.HandleInsurance = Norsk.OpusFalseTrue.OpusFalse Then
                            m_bDirekte = True
                            chkDirekte.CheckState = System.Windows.Forms.CheckState.Checked
                        End If
                        Norsk.FillcboNRef(cboRef, Norsk.OpusNRefType.Ingen)
                        cboRef.SelectedIndex = 0

                        Norsk.FillcboNRefusion(cboRefOrto, False)
                        cboRefOrto.SelectedIndex = 0
                        Norsk.FillcboNTimeTillegg(cboTimeTillegg)

                        Norsk.FillcboNRef09(cboTid, Norsk.OpusNRefType09.Ingen, "501", 0)

                        ' The insurance system follows the calendar year of today's date:
                        ' 15.03.2019 selects IS2019. Every date from 01.01.2026 on uses IS2026,
                        ' and so does any date before 2008, through the Else branch. A new year
                        ' needs a new branch here, or it stays on IS2026.
                        If System.DateTime.Compare(Today, CDate("01.01.2008")) >= 0 And System.DateTime.Compare(Today, CDate("01.01.2009")) < 0 Then
                            InsuranceSystem = Norsk.OpusNInsuranceSystem.IS2008
                            Norsk.FillcboNODekning(cboDekning, Norsk.OpusNInsuranceSystem.IS2008)
                        ElseIf System.DateTime.Compare(Today, CDate("01.01.2009")) >= 0 And System.DateTime.Compare(Today, CDate("01.01.2010")) < 0 Then
                            InsuranceSystem = Norsk.OpusNInsuranceSystem.IS2009
                            Norsk.FillcboNODekning(cboDekning, Norsk.OpusNInsuranceSystem.IS2009)
                        ElseIf System.DateTime.Compare(Today, CDate("01.01.2010")) >= 0 And System.DateTime.Compare(Today, CDate("01.01.2011")) < 0 Then
                            InsuranceSystem = Norsk.OpusNInsuranceSystem.IS2010
                            Norsk.FillcboNODekning(cboDekning, Norsk.OpusNInsuranceSystem.IS2010)
                        ElseIf System.DateTime.Compare(Today, CDate("01.01.2011")) >= 0 And System.DateTime.Compare(Today, CDate("01.01.2012")) < 0 Then
                            InsuranceSystem = Norsk.OpusNInsuranceSystem.IS2011
                            Norsk.FillcboNODekning(cboDekning, Norsk.OpusNInsuranceSystem.IS2011)
                        ElseIf System.DateTime.Compare(Today, CDate("01.01.2012")) >= 0 And System.DateTime.Compare(Today, CDate("01.01.2013")) < 0 Then
                            InsuranceSystem = Norsk.OpusNInsuranceSystem.IS2012
                            Norsk.FillcboNODekning(cboDekning, Norsk.OpusNInsuranceSystem.IS2012)
                        ElseIf System.DateTime.Compare(Today, CDate("01.01.2013")) >= 0 And System.DateTime.Compare(Today, CDate("01.01.2014")) < 0 Then
                            InsuranceSystem = Norsk.OpusNInsuranceSystem.IS2013
                            Norsk.FillcboNODekning(cboDekning, Norsk.OpusNInsuranceSystem.IS2013)
                        ElseIf System.DateTime.Compare(Today, CDate("01.01.2014")) >= 0 And System.DateTime.Compare(Today, CDate("01.01.2015")) < 0 Then
                            InsuranceSystem = Norsk.OpusNInsuranceSystem.IS2014
                            Norsk.FillcboNODekning(cboDekning, Norsk.OpusNInsuranceSystem.IS2014)
                        ElseIf System.DateTime.Compare(Today, CDate("01.01.2015")) >= 0 And System.DateTime.Compare(Today, CDate("01.01.2016")) < 0 Then
                            InsuranceSystem = Norsk.OpusNInsuranceSystem.IS2015
                            Norsk.FillcboNODekning(cboDekning, Norsk.OpusNInsuranceSystem.IS2015)
                        ElseIf System.DateTime.Compare(Today, CDate("01.01.2016")) >= 0 And System.DateTime.Compare(Today, CDate("01.01.2017")) < 0 Then
                            InsuranceSystem = Norsk.OpusNInsuranceSystem.IS2016
                            Norsk.FillcboNODekning(cboDekning, Norsk.OpusNInsuranceSystem.IS2016)
                        ElseIf System.DateTime.Compare(Today, CDate("01.01.2017")) >= 0 And System.DateTime.Compare(Today, CDate("01.01.2018")) < 0 Then
                            InsuranceSystem = Norsk.OpusNInsuranceSystem.IS2017
                            Norsk.FillcboNODekning(cboDekning, Norsk.OpusNInsuranceSystem.IS2017)
                        ElseIf System.DateTime.Compare(Today, CDate("01.01.2018")) >= 0 And System.DateTime.Compare(Today, CDate("01.01.2019")) < 0 Then
                            InsuranceSystem = Norsk.OpusNInsuranceSystem.IS2018
                            Norsk.FillcboNODekning(cboDekning, Norsk.OpusNInsuranceSystem.IS2018)
                        ElseIf System.DateTime.Compare(Today, CDate("01.01.2019")) >= 0 And System.DateTime.Compare(Today, CDate("01.01.2020")) < 0 Then
                            InsuranceSystem = Norsk.OpusNInsuranceSystem.IS2019
                            Norsk.FillcboNODekning(cboDekning, Norsk.OpusNInsuranceSystem.IS2019)
                        ElseIf System.DateTime.Compare(Today, CDate("01.01.2020")) >= 0 And System.DateTime.Compare(Today, CDate("01.01.2021")) < 0 Then
                            InsuranceSystem = Norsk.OpusNInsuranceSystem.IS2020
                            Norsk.FillcboNODekning(cboDekning, Norsk.OpusNInsuranceSystem.IS2020)
                        ElseIf System.DateTime.Compare(Today, CDate("01.01.2021")) >= 0 And System.DateTime.Compare(Today, CDate("01.01.2022")) < 0 Then
                            InsuranceSystem = Norsk.OpusNInsuranceSystem.IS2021
                            Norsk.FillcboNODekning(cboDekning, Norsk.OpusNInsuranceSystem.IS2021)
                        ElseIf System.DateTime.Compare(Today, CDate("01.01.2022")) >= 0 And System.DateTime.Compare(Today, CDate("01.01.2023")) < 0 Then
                            InsuranceSystem = Norsk.OpusNInsuranceSystem.IS2022
                            Norsk.FillcboNODekning(cboDekning, Norsk.OpusNInsuranceSystem.IS2022)
                        ElseIf System.DateTime.Compare(Today, CDate("01.01.2023")) >= 0 And System.DateTime.Compare(Today, CDate("01.01.2024")) < 0 Then
                            InsuranceSystem = Norsk.OpusNInsuranceSystem.IS2023
                            Norsk.FillcboNODekning(cboDekning, Norsk.OpusNInsuranceSystem.IS2023)
                        ElseIf System.DateTime.Compare(Today, CDate("01.01.2024")) >= 0 And System.DateTime.Compare(Today, CDate("01.01.2025")) < 0 Then
                            InsuranceSystem = Norsk.OpusNInsuranceSystem.IS2024
                            Norsk.FillcboNODekning(cboDekning, Norsk.OpusNInsuranceSystem.IS2024)
                        ElseIf System.DateTime.Compare(Today, CDate("01.01.2025")) >= 0 And System.DateTime.Compare(Today, CDate("01.01.2026")) < 0 Then
                            InsuranceSystem = Norsk.OpusNInsuranceSystem.IS2025
                            Norsk.FillcboNODekning(cboDekning, Norsk.OpusNInsuranceSystem.IS2025)
                        ElseIf System.DateTime.Compare(Today, CDate("01.01.2026")) >= 0 Then
                            InsuranceSystem = Norsk.OpusNInsuranceSystem.IS2026
                            Norsk.FillcboNODekning(cboDekning, Norsk.OpusNInsuranceSystem.IS2026)
                        Else
                            InsuranceSystem = Norsk.OpusNInsuranceSystem.IS2026
                            Norsk.FillcboNODekning(cboDekning, Norsk.OpusNInsuranceSystem.IS2026)
                        End If

                        ' chkNoArbTid is hidden for every insurance system from 200801 up. The
                        ' InsuranceSystem check further down repeats this for OpusLang 0.
                        If InsuranceSystem >= 200801 Then
                            chkNoArbTid.Checked = False
                            chkNoArbTid.Visible = False
                        End If


                        If GrpMain = "U" Or GrpMain = "P" Then
                            Select Case GrpCode
                                Case 27500, 29397
                                    frame.Visible = False
                                    Me.m_bTekniker = True
                                    chkBrukFulltHon.Visible = True
                                    chkBrukFulltHon.CheckState = System.Windows.Forms.CheckState.Checked
                            End Select

                            VisNoTrRef(False)

                            If GrpCode <> 29500 Then
                                fraNoTrygdRef.Visible = True
                            End If

                            If objWkr.KjOrt Then
                                chkTilleggSpesialist.CheckState = System.Windows.Forms.CheckState.Checked
                                ' Index 2 requires the list filled by FillcboNTimeTillegg above to
                                ' hold at least three items.
                                cboTimeTillegg.SelectedIndex = 2
                            End If

                            If GrpMain = "U" OrElse GrpMain = "P" Then
                                VisRegBehTid()
                            End If

                            '*******************************
                            'Frikortfeature ...
                            If objPas.Refusjon = 0 Then
                                ' If no item's ItemData equals objPas.Refusjon, the loop below
                                ' selects nothing and index 0, set when the list was filled,
                                ' stays.
                                cboRefOrto.SelectedIndex = 0
                            Else
                                For i = 0 To cboRefOrto.Items.Count - 1
                                    If VB6.GetItemData(cboRefOrto, i) = objPas.Refusjon Then
                                        cboRefOrto.SelectedIndex = i
                                        Exit For
                                    End If
                                Next i
                            End If
                            'Frikort for selskapet
                            Dim strFrikDato As String
                            ' An empty string means the patient has no free card. The date is
                            ' shown in the text either way, but the box is checked only when it
                            ' falls in the current year.
                            strFrikDato = Norsk.PasHarFrikort()
                            If strFrikDato <> "" Then
                                chkFrikort.Text = "Frikort - " & strFrikDato
                                If Year(strFrikDato) = Year(Now) Then
                                    chkFrikort.CheckState = System.Windows.Forms.CheckState.Checked
                                End If
                            End If

                            ' The order of these moves matters. lblPat/txtPat take the old DKSFU
                            ' position first, then DKSFU takes the old DKdanmark position, and
                            ' only then does DKdanmark move left. Running them in another order
                            ' would stack two controls on the same spot.
                            lblPat.Left = lblDKSFU.Left
                            txtPat.Left = txtDKSFU.Left
                            txtPat.BackColor = txtDKSFU.BackColor
                            txtPat.ReadOnly = True

                            lblDKSFU.Left = lblDKdanmark.Left
                            txtDKSFU.Left = txtDKdanmark.Left
                            txtDKSFU.TextAlign = txtPat.TextAlign

                            ' This moves the control 900 twips left, going through twips so the
                            ' offset scales with the screen's twips per pixel. At 96 DPI that is
                            ' 60 pixels.
                            lblDKdanmark.Left = VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(lblDKdanmark.Left) - 900)
                            txtDKdanmark.Left = VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(txtDKdanmark.Left) - 900)
                            txtDKdanmark.TextAlign = txtPat.TextAlign
                            lblPat.Visible = True
                            txtPat.Visible = True
                            lblDKSFU.Visible = True
                            txtDKSFU.Visible = True
                            lblDKdanmark.Visible = True
                            txtDKdanmark.Visible = True
                            ' These positions are computed from lblDKdanmark after its move above,
                            ' so they must stay after it. Moms sits left of DKdanmark and
                            ' TandTeknik left of Moms, with a 5 pixel gap each time.
                            lblMoms.Left = lblDKdanmark.Left - txtMoms.Width - 5
                            txtMoms.Left = lblMoms.Left
                            txtTandTeknik.Left = txtMoms.Left - txtTandTeknik.Width - 5
                            lblTandTeknik.Left = txtTandTeknik.Left - 74
                        End If
                    Case 1
                        ' Both frames shift 30 pixels right.
                        frame.Left += 30
                        frameEndo.Left += 30
                        ' 3300 twips, which is 220 pixels at 96 DPI.
                        DebiteringsFrame.Top = VB6.TwipsToPixelsY(3300)

                        txtDKdanmark.Visible = True
                        lblDKdanmark.Visible = True
                        lblDKSFU.Visible = True
                        txtDKSFU.Visible = True

                        lstHon.Width = VB6.TwipsToPixelsX(3300)
                        If objNet.Utg1 = 4 Then
                            chkTVR99.CheckState = System.Windows.Forms.CheckState.Checked
                        End If
                        If GrpMain = "U" OrElse GrpMain = "P" Then
                            ShowDebit()
                        End If

                        chkGaranti.Visible = True
                        chkPasient100.Visible = True
                        chkFK100.Visible = True
                        chkBarn.Visible = True
                        chkAb.Visible = True
                        chkAb.Enabled = False
                        chk65.Visible = True
                        If GrpMain = "U" OrElse GrpMain = "P" Then
                            chkTVR99.Visible = True
                        End If
                        'Temporary assignement ....DOES NO TAKE IN CONSIDERATION THAT THE PATIENT SHOULD BE VISIBLE.

                        Dim sweKat As Short
                        ' The category is derived from today's date only.
                        sweKat = Svensk.TVRFordelningsKategori(Today)

                        Select Case sweKat
                            ' intChecked records which TVR level was applied: 1 for levels 0 and
                            ' 1, then 3, 4, 5, 2, 7 for AID, and 6 for 65 and older at level 1.
                            Case 0, 1 'Level 1-2
                                intChecked = 1 'do nothing just not display the blue text.

                            Case 3 'Level 3 Funksjonshemming
                                intChecked = 3 'do nothing Just display the blue text.
                                ' The box is checked only when it is enabled, but the green colour
                                ' is applied in any case. This marks the level suggested by the
                                ' date even when the user cannot change it.
                                If chkFK100.Enabled Then
                                    chkFK100.CheckState = System.Windows.Forms.CheckState.Checked
                                End If
                                chkFK100.ForeColor = System.Drawing.ColorTranslator.FromOle(CInt(strGreen))

                            Case 4 'Level 4 Barnflink
                                intChecked = 4
                                If chkBarn.Enabled Then
                                    chkBarn.CheckState = System.Windows.Forms.CheckState.Checked
                                End If
                                chkBarn.ForeColor = System.Drawing.ColorTranslator.FromOle(CInt(strGreen))
                            Case 5 'påbyggnadsflink
                                intChecked = 5
                                If chkPar9.Enabled Then
                                    chkPar9.CheckState = System.Windows.Forms.CheckState.Checked
                                End If
                                chkPar9.ForeColor = System.Drawing.ColorTranslator.FromOle(CInt(strGreen))

                            Case 2
                                'Assign manuellt the cbox
                                If objPas.AID Then
                                    intChecked = 7 'Patient with AID should be handled in a Special manner
                                    If chkAb.Enabled Then
                                        chkAb.CheckState = System.Windows.Forms.CheckState.Checked
                                    End If
                                    chkAb.ForeColor = System.Drawing.ColorTranslator.FromOle(CInt(strGreen))
                                Else
                                    optTVR2008Patient.Checked = True
                                    intChecked = 2
                                    If chkPasient100.Enabled Then
                                        chkPasient100.CheckState = System.Windows.Forms.CheckState.Checked
                                    End If
                                    chkPasient100.ForeColor = System.Drawing.ColorTranslator.FromOle(CInt(strGreen))
                                End If
                        End Select
                        'Age denenke ... the person is 65 and older
                        If DateDiff(DateInterval.Day, Today, DateAdd(DateInterval.Year, 65, DataKonv.MakeDate(CStr(Year(objPas.PasFDato)), "01", "01"))) < 0 Then
                            If sweKat = 1 Then 'Level 1 must be checked as well
                                intChecked = 6
                                If chk65.Enabled Then
                                    chk65.CheckState = System.Windows.Forms.CheckState.Checked
                                End If
                                chk65.ForeColor = System.Drawing.ColorTranslator.FromOle(CInt(strGreen))
                            Else
                                chk65.Font = VB6.FontChangeBold(chk65.Font, True)
                                chk65.ForeColor = Color.Blue
                            End If
                        End If
                        ' Lets queued window messages run before setup continues. Any handler
                        ' fired here runs while bStartup is still True.
                        System.Windows.Forms.Application.DoEvents()
                    Case 2
                        fraDKdanmark.Visible = True
                        fraDKFordeling.Visible = True
                        txtDKdanmark.Visible = True
                        lblDKdanmark.Visible = True
                        lblDKSFU.Visible = True
                        txtDKSFU.Visible = True
                        lblPat.Visible = True
                        txtPat.Visible = True

                        lbl2.Left = lblDKSFU.Left
                        tBel.Left = txtDKSFU.Left

                        lblDKSFU.Left = lblDKdanmark.Left
                        txtDKSFU.Left = txtDKdanmark.Left

                        lblDKdanmark.Left = VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(lblDKdanmark.Left) - 900)
                        txtDKdanmark.Left = VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(txtDKdanmark.Left) - 900)
                        cboTimeDeb.Width = VB6.TwipsToPixelsX(4000)
                    Case 3
                        JOURNAL1.FillCboOpeningHours(cboOpeningHours, True)
                        chkAmountOnlyOnce.Height = VB6.TwipsToPixelsY(400)
                        lTakst.Width = VB6.TwipsToPixelsX(2100)
                        TakstVerdiL.Width = VB6.TwipsToPixelsX(1400)
                        ' Right-aligns TakstVerdiL with lTakst. The left edge is lTakst.Left +
                        ' 2100 - 1400, that is lTakst.Left + 700 twips.
                        TakstVerdiL.Left = VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(lTakst.Left) + VB6.PixelsToTwipsX(lTakst.Width) - VB6.PixelsToTwipsX(TakstVerdiL.Width))
                        lTn.Width = VB6.TwipsToPixelsX(2100)
                        cboTn.Width = VB6.TwipsToPixelsX(1400)
                        ' Same right alignment for cboTn: lTn.Left + 700 twips.
                        cboTn.Left = VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(lTn.Left) + VB6.PixelsToTwipsX(lTn.Width) - VB6.PixelsToTwipsX(cboTn.Width))
                        If GrpCode <> 12700 AndAlso GrpCode <> 29500 Then
                            fraFiKela.Visible = True
                        End If
                        lblDKSFU.Visible = True
                        txtDKSFU.Visible = True

                        lstHon.Width = VB6.TwipsToPixelsX(3300)

                        If GrpMain = "U" OrElse GrpMain = "P" Then
                            ShowDebit()
                        End If
                        ShowSpecialist()
                    Case 4
                        ' This width is set in pixels directly, unlike the twips conversions used
                        ' elsewhere in this method.
                        cboJaw.Width = 148

                        ' Same rule as for OpusLang 0, but it uses chkDirekteIs. If the employee
                        ' handles insurance, the box is also locked.
                        If objWkr.PatDealsWithInsurance = False And objPas.HandleInsurance = Norsk.OpusFalseTrue.OpusFalse Then
                            m_bDirekte = True
                            chkDirekteIs.CheckState = System.Windows.Forms.CheckState.Checked
                        Else
                            If objWkr.PatDealsWithInsurance Then
                                chkDirekteIs.Enabled = False
                            End If
                        End If
                        '***************************************
                        'initialisere trygderegler for pasientens sikringstype (fra PAsient:
                        FillcboIsRef(cboRefIs)
                        ' The list must be filled before the patient's insurance type can be
                        ' selected in it.
                        SelectItemInCboRefIs(objPas.SikringsType1)
                        FillcboIsDekning(cboDekningIs)

                        If GrpMain = "U" Or GrpMain = "P" Then
                            VisIsTrRef(False)
                            fraIsTrygdRef.Visible = True

                            If objWkr.KjOrt Then
                                chkTilleggSpesialist.CheckState = System.Windows.Forms.CheckState.Checked
                            End If

                            ' Unlike the other branches, only GrpMain "U" calls VisRegBehTid here.
                            If GrpMain = "U" Then
                                VisRegBehTid()
                            End If

                            lblPat.Left = lblDKSFU.Left
                            txtPat.Left = txtDKSFU.Left
                            txtPat.BackColor = txtDKSFU.BackColor
                            txtPat.ReadOnly = True

                            lblDKSFU.Left = lblDKdanmark.Left
                            txtDKSFU.Left = txtDKdanmark.Left
                            txtDKSFU.TextAlign = txtPat.TextAlign

                            lblDKdanmark.Left = VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(lblDKdanmark.Left) - 900)
                            txtDKdanmark.Left = VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(txtDKdanmark.Left) - 900)
                            txtDKdanmark.TextAlign = txtPat.TextAlign
                            lblPat.Visible = True
                            txtPat.Visible = True
                            lblDKSFU.Visible = True
                            txtDKSFU.Visible = True
                            lblDKdanmark.Visible = True
                            txtDKdanmark.Visible = True
                        End If

                End Select

                cboAntall.Items.Clear()
                ' Quantities 1 to 99, and index 0 selects 1.
                For i = 1 To 99
                    cboAntall.Items.Add(CStr(i))
                Next i
                cboAntall.SelectedIndex = 0
                ShowToothTechnique()

                SetDebit() 'Viser debitering  NB! Skal velges riktig debitering
                ShowInvoiced() 'Vise faktureringsopsjoner
                'For all groups that display Periodontal values
                If GrpCode = 25500 Or GrpCode = 29330 Then
                    chk(0).Visible = True
                    If objWkr.KjOrt Then
                        chk(0).Text = LoadResString(3244) 'grober
                    Else
                        chk(0).Text = LoadResString(3196) 'dypere enn 6 mm
                    End If

                    chk(1).Visible = True
                    chk(1).Text = LoadResString(3197) 'Periodontal Co18
                    chk(2).Visible = True
                    chk(2).Text = LoadResString(3235) 'Periodontal Co18
                ElseIf GrpCode = 25200 And GrpMain = "U" And objNet.Utg1 = 4 Then
                    chk(1).Visible = True
                    chk(1).Text = LoadResString(3249) ' tvr99
                ElseIf GrpCode = 24000 And GrpMain = "U" Then
                    chk(0).Visible = True
                    chk(0).Text = LoadResString(3198) ' NUP
                    chk(1).Visible = True
                    chk(1).Text = LoadResString(3249) ' tvr99
                    chk(2).Visible = True
                    chk(2).Text = LoadResString(3196) ' dypere
                    If objNet.Utg1 = 5 Or objNet.Utg1 = 6 Or objNet.Utg1 = 2 Or objNet.Utg1 = 1 Then
                        chk(3).Visible = True
                        chk(3).Text = LoadResString(3271) ' Ortodondi 1 trinn
                    End If
                ElseIf GrpCode = 24000 And GrpMain = "P" Then
                    If objNet.Utg1 = 5 Or objNet.Utg1 = 6 Or objNet.Utg1 = 2 Or objNet.Utg1 = 1 Then
                        chk(3).Visible = True
                        chk(3).Text = LoadResString(3271) ' Ortodondi 1 trinn
                    End If
                ElseIf GrpCode = 25000 And Svensk.GlbsJrVisning = "U" Then
                    'Revision of option for DK not yet finished.
                    chk(1).Visible = True
                    chk(1).Text = LoadResString(3249) ' tvr99
                    chk(2).Visible = True
                    chk(2).Text = LoadResString(9477) ' Tannstörning

                    ' chk(2) can only be used while TnValgt is set.
                    If Not TnValgt Then chk(2).Enabled = False Else chk(2).Enabled = True
                    If OPUS.Global.OpusGlobal.Instance().App.Country = CType(4, Main.OpusCountry) Then

                        chk(3).Visible = True
                        chk(3).Text = OPUS.UI.Main.Properties.Resources.Event_FluorineCoating
                    End If
                ElseIf GrpCode = 12400 Or GrpCode = 12401 Or GrpCode = 12402 Or GrpCode = 12403 Then
                    'alle endo gruppene

                    If GetSetting("Opus", "Endo", "Auto", "true") Then
                        chk(0).CheckState = System.Windows.Forms.CheckState.Checked
                    End If

                ElseIf GrpCode >= 11000 And GrpCode <= 11006 Then
                    'Revision of option for DK not yet finished.
                    chk(1).Visible = True
                    chk(1).Text = LoadResString(9477) ' Tannstörning
                ElseIf GrpCode = 29400 And Svensk.GlbsJrVisning = "U" Then
                    chk(0).Visible = True
                    chk(0).Text = LoadResString(3199) 'tvr99
                    frameEndo.Visible = True
                    ' AndAlso keeps the array lookup from running when GLBLongEndo is 0 or less.
                    ' The array is indexed by the current record's Tann value, and -1 there means
                    ' nothing is set yet for that tooth.
                    If GLBLongEndo > 0 AndAlso _arrSelectedToothSurfaceIndex(objJr.rs.Fields("Tann").Value) = -1 Then
                        _arrSelectedToothSurfaceIndex(objJr.rs.Fields("Tann").Value) = 245760
                    End If
                    ' Scans two-digit tooth numbers 11 to 88 and uses only the first one with a
                    ' positive value, because of the Exit For below. An index in the range that
                    ' matches none of the lists, such as 19, still ends the scan and leaves the
                    ' default channel labels. Channel controls are only ever made visible here,
                    ' never hidden.
                    For i = 11 To 88
                        If _arrSelectedToothSurfaceIndex(i) > 0 Then
                            If i = 23 Or i = 22 Or i = 21 Or i = 13 Or i = 12 Or i = 11 Or i = 63 Or i = 62 Or i = 61 Or i = 53 Or i = 52 Or i = 51 Then
                                'if tooth=1 channel then only "centre channel must be shown ex "P"
                                lKanal0.Text = LoadResString(3200) '"C"
                            ElseIf i = 24 Or i = 25 Or i = 14 Or i = 15 Or i = 64 Or i = 65 Or i = 54 Or i = 55 Then
                                '2 channels
                                lKanal0.Text = LoadResString(3200) '"C"
                                lKanal1.Visible = True
                                lKanal1.Text = "B"
                                tLengde1.Visible = True
                                tReamer1.Visible = True
                                tRef1.Visible = True
                                lKanal2.Visible = True
                                lKanal2.Text = "P"
                                tLengde2.Visible = True
                                tReamer2.Visible = True
                                tRef2.Visible = True
                            ElseIf i = 16 Or i = 17 Or i = 18 Or i = 26 Or i = 27 Or i = 28 Or i = 56 Or i = 57 Or i = 58 Or i = 66 Or i = 67 Or i = 68 Then
                                '5 kanaler
                                lKanal0.Text = "MB"
                                lKanal1.Visible = True
                                lKanal1.Text = "MB2"
                                tLengde1.Visible = True
                                tReamer1.Visible = True
                                tRef1.Visible = True
                                lKanal2.Visible = True
                                lKanal2.Text = "DB"
                                tLengde2.Visible = True
                                tReamer2.Visible = True
                                tRef2.Visible = True
                                lKanal3.Visible = True
                                lKanal3.Text = "P"
                                tLengde3.Visible = True
                                tReamer3.Visible = True
                                tRef3.Visible = True
                                lKanal4.Visible = True
                                lKanal4.Text = "B"
                                tLengde4.Visible = True
                                tReamer4.Visible = True
                                tRef4.Visible = True
                                lKanal5.Visible = True
                                lKanal5.Text = LoadResString(3200) '"C"
                                tLengde5.Visible = True
                                tReamer5.Visible = True
                                tRef5.Visible = True
                            ElseIf i = 31 Or i = 32 Or i = 41 Or i = 42 Or i = 71 Or i = 72 Or i = 81 Or i = 82 Then
                                '2 channel
                                lKanal0.Text = LoadResString(3200) '"C"
                                lKanal1.Visible = True
                                lKanal1.Text = "B"
                                tLengde1.Visible = True
                                tReamer1.Visible = True
                                tRef1.Visible = True
                                lKanal2.Visible = True
                                lKanal2.Text = "L"
                                tLengde2.Visible = True
                                tReamer2.Visible = True
                                tRef2.Visible = True
                            ElseIf i = 33 Or i = 34 Or i = 35 Or i = 43 Or i = 44 Or i = 45 Or i = 73 Or i = 74 Or i = 75 Or i = 83 Or i = 84 Or i = 85 Then
                                '3 channel
                                'Vanlig måte er "Venstre" (L) og "Høyre" (R)

                                lKanal0.Text = LoadResString(3200) '"C"
                                lKanal1.Visible = True
                                lKanal1.Text = "L"
                                tLengde1.Visible = True
                                tReamer1.Visible = True
                                tRef1.Visible = True
                                lKanal2.Visible = True
                                lKanal2.Text = "B"
                                tLengde2.Visible = True
                                tReamer2.Visible = True
                                tRef2.Visible = True
                            ElseIf i = 36 Or i = 37 Or i = 38 Or i = 46 Or i = 47 Or i = 48 Or i = 76 Or i = 77 Or i = 77 Or i = 86 Or i = 87 Or i = 88 Then
                                '4 Channels
                                lKanal0.Text = "MB"
                                lKanal1.Visible = True
                                lKanal1.Text = "ML"
                                tLengde1.Visible = True
                                tReamer1.Visible = True
                                tRef1.Visible = True
                                lKanal2.Visible = True
                                lKanal2.Text = "D"
                                tLengde2.Visible = True
                                tReamer2.Visible = True
                                tRef2.Visible = True
                                lKanal3.Visible = True
                                lKanal3.Text = "DB"
                                tLengde3.Visible = True
                                tReamer3.Visible = True
                                tRef3.Visible = True
                                lKanal4.Visible = True
                                lKanal4.Text = "DL"
                                tLengde4.Visible = True
                                tReamer4.Visible = True
                                tRef4.Visible = True
                                lKanal5.Visible = True
                                lKanal5.Text = "M"
                                tLengde5.Visible = True
                                tReamer5.Visible = True
                                tRef5.Visible = True
                                lKanal6.Visible = True
                                lKanal6.Text = LoadResString(3200) '"C"
                                tLengde6.Visible = True
                                tReamer6.Visible = True
                                tRef6.Visible = True

                            End If
                            Exit For
                        End If
                    Next i
                ElseIf GrpCode = 27000 Then
                    If GrpMain = "U" Then
                        chk(1).Visible = True
                        chk(1).Text = LoadResString(3249) ' tvr99
                    End If
                    If GrpMain = "P" Then
                        pbRegbilde.Visible = False
                    Else
                        pbRegbilde.Visible = True
                    End If

                    pbRegbilde.Text = LoadResString(3201)

                    ' The button stays visible but is disabled when PerioExists reports an entry
                    ' for this patient today.
                    If PerioExists(GLBPID, Today) Then
                        pbRegbilde.Enabled = False
                    End If
                    'Periocase

                ElseIf GrpCode = 12200 And (objNet.Utg1 = 2 Or OpusLang = 1) Then
                    pbRegbilde.Visible = True
                    pbRegbilde.Text = LoadResString(3201)
                ElseIf GrpCode = 22800 Then
                    HonFrame.Enabled = False
                ElseIf GrpCode = 22100 Or GrpCode = 29392 Then
                    pbRegbilde.Visible = True
                    pbRegbilde.Text = LoadResString(3201)
                ElseIf GrpCode = 22803 Or GrpCode = 22806 Then
                    pbRegbilde.Visible = True
                    pbRegbilde.Text = LoadResString(3201)

                ElseIf GrpCode = 28000 Then
                    frame.Visible = True
                    KodeOpt(0).Text = LoadResString(3202)
                    KodeOpt(1).Text = LoadResString(3203)
                    KodeOpt(2).Visible = True
                    KodeOpt(2).Text = LoadResString(3204)
                    KodeOpt(3).Visible = True
                    KodeOpt(3).Text = LoadResString(3205) '''***Bytte ut pga endring etter utprøving
                    ' KodeOpt(4) takes KodeOpt(5)'s position first. KodeOpt(5) is then placed 15
                    ' pixels below KodeOpt(3), so these two lines must stay in this order.
                    KodeOpt(4).Top = KodeOpt(5).Top
                    KodeOpt(5).Top = KodeOpt(3).Top + 15

                    KodeOpt(4).Visible = True
                    KodeOpt(4).Text = LoadResString(3206) '***Bytte ut pga endring etter utprøving

                    KodeOpt(5).Visible = True
                    KodeOpt(5).Text = LoadResString(3207) '***Bytte ut pga endring etter utprøving
                    If OpusLang <> 1 AndAlso OPUS.Global.OpusGlobal.Instance().App.MajorType = Main.MajorApplicationType.Dental Then
                        KodeOpt(4).Checked = True
                    End If

                ElseIf GrpCode = 25200 And OpusLang = 1 Then
                    chkPasient100.CheckState = System.Windows.Forms.CheckState.Checked
                    ShowMVA(True)
                    chk99.Visible = True
                    chkPar9.Visible = False
                ElseIf GrpCode = 10300 Then
                    frame.Visible = True
                    KodeOpt(0).Text = LoadResString(3202)
                    KodeOpt(1).Text = LoadResString(3203)
                    KodeOpt(2).Visible = True
                    KodeOpt(2).Text = LoadResString(3204)
                    KodeOpt(3).Visible = True
                    KodeOpt(3).Text = LoadResString(3205)
                    KodeOpt(4).Visible = True ' true... ved endring etter utpröving
                    KodeOpt(4).Text = LoadResString(3207)
                    KodeOpt(5).Visible = True
                    KodeOpt(5).Text = LoadResString(3208)
                    Dim top_temp As Integer
                    ' Swaps the vertical positions of KodeOpt(6) and KodeOpt(7) through top_temp.
                    top_temp = KodeOpt(6).Top
                    KodeOpt(6).Top = KodeOpt(7).Top ' Ved endring etter utpörving flyttas plats på kodoptions
                    KodeOpt(7).Top = top_temp
                    KodeOpt(6).Visible = True : KodeOpt(6).Text = LoadResString(3209)
                    KodeOpt(7).Visible = True : KodeOpt(7).Text = LoadResString(3210)

                    ' KodeOpt(6) is the default choice except when OpusLang is 1 and Utg1 is 6.
                    If Not (OpusLang = 1 And objNet.Utg1 = 6) Then
                        KodeOpt(6).Checked = True
                    End If
                ElseIf GrpCode = 22100 Then
                    pbRegbilde.Visible = True
                    If objNet.Utg1 = 2 Then
                        frame.Visible = True

                        KodeOpt(0).Text = LoadResString(3211)
                        KodeOpt(1).Text = LoadResString(3212)
                        KodeOpt(2).Visible = True
                        KodeOpt(2).Text = LoadResString(3213)
                        KodeOpt(3).Visible = True
                        KodeOpt(3).Text = LoadResString(3214)
                        KodeOpt(4).Visible = True
                        KodeOpt(4).Text = LoadResString(3215)
                        KodeOpt(5).Visible = True
                        KodeOpt(5).Text = LoadResString(3216)
                        KodeOpt(6).Visible = True
                        KodeOpt(6).Text = LoadResString(3217)

                    End If

                ElseIf GrpCode = 32100 Then
                    pbRegbilde.Visible = True
                    pbRegbilde.Text = LoadResString(3201)
                    If objNet.Utg1 = 2 Then

                        KodeOpt(0).Text = LoadResString(3211)
                        KodeOpt(1).Text = LoadResString(3212)
                        KodeOpt(2).Visible = True
                        KodeOpt(2).Text = LoadResString(3213)
                        KodeOpt(3).Visible = True
                        KodeOpt(3).Text = LoadResString(3214)
                        KodeOpt(4).Visible = True
                        KodeOpt(4).Text = LoadResString(3215)
                        KodeOpt(5).Visible = True
                        KodeOpt(5).Text = LoadResString(3216)
                        KodeOpt(6).Visible = True
                        KodeOpt(6).Text = LoadResString(3217)

                    End If
                ElseIf GrpCode = 29210 Then
                    pbRegbilde.Visible = True
                    pbRegbilde.Text = LoadResString(3201)
                ElseIf GrpCode = 29220 Then
                    pbRegbilde.Visible = True
                    pbRegbilde.Text = LoadResString(3201)
                ElseIf GrpCode = 29230 Then
                    pbRegbilde.Visible = True
                    pbRegbilde.Text = LoadResString(3201)
                ElseIf GrpCode = 29240 Then
                    pbRegbilde.Visible = True
                    pbRegbilde.Text = LoadResString(3201)
                ElseIf GrpCode = 29250 Then
                    pbRegbilde.Visible = True
                    pbRegbilde.Text = LoadResString(3201)
                ElseIf GrpCode = 29260 Then
                    pbRegbilde.Visible = True
                    pbRegbilde.Text = LoadResString(3201)
                ElseIf GrpCode = 29270 Then
                    pbRegbilde.Visible = True
                    pbRegbilde.Text = LoadResString(3201)
                ElseIf GrpCode = 29399 Then
                    pbRegbilde.Visible = True
                    pbRegbilde.Text = LoadResString(3201)
                End If

                If GrpMain = "P" Or GrpMain = "U" Then

                    ' Precedence: the employee's own fee (EgenTakst) comes first, then KjOrt, then
                    ' the patient's age or group.
                    If objWkr.EgenTakst = True Then
                        optPriceType4.Checked = True
                    ElseIf objWkr.KjOrt Then
                        optPriceType2.Checked = True
                    Else
                        Dim patAge As Long
                        'Marker prisgruppen ut fra pasientens alder
                        patAge = DateDiff(DateInterval.Year, objPas.PasFDato, Today)

                        If OpusLang = 0 And patAge <= 18 Then
                            optPriceType4.Checked = True
                        ElseIf objNet.Utg1 = 2 Then
                            Dim strTmp As String

                            ' An empty group falls back to price type 2. Left() is used for the
                            ' two-letter prefixes. Substring is safe only because the string was
                            ' checked as non-empty.
                            strTmp = objPas.GetGruppe(objPas.PasFDato, Today)
                            If strTmp <> "" Then
                                If Microsoft.VisualBasic.Left(strTmp, 2) = "A1" Then
                                    optPriceType4.Checked = True
                                ElseIf Microsoft.VisualBasic.Left(strTmp, 2) = "A2" Then
                                    optPriceType4.Checked = True
                                ElseIf Microsoft.VisualBasic.Left(strTmp, 1) = "B" Then
                                    optPriceType4.Checked = True
                                ElseIf strTmp.Substring(0, 1) = "C" Then
                                    optPriceType4.Checked = True
                                ElseIf strTmp.Substring(0, 1) = "E" Then
                                    ' Expects a digit in the second place. "E3" selects price type
                                    ' 4, "E7" selects price type 2.
                                    If CInt(strTmp.Substring(1, 1)) <= 5 Then
                                        optPriceType4.Checked = True
                                    Else
                                        optPriceType2.Checked = True
                                    End If
                                Else
                                    If objNet.Utg2 = 1 Then
                                        optPriceType4.Checked = True
                                    ElseIf OPUS.Global.OpusGlobal.Instance().App.MajorType = Main.MajorApplicationType.Medical Then

                                        'Medical
                                        If strTmp.Substring(0, 1) = "D" Then
                                            optPriceType3.Checked = True

                                        ElseIf strTmp = "F" Then
                                            optPriceType4.Checked = True

                                        ElseIf strTmp.Substring(0, 1) = "G" Then
                                            If PatientGroupMatchDentalRecordSetting(strTmp) Then
                                                optPriceType2.Checked = True
                                            Else
                                                optPriceType4.Checked = True
                                            End If

                                        ElseIf strTmp.Substring(0, 1) = "T" Then
                                            If PatientGroupMatchDentalRecordSetting(strTmp) Then
                                                optPriceType2.Checked = True
                                            Else
                                                optPriceType4.Checked = True
                                            End If

                                        ElseIf strTmp.Substring(0, 1) = "V" Then
                                            optPriceType2.Checked = True

                                        Else
                                            optPriceType2.Checked = True
                                        End If
                                        '***************************************************************
                                    Else

                                        'Viewing for DENTAL users(standard)
                                        optPriceType2.Checked = True
                                    End If

                                End If
                            Else
                                optPriceType2.Checked = True
                            End If
                        Else
                            optPriceType2.Checked = True
                        End If
                    End If

                    If OpusLang = 2 Then
                        ' Values 0 and 2 both select optDKSS(2), but only 0 also checks
                        ' chkDKPat100. Values 3 and 5 share optDKSS(3). Any other value leaves
                        ' every option unset.
                        Select Case objPas.SikringsType1
                            Case 0
                                optDKSS(2).Checked = True
                                chkDKPat100.CheckState = System.Windows.Forms.CheckState.Checked
                            Case 1
                                optDKSS(1).Checked = True
                            Case 2
                                optDKSS(2).Checked = True
                            Case 3, 5
                                optDKSS(3).Checked = True
                            Case 4
                                optDKSS(4).Checked = True
                        End Select
                        '*************************************
                        Select Case objPas.SikringsType2
                            Case 1
                                optDKdanmark(1).Checked = True
                            Case 2
                                optDKdanmark(2).Checked = True
                            Case 5
                                optDKdanmark(3).Checked = True
                            ' Any SikringsType2 other than 1, 2 or 5 falls back to
                            ' optDKdanmark(0).
                            Case Else
                                optDKdanmark(0).Checked = True
                        End Select

                    ElseIf OpusLang = 3 Then
                        '***************************************
                        'initialisere sikringskoder for pasientens sikringstype (fra Pasient:
                        Select Case objPas.SikringsType1
                            ' A SikringsType1 outside 0 to 3 leaves every optFiKela option
                            ' unchecked.
                            Case 0
                                optFiKela(0).Checked = True
                            Case 1
                                optFiKela(1).Checked = True
                            Case 2
                                optFiKela(2).Checked = True
                            Case 3
                                optFiKela(3).Checked = True
                        End Select
                        If objPas.SpecialDisease Then
                            chkFiSpecDisease.CheckState = System.Windows.Forms.CheckState.Checked
                        End If
                    End If

                    ' The fee frame stays hidden for GrpCode 20450, 12700 and 29500.
                    If GrpCode <> 20450 AndAlso GrpCode <> 12700 AndAlso GrpCode <> 29500 Then
                        HonFrame.Visible = True
                    End If

                    ' The fee value is shown for every OpusLang except 0 and 4, and never for
                    ' 29500.
                    If OpusLang <> 0 AndAlso OpusLang <> 4 AndAlso GrpCode <> 29500 Then
                        TakstVerdiL.Visible = True
                        lTakst.Visible = True
                    End If

                ElseIf GrpMain = "D" Then
                    chk(0).Visible = True
                    chk(0).Text = LoadResString(3218)

                    frameTerapi.Visible = True
                    If _opusSetting.GetSettingGroup(5000)(CType(16, Main.RecordSettings)).ValueToBool() AndAlso GrpCode <> 12700 Then
                        TakstVerdiL.Visible = True
                        TakstVerdiL.BackColor = System.Drawing.Color.White
                        lTakst.Text = LoadResString(3219)
                        lTakst.Visible = True
                        pbTimetakster.Text = LoadResString(3219)
                        pbTimetakster.Visible = True
                    End If
                End If
                'Hvis det er dentaljournal - fjern nederste del med Honorar osv.
                If GrpMain = "P" And GrpCode <> 29400 Then
                    chk(0).Visible = False
                    chk(1).Visible = False
                    chk(2).Visible = False
                End If


                LoadComboBox.LoadCboTreatmentList(cboTreatmentlist, True)
                If GrpMain = "U" Or GrpMain = "P" Then
                    Dim currentInsuranceListId As Guid

                    ' From 2023 on, OpusLang 3 loads the insurance list without a current id. The
                    ' Guid.Empty branch further down then selects the last entry instead of
                    ' matching an insurance system.
                    If OpusLang = 3 Then
                        If Today.Year >= 2023 Then
                            currentInsuranceListId = Guid.Empty
                        Else
                            currentInsuranceListId = GetCurrentInsuranceList()
                        End If
                    Else
                        currentInsuranceListId = GetCurrentInsuranceList()
                    End If

                    LoadComboBox.LoadCboInsuranceList(cboInsurancelist, currentInsuranceListId)

                    If OpusLang = 1 Then

                        SetSeTVRControls()
                    ElseIf OpusLang = 0 Then
                        ' Reloads the list already filled above, then selects the first entry
                        ' whose start date equals the InsuranceSystem chosen from today's date. If
                        ' no entry matches, the selection stays as the reload left it.
                        LoadComboBox.LoadCboInsuranceList(cboInsurancelist, True)
                        For i = 0 To cboInsurancelist.Items.Count - 1
                            If Norsk.GetInsuranceListStartDate(cboInsurancelist.Items(i)(0)) = InsuranceSystem Then
                                cboInsurancelist.SelectedIndex = i
                                Exit For
                            End If
                        Next

                    ElseIf OpusLang = 3 Then
                        If currentInsuranceListId = Guid.Empty Then
                            cboInsurancelist.SelectedIndex = cboInsurancelist.Items.Count - 1
                            VisRegBehTid()
                        Else
                            LoadComboBox.LoadCboInsuranceList(cboInsurancelist, True)
                            InsuranceSystem = GetFIInsuranceListInsuranceSystem(currentInsuranceListId)

                            ' Selects the entry whose insurance system equals that of the current
                            ' list. VisRegBehTid runs only when a match is found.
                            For i = 0 To cboInsurancelist.Items.Count - 1
                                If GetFIInsuranceListInsuranceSystem(cboInsurancelist.Items(i)(0)) = InsuranceSystem Then
                                    cboInsurancelist.SelectedIndex = i
                                    VisRegBehTid()
                                    Exit For
                                End If
                            Next
                        End If
                    End If

                End If

                LoadComboBox.LoadCboPriceList(cboPricelist, True)

                ' -1 means no stored treatment list. The index must also be below the item count
                ' of cboTreatmentlist.
                If JrRegTreatmentListID <> -1 And JrRegTreatmentListID < cboTreatmentlist.Items.Count Then
                    If JrRegTreatmentListID <= cboTreatment.Items.Count Then
                        cboTreatmentlist.SelectedIndex = JrRegTreatmentListID
                    End If
                End If

                If OpusLang = 0 Then
                    ' IS2007 is listed first with an empty body, so it is matched before the ">=
                    ' 200801" case and leaves the lines visible.
                    Select Case InsuranceSystem

                        Case Norsk.OpusNInsuranceSystem.IS2007

                        Case Is >= 200801
                            Line3.Visible = False
                            Line6.Visible = False

                            chkNoArbTid.Checked = False
                            chkNoArbTid.Visible = False
                    End Select

                End If

                HentData()

                ' i is reused here as the tooth level. For 25000 and 24000 it is replaced by 3 or
                ' 1 depending on TnValgt, so those two groups always show cboTn.
                i = JOURNAL1.Tannivå(GrpCode)

                If GrpCode = 25000 Or GrpCode = 24000 Then
                    If TnValgt Then
                        i = 3
                    Else
                        i = 1
                    End If
                End If

                ' Any level above 0 shows the surface combo and its label.
                If i > 0 Then 'm.a.p. flater
                    cboTn.Visible = True
                    lTn.Visible = True
                End If

                ' Adds 24 entries, from 5 to 120 minutes in steps of 5.
                For i = 5 To 120 Step 5
                    txtMin.Items.Add(CStr(i))
                Next i

                ' bEgenTakst is only ever set True here, never reset. It mirrors the price type
                ' chosen above on first load.
                If optPriceType4.Checked = True Then
                    bEgenTakst = True
                End If
                bStartup = False
                bFormLoaded = True
            End If

            ' Runs on every call, outside the one-time setup block.
            If OPUS.Global.OpusGlobal.Instance.ActiveEmployeeHandler.DentalSurgeon And GrpCode = 24100 Then
                setTekstWindow()
            End If
            ' Runs on every call, so a stored price list index is reapplied each time the method
            ' is entered.
            If JrRegPriceListID <> -1 Then
                If JrRegPriceListID <= cboPricelist.Items.Count Then
                    cboPricelist.SelectedIndex = JrRegPriceListID
                End If
            End If
            SetPermissions()

            'If the selected group is ipm-journal 24600 the agressor button will be hidden
            If GrpCode = 24600 Then HideKI()

            ' Stores the price list index as it stands after the stored selection and
            ' SetPermissions.
            _loadedPricelistIndex = cboPricelist.SelectedIndex

        Catch ex As Exception
            ' The error is reported and cleared without rethrowing, so the caller continues with a
            ' partly set up form.
            ErrMod.VisErr("frmJrLinje.LoadForm")
            Err.Clear()
        End Try

    End Sub

End Class
