' Creates Swedish dental-care contracts (subscriptions) and their ATB records through
' DentalWebService, sets the form's captions from resources, and shows or hides price, count,
' debit and insurance controls based on the OpusLang country setting and the group code GrpCode.
' CreateSeDentalCareContract fills a DataSet with a contract row, one message row and one
' diagnosis row per code, all linked by negative placeholder IDs. TandenSaveDentalCareContract
' sends that DataSet to the save method chosen by FKServiceVersion, and the IDs are then read back
' from the same DataSet. The message ID it hands back by reference has the same form as the ID
' parameter of CreateSeDentalCareContractATBRecord. ShowToothTechnique always runs ShowNoOf first,
' and CalcAmount and txtPat_TextChanged share the bCalculating flag so that one does not start
' while the other is running.
Imports OPUS.Helfo.CalculationService
Imports OPUS.Kassa.Kassa
Imports OPUS.Original.JOURNAL1
Imports OPUS.UI.General.CodeBehindService
Imports Rallavik.ERecept

Imports OPUS.Global

Imports Rallavik.BusinessLogic
Imports OPUS.BusinessLogic.Enums


Partial Public Class frmJrLinje
    Inherits OPUS.UI.General.frmBase

#Region "Seniorkontrakt"


    ''' <summary>
    ''' Builds two texts that start with the same fixed heading and gain an ", ATB n utnyttjat"
    ''' and/or ", STB n utnyttjat" part for each amount above zero. For example, atbAmount 2 and
    ''' stbAmount 0 give "Ersättningsbegäran abonnemang, ATB 2 utnyttjat" in both texts. The record
    ''' is then posted through DentalWebService. The amounts are joined with &amp;, so they are
    ''' formatted by the current culture.
    ''' </summary>
    Private Function CreateSeDentalCareContractATBRecord(ByVal patientID As Integer, ByVal atbAmount As Decimal,
                                                         ByVal noOfATB As Integer, ByVal SeDentalCareContractMessageID As Integer,
                                                         ByVal AID As Integer,
                                                         ByVal stbAmount As Decimal) As Boolean
        Dim globalInstance As OpusGlobal = OpusGlobal.Instance()
        Dim FKTekst As String = "Ersättningsbegäran abonnemang"
        Dim PastText As String = FKTekst
        ' If both amounts are zero, or negative, neither block below adds anything and both texts
        ' stay as the bare heading.
        If atbAmount = 0 AndAlso stbAmount = 0 Then PastText = FKTekst
        If atbAmount > 0 Then
            FKTekst = FKTekst + ", ATB " & atbAmount & " utnyttjat"
            PastText = PastText + ", ATB " & atbAmount & " utnyttjat"
        End If
        If stbAmount > 0 Then
            FKTekst = FKTekst + ", STB " & stbAmount & " utnyttjat"
            PastText = PastText + ", STB " & stbAmount & " utnyttjat"
        End If
        ' The actor ID sent with the record comes from Svensk.FinnTVRPID, called with the fixed
        ' argument shown.
        Dim ASID As Integer = Svensk.FinnTVRPID(-32000)
        ' The record is filed under the module-level pubWID and pubCID and stamped with the active
        ' user's ID. The ATB count and amount, the contract message ID, AID and the STB amount are
        ' sent together with both texts.
        globalInstance.DentalWebService.CreateSeSubscriptionATBRecord(pubWID, pubCID, patientID, ASID, FKTekst, PastText, globalInstance.ActiveUser.UserID,
                                                                  noOfATB, atbAmount, SeDentalCareContractMessageID, AID, stbAmount)
    End Function
#End Region



    ''' <summary>
    ''' Sets every visible caption on the form. Sources are numeric resource IDs, named resource
    ''' keys, ProjectResources properties and a few fixed strings. Because of On Error Resume Next,
    ''' a control or resource that fails only skips its own line, and the rest of the captions are
    ''' still set.
    ''' </summary>
    Private Sub Translate()
        On Error Resume Next
        Me.Text = LoadResString(3141)
        Me.frameText.Text = LoadResString(3188)
        Me.grdTTekst.DisplayLayout.AddNewBox.Prompt = LoadResString("strAddNewPrompt")
        Me.framePreDef.Text = LoadResString(5111)

        Me.chkAb.Text = LoadResString(3142)
        Me.chkPar9.Text = LoadResString(3144)
        Me.chkTVR99.Text = LoadResString(3145)
        Me.chk99.Text = LoadResString(3146)
        Me.chkBarn.Text = LoadResString(3147)
        Me.chkFK100.Text = LoadResString(3148)
        Me.chkPasient100.Text = LoadResString(3149)
        Me.chkGaranti.Text = LoadResString(3150)

        Me.frameEndo.Text = LoadResString(3160)
        Me.Prognose(1).Text = LoadResString(3161)
        Me.Prognose(0).Text = LoadResString(3162)
        Me.lLengde.Text = LoadResString(3163)
        Me.lReamer.Text = LoadResString(3164)

        Me.Label1.Text = LoadResString(3165)

        Me.frame.Text = LoadResString(3166)

        Me.TilleggChk.Text = LoadResString(3167)
        Me.pbTimetakster.Text = LoadResString(3168)
        Me.pbForhåndslagre.Text = LoadResString(3169)
        Me.pbVisForhåndslagring.Text = LoadResString(3170)
        Me.pbRegbilde.Text = LoadResString(3171)
        Me.OKPB.Text = LoadResString(3)
        Me.AvbrytPB.Text = LoadResString(2)

        Me.HonFrame.Text = LoadResString(3172)
        Me.chkFakturerad.Text = LoadResString(3173)
        Me.optPriceType1.Text = LoadResString(3174)
        Me.optPriceType2.Text = LoadResString(3175)
        Me.optPriceType3.Text = LoadResString(3176)
        Me.optPriceType4.Text = LoadResString(3177)
        Me.optPriceType0.Text = LoadResString(3178)
        Me.lblMoms.Text = LoadResString(3179)
        Me.lblTandTeknik.Text = LoadResString(3180)
        Me.lblDiscount.Text = "Rabatt"
        Me.lblTreatmentDate.Text = LoadResString("ResText_TreatmentDate")

        Me.lTimetakst.Text = LoadResString(3181)
        Me.lMin.Text = LoadResString(3182)
        Me.lbl2.Text = LoadResString(3183)

        Me.frameTerapi.Text = LoadResString(3184)
        Me.Label3.Text = LoadResString(3185)
        Me.lTn.Text = LoadResString(3186)
        Me.lTakst.Text = LoadResString(3187)

        Me.chkDKPat100.Text = LoadResString(3149)

        Me.fraDKdanmark.Text = LoadResString(7002)
        Me.fraDKFordeling.Text = LoadResString(7001)

        ' Labels that depend on the country. DK and Iceland use fixed short captions. SE and FI
        ' read resources and caption DebiteringsFrame. FI also captions the examination-interval
        ' and Sv3 controls and blanks txtSv3Connection. Any other language value falls to Case
        ' Else.
        Select Case OpusLang
            Case DK
                Me.lblDKdanmark.Text = "Ref.hon"
                Me.lblDKSFU.Text = "Ref.andel"
                Me.lblPat.Text = "Pas.andel"
            Case SE
                Me.lblDKdanmark.Text = LoadResString(1755)
                Me.lblDKSFU.Text = LoadResString(1756)
                Me.DebiteringsFrame.Text = LoadResString(3151)
            Case FI
                Me.lblDKSFU.Text = "Kela"
                Me.DebiteringsFrame.Text = LoadResString(3239)
                frameExaminationInterval.Text = ProjectResources.frm_JRLinje_ExaminationInterval
                optExaminationInterval1Year.Text = ProjectResources.frm_JRLinje_ExaminationInterval1Year
                optExaminationInterval2Years.Text = ProjectResources.frm_JRLinje_ExaminationInterval2Years
                btnSv3Connect.Text = ProjectResources.frmJournal_connectToSv3TreatmentFi
                txtSv3Connection.Text = ""
            Case IS_Renamed  'Iceland
                Me.lblDKdanmark.Text = "Verð TR"
                Me.lblDKSFU.Text = "E.gr. TR"
                Me.lblPat.Text = "Hluti sjúkl."
            Case Else
                Me.DebiteringsFrame.Text = LoadResString(3151)
                Me.lblDKdanmark.Text = LoadResString(7002)
                Me.lblDKSFU.Text = LoadResString(7003)
                Me.lblPat.Text = "Pt avg"
        End Select
        ' The option arrays below get their captions for every language, after the
        ' country-specific block.
        Me.optDKdanmark(0).Text = LoadResString(7004)
        Me.optDKdanmark(1).Text = LoadResString(7005)
        Me.optDKdanmark(2).Text = LoadResString(7006)
        Me.optDKdanmark(3).Text = LoadResString(7007)

        Me.optDKSS(1).Text = LoadResString(7008)
        Me.optDKSS(2).Text = LoadResString(7009)
        Me.optDKSS(3).Text = LoadResString(7010)
        Me.optDKSS(4).Text = LoadResString(7011)

        optFiKela(0).Text = LoadResString(8024)
        optFiKela(1).Text = LoadResString(8022)
        optFiKela(2).Text = LoadResString(8021)
        optFiKela(3).Text = LoadResString(8023)

        chkFiSpecDisease.Text = LoadResString(609)
        fraFiKela.Text = LoadResString(3238)
        Me.chkAmountOnlyOnce.Text = LoadResString(4130)
        Me.lblJaw.Text = LoadResString(4128)
        Me.fraPrescrDate.Text = LoadResString(3240)
        Me.fraOpeningHours.Text = LoadResString(3241)
        Me.chk(3).Text = "Registrer beh.tidspunkt"

        lblInternalCode.Text = LoadResString(9470)
        lblPriceCode.Text = LoadResString(9471)
        lblInsuranceCode.Text = LoadResString(9472)

        ' These three labels use GetString, which takes an English text and a False flag alongside
        ' each key, unlike the LoadResString calls above.
        lblTreatmentlist.Text = GetString("ResText_TreatmentList", "Treatment list", False)
        lblPricelist.Text = GetString("ResText_PriceList", "Pricelist", False)
        lblInsurancelist.Text = GetString("ResText_Insurancelist", "Insurancelist", False)

        lblSFNo.Text = ProjectResources.IssuingDoctorSfNumber
        btnGetDentist.Text = ProjectResources.RetrieveDentist
        btnGetSpecialist.Text = ProjectResources.RetrieveSpecialist

        ' The TVR2008 options get one-letter captions. The tooltips set just after them carry the
        ' fuller wording.
        optTVR2008.Text = "N"
        optTVR2008Patient.Text = "P"
        optTVR2008Child.Text = "B"
        optTVR2008Subscription.Text = "A"
        optTVR2008Compensation67.Text = "S"
        ToolTip1.SetToolTip(optTVR2008, "Normal")
        ToolTip1.SetToolTip(optTVR2008Patient, LoadResString(3149))
        ToolTip1.SetToolTip(optTVR2008Child, LoadResString(3147))
        ToolTip1.SetToolTip(optTVR2008Subscription, "Abonnemang")
        ToolTip1.SetToolTip(optTVR2008Compensation67, ProjectResources.NYJRREG_IncreasedCompensation67)
        cmdAddFile.Text = OPUS.BusinessLogic.Properties.Resources.FileControllerContextMenuAttachFiles
        chkJournalFinished.Text = LoadResString("JournalFinished")
        rbDiseaseYes.Text = ProjectResources.str616
        rbDiseaseNo.Text = ProjectResources.str617
        lblExaminationPurpose.Text = ProjectResources.ExaminationPurpose
    End Sub

    ''' <summary>
    ''' Passing False hides price types 0, 1, 3 and 4 and their labels. Type 2 is never hidden here.
    ''' bYesNo is only read, never assigned, even though it is passed ByRef.
    ''' </summary>
    Private Sub DKMakeVisible(ByRef bYesNo As Boolean)
        '********************************************************
        'Purpose:   Sets labels and fields invisible or visible dependent
        '           upon if patient is under 18 or over 18 years
        'In:        Age
        'Out:       Label and Text (visibility)
        'Used in:   frmJrlinje.LoadJr. RadgrTTekste_Click, SaveData. ClearFields
        '********************************************************
        Try
            optPriceType0.Visible = bYesNo
            optPriceType1.Visible = bYesNo
            optPriceType3.Visible = bYesNo
            optPriceType4.Visible = bYesNo
            lblPriceType1.Visible = bYesNo
            lblPriceType3.Visible = bYesNo
            lblPriceType4.Visible = bYesNo
            ' When the other options are hidden, type 2 is checked so that the radio group never
            ' keeps a hidden option selected.
            If Not bYesNo Then
                'default pricetype is Swedish rate
                optPriceType2.Checked = True
            End If
        Catch ex As Exception
            ErrMod.VisErr(Me, ex, "frmJrLinje.DKMakeVisible")
        End Try
    End Sub


    Private Sub ClearFields()
        '********************************************************
        'Purpose:   Clears input fields
        'In:
        'Out:       Input fields
        'Used in:   frmJrlinje.grtTTekst_DblClick, RadgrTTekst_Click
        '********************************************************
        Try
            ' Resetting this flag stops ShowDebit's FI branch from reading _selectedRow until a
            ' new row is selected.
            _rowSelected = False
            tTekst.Text = ""
            txtUtskTekst.Text = ""
            lblPriceType1.Tag = Nothing
            lblPriceType1.Text = ""
            lblPriceType2.Text = ""
            lblPriceType3.Text = ""
            lblPriceType4.Text = ""
            txtPriceCode.Text = ""
            txtPriceCode.Tag = Nothing
            txtIncuranceCode.Text = ""
            txtInternalCode.Text = ""
            tBel.Text = ""

            ' Which amount fields are blanked depends on the language. In the DK branch,
            ' cboDekning must hold at least one item, otherwise setting index 0 throws and the
            ' error goes to VisErr.
            Select Case OpusLang
                Case DK
                    txtDKdanmark.Text = ""
                    txtDKSFU.Text = ""
                    txtPat.Text = ""
                    cboDekning.SelectedIndex = 0
                Case SE
                    txtDKdanmark.Text = ""
                    txtDKSFU.Text = ""
                ' This branch compares OpusLang with the literal 2. It also clears txtMin and
                ' makes all price types visible again.
                Case 2
                    txtDKdanmark.Text = ""
                    txtDKSFU.Text = ""
                    txtMin.Text = ""
                    txtPat.Text = ""
                    DKMakeVisible(True)
                Case IS_Renamed  'Iceland
                    txtDKdanmark.Text = ""
                    txtDKSFU.Text = ""
                    txtPat.Text = ""
            End Select
        Catch ex As Exception
            ErrMod.VisErr(Me, ex, "frmJrLinje.ClearFields")
        End Try
    End Sub

    ''' <summary>
    ''' The logic is inverted: bShow True hides both amount text boxes and their labels, and False
    ''' shows them. lblPat and txtPat are left untouched.
    ''' </summary>
    Private Sub ShowMVA(ByRef bShow As Boolean)
        '********************************************************
        'Purpose:   Show VAT
        'In:        Greupcode
        'Out:
        'Used in:   frmJrlinje.chkMva_Click, LoadData
        '********************************************************
        Try
            txtDKdanmark.Visible = Not bShow
            lblDKdanmark.Visible = Not bShow
            lblDKSFU.Visible = Not bShow
            txtDKSFU.Visible = Not bShow
        Catch ex As Exception
            ErrMod.VisErr(Me, ex, "frmJrLinje.ShowMVA")
        End Try
    End Sub


    ''' <summary>
    ''' For DK, SE and Iceland, group codes 25500 and 27500 leave the tooth-technique controls as
    ''' they already were, and every other code shows them. FI and any other language skip this
    ''' block, so only ShowNoOf runs for them.
    ''' </summary>
    Private Sub ShowToothTechnique()
        '********************************************************
        'Purpose:   Shows or hides toothtechnique field
        '           and will shows or hides amount
        'In:        Greupcode
        'Out:
        'Used in:   frmJrlinje.optPriceType_Click, LoadData,RadgrTTekst_Click
        '********************************************************
        Try
            ShowNoOf()
            Select Case OpusLang
                Case DK, SE, IS_Renamed  'Iceland
                    Select Case GrpCode
                        Case 25500
                        Case 27500
                        Case Else
                            Me.lblTandTeknik.Visible = True
                            Me.txtTandTeknik.Visible = True
                    End Select
                    ' The hourly price type (type 0) overrides the group-code result and always
                    ' hides the tooth-technique controls.
                    If optPriceType0.Checked = True Then
                        Me.lblTandTeknik.Visible = False
                        txtTandTeknik.Visible = False
                    End If
            End Select
        Catch ex As Exception
            ErrMod.VisErr(Me, ex, "frmJrLinje.ShowToothTechnique")
        End Try
    End Sub

    ''' <summary>
    ''' Decides whether the unit count (cboAntall) is shown. It starts from RateUsesNoOf for the
    ''' null-safe GrpCode and can then only be switched off. If the count ends up hidden, it is
    ''' reset to its first entry, so a count left from an earlier row is not kept.
    ''' </summary>
    Private Sub ShowNoOf()
        '********************************************************
        'Purpose:  creates an array that holds all number of unit for the patient and selected treatment
        'Finds number of units, if any
        'In:
        'Out:       cbo
        'Used in:   SaveFields, LoadData,RadgrTTekst_Click, (optPriceType)frmJrlinje.optPriceType_Click,
        '           (SetDKPrices)frmJrlin.SetDKPrices
        'Uses:      NoOfUnits()()
        '********************************************************
        Try
            Dim bNoOf As Boolean
            If RateUsesNoOf(DataKonv.IkkeNullTall(GrpCode)) Then bNoOf = True
            ' With the hourly price type, bNoOf always ends up False, so the final Else below
            ' hides lMin and cboAntall again and resets the count.
            If optPriceType0.Checked = True Then   'timetakst
                lMin.Visible = True
                lMin.text = LoadResString(3182)
                bNoOf = False
            End If

            ' Example: with GrpCode 25500, _insuranceSystem "200807" and optTVR2008 checked, the
            ' count is hidden. With optTVR2008Patient checked instead, the RateUsesNoOf result
            ' stands.
            If GrpCode = 25500 Then
                If optTVR2008.Checked OrElse optTVR2008Compensation67.Checked Then
                    If _insuranceSystem = "200807" Then
                        bNoOf = False
                    End If
                End If
            End If

            If bNoOf Then
                lMin.Visible = True
                lMin.text = LoadResString(3195)
                cboAntall.Visible = True
            Else
                lMin.Visible = False
                cboAntall.Visible = False
                cboAntall.SelectedIndex = 0
            End If
        Catch ex As Exception
            ErrMod.VisErr(Me, ex, "frmJrLinje.ShowNoOf")
        End Try
    End Sub

    ''' <summary>
    ''' Both frames are hidden first, so each call starts from a known state. Only SE can show
    ''' DebiteringsFrame, and only FI can show fraPrescrDate.
    ''' </summary>
    Private Sub ShowDebit()
        '********************************************************
        'Purpose:   Shows or hides Debit options
        'In:        Greupcode, cboAntall
        'Out:
        'Used in:   LoadData, cboAntall_Click,RadgrTTekst_Click
        '********************************************************
        Try
            fraPrescrDate.Visible = False ' visible for radiology only
            DebiteringsFrame.Visible = False ' visible for Sweden only
            Select Case OpusLang
                Case SE
                    ' Group 12700 skips this whole block, so the debit combo is neither refilled
                    ' nor reset. Groups 29500 and 24600 refill it and select its first entry, but
                    ' keep the frame hidden.
                    If GrpCode <> 12700 Then
                        Select Case GrpCode
                            Case 29500, 24600
                            Case Else
                                DebiteringsFrame.Visible = True
                        End Select
                        Svensk.FillcboSVDebitering(cboDebitering, 1)
                        cboDebitering.SelectedIndex = 0
                    End If
                Case FI
                    ' The FI check needs a selected row and a visible insurance-code field. The
                    ' row's InsuranceCode is read null-safe and upper-cased before IsXrayLabb
                    ' tests it.
                    If _rowSelected Then
                        If txtIncuranceCode.Visible Then
                            If IsXrayLabb(UCase(DataKonv.IkkeNull(_selectedRow("InsuranceCode")))) Then
                                fraPrescrDate.Visible = True
                            End If
                        End If
                    End If
            End Select
        Catch ex As Exception
            ErrMod.VisErr(Me, ex, "frmJrLinje.ShowDebit")
        End Try
    End Sub

    ''' <summary>
    ''' Only the OpusLang value 2 branch calculates anything. It adds the patient share (txtPat) and
    ''' the insurance share (txtDKSFU) into tBel. The other languages only set and clear the
    ''' bCalculating guard.
    ''' </summary>
    Private Sub CalcAmount()
        '********************************************************
        'Purpose:   Calculates Totalamount
        'In:
        'Out:
        'Used in:   SetDKPrices, optDKdanmark_Click, FillRateCode, optPriceType_Click,
        '           cboAntall_Click, txtDKdanmark_LostFocus, txtDKSFU_LostFocus,
        '           txtPat_LostFocus
        '********************************************************
        Try
            Dim R As Double
            If Not bCalculating Then
                bCalculating = True
                Select Case OpusLang
                    Case SE
                    Case 2
                        tBel.Text = ""

                        ' Text that is not numeric adds nothing to R, which starts at 0. Example:
                        ' txtPat "120" and txtDKSFU "30" give tBel 150; txtPat "abc" and txtDKSFU
                        ' "30" give 30.
                        If IsNumeric(txtPat.Text) Then
                            R = CDbl(txtPat.Text)
                        ElseIf txtPat.Text = "" Then
                            R = 0
                        End If

                        If IsNumeric(txtDKSFU.Text) Then
                            R = R + CDbl(txtDKSFU.Text)
                        ElseIf txtDKSFU.Text = "" Then
                            R = R
                        End If
                        ' A sum of zero or less leaves tBel blank, because it was cleared above.
                        If R > 0 Then
                            tBel.Text = R
                        End If

                    Case DK
                    Case FI
                    Case IS_Renamed  'Iceland
                End Select
                bCalculating = False
            End If
        Catch ex As Exception
            ErrMod.VisErr(Me, ex, "frmJrLinje.CalcAmount")
        End Try
    End Sub

    ''' <summary>
    ''' Same sum as CalcAmount for the OpusLang value 2 branch, with three differences. It trims
    ''' txtPat first. It writes any sum that is not zero, so negatives are shown. It writes "0" when
    ''' the patient share was typed as "0" and the sum is zero. Example: txtPat "0" and an empty
    ''' txtDKSFU give tBel "0".
    ''' </summary>
    Private Sub txtPat_TextChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles txtPat.TextChanged
        '********************************************************
        'Purpose:   Recalculates the total amount from the patient and insurance shares
        '********************************************************
        Try
            Dim R As Double
            Select Case OpusLang
                Case SE
                Case FI
                Case DK
                Case IS_Renamed  'Iceland
                Case 2
                    ' Shares bCalculating with CalcAmount, so this handler does nothing while a
                    ' calculation is already running.
                    If Not bCalculating Then
                        bCalculating = True
                        tBel.Text = ""
                        If IsNumeric(Trim(txtPat.Text)) Then
                            R = CDbl(txtPat.Text)
                        ElseIf Trim(txtPat.Text) = "" Then
                            R = 0
                        End If

                        If IsNumeric(txtDKSFU.Text) Then
                            R = R + CDbl(txtDKSFU.Text)
                        ElseIf txtDKSFU.Text = "" Then
                            R = R
                        End If

                        If R <> 0 Then
                            tBel.Text = R
                        ElseIf Trim(txtPat.Text) = "0" Then
                            tBel.Text = "0"
                        End If

                        ' bCalculating is still True at this point, so any CalcAmount call reached
                        ' from SettDkPriser returns without doing anything. SettDkPriser is
                        ' skipped while bSaveMode is set or no treatment row is current.
                        If Not IsNothing(dgvTreatments.CurrentRow) AndAlso Not bSaveMode Then
                            SettDkPriser()
                        End If
                        bCalculating = False
                    End If
            End Select
        Catch ex As Exception
            ErrMod.VisErr(Me, ex, "frmJrLinje.txtPat_TextChanged")
        End Try
    End Sub






    Private Sub TandenSaveDentalCareContract(globalInstance As OpusGlobal, ds As DataSet)
        ' Each service version calls the save method one number higher, so V1 uses _V2 and V7 uses
        ' _V8. Any other version makes no call, and the IDs read back afterwards are then the -1
        ' placeholders.
        ' 022 holds v1 and V1, one name to VB: V1 under its other name.
        If globalInstance.App.FKServiceVersion = FKServiceVersion.Version1 Then
            globalInstance.DentalWebService.TandenSaveDentalCareContract_V2(ds)
        ElseIf globalInstance.App.FKServiceVersion = FKServiceVersion.V2 Then
            globalInstance.DentalWebService.TandenSaveDentalCareContract_V3(ds)
        ElseIf globalInstance.App.FKServiceVersion = FKServiceVersion.V3 Then
            globalInstance.DentalWebService.TandenSaveDentalCareContract_V4(ds)
        ElseIf globalInstance.App.FKServiceVersion = FKServiceVersion.V4 Then
            globalInstance.DentalWebService.TandenSaveDentalCareContract_V5(ds)
        ElseIf globalInstance.App.FKServiceVersion = FKServiceVersion.V5 Then
            globalInstance.DentalWebService.TandenSaveDentalCareContract_V6(ds)
        ElseIf globalInstance.App.FKServiceVersion = FKServiceVersion.V6 Then
            globalInstance.DentalWebService.TandenSaveDentalCareContract_V7(ds)
        ElseIf globalInstance.App.FKServiceVersion = FKServiceVersion.V7 Then
            globalInstance.DentalWebService.TandenSaveDentalCareContract_V8(ds)
        End If
    End Sub

    ''' <summary>
    ''' Returns the new contract ID and sets SeDentalCareContractMessageID by reference. It returns
    ''' 0 when the clinic number is empty, when no contract row comes back, or when an exception is
    ''' caught. diagnosis is only read.
    ''' </summary>
    Private Function CreateSeDentalCareContract(ByVal PID As Integer, ByVal price As Decimal, _
                                                ByVal ATBAmount1 As Decimal, ByVal ATBAmount2 As Decimal, _
                                                ByVal startDate As Date, ByVal endDate As Date, _
                                                ByRef diagnosis As List(Of String), ByRef SeDentalCareContractMessageID As Integer, ByVal stbAmount As Decimal, ByVal stbCause As Integer) As Integer
        Try
            ' These locals receive the values written back by THStatBas.SjekkPasient. Only
            ' SeTNR441, SeTNR442 and SeTNR7542 are read after that call.
            Dim SeTNR441 As Integer = 0
            Dim SeTNR442 As Integer = 0
            Dim statValue3 As Integer = 0
            Dim SeTNR7542 As Integer = 0
            Dim statValue5 As Integer = 0
            Dim statValue6 As Integer = 0
            Dim statValue7 As Integer = 0
            Dim statValue8 As Integer = 0
            Dim statValue9 As Integer = 0
            Dim statValue10 As Integer = 0
            Dim statValue11 As Integer = 0
            Dim statValue12 As Integer = 0
            Dim statValue13 As Integer = 0
            Dim statValue14 As Integer = 0
            Dim statValue15 As Integer = 0
            Dim statValue16 As Integer = 0
            Dim statValue17 As Integer = 0
            Dim statValue18 As Integer = 0
            Dim statValue19 As Integer = 0
            Dim statValue20 As Integer = 0
            Dim statValue21 As Integer = 0
            Dim statValue22 As Integer = 0
            Dim statValue23 As Short = 0
            Dim statValue24 As Integer = 0
            Dim statValue25 As Integer = 0


            Dim globalInstance As OpusGlobal = OpusGlobal.Instance()
            ' Fetching with ID -1 returns the DataSet whose SeDentalCareContract, message and
            ' diagnosis tables are filled below.
            Dim ds As DataSet = globalInstance.DentalWebService.GetSeDentalCareContractByID(-1)
            ' Dashes and then spaces are removed from the clinic and organisation numbers. For
            ' example, "123-45 67" becomes "1234567".
            Dim clinicStr As String = globalInstance.ActiveBusiness.ClinicNo.Replace("-", "")
            Dim orgStr As String = globalInstance.ActiveBusiness.OrgNo.Replace("-", "")
            clinicStr = clinicStr.Replace(" ", "")
            orgStr = orgStr.Replace(" ", "")
            ' The ATB demand count comes from GetATBNumber, while the demand amount is the plain
            ' sum. For example, 400 and 0 give 400.
            Dim ATBnumber As Decimal = GetATBNumber(ATBAmount1, ATBAmount2)
            Dim ATBdemandAmount As Decimal = ATBAmount1 + ATBAmount2

            Dim row As DataRow = ds.Tables("SeDentalCareContract").NewRow()
            row("SeDentalCareContractID") = -1
            row("PatientActor_ID") = PID
            row("Active") = 1
            row("OrganizationNumber") = orgStr
            ' In VB, a string compared with = Nothing is also True for "". A clinic number made
            ' only of dashes and spaces therefore takes this path. Both exits return 0, and
            ' nothing is saved.
            If clinicStr = Nothing Then
                If UserMessage.ShowInformation(Me, ProjectResources.strDentalContractErrorMessage) = Windows.Forms.DialogResult.OK Then
                    Return 0
                End If
                Exit Function
            Else
                row("ClinicID") = clinicStr
            End If

            ' The stored contract price is three times the price passed in. For example, 500 gives
            ' 1500.
            row("ContractPrice") = price * 3
            row("StartDate") = startDate
            row("EndDate") = endDate
            row("Business_ID") = globalInstance.ActiveBusiness.ActorID
            row("CreationType") = 1
            ds.Tables("SeDentalCareContract").Rows.Add(row)

            ' The message row points to the contract through the same -1 placeholder that the
            ' contract row uses as its ID.
            row = ds.Tables("SeDentalCareContractMessage").NewRow()
            row("SeDentalCareContractMessageID") = -1
            row("SeDentalCareContract_ID") = -1
            row("CreatedDate") = Now
            row("ReceivedStatus") = 0
            row("ATBDemand") = ATBnumber
            row("ATBDemandAmount") = ATBdemandAmount

            ' The STB amount and cause are stored only when the amount is above zero. Otherwise
            ' both are written as database nulls.
            If stbAmount > 0 Then
                row("STBAmount") = stbAmount
                row("STBCause") = stbCause
            Else
                row("STBAmount") = DBNull.Value
                row("STBCause") = DBNull.Value
            End If

            ' Only when SeFKInterface2b is set, the patient is checked for today's date with the
            ' customer's birth date. TeethCount is the sum of the three SeTNR values, and
            ' UntreatedTeethCount is SeTNR441 alone. Example: 3, 20 and 2 give TeethCount 25 and
            ' UntreatedTeethCount 3.
            If OpusGlobal.Instance().App.SeFKInterface2b Then
                THStatBas.SjekkPasient(PID, Date.Now, Date.Now, OpusGlobal.Instance().ActiveCustomer.BirthDate, SeTNR441, SeTNR442, statValue3, SeTNR7542, statValue5, statValue6, statValue7, statValue8, statValue9, statValue10, statValue11, statValue12, statValue13, statValue14, statValue15, statValue16, statValue17, statValue18, statValue19, statValue20, statValue21, statValue22, statValue23, statValue24, statValue25, "", Nothing, False, 0, 0)
                row("TeethCount") = SeTNR441 + SeTNR7542 + SeTNR442   'No of teeth 
                row("UntreatedTeethCount") = SeTNR441 'No of teeth untreated
            End If


            ' Each call creates a new GUID, so every contract message carries its own RequestID.
            row("RequestID") = Guid.NewGuid()
            row("MainContractMessage") = 1
            row("Active") = 1

            ds.Tables("SeDentalCareContractMessage").Rows.Add(row)

            ' Diagnosis rows get placeholder IDs -1, -2, -3 and so on, so that they stay distinct
            ' within their table, and all point to contract -1. Two codes give IDs -1 and -2. An
            ' empty list adds no rows.
            Dim lastID As Integer = -1
            For i As Integer = 0 To diagnosis.Count - 1
                Dim diagnosisRow As DataRow = ds.Tables("SeDentalCareContractDiagnosis").NewRow()
                diagnosisRow("SeDentalCareContractDiagnosisID") = lastID
                diagnosisRow("SeDentalCareContract_ID") = -1
                diagnosisRow("DiagnosisCode") = diagnosis(i)
                ds.Tables("SeDentalCareContractDiagnosis").Rows.Add(diagnosisRow)
                lastID -= 1
            Next

            TandenSaveDentalCareContract(globalInstance, ds)
            ' Both IDs are taken from the first row of their tables in the same DataSet after the
            ' save. An empty message table sets the message ID to 0.
            If ds.Tables("SeDentalCareContractMessage").Rows.Count > 0 Then
                SeDentalCareContractMessageID = ds.Tables("SeDentalCareContractMessage").Rows(0)("SeDentalCareContractMessageID")
            Else
                SeDentalCareContractMessageID = 0
            End If
            If ds.Tables("SeDentalCareContract").Rows.Count > 0 Then
                ' The stored field value is converted to the Integer return type.
                Return ds.Tables("SeDentalCareContract").Rows(0)("SeDentalCareContractID")
            End If
            Return 0
        Catch ex As Exception
            ' Exceptions are shown to the user and reported as 0, the same result as an empty
            ' clinic number.
            VisErr(Me, ex, "frmJrLinje.SeDentalCareContract")
            Return 0
        End Try
    End Function
End Class
