' Writes one dental journal row into the shared recordset MainOpus.objJr.rs from the current state
' of the frmJrLinje form, then runs the follow-up work that needs the new row's ID. SaveData opens
' the row with AddNew and fills tooth, jaw, text, price, compensation and distribution fields
' according to UpgradeSupport.OpusLang and _insuranceSystem. When a check fails it calls
' CancelUpdate and jumps to CancelSave; otherwise it commits with Update. After Update it writes
' the audit record, the statistical visit, the motivation, file links under _sqlTransaction,
' material items and language-specific extras. Several steps test i = 0: on that call tBel and
' txtDiscount are multiplied by the count and left changed, so a later call with a higher i reads
' the already scaled values.
#Region "Imports"

Imports System.Data.SqlClient
Imports System.Diagnostics.CodeAnalysis
Imports System.IO
Imports System.Text
Imports Infragistics.Win.UltraWinGrid
Imports log4net
Imports OPUS.BusinessLogic
Imports OPUS.BusinessLogic.DA
Imports OPUS.BusinessLogic.Entities
Imports OPUS.Global
Imports OPUS.Rome.Service
Imports OPUS.UI.Dental.Services
Imports OPUS.UI.General
Imports Rallavik.ERecept
Imports Opus.Kassa
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

#End Region

Partial Public Class frmJrLinje
    Inherits frmBase

#Region "Private Methods"


#End Region


    ''' <summary>
    ''' Adds one journal row for tooth item i of cboTn, with RefTBID set from TBID. DefaultJaw is
    ''' only used when the item has no numeric tooth and OpusLang is neither 0 nor 4. Validation
    ''' failures set DebiteringErr and end at CancelSave. Exceptions are shown, set
    ''' DebiteringErr and clear DoUnload. The end of the performance log is always written in
    ''' Finally.
    ''' </summary>
    Private Sub SaveData(ByRef TBID As Integer, Optional ByRef i As Short = 0, Optional ByRef DefaultJaw As JOURNAL1.Jaw = JOURNAL1.Jaw.NoneJaw)
        ' Number of units used to scale the insurance rates InsRate1 and InsRate2. It stays 0
        ' unless the OpusLang 1 price branch sets it to 1 or a count-based code replaces it with
        ' the cboAntall count. For example, with quantity 3 and InsRate1 200, FKHon becomes 600.
        Dim quantity As Integer
        Dim insRate1 As Double
        Dim insRate2 As Double
        ' Tooth number text taken from the displayed name of cboTn item i. It stays Nothing when
        ' the combo has no item at index i, and the later ToothPosition lookup then finds no
        ' match.
        Dim toothText As String
        ' Set only after SkapaAb has created a subscription. At the end of the method it chooses
        ' DoRefreshDentalForms instead of CalculateSVTVR.
        Dim subscriptionCreated As Boolean
        Dim compensation4 As Double
        Dim compensation2 As Double
        Dim compensation3 As Double
        Dim fkCompensation As Double
        ' Assigned only when OpusLang is 1, so for other languages it stays Nothing and
        ' SaveMotivation is skipped after Update.
        Dim motivationText As String
        Dim isValid As Boolean
        Dim eligibleForSpecialSubsidy As Boolean
        ' Non-empty only when a failed validation result replaced tBel.Text with the reference
        ' price. The restore steps after Update and in Finally test this value, so an empty string
        ' means nothing has to be put back.
        Dim originalAmount As String = String.Empty
        Try
            Dim continueSave As Boolean
            Dim recordDate As Date
            Dim spacePos As Short
            Dim printText As String
            Dim parsedDate As Date
            Dim validationResults As List(Of SioValidationHttpClient.ValidationResult)
            Dim selectedTooth As Integer

            ' Validation results are applied only for OpusLang 1 and only when a response is
            ' present. The tooth is read from the first two characters of the displayed name of
            ' item i. For example, "16 ..." gives 16. If the text does not parse, selectedTooth
            ' stays 0.
            If UpgradeSupport.OpusLang = 1 AndAlso _sioValdationResponse IsNot Nothing Then
                validationResults = _sioValdationResponse.ValidationResults
                If validationResults.Count > 0 Then
                    Integer.TryParse(Strings.Left(CType(cboTn.Items(i), comboItemMarkedTeeth).Displayedname, 2), selectedTooth)
                    ' Each result's IsValid and EligibleForSpecialSubsidy are copied as the loop
                    ' runs, and the loop stops at the result whose tooth position equals the
                    ' selected tooth. If no result matches, the flags of the last result in the
                    ' list are the ones used.
                    For Each validationResult As SioValidationHttpClient.ValidationResult In validationResults
                        Dim validationTooth As Integer = validationResult.Treatment.ToothPosition.Value
                        isValid = validationResult.IsValid
                        eligibleForSpecialSubsidy = validationResult.EligibleForSpecialSubsidy
                        If selectedTooth = validationTooth Then
                            Exit For
                        End If
                    Next
                    ' The checked option feeds the Fordeling choice further down when
                    ' _insuranceSystem is 200807. optTVR2008Compensation67 gives "S". optTVR2008
                    ' is not one of the options tested there, so the row falls to the "N" branch
                    ' unless another tested option is checked.
                    If eligibleForSpecialSubsidy Then
                        optTVR2008Compensation67.Checked = True
                    Else
                        optTVR2008.Checked = True
                    End If
                    ' For an invalid result the typed amount is kept and tBel temporarily holds
                    ' the reference price, so Hon, Tekst and the FKHon2 cap are all computed from
                    ' the reference price. For example, tBel 1200 with reference 900 saves Hon
                    ' 900, and 1200 is shown again afterwards.
                    If Not isValid Then
                        originalAmount = tBel.Text
                        tBel.Text = txtReferencePrice.Text
                    End If
                End If
            End If

            ' Start entry of the performance log. The matching end entry is written in Finally, so
            ' it is logged on success, on cancel and on exception.
            PerformanceLogger.Instance.LogPerformance("NYJRREG SaveData", "Start", "SaveData")

            ' Prices are recalculated for tooth item i before any value is copied into the row.
            ' This happens when the group is P or U, the treatments grid has rows, and either
            ' flashOn with DoLynet holds or Treatment is set. The non-short-circuit And and Or
            ' evaluate every part, including the DoLynet call.
            If ((Journal.DefInstance(200, 200).flashOn And JOURNAL1.DoLynet(GrpCode)) Or Not (Treatment = Nothing)) And (GrpMain = "P" Or GrpMain = "U") AndAlso dgvTreatments.Rows.Count > 0 Then
                cboTn.SelectedIndex = i
                SettPriser()
            End If

            ' The trimmed dynamic text is kept in the MaterialText property as well as written to
            ' the new row.
            MaterialText = BuildDynamicText().Trim()
            ' Starts a new pending row in the shared recordset. Every field write below goes into
            ' this row until Update commits it or CancelUpdate discards it. For that reason, each
            ' jump to CancelSave is preceded by CancelUpdate.
            MainOpus.objJr.rs.AddNew()
            MainOpus.objJr.rs.Fields("MaterialText").Value = MaterialText
            MainOpus.objJr.rs.Fields("kode").Value = GrpCode
            MainOpus.objJr.rs.Fields("BID").Value = UpgradeSupport.pubWID
            MainOpus.objJr.rs.Fields("RID").Value = UpgradeSupport.pubCID
            MainOpus.objJr.rs.Fields("User_ID").Value = OpusGlobal.Instance().ActiveUser.UserID
            If txtPriceCode.Text <> "" Then
                MainOpus.objJr.rs.Fields("PriceCode").Value = txtPriceCode.Text
            End If
            ' The GUID fields are stored in braces, for example "{" plus the Guid text plus "}".
            ' The price list and insurance list GUIDs are written only when the price code Tag
            ' itself holds a Guid. Any exception in this block is discarded, and saving continues
            ' with whatever fields were already set.
            Try
                If TypeOf txtPriceCode.Tag Is Guid Then
                    MainOpus.objJr.rs.Fields("Price_GUID").Value = "{" & txtPriceCode.Tag.ToString() & "}"
                    If TypeOf lblPriceType1.Tag Is Guid Then
                        MainOpus.objJr.rs.Fields("PriceList_GUID").Value = "{" & lblPriceType1.Tag.ToString() & "}"
                    End If
                    If cboInsurancelist.SelectedValue <> Nothing Then
                        MainOpus.objJr.rs.Fields("InsuranceList_GUID").Value = "{" & cboInsurancelist.SelectedValue.ToString() & "}"
                    End If
                End If
            Catch ex As Exception
            End Try
            If txtInternalCode.Text <> "" Then
                MainOpus.objJr.rs.Fields("InternalCode").Value = txtInternalCode.Text
            End If
            If cbUseHighRefPrice.Checked Then
                MainOpus.objJr.rs.Fields("PriceType").Value = Enums.PriceTypeEnum.HighRefPrice
            End If
            ' The record time is Now, read back from the field, and MainOpus.LDato is set one
            ' second later. For example, 10:15:30 gives LDato 10:15:31. Dato is reused below as
            ' the BehDato fallback and as an argument to GetTVRComp.
            MainOpus.objJr.rs.Fields("Dato").Value = Now
            recordDate = CDate(MainOpus.objJr.rs.Fields("Dato").Value)
            MainOpus.LDato = DateAdd(DateInterval.Second, 1, recordDate)
            MainOpus.objJr.rs.Fields("CodeX").Value = GrpCodeX
            If GrpCodeY <> 0 Then
                MainOpus.objJr.rs.Fields("CodeY").Value = GrpCodeY
            End If
            If JournalFinished <> 0 Then
                MainOpus.objJr.rs.Fields("JournalFinished").Value = JournalFinished
            End If
            ' Links the row to the Sv3 treatment. UpdateSv3TreatmentTable is run for the same
            ' condition once the row ID exists.
            If UpgradeSupport.OpusLang = 3 AndAlso hasSv3Connection Then
                MainOpus.objJr.rs.Fields("Sv3TreatmentId").Value = sv3ConnectionArgs.Sv3TreatmentId
            End If

            ' Tooth data is written only when cboTn has an item at index i. The tooth text is
            ' everything before the first space of the displayed name. For example, "16 mesial"
            ' gives a space position of 3 and the text "16".
            If cboTn.Items.Count > i Then
                spacePos = CShort(InStr(1, CType(cboTn.Items(i), comboItemMarkedTeeth).Displayedname, " ", CompareMethod.Text))
                toothText = Mid(CType(cboTn.Items(i), comboItemMarkedTeeth).Displayedname, 1, spacePos - 1)
                If IsNumeric(toothText) Then
                    ' The Tann value comes from JOURNAL1.GetToothNr. For OpusLang 1 with
                    ' debitering items, item data 3 or 4 leaves Tann empty. Those same values are
                    ' saved below as Debitering "G" and "M".
                    Select Case UpgradeSupport.OpusLang
                        Case 1
                            If cboDebitering.Items.Count > 0 Then
                                Select Case VB6.GetItemData(cboDebitering, cboDebitering.SelectedIndex)
                                    Case 3, 4
                                    Case Else
                                        MainOpus.objJr.rs.Fields("Tann").Value = JOURNAL1.GetToothNr(toothText)
                                End Select
                            Else
                                MainOpus.objJr.rs.Fields("Tann").Value = JOURNAL1.GetToothNr(toothText)
                            End If
                        Case Else
                            MainOpus.objJr.rs.Fields("Tann").Value = JOURNAL1.GetToothNr(toothText)
                    End Select
                    ' For codes other than 29400, the last five characters of OldSurfaceString map
                    ' one by one to FL1 through FL5, and each "2" sets its flag. For example,
                    ' "02200" sets FL2 and FL3 only. A NewSurface value of 0 or less leaves
                    ' Surface unset.
                    If GrpCode <> 29400 Then
                        If CType(cboTn.Items(i), comboItemMarkedTeeth).OldSurfaceString <> "" Then
                            Dim oldSurface As String = Strings.Right(CType(cboTn.Items(i), comboItemMarkedTeeth).OldSurfaceString, 5)
                            If Strings.Left(oldSurface, 1) = "2" Then
                                MainOpus.objJr.rs.Fields("FL1").Value = True
                            End If
                            If Mid(oldSurface, 2, 1) = "2" Then
                                MainOpus.objJr.rs.Fields("FL2").Value = True
                            End If
                            If Mid(oldSurface, 3, 1) = "2" Then
                                MainOpus.objJr.rs.Fields("FL3").Value = True
                            End If
                            If Mid(oldSurface, 4, 1) = "2" Then
                                MainOpus.objJr.rs.Fields("FL4").Value = True
                            End If
                            If Strings.Right(oldSurface, 1) = "2" Then
                                MainOpus.objJr.rs.Fields("FL5").Value = True
                            End If
                        End If
                        If CType(cboTn.Items(i), comboItemMarkedTeeth).NewSurface > 0 Then
                            MainOpus.objJr.rs.Fields("Surface").Value = CType(cboTn.Items(i), comboItemMarkedTeeth).NewSurface
                        End If
                    End If
                    ' The jaw is derived from the tooth number when the jaw combo is visible. For
                    ' example, 16 and 53 give UpperJaw, and 36 and 84 give LowerJaw. A number
                    ' outside these ranges leaves Jaw unset. DefaultJaw is not consulted on this
                    ' numeric path.
                    If cboJaw.Visible Then
                        Select Case toothText
                            Case 11 To 28, 51 To 55, 61 To 65
                                MainOpus.objJr.rs.Fields("Jaw").Value = JOURNAL1.Jaw.UpperJaw
                            Case 31 To 48, 71 To 75, 81 To 85
                                MainOpus.objJr.rs.Fields("Jaw").Value = JOURNAL1.Jaw.LowerJaw
                        End Select
                    End If
                ElseIf UpgradeSupport.OpusLang = 4 Then
                    If cboJaw.Visible And cboJaw.SelectedIndex > 0 Then
                        MainOpus.objJr.rs.Fields("Jaw").Value = VB6.GetItemData(cboJaw, cboJaw.SelectedIndex)
                    End If
                ElseIf UpgradeSupport.OpusLang <> 0 AndAlso (cboJaw.Visible And DefaultJaw <> 0) Then
                    MainOpus.objJr.rs.Fields("Jaw").Value = DefaultJaw
                End If
            ElseIf UpgradeSupport.OpusLang = 4 Then
                If cboJaw.Visible And cboJaw.SelectedIndex > 0 Then
                    MainOpus.objJr.rs.Fields("Jaw").Value = VB6.GetItemData(cboJaw, cboJaw.SelectedIndex)
                End If
            ElseIf UpgradeSupport.OpusLang <> 0 AndAlso (cboJaw.Visible And DefaultJaw <> 0) Then
                MainOpus.objJr.rs.Fields("Jaw").Value = DefaultJaw
            End If

            ' With _insuranceSystem 200807 and a discount, a discount note such as " Rabatt
            ' avdragen med 50 kr" is appended to Tekst. It is also appended to txtUtskTekst, but
            ' only if that text is non-empty and does not already contain it, so repeated calls
            ' for several teeth add it to the print text just once.
            MainOpus.objJr.rs.Fields("Tekst").Value = DataKonv.TilNull(tTekst.Text, "")
            If _insuranceSystem = 200807 AndAlso txtDiscount.Text <> "" Then
                MainOpus.objJr.rs.Fields("Tekst").Value = MainOpus.objJr.rs.Fields("Tekst").Value & " Rabatt avdragen med " & CDbl(txtDiscount.Text) & " kr"
                If txtUtskTekst.Text.Length <> 0 And txtUtskTekst.Text.IndexOf(" Rabatt avdragen med " & CDbl(txtDiscount.Text) & " kr") = -1 Then
                    txtUtskTekst.Text = txtUtskTekst.Text & " Rabatt avdragen med " & CDbl(txtDiscount.Text) & " kr"
                End If
            End If
            printText = txtUtskTekst.Text
            ' The print text is capped at 300 characters. The same cap is applied again where the
            ' count is appended to UtskTekst further down.
            If Len(printText) > 300 Then
                printText = Strings.Left(printText, 300)
            End If
            MainOpus.objJr.rs.Fields("UtskTekst").Value = DataKonv.TilNull(printText, "")
            MainOpus.objJr.rs.Fields("RefTBID").Value = TBID
            If GrpMain = "D" And TakstVerdiL.Text <> "" Then
                MainOpus.objJr.rs.Fields("ICD10").Value = TakstVerdiL.Text
            End If
            ' Codes 12700 and 29500 are marked invoiced here, and further down they also get a
            ' "PS" status. Codes from 20000 to 20999 are marked invoiced near the end.
            If GrpCode = 12700 OrElse GrpCode = 29500 Then
                MainOpus.objJr.rs.Fields("Fakturert").Value = True
            End If

            ' The price and insurance block runs only for main groups P and U and skips codes from
            ' 20000 to 21999. Rows outside this block keep only the generic fields set above and
            ' below.
            If (GrpMain = "P" Or GrpMain = "U") And Not (20000 <= GrpCode And GrpCode < 22000) Then
                If Not IsNothing(dgvTreatments.CurrentRow) AndAlso (Not IsDBNull(TakstVerdiL.Text) Or TakstVerdiL.Text = "") Then
                    ' The tariff field depends on the language. Val reads the leading number, so
                    ' "12abc" gives TakstID 12. OpusLang 0 falls back to txtIncuranceCode when
                    ' TakstID is still DBNull. OpusLang 1 under 200807 skips this step, because
                    ' TakstID comes from cboTreatment further down.
                    Select Case UpgradeSupport.OpusLang
                        Case 0
                            MainOpus.objJr.rs.Fields("TakstIDText").Value = mod_Tekniker.BStr(TakstVerdiL.Text)
                            If Len(TakstVerdiL.Text) > 0 Then
                                MainOpus.objJr.rs.Fields("TakstID").Value = Val(TakstVerdiL.Text)
                            End If
                            If IsDBNull(MainOpus.objJr.rs.Fields("TakstID").Value) AndAlso Len(txtIncuranceCode.Text) > 0 Then
                                MainOpus.objJr.rs.Fields("TakstID").Value = txtIncuranceCode.Text
                            End If
                        Case 1
                            If _insuranceSystem <> 200807 AndAlso Len(TakstVerdiL.Text) > 0 Then
                                MainOpus.objJr.rs.Fields("TakstID").Value = Val(TakstVerdiL.Text)
                            End If
                        Case 3
                            If Len(TakstVerdiL.Text) > 0 Then
                                MainOpus.objJr.rs.Fields("TakstIDText").Value = mod_Tekniker.BStr(TakstVerdiL.Text)
                            End If
                        Case 4
                            MainOpus.objJr.rs.Fields("TakstIDText").Value = mod_Tekniker.BStr(TakstVerdiL.Text)
                            If Len(TakstVerdiL.Text) > 0 Then
                                MainOpus.objJr.rs.Fields("TakstID").Value = Val(TakstVerdiL.Text)
                            End If
                        Case Else
                            If Len(TakstVerdiL.Text) > 0 Then
                                MainOpus.objJr.rs.Fields("TakstID").Value = Val(TakstVerdiL.Text)
                            End If
                    End Select
                End If
                ' Checking chk99 forces TakstID 99. TVR99 is rewritten again in the OpusLang 1
                ' insurance block below, from _insuranceSystem or chkTVR99, so only the TakstID
                ' value set here lasts.
                If UpgradeSupport.OpusLang = 1 And chk99.CheckState = CheckState.Checked Then
                    MainOpus.objJr.rs.Fields("TakstID").Value = 99
                    MainOpus.objJr.rs.Fields("TVR99").Value = True
                End If
                ' The first checked price-type option decides the Takst letter. If none is
                ' checked, Takst stays unset.
                Select Case True
                    Case optPriceType1.Checked
                        MainOpus.objJr.rs.Fields("Takst").Value = "H"
                    Case optPriceType2.Checked
                        MainOpus.objJr.rs.Fields("Takst").Value = "M"
                    Case optPriceType3.Checked
                        MainOpus.objJr.rs.Fields("Takst").Value = "L"
                    Case optPriceType4.Checked
                        MainOpus.objJr.rs.Fields("Takst").Value = "E"
                    Case optPriceType0.Checked
                        MainOpus.objJr.rs.Fields("Takst").Value = "T"
                End Select
                If UpgradeSupport.OpusLang = 1 Then
                    ' Maps the item data of the selected debitering entry to a letter: 0 " ", 1
                    ' "D", 2 "O", 3 "G", 4 "M", 5 "T" and 6 "H". Any other value leaves Debitering
                    ' unset.
                    Select Case VB6.GetItemData(cboDebitering, cboDebitering.SelectedIndex)
                        Case 0
                            MainOpus.objJr.rs.Fields("Debitering").Value = " "
                        Case 1
                            MainOpus.objJr.rs.Fields("Debitering").Value = "D"
                        Case 3
                            MainOpus.objJr.rs.Fields("Debitering").Value = "G"
                        Case 4
                            MainOpus.objJr.rs.Fields("Debitering").Value = "M"
                        Case 2
                            MainOpus.objJr.rs.Fields("Debitering").Value = "O"
                        Case 6
                            MainOpus.objJr.rs.Fields("Debitering").Value = "H"
                        Case 5
                            MainOpus.objJr.rs.Fields("Debitering").Value = "T"
                    End Select
                    If chkGaranti.CheckState = CheckState.Checked Then
                        MainOpus.objJr.rs.Fields("Garanti").Value = True
                    Else
                        MainOpus.objJr.rs.Fields("Garanti").Value = False
                    End If
                    ' The first checked option wins. Subscription copies the patient's AID. The
                    ' fallback "N" also copies AID, but only when _diagnosisIsInContract is set.
                    If _insuranceSystem = 200807 Then
                        Select Case True
                            Case optTVR2008Patient.Checked
                                MainOpus.objJr.rs.Fields("Fordeling").Value = "P"
                            Case optTVR2008Child.Checked
                                MainOpus.objJr.rs.Fields("Fordeling").Value = "B"
                            Case optTVR2008Subscription.Checked
                                MainOpus.objJr.rs.Fields("Fordeling").Value = "A"
                                MainOpus.objJr.rs.Fields("AID").Value = UpgradeSupport.objPas.AID
                            Case optTVR2008Compensation67.Checked
                                MainOpus.objJr.rs.Fields("Fordeling").Value = "S"
                            Case Else
                                MainOpus.objJr.rs.Fields("Fordeling").Value = "N"
                                If _diagnosisIsInContract Then
                                    MainOpus.objJr.rs.Fields("AID").Value = UpgradeSupport.objPas.AID
                                End If
                        End Select
                    Else
                        ' Select Case CheckState.Checked picks the first box, in the listed order,
                        ' whose state is Checked. chk65 gives "Ä" only when ValidTVR65Rate accepts
                        ' TakstID, where DBNull counts as 0; otherwise it gives "N". chkAb gives
                        ' "P" and also records the patient's AID.
                        Select Case CheckState.Checked
                            Case chkPasient100.CheckState
                                MainOpus.objJr.rs.Fields("Fordeling").Value = "P"
                            Case chkFK100.CheckState
                                MainOpus.objJr.rs.Fields("Fordeling").Value = "F"
                            Case chkBarn.CheckState
                                MainOpus.objJr.rs.Fields("Fordeling").Value = "B"
                            Case chk65.CheckState
                                If Svensk.ValidTVR65Rate(CInt(DataKonv.IkkeNullTall(MainOpus.objJr.rs.Fields("TakstID").Value))) Then
                                    MainOpus.objJr.rs.Fields("Fordeling").Value = "Ä"
                                Else
                                    MainOpus.objJr.rs.Fields("Fordeling").Value = "N"
                                End If
                            Case chkAb.CheckState
                                MainOpus.objJr.rs.Fields("Fordeling").Value = "P"
                                MainOpus.objJr.rs.Fields("AID").Value = UpgradeSupport.objPas.AID
                            Case Else
                                MainOpus.objJr.rs.Fields("Fordeling").Value = "N"
                        End Select
                    End If
                    ' Default unit count for OpusLang 1. It is replaced below when the tariff code
                    ' uses a count.
                    quantity = 1
                    If chkFakturerad.CheckState = CheckState.Checked Then
                        MainOpus.objJr.rs.Fields("Fakturert").Value = True
                    End If
                End If
                ' The minutes are kept in TidsDebTid. For TakstID 81 they also scale InsRate2
                ' further down.
                If txtMin.Text <> "" Then
                    MainOpus.objJr.rs.Fields("TidsDebTid").Value = CShort(txtMin.Text)
                End If
                ' For count-based codes, a NumberOfTreatments value other than 1 overrides the
                ' combo, and the count replaces CodeX. The amounts are multiplied only on the call
                ' with i = 0. For example, tBel 300 with count 3 becomes 900 on the first tooth,
                ' and later teeth reuse 900 unchanged.
                If JOURNAL1.RateUsesNoOf(CInt(DataKonv.IkkeNullTall(GrpCode))) Then
                    If NumberOfTreatments <> 1 Then
                        cboAntall.Text = NumberOfTreatments.ToString()
                    End If
                    If cboAntall.Text <> "" And IsNumeric(cboAntall.Text) Then
                        MainOpus.objJr.rs.Fields("CodeX").Value = cboAntall.Text
                        If tBel.Text <> "" And IsNumeric(tBel.Text) Then
                            If i = 0 Then
                                tBel.Text = CStr(CDbl(tBel.Text) * Val(cboAntall.Text))
                                Select Case UpgradeSupport.OpusLang
                                    Case 0, 1, 2, 4
                                        If IsNumeric(txtDKdanmark.Text) Then
                                            txtDKdanmark.Text = CStr(CDbl(txtDKdanmark.Text) * Val(cboAntall.Text))
                                        End If
                                        If IsNumeric(txtDKSFU.Text) Then
                                            txtDKSFU.Text = CStr(CDbl(txtDKSFU.Text) * Val(cboAntall.Text))
                                        End If
                                    Case 3
                                        If IsNumeric(txtDKSFU.Text) Then
                                            txtDKSFU.Text = CStr(CDbl(txtDKSFU.Text) * Val(cboAntall.Text))
                                        End If
                                End Select
                                ' Processes pending window messages so the updated amount boxes
                                ' are handled before saving continues.
                                System.Windows.Forms.Application.DoEvents()
                            End If
                            quantity = CInt(Val(cboAntall.Text))
                        End If
                        ' Tekst is reset to the plain tTekst text, which drops the discount note
                        ' added earlier, and the note is then rebuilt with the count. With
                        ' discount 50 and count 3, the first call writes "... 50 = 150 kr" and
                        ' stores 150 in txtDiscount. Later calls divide 150 by 3 to show the unit
                        ' value 50 again.
                        MainOpus.objJr.rs.Fields("Tekst").Value = tTekst.Text
                        If _insuranceSystem = 200807 AndAlso txtDiscount.Text <> "" Then
                            If i = 0 Then
                                MainOpus.objJr.rs.Fields("Tekst").Value = MainOpus.objJr.rs.Fields("Tekst").Value & " Rabatt avdragen med " & cboAntall.Text & " " & UpgradeSupport.LoadResString(3245) & " " & Utils.GetCurrencyString(Utils.TypeOfCoin.OpusCurrencyPound) & " " & CDbl(txtDiscount.Text) & " = " & (CDbl(txtDiscount.Text) * Val(cboAntall.Text)) & " kr "
                                txtDiscount.Text = CStr(CDbl(txtDiscount.Text) * Val(cboAntall.Text))
                            Else
                                MainOpus.objJr.rs.Fields("Tekst").Value = MainOpus.objJr.rs.Fields("Tekst").Value & " Rabatt avdragen med " & cboAntall.Text & " " & UpgradeSupport.LoadResString(3245) & " " & Utils.GetCurrencyString(Utils.TypeOfCoin.OpusCurrencyPound) & " " & (CDbl(txtDiscount.Text) / Val(cboAntall.Text)) & " = " & CDbl(txtDiscount.Text) & " kr "
                            End If
                        End If
                        ' For more than one unit, the unit price is appended as tBel divided by
                        ' the count. For example, 900 with count 3 appends "(3 ... 300)". A zero
                        ' amount appends only "(3)". OpusLang 2 changes Tekst only. Other
                        ' languages also extend a non-empty UtskTekst, capped at 300 characters.
                        If Val(cboAntall.Text) > 1 Then
                            If Val(tBel.Text) <> 0 Then
                                Select Case UpgradeSupport.OpusLang
                                    Case 2
                                        MainOpus.objJr.rs.Fields("Tekst").Value = MainOpus.objJr.rs.Fields("Tekst").Value & " (" & cboAntall.Text & " " & UpgradeSupport.LoadResString(3245) & " " & Utils.GetCurrencyString(Utils.TypeOfCoin.OpusCurrencyPound) & " " & (CDbl(tBel.Text) / Val(cboAntall.Text)) & ")"
                                    Case Else
                                        MainOpus.objJr.rs.Fields("Tekst").Value = MainOpus.objJr.rs.Fields("Tekst").Value & " (" & cboAntall.Text & " " & UpgradeSupport.LoadResString(3245) & " " & Utils.GetCurrencyString(Utils.TypeOfCoin.OpusCurrencyPound) & " " & (CDbl(tBel.Text) / Val(cboAntall.Text)) & ")"
                                        If Trim(CStr(DataKonv.IkkeNull(MainOpus.objJr.rs.Fields("UtskTekst").Value))) <> "" Then
                                            MainOpus.objJr.rs.Fields("UtskTekst").Value = Strings.Left(CStr(MainOpus.objJr.rs.Fields("UtskTekst").Value & " (" & cboAntall.Text & " " & UpgradeSupport.LoadResString(3245) & " " & Utils.GetCurrencyString(Utils.TypeOfCoin.OpusCurrencyPound) & " " & (CDbl(tBel.Text) / Val(cboAntall.Text)) & ")"), 300)
                                        End If
                                End Select
                            Else
                                Select Case UpgradeSupport.OpusLang
                                    Case 2
                                        MainOpus.objJr.rs.Fields("Tekst").Value = MainOpus.objJr.rs.Fields("Tekst").Value & " (" & cboAntall.Text & ")"
                                    Case Else
                                        MainOpus.objJr.rs.Fields("Tekst").Value = MainOpus.objJr.rs.Fields("Tekst").Value & " (" & cboAntall.Text & ")"
                                        If Trim(CStr(DataKonv.IkkeNull(MainOpus.objJr.rs.Fields("UtskTekst").Value))) <> "" Then
                                            printText = CStr(MainOpus.objJr.rs.Fields("UtskTekst").Value & " (" & cboAntall.Text & ")")
                                            If Len(printText) > 300 Then
                                                printText = Strings.Left(printText, 300)
                                            End If
                                            MainOpus.objJr.rs.Fields("UtskTekst").Value = printText
                                        End If
                                End Select
                            End If
                        End If
                    End If
                    ' "Checked And i = 0 Or Unchecked" binds as (Checked And i = 0) Or Unchecked,
                    ' so with chkAmountOnlyOnce checked only the first tooth carries the amount.
                    ' For count-based codes the technician amount is multiplied by the count. For
                    ' example, 150 with count 2 gives 300, and an empty count gives 0 through Val.
                    If txtTandTeknik.Text <> "" And IsNumeric(txtTandTeknik.Text) AndAlso (chkAmountOnlyOnce.CheckState = CheckState.Checked And i = 0 Or chkAmountOnlyOnce.CheckState = CheckState.Unchecked) Then
                        MainOpus.objJr.rs.Fields("TechnicanAmount").Value = mod_Tekniker.BNum(txtTandTeknik.Text) * Val(cboAntall.Text)
                    End If
                ElseIf txtTandTeknik.Text <> "" And IsNumeric(txtTandTeknik.Text) AndAlso (chkAmountOnlyOnce.CheckState = CheckState.Checked And i = 0 Or chkAmountOnlyOnce.CheckState = CheckState.Unchecked) Then
                    MainOpus.objJr.rs.Fields("TechnicanAmount").Value = mod_Tekniker.BNum(txtTandTeknik.Text)
                End If
                ' Hon follows the same first-tooth rule. Under 200807, child and subscription rows
                ' store the amount in AHon with Hon 0. Other 200807 rows store tBel minus the
                ' discount, for example 1000 - 150 = 850. OpusLang 1 with chkAb or chkBarn also
                ' moves the amount to AHon.
                If tBel.Text <> "" And IsNumeric(tBel.Text) Then
                    If chkAmountOnlyOnce.CheckState = CheckState.Checked And i = 0 Or chkAmountOnlyOnce.CheckState = CheckState.Unchecked Then
                        If _insuranceSystem = 200807 And (optTVR2008Child.Checked Or optTVR2008Subscription.Checked) Then
                            MainOpus.objJr.rs.Fields("Hon").Value = 0
                            MainOpus.objJr.rs.Fields("AHon").Value = CDbl(tBel.Text)
                        ElseIf _insuranceSystem = 200807 Then
                            If txtDiscount.Text.Length <> 0 Then
                                MainOpus.objJr.rs.Fields("Hon").Value = CDbl(tBel.Text) - CDbl(txtDiscount.Text)
                            Else
                                MainOpus.objJr.rs.Fields("Hon").Value = CDbl(tBel.Text)
                            End If
                        ElseIf UpgradeSupport.OpusLang = 1 And (chkAb.CheckState = CheckState.Checked Or chkBarn.CheckState = CheckState.Checked) Then
                            MainOpus.objJr.rs.Fields("Hon").Value = 0
                            MainOpus.objJr.rs.Fields("AHon").Value = CDbl(tBel.Text)
                        ElseIf UpgradeSupport.OpusLang = 1 Or UpgradeSupport.OpusLang = 3 Then
                            MainOpus.objJr.rs.Fields("Hon").Value = CDbl(tBel.Text)
                        Else
                            MainOpus.objJr.rs.Fields("Hon").Value = CDbl(tBel.Text)
                        End If
                    End If
                    ' OpusLang 0, 3 and 4 hand the rest of the row to LagreNorsk, LagreFinsk and
                    ' LagreIslandsk with the same index i. OpusLang 2 is handled inline below.
                    Select Case UpgradeSupport.OpusLang
                        Case 0
                            LagreNorsk(i)
                        Case 2
                            ' For OpusLang 2, FKHon and FKHon2 are taken from the two amount boxes
                            ' on the first-tooth rule. Fordeling is "0" when no insurance row is
                            ' selected or chkDKPat100 is checked. Insurance type 1 uses the
                            ' checked optDKSS option, and any other type is stored as its number.
                            ' Fordeling "0" clears FKHon.
                            If chkAmountOnlyOnce.CheckState = CheckState.Checked And i = 0 Or chkAmountOnlyOnce.CheckState = CheckState.Unchecked Then
                                If IsNumeric(txtDKSFU.Text) Then
                                    MainOpus.objJr.rs.Fields("FKHon").Value = Val(txtDKSFU.Text)
                                End If
                                If IsNumeric(txtDKdanmark.Text) Then
                                    MainOpus.objJr.rs.Fields("FKHon2").Value = Val(txtDKdanmark.Text)
                                End If
                            End If
                            If Not _rowSelected Then
                                MainOpus.objJr.rs.Fields("Fordeling").Value = "0"
                            Else
                                MainOpus.objJr.rs.Fields("RefTB").Value = _selectedRow("ID")
                                If chkDKPat100.CheckState = CheckState.Checked Then
                                    MainOpus.objJr.rs.Fields("Fordeling").Value = "0"
                                ElseIf CDbl(CStr(DataKonv.IkkeNullTall(_selectedRow("InsuranceType")))) = 1 Then
                                    Select Case True
                                        Case optDKSS(1).Checked
                                            MainOpus.objJr.rs.Fields("Fordeling").Value = "1"
                                        Case optDKSS(2).Checked
                                            MainOpus.objJr.rs.Fields("Fordeling").Value = "2"
                                    End Select
                                Else
                                    MainOpus.objJr.rs.Fields("Fordeling").Value = CStr(DataKonv.IkkeNullTall(_selectedRow("InsuranceType")))
                                End If
                            End If
                            If MainOpus.objJr.rs.Fields("Fordeling").Value = "0" Then
                                MainOpus.objJr.rs.Fields("FKHon").Value = DBNull.Value
                            End If
                            Select Case True
                                Case optDKdanmark(1).Checked
                                    MainOpus.objJr.rs.Fields("Debitering").Value = "1"
                                Case optDKdanmark(2).Checked
                                    MainOpus.objJr.rs.Fields("Debitering").Value = "2"
                                Case optDKdanmark(3).Checked
                                    MainOpus.objJr.rs.Fields("Debitering").Value = "3"
                                Case optDKdanmark(0).Checked
                                    MainOpus.objJr.rs.Fields("Debitering").Value = "0"
                            End Select
                            ' The stored Hon must be at least a non-zero FKHon, with DBNull
                            ' counting as 0. For example, Hon 400 with FKHon 500 shows a message,
                            ' discards the pending row and ends at CancelSave with DebiteringErr
                            ' set.
                            If DataKonv.IkkeNullTall(MainOpus.objJr.rs.Fields("FKHon").Value) <> 0 AndAlso DataKonv.IkkeNullTall(MainOpus.objJr.rs.Fields("Hon").Value) < DataKonv.IkkeNullTall(MainOpus.objJr.rs.Fields("FKHon").Value) Then
                                UserMessage.ShowInformation(Me, CStr(UpgradeSupport.LoadResString(3234) & " (" & MainOpus.objJr.rs.Fields("FKHon").Value & ")"))
                                MainOpus.objJr.rs.CancelUpdate()
                                DebiteringErr = True
                                GoTo CancelSave
                            End If
                        Case 3
                            LagreFinsk(i)
                        Case 4
                            LagreIslandsk(i)
                    End Select
                Else
                    ' When tBel is empty or not numeric, the invoiced flag depends only on KjOrt.
                    If UpgradeSupport.objWkr.KjOrt Then
                        MainOpus.objJr.rs.Fields("Fakturert").Value = False
                    Else
                        MainOpus.objJr.rs.Fields("Fakturert").Value = True
                    End If
                End If
                If UpgradeSupport.OpusLang = 1 Then
                    If _insuranceSystem = 200807 Then
                        MainOpus.objJr.rs.Fields("InsuranceSystem").Value = 200807
                        Dim rowIndex As Integer
                        Dim toothRow As DataRow
                        ' Every lookup row whose Tooth equals the tooth text writes its Position,
                        ' so with duplicates the last match wins. No match, or no tooth text,
                        ' leaves ToothPosition unset.
                        For rowIndex = 0 To _dtTVR2008ToothPostition.Rows.Count - 1
                            toothRow = _dtTVR2008ToothPostition.Rows(rowIndex)
                            If toothRow("Tooth") = toothText Then
                                MainOpus.objJr.rs.Fields("ToothPosition").Value = toothRow("Position")
                            End If
                        Next
                        MainOpus.objJr.rs.Fields("TVR99").Value = False
                        ' Missing treatment or diagnosis, meaning empty or "0", zeroes both FK
                        ' amounts. Unless flashOn or Treatment is set, Fordeling then keeps "B"
                        ' and turns anything else into "P".
                        If Not (DataKonv.IkkeNull(cboTreatment.SelectedValue) <> "" And DataKonv.IkkeNull(cboTreatment.SelectedValue) <> "0" And DataKonv.IkkeNull(cboDiagnose.SelectedValue) <> "" And DataKonv.IkkeNull(cboDiagnose.SelectedValue) <> "0") Then
                            MainOpus.objJr.rs.Fields("FKHon").Value = 0
                            MainOpus.objJr.rs.Fields("FKHon2").Value = 0
                            If Not (Journal.DefInstance(200, 200).flashOn Or Not (Treatment = Nothing)) Then
                                Select Case Trim(CStr(MainOpus.objJr.rs.Fields("Fordeling").Value))
                                    Case "B"
                                        MainOpus.objJr.rs.Fields("Fordeling").Value = "B"
                                    Case Else
                                        MainOpus.objJr.rs.Fields("Fordeling").Value = "P"
                                End Select
                            End If
                        ElseIf CBool(Trim(CStr(MainOpus.objJr.rs.Fields("Fordeling").Value = "N" OrElse MainOpus.objJr.rs.Fields("Fordeling").Value = "S"))) And (chkAmountOnlyOnce.CheckState = CheckState.Checked And i = 0 Or chkAmountOnlyOnce.CheckState = CheckState.Unchecked) Then
                            Dim referencePrice As Double = 0
                            Dim netAmount As Double = 0
                            If txtReferencePrice.Text <> "" Then
                                referencePrice = CDbl(txtReferencePrice.Text)
                            End If
                            MainOpus.objJr.rs.Fields("FKHon").Value = referencePrice
                            If tBel.Text.Length <> 0 Then
                                netAmount = CDbl(tBel.Text)
                            End If
                            If txtDiscount.Text.Length <> 0 Then
                                netAmount -= CDbl(txtDiscount.Text)
                            End If
                            If referencePrice > netAmount Then
                                referencePrice = netAmount
                            End If
                            MainOpus.objJr.rs.Fields("FKHon2").Value = referencePrice
                        Else
                            MainOpus.objJr.rs.Fields("FKHon").Value = 0
                            MainOpus.objJr.rs.Fields("FKHon2").Value = 0
                        End If
                        ' The treatment, diagnosis and alternate treatment values are taken from
                        ' their combos unless they are "0". When both treatment and diagnosis are
                        ' set and an insurance list is selected, InsuranceList_GUID is written
                        ' again in braces, replacing the value set near the top.
                        If chkAmountOnlyOnce.CheckState = CheckState.Checked And i = 0 Or chkAmountOnlyOnce.CheckState = CheckState.Unchecked Then
                            If DataKonv.IkkeNull(cboTreatment.SelectedValue) <> "0" Then
                                MainOpus.objJr.rs.Fields("TakstID").Value = cboTreatment.SelectedValue
                            End If
                            If DataKonv.IkkeNull(cboDiagnose.SelectedValue) <> "0" Then
                                MainOpus.objJr.rs.Fields("DiagnosisCode").Value = cboDiagnose.SelectedValue
                            End If
                            If DataKonv.IkkeNull(cboAlternateTreatment.SelectedValue) <> "0" Then
                                MainOpus.objJr.rs.Fields("TakstIDRef").Value = cboAlternateTreatment.SelectedValue
                            End If
                            If (DataKonv.IkkeNull(cboTreatment.SelectedValue) <> "0" And DataKonv.IkkeNull(cboDiagnose.SelectedValue) <> "0") AndAlso cboInsurancelist.SelectedValue <> Nothing Then
                                Dim insuranceListGuid As New Guid("{" & cboInsurancelist.SelectedValue.ToString() & "}")
                                MainOpus.objJr.rs.Fields("InsuranceList_GUID").Value = "{" & cboInsurancelist.SelectedValue.ToString() & "}"
                            End If
                        End If
                    ElseIf chkTVR99.CheckState = CheckState.Unchecked Then
                        MainOpus.objJr.rs.Fields("TVR99").Value = False
                    Else
                        MainOpus.objJr.rs.Fields("TVR99").Value = True
                        If DataKonv.IkkeNullTall(MainOpus.objJr.rs.Fields("TakstID").Value) = 0 Then
                            MainOpus.objJr.rs.Fields("FKHon").Value = 0
                            MainOpus.objJr.rs.Fields("FKHon2").Value = 0
                            Select Case Trim(CStr(MainOpus.objJr.rs.Fields("Fordeling").Value))
                                Case "B"
                                    MainOpus.objJr.rs.Fields("Fordeling").Value = "B"
                                Case Else
                                    MainOpus.objJr.rs.Fields("Fordeling").Value = "P"
                            End Select
                        Else
                            Select Case Trim(CStr(MainOpus.objJr.rs.Fields("Fordeling").Value))
                                Case "N", "Ä"
                                    ' A negative amount on an "N" or "Ä" row discards the pending
                                    ' row and ends at CancelSave.
                                    If Val(tBel.Text) < 0 Then
                                        MainOpus.objJr.rs.CancelUpdate()
                                        UserMessage.ShowInformation(Me, UpgradeSupport.LoadResString(3233))
                                        DebiteringErr = True
                                        GoTo CancelSave
                                    End If
                                    ' AntallFlater runs before the rates are read. When no
                                    ' insurance row is selected, both rates stay 0.
                                    AntallFlater()
                                    If _rowSelected Then
                                        insRate1 = DataKonv.IkkeNullTall(_selectedRow("InsRate1"))
                                        insRate2 = DataKonv.IkkeNullTall(_selectedRow("InsRate2"))
                                    End If
                                    ' For TakstID 81 only InsRate2 is scaled by minutes over 60,
                                    ' so 600 with 30 minutes gives 300. Every other code
                                    ' multiplies both rates by the quantity, so InsRate1 250 with
                                    ' quantity 2 gives 500.
                                    If DataKonv.IkkeNullTall(MainOpus.objJr.rs.Fields("TakstID").Value) = 81 Then
                                        insRate2 *= Val(txtMin.Text) / 60
                                    Else
                                        insRate1 = quantity * insRate1
                                        insRate2 = quantity * insRate2
                                    End If
                                    If chkPar9.CheckState = CheckState.Checked Then
                                        MainOpus.objJr.rs.Fields("ForhojdErs").Value = True
                                    Else
                                        MainOpus.objJr.rs.Fields("ForhojdErs").Value = False
                                    End If
                                    If chkAmountOnlyOnce.CheckState = CheckState.Checked And i = 0 Or chkAmountOnlyOnce.CheckState = CheckState.Unchecked Then
                                        MainOpus.objJr.rs.Fields("FKHon").Value = insRate1
                                        MainOpus.objJr.rs.Fields("FKHon2").Value = insRate2
                                        ' GetTVRComp receives the row's values and fills
                                        ' fkCompensation and the three compensation variables. If
                                        ' fkCompensation exceeds Hon, codes 68, 681 and 682 let
                                        ' the user choose to go on. Any other code shows a message
                                        ' and cancels. For example, Hon 500 with compensation 620
                                        ' stops the save unless the user confirms for those codes.
                                        Svensk.GetTVRComp(fkCompensation, compensation2, compensation3, compensation4, DataKonv.IkkeNullBool(MainOpus.objJr.rs.Fields("TVR99").Value), DataKonv.IkkeNullTall(MainOpus.objJr.rs.Fields("TakstID").Value), DataKonv.IkkeNull(MainOpus.objJr.rs.Fields("Fordeling").Value), MainOpus.objJr.rs.Fields("Hon").Value, MainOpus.objJr.rs.Fields("FKHon").Value, MainOpus.objJr.rs.Fields("FKHon2").Value, MainOpus.objJr.rs.Fields("ForhojdErs").Value, MainOpus.objJr.rs.Fields("Dato").Value, MainOpus.objJr.rs.Fields("kode").Value, MainOpus.objJr.rs.Fields("CodeX").Value, CInt(DataKonv.IkkeNullTall(MainOpus.objJr.rs.Fields("OrgKode").Value)))
                                        continueSave = True
                                        If fkCompensation > DataKonv.IkkeNullTall(MainOpus.objJr.rs.Fields("Hon").Value) Then
                                            continueSave = False
                                            Select Case DataKonv.IkkeNullTall(MainOpus.objJr.rs.Fields("TakstID").Value)
                                                Case 68, 681, 682
                                                    If UserMessage.ShowQuestion(Me, "Priset är lägre än FK-ersättningen (" & fkCompensation & ")" & vbCrLf & "Vill du fortsätta?") = DialogResult.Yes Then
                                                        continueSave = True
                                                    End If
                                                Case Else
                                                    UserMessage.ShowInformation(Me, UpgradeSupport.LoadResString(3234) & " (" & fkCompensation & ")")
                                            End Select
                                        End If
                                        If Not continueSave Then
                                            MainOpus.objJr.rs.CancelUpdate()
                                            DebiteringErr = True
                                            GoTo CancelSave
                                        End If
                                    End If
                                Case Else
                                    MainOpus.objJr.rs.Fields("FKHon").Value = 0
                                    MainOpus.objJr.rs.Fields("FKHon2").Value = 0
                            End Select
                        End If
                    End If
                End If
            End If

            ' Students get status "ST" plus the main group and are recorded as
            ' StudentActor_ID. Codes 12700 and 29500 get "PS" plus the main group.
            ' 022 holds STUDENT and Student, one name to VB: the type is told by its name.
            If UpgradeSupport.objWkr.Employee.EmployeeType.ToString() = "Student" Then
                ' "ST" plus the main group gives, for example, "STP" for group P. Only a plain
                ' status equal to "P" excludes the row from the statistical visit check after
                ' Update.
                MainOpus.objJr.rs.Fields("Status").Value = "ST" & GrpMain
                MainOpus.objJr.rs.Fields("StudentActor_ID").Value = UpgradeSupport.pubWID
            ElseIf MainOpus.objJr.rs.Fields("kode").Value = 12700S OrElse MainOpus.objJr.rs.Fields("kode").Value = 29500S Then
                MainOpus.objJr.rs.Fields("Status").Value = "PS" & GrpMain
            Else
                MainOpus.objJr.rs.Fields("Status").Value = GrpMain
            End If
            MainOpus.objJr.rs.Fields("PID").Value = UpgradeSupport.GLBPID
            ' Codes from 20000 to 20999 are always marked invoiced, whatever was set earlier.
            If 20000 <= GrpCode And GrpCode < 21000 Then
                MainOpus.objJr.rs.Fields("Fakturert").Value = True
            End If
            ' A visible, non-zero VAT amount takes the rate and VAT_ID from the selected insurance
            ' row. VAT_ID overwrites CodeX, replacing GrpCodeX or the count.
            If txtMoms.Visible And Trim(txtMoms.Text) <> "" AndAlso CDbl(txtMoms.Text) <> 0 Then
                MainOpus.objJr.rs.Fields("MvaSats").Value = DataKonv.IkkeNullTall(_selectedRow("VATValue"))
                MainOpus.objJr.rs.Fields("CodeX").Value = _selectedRow("VAT_ID")
            End If

            If UpgradeSupport.OpusLang = 1 Then
                ' The motivation is added to Tekst now, but it is stored through SaveMotivation
                ' only after Update, because that call needs the new row ID.
                motivationText = CheckMotivation()
                If Not String.IsNullOrWhiteSpace(motivationText) Then
                    MainOpus.objJr.rs.Fields("Tekst").Value = MainOpus.objJr.rs.Fields("Tekst").Value & " " & ProjectResources.frmMotivation_Text & ": " & motivationText
                End If
                ' And binds tighter than Or, so this block runs for TakstID 97, for TakstID 98, or
                ' for code 24300 under 200807 with _chk_0 checked. The start date is the dialog's
                ' Result4 when the dialog returned OK; otherwise it is today.
                If DataKonv.IkkeNullTall(MainOpus.objJr.rs.Fields("TakstID").Value) = 97 Or DataKonv.IkkeNullTall(MainOpus.objJr.rs.Fields("TakstID").Value) = 98 Or GrpCode = 24300 And _insuranceSystem = 200807 And _chk_0.Checked Then
                    Dim contractId As Integer = -1
                    Dim atbId As Integer = -1
                    Dim startDate As Date = Today
                    If opusDlg.dialogResult = DialogResult.OK Then
                        startDate = CDate(opusDlg.Result4)
                    End If
                    ' A contract is created only through the OK dialog path. It needs a numeric
                    ' price and runs from the start date to one day before the same date three
                    ' years later. A returned contract ID of 0 discards the row. Without this path
                    ' contractId stays -1.
                    If opusDlg.dialogResult = DialogResult.OK And _chk_0.Checked And _insuranceSystem = 200807 Then
                        If Not IsNumeric(tBel.Text) Then
                            MainOpus.objJr.rs.CancelUpdate()
                            UserMessage.ShowWarning(Me, "Ett pris måste anges för att kunna skapa ett abonnemang!")
                            DebiteringErr = True
                            GoTo CancelSave
                        End If
                        Dim contractEndDate As Object = CDate(opusDlg.Result4).AddYears(3).AddDays(-1)
                        contractId = CreateSeDentalCareContract(UpgradeSupport.GLBPID, Decimal.Parse(tBel.Text), CDec(opusDlg.Result2), CDec(opusDlg.Result3), CDate(opusDlg.Result4), CDate(contractEndDate), CType(opusDlg.Result5, List(Of String)), atbId, CDec(opusDlg.Result6), CInt(opusDlg.Result7))
                        If contractId = 0 Then
                            MainOpus.objJr.rs.CancelUpdate()
                            DebiteringErr = True
                            GoTo CancelSave
                        End If
                    End If
                    ' SkapaAb creates the subscription from the row's Hon, the contract ID and the
                    ' start date. Its ID becomes the row's AID and the patient's AID. The ATB
                    ' number and discount come from the dialog only on the OK path and are 0
                    ' otherwise. The patient class is then set to 2.
                    MainOpus.objJr.rs.Fields("AID").Value = SkapaAb(UpgradeSupport.objPas.ActorID, MainOpus.objJr.rs.Fields("Hon").Value, contractId, startDate)
                    subscriptionCreated = True
                    UpgradeSupport.objPas.AID = CInt(MainOpus.objJr.rs.Fields("AID").Value)
                    Dim atbNumber As Integer = 0
                    Dim contractDiscount As Decimal = 0D
                    If opusDlg.dialogResult = DialogResult.OK And _chk_0.Checked And _insuranceSystem = 200807 Then
                        atbNumber = Convert.ToInt32(GetATBNumber(CDec(opusDlg.Result2), CDec(opusDlg.Result3)))
                        If opusDlg.Result6 > 0 Then
                            contractDiscount = CDec(opusDlg.Result6)
                        End If
                    End If
                    UpgradeSupport.objPas.UpdatePatientSubscription(UpgradeSupport.objPas.AID)
                    CreateSeDentalCareContractATBRecord(UpgradeSupport.GLBPID, CDec(opusDlg.Result2) + CDec(opusDlg.Result3), atbNumber, atbId, UpgradeSupport.objPas.AID, contractDiscount)
                    UpgradeSupport.objPas.SikringsType1 = 2
                    UpgradeSupport.objPas.UpdatePatientClass(UpgradeSupport.objPas.SikringsType1)
                End If
            End If

            If UpgradeSupport.OpusLang = 3 Then
                ' AdditionalCharge takes the item data of the selected opening-hours entry when
                ' the combo is visible and an entry past index 0 is selected. Otherwise it is
                ' DBNull.
                If cboOpeningHours.Visible Then
                    If cboOpeningHours.SelectedIndex > 0 Then
                        MainOpus.objJr.rs.Fields("AdditionalCharge").Value = VB6.GetItemData(cboOpeningHours, cboOpeningHours.SelectedIndex)
                    Else
                        MainOpus.objJr.rs.Fields("AdditionalCharge").Value = DBNull.Value
                    End If
                Else
                    MainOpus.objJr.rs.Fields("AdditionalCharge").Value = DBNull.Value
                End If
                If modFinsk.IsXrayLabb(TakstVerdiL.Text) AndAlso Not hasSv3Connection Then
                    MainOpus.objJr.rs.Fields("ExaminationPurpose").Value = rbDiseaseYes.Checked
                End If
            End If
            If UpgradeSupport.OpusLang = 0 AndAlso ReferralDate.HasValue Then
                MainOpus.objJr.rs.Fields("RefDato").Value = ReferralDate
            End If
            ' With the date picker hidden, OpusLang 0 and 3 use the record time and other
            ' languages store DBNull. With it visible and set to today, only OpusLang 0 combines
            ' the picker date with the time text. Another day is parsed from date plus time, and a
            ' parse failure falls back to the record time.
            If Not dtpBehDato.Visible Then
                If UpgradeSupport.OpusLang = 0 Or UpgradeSupport.OpusLang = 3 Then
                    MainOpus.objJr.rs.Fields("BehDato").Value = MainOpus.objJr.rs.Fields("Dato").Value
                Else
                    MainOpus.objJr.rs.Fields("BehDato").Value = DBNull.Value
                End If
            Else
                If dtpBehDato.Value.Date = Date.Now.Date Then
                    If UpgradeSupport.OpusLang = 0 Then
                        MainOpus.objJr.rs.Fields("BehDato").Value = CDate(CStr(dtpBehDato.Value.Date) & " " & cboBehTime.Text)
                    Else
                        MainOpus.objJr.rs.Fields("BehDato").Value = MainOpus.objJr.rs.Fields("Dato").Value
                    End If
                Else
                    If Date.TryParse(CStr(dtpBehDato.Value.Date) & " " & cboBehTime.Text, parsedDate) Then
                        MainOpus.objJr.rs.Fields("BehDato").Value = parsedDate
                    Else
                        MainOpus.objJr.rs.Fields("BehDato").Value = MainOpus.objJr.rs.Fields("Dato").Value
                    End If
                End If
            End If
            ' GLBLongEndo is copied into SubID and then reset to 0, so it is attached to one saved
            ' row only.
            If GrpCode = 22800 Then
                MainOpus.objJr.rs.Fields("SubID").Value = MainOpus.GLBLongEndo
                MainOpus.GLBLongEndo = 0
            End If
            If GrpCode = 24600 Then
                ' Clearing both codes for 24600 also keeps this row out of the statistical visit
                ' check after Update, which requires both codes.
                MainOpus.objJr.rs.Fields("DiagnosisCode").Value = DBNull.Value
                MainOpus.objJr.rs.Fields("TakstID").Value = DBNull.Value
            End If
            If UpgradeSupport.OpusLang = 3 AndAlso Not String.IsNullOrWhiteSpace(txtSFNo.Text) AndAlso Not hasSv3Connection Then
                MainOpus.objJr.rs.Fields("AlternativeId").Value = ParseAlternativeId(txtSFNo.Text)
            End If
            ' Commits the pending row. The row ID read from here on exists only after this call,
            ' which is why the Sv3 update, audit, motivation, file links and materials all come
            ' after it.
            MainOpus.objJr.rs.Update()
            If UpgradeSupport.OpusLang = 3 AndAlso hasSv3Connection Then
                UpdateSv3TreatmentTable(CInt(MainOpus.objJr.rs.Fields("ID").Value))
            End If
            ' Puts back the amount that was replaced by the reference price. Finally repeats this,
            ' covering the cancel and exception paths.
            If UpgradeSupport.OpusLang = 1 AndAlso Not String.IsNullOrEmpty(originalAmount) Then
                tBel.Text = originalAmount
            End If
            MainOpus.Audit.AddRecord(UpgradeSupport.pubWID, UpgradeSupport.pubCID, UpgradeSupport.GLBPID, clsAudit.AuditTable.Record, CInt(MainOpus.objJr.rs.Fields("ID").Value), 0, clsAudit.AuditType.Update, clsAudit.AuditEvent.InsertDentalRecord, clsAudit.AuditSeverity.Medium, "Insert Record PatientID " & UpgradeSupport.GLBPID, False)

            ' A statistical visit is sent only when both diagnosis and tariff are present, the
            ' status is not "P", Fordeling is "P", and the tooth is permanent. A position from 11
            ' to 48 counts as permanent, and so does a missing position.
            If MainOpus.objJr.rs.Fields("DiagnosisCode").Value IsNot DBNull.Value AndAlso Not (MainOpus.objJr.rs.Fields("DiagnosisCode").Value = "") AndAlso MainOpus.objJr.rs.Fields("TakstID").Value IsNot DBNull.Value AndAlso Not (MainOpus.objJr.rs.Fields("TakstID").Value = "") AndAlso Not (MainOpus.objJr.rs.Fields("Status").Value = "P") Then
                Dim permanentTooth As Boolean = False
                If MainOpus.objJr.rs.Fields("ToothPosition").Value IsNot DBNull.Value Then
                    If MainOpus.objJr.rs.Fields("ToothPosition").Value >= 11 AndAlso MainOpus.objJr.rs.Fields("ToothPosition").Value <= 48 Then
                        permanentTooth = True
                    End If
                Else
                    permanentTooth = True
                End If
                If MainOpus.objJr.rs.Fields("Fordeling").Value = "P" And permanentTooth Then
                    Dim specialConditionData As New DataSet()
                    Dim sql As New StringBuilder()
                    ' The query finds whether the patient has any of a fixed list of
                    ' SpecialCondition codes. ActorID is passed as a parameter from the row's PID.
                    sql.Append("SELECT SpecialCondition " & vbCrLf)
                    sql.Append("FROM   SePatientActor " & vbCrLf)
                    sql.Append("WHERE ( SpecialCondition     LIKE '" & 8100 & "' " & vbCrLf)
                    sql.Append("        OR SpecialCondition LIKE '" & 8300 & "' " & vbCrLf)
                    sql.Append("        OR SpecialCondition LIKE '" & 8500 & "' " & vbCrLf)
                    sql.Append("        OR SpecialCondition LIKE '" & 8700 & "' " & vbCrLf)
                    sql.Append("        OR SpecialCondition LIKE '" & 5100 & "' " & vbCrLf)
                    sql.Append("        OR SpecialCondition LIKE '" & 5300 & "' " & vbCrLf)
                    sql.Append("        OR SpecialCondition LIKE '" & 5500 & "' " & vbCrLf)
                    sql.Append("        OR SpecialCondition LIKE '" & 5700 & "' " & vbCrLf)
                    sql.Append("        OR SpecialCondition LIKE '" & 5900 & "' " & vbCrLf)
                    sql.Append("        OR SpecialCondition LIKE '" & 6100 & "' " & vbCrLf)
                    sql.Append("        OR SpecialCondition LIKE '" & 6300 & "' " & vbCrLf)
                    sql.Append("        OR SpecialCondition LIKE '" & 6500 & "' " & vbCrLf)
                    sql.Append("        OR SpecialCondition LIKE '" & 6700 & "' " & vbCrLf)
                    sql.Append("        OR SpecialCondition LIKE '" & 6900 & "' " & vbCrLf)
                    sql.Append("        OR SpecialCondition LIKE '" & 7100 & "' )" & vbCrLf)
                    sql.Append("           AND ActorID = @ActorID")
                    Dim specialConditionParameters As New List(Of SqlParameter)
                    specialConditionParameters.Add(New SqlParameter("@ActorID", MainOpus.objJr.rs.Fields("PID").Value))
                    specialConditionData = DatabaseFactory.ExecuteDataSet(sql.ToString(), Nothing, specialConditionParameters, Nothing, 30, CommandType.Text)
                    If specialConditionData.Tables(0).Rows.Count > 0 Then
                        ' Without a position, jaw value 1 gives "ÖK" and value 2 gives "UK";
                        ' anything else keeps "NA". The alternate treatment code, when set, is
                        ' sent instead of TakstID.
                        Dim toothPositionText As String = "NA"
                        Dim toothNumberText As String = "NA"
                        If MainOpus.objJr.rs.Fields("ToothPosition").Value IsNot DBNull.Value Then
                            toothPositionText = CStr(MainOpus.objJr.rs.Fields("ToothPosition").Value)
                        End If
                        If toothPositionText = "NA" And Not MainOpus.objJr.rs.Fields("Jaw").Value Is DBNull.Value Then
                            If MainOpus.objJr.rs.Fields("Jaw").Value = 1 Then
                                toothPositionText = "ÖK"
                            ElseIf MainOpus.objJr.rs.Fields("Jaw").Value = 2 Then
                                toothPositionText = "UK"
                            End If
                        End If
                        If MainOpus.objJr.rs.Fields("Tann").Value IsNot DBNull.Value Then
                            toothNumberText = CStr(MainOpus.objJr.rs.Fields("Tann").Value)
                        End If
                        Dim treatmentCode As String = CStr(MainOpus.objJr.rs.Fields("TakstID").Value)
                        If Not IsDBNull(MainOpus.objJr.rs.Fields("TakstIDRef").Value) AndAlso MainOpus.objJr.rs.Fields("TakstIDRef").Value <> Nothing Then
                            treatmentCode = CStr(MainOpus.objJr.rs.Fields("TakstIDRef").Value)
                        End If
                        OpusGlobal.Instance().DentalWebService.CreateStatisticalVisitTreatment(CInt(MainOpus.objJr.rs.Fields("PID").Value), CInt(MainOpus.objJr.rs.Fields("ID").Value), CStr(MainOpus.objJr.rs.Fields("DiagnosisCode").Value), treatmentCode, toothNumberText, toothPositionText)
                    End If
                End If
            End If

            If Not String.IsNullOrWhiteSpace(motivationText) Then
                SaveMotivation(CInt(MainOpus.objJr.rs.Fields("ID").Value), motivationText)
            End If

            ' Each attached file is linked to the new row inside _sqlTransaction, and the
            ' transaction is committed here. If Commit fails, the links are rolled back and an
            ' error is shown. A failure after the commit only reports the error. The file list is
            ' cleared either way. An exception during the inserts goes to the outer handler.
            If _files.Count > 0 Then
                For Each fileItem As FileData In _files
                    Dim fileParameters As New List(Of SqlParameter)
                    fileParameters.Add(New SqlParameter("@FileGuid", fileItem.Guid.ToString()))
                    fileParameters.Add(New SqlParameter("@JournalId", MainOpus.objJr.rs.Fields("ID").Value))
                    DatabaseFactory.ExecuteDataSet("INSERT INTO lnkDentalRecordFileItem (FileGUID, Journal_ID) VALUES (@FileGuid, @JournalId)", _sqlTransaction, fileParameters, Nothing, 30, CommandType.Text)
                Next
                Dim committed As Boolean = False
                Try
                    _sqlTransaction.Commit()
                    committed = True
                    For Each fileItem As FileData In _files
                        MainOpus.Audit.AddRecord(UpgradeSupport.pubWID, UpgradeSupport.pubCID, UpgradeSupport.GLBPID, clsAudit.AuditTable.NoTable, CInt(MainOpus.objJr.rs.Fields("ID").Value), 0, clsAudit.AuditType.NoType, clsAudit.AuditEvent.InsertFileHandling, clsAudit.AuditSeverity.Medium, "Insert File Item " & fileItem.GetFullName(), False)
                    Next
                    UserMessage.ShowInformation(String.Format(OPUS.BusinessLogic.Properties.Resources.FileControllerFilesAddedToRecord, _files.Count.ToString()))
                Catch ex As Exception
                    If committed Then
                        ErrMod.VisErr(Me, ex, "frmJrLinje.SaveData")
                    Else
                        _sqlTransaction.Rollback()
                        UserMessage.ShowError(OPUS.BusinessLogic.Properties.Resources.FileControllerNoFilesAddedToRecord)
                    End If
                End Try
                _files.Clear()
            End If

            If grdTTekst.Visible Then
                Dim materialItems As ArrayList
                Dim itemNumber As Short = 0
                Dim materialColor As String = ""
                Dim materialAmount As String = ""
                Dim materialMeasurement As Integer
                ' In the first pass, visible non-empty cells other than Color, Amount and
                ' Measurement are collected as one material item, and those three columns are
                ' captured separately. Each row with collected values is saved under the next item
                ' number, starting at 1.
                For Each gridRow As UltraGridRow In grdTTekst.Rows
                    materialItems = New ArrayList()
                    materialColor = ""
                    materialAmount = ""
                    materialMeasurement = -1
                    For Each cell As UltraGridCell In gridRow.Cells
                        If Not cell.Column.Hidden And cell.Value.ToString() <> "" And Not cell.Column.Equals(grdTTekst.DisplayLayout.Bands(0).Columns("Color")) And Not cell.Column.Equals(grdTTekst.DisplayLayout.Bands(0).Columns("Amount")) And Not cell.Column.Equals(grdTTekst.DisplayLayout.Bands(0).Columns("Measurement")) Then
                            materialItems.Add(cell.Value)
                        ElseIf Not cell.Column.Hidden And cell.Value.ToString() <> "" And cell.Column.Equals(grdTTekst.DisplayLayout.Bands(0).Columns("Color")) Then
                            materialColor = cell.Text
                        ElseIf Not cell.Column.Hidden And cell.Value.ToString() <> "" And cell.Column.Equals(grdTTekst.DisplayLayout.Bands(0).Columns("Amount")) Then
                            materialAmount = cell.Text
                        ElseIf Not cell.Column.Hidden And cell.Value.ToString() <> "" And cell.Column.Equals(grdTTekst.DisplayLayout.Bands(0).Columns("Measurement")) Then
                            materialMeasurement = CInt(cell.Value)
                        End If
                    Next
                    If materialItems.Count > 0 Then
                        itemNumber += 1
                        OpusGlobal.Instance().MainWebService.SaveMaterialItems(materialItems, CInt(DataKonv.IkkeNullTall(MainOpus.objJr.rs.Fields("ID").Value)), itemNumber, materialColor, materialAmount, materialMeasurement, OpusGlobal.Instance().MainWebService.GetRegSetting(CType(OpusGlobal.Instance().ActiveBusiness, OPUS.Data.Main.Actor).ActorID, 216, OPUS.Main.SettingType.RdbString))
                    End If
                    ' A row with an empty Material cell is saved without a register link when it
                    ' has an amount or a measurement. It uses a new Guid and the color from the
                    ' first pass. For example, rows with material, then amount only, then nothing
                    ' give items 1 and 2, and the third row is skipped.
                    For Each cell As UltraGridCell In gridRow.Cells
                        If cell.Column.Equals(grdTTekst.DisplayLayout.Bands(0).Columns("Material")) And cell.Value.ToString() = "" Then
                            materialAmount = ""
                            materialMeasurement = -1
                            Dim itemGuid As Guid = Guid.NewGuid()
                            If gridRow.Cells(grdTTekst.DisplayLayout.Bands(0).Columns("Amount").Index).Value IsNot DBNull.Value AndAlso gridRow.Cells(grdTTekst.DisplayLayout.Bands(0).Columns("Amount").Index).Value <> "" Then
                                materialAmount = CStr(gridRow.Cells(grdTTekst.DisplayLayout.Bands(0).Columns("Amount").Index).Value)
                            End If
                            If gridRow.Cells(grdTTekst.DisplayLayout.Bands(0).Columns("Measurement").Index).Value IsNot DBNull.Value AndAlso gridRow.Cells(grdTTekst.DisplayLayout.Bands(0).Columns("Measurement").Index).Value <> "" Then
                                materialMeasurement = CInt(gridRow.Cells(grdTTekst.DisplayLayout.Bands(0).Columns("Measurement").Index).Value)
                            End If
                            If materialAmount <> "" Or Not (materialMeasurement = -1) Then
                                itemNumber += 1
                                OpusGlobal.Instance().MainWebService.SaveMaterialItemsWithoutConnectionToMaterialRegister(itemGuid, CInt(DataKonv.IkkeNullTall(MainOpus.objJr.rs.Fields("ID").Value)), itemNumber, materialColor, materialAmount, materialMeasurement, OpusGlobal.Instance().MainWebService.GetRegSetting(CType(OpusGlobal.Instance().ActiveBusiness, OPUS.Data.Main.Actor).ActorID, 216, OPUS.Main.SettingType.RdbString))
                                Exit For
                            End If
                        End If
                    Next
                Next
            End If

            ' For OpusLang 2 and TakstID 2910, the user may open the diagnostic report form for
            ' the new row. Its shared instance is cleared after the dialog closes.
            If UpgradeSupport.OpusLang = 2 AndAlso DataKonv.IkkeNullTall(MainOpus.objJr.rs.Fields("TakstID").Value) = 2910 AndAlso UserMessage.ShowQuestion(Me, "Vil du danne en rapport 'Diagnostisk og forebyggende grundydelse'?") = DialogResult.Yes Then
                frmDKDiagnostic.DefInstance.lngJrID = CInt(MainOpus.objJr.rs.Fields("ID").Value)
                frmDKDiagnostic.DefInstance.ShowDialog()
                frmDKDiagnostic.DefInstance = Nothing
            End If
            ' Records the selected row's MeasureID against the new journal ID. The values are
            ' concatenated into the SQL text.
            If UpgradeSupport.OpusLang = 2 AndAlso _rowSelected AndAlso Not IsDBNull(_selectedRow("MeasureID")) Then
                Dim insertSql As String = CStr("Insert into DKdanmarkJournal (Journal_ID,MeasureID) values(" & MainOpus.objJr.rs.Fields("ID").Value & "," & _selectedRow("MeasureID") & ")")
                modODBC.sqlExecute(insertSql, 0, True)
            End If
            ' A new subscription refreshes the dental forms. Otherwise OpusLang 1 recalculates the
            ' journal totals.
            If subscriptionCreated Then
                OpusGlobal.Instance().DoRefreshDentalForms(Nothing, False, False)
            ElseIf UpgradeSupport.OpusLang = 1 Then
                Journal.DefInstance(200, 200).CalculateSVTVR()
            End If
            Exit Sub
' Reached only by GoTo after CancelUpdate, so no pending row remains. Clearing bSaveMode ends save
' mode, and Finally still runs.
CancelSave:
            bSaveMode = False
            Exit Sub
        Catch ex As Exception
            ' Any unhandled error is shown, marks the save as failed and keeps the form open by
            ' clearing DoUnload.
            ErrMod.VisErr(Me, ex, "frmJrLinje.SaveData")
            DebiteringErr = True
            DoUnload = False
        Finally
            ' Runs on every exit path, so the amount replaced by the reference price is always put
            ' back and the end entry of the performance log is written.
            If UpgradeSupport.OpusLang = 1 AndAlso Not String.IsNullOrEmpty(originalAmount) Then
                tBel.Text = originalAmount
            End If
            PerformanceLogger.Instance.LogPerformance("NYJRREG SaveData", "End", "SaveData")
        End Try
    End Sub
End Class
