Imports OPUS.Original.ModuleScope
Imports OPUS.UI.Dental
Imports OPUS.Global
Imports OPUS.Journal
Imports OPUS.Journal.JournalScope
Imports OPUS.Util.Extensions
Imports OPUS.Treatment.TreatmentScope
Imports System.Web.Script.Serialization
Imports System.IO
Imports OPUS.Journal.Extensions
Imports OPUS.UI.Dental.PasientReg.modPasientReg
Imports OPUS.Original.ModuleScope.CustomingModule
Imports OPUS.ODM
Imports OPUS.BusinessLogic.DA
Imports OPUS.BusinessLogic.Entities
Imports OPUS.BusinessLogic.Utilities.Mappers
Imports OPUS.BusinessLogic.Helper
Imports OPUS.BusinessLogic.Enums
Imports OPUS.BusinessLogic
Imports OPUS.UI.Dental.Services
Imports OPUS.Global.OpusGlobal
Imports OPUS.BusinessLogic.Entities.Sv3
Imports OPUS.UI.General
Imports OPUS.Main
Imports Infragistics.Win
Imports VB = Microsoft.VisualBasic
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Public Class frmJrLinje
    Inherits OPUS.UI.General.frmBase

    ''' <summary>
    ''' Adds one journal row for the tooth at index i of cboTn and is called once per marked tooth.
    ''' Amounts governed by chkAmountOnlyOnce are written only when i = 0 if that box is checked,
    ''' and on every call if it is not. A failed price check cancels the pending row, sets
    ''' DebiteringErr and jumps to Exit_Sub. Any exception is shown through ErrMod and leaves
    ''' DoUnload False.
    ''' </summary>
    Private Sub SaveData(ByRef TBID As Integer, ByRef i As Short, Optional ByRef intJaw As JOURNAL1.Jaw = JOURNAL1.Jaw.NoneJaw)
        Dim LoopTooth As Short
        Dim Tandnr As String '- Tand Nr
        Dim sdTmp As String
        Dim tBelBackup As String = String.Empty
        Dim jaabehandaget As Boolean

        Dim CountOfTreatments As Integer
        Dim KD1 As Double
        Dim KD2 As Double
        Dim compFKHon As Double
        Dim compAmount1 As Double
        Dim compAmount2 As Double
        Dim compAmount3 As Double


        Try

            If UpgradeSupport.OpusLang = 1 Then
                If _sioValdationResponse IsNot Nothing Then

                    Dim validationResultsList As List(Of SioValidationHttpClient.ValidationResult) = _sioValdationResponse.ValidationResults
                    Dim treatedToothPos As Integer
                    Dim isValid As Boolean
                    Dim forSpecialCompensation As Boolean
                    Dim validationToothPos As Integer

                    If validationResultsList.Count > 0 Then
                        ' The first two characters of the displayed name are taken as the tooth
                        ' position. TryParse leaves 0 when they are not numeric.
                        Int32.TryParse(VB.Left(CType(cboTn.Items(i), frmJrLinje.comboItemMarkedTeeth).Displayedname, 2), treatedToothPos)
                        For Each validationItem As SioValidationHttpClient.ValidationResult In validationResultsList
                            validationToothPos = validationItem.Treatment.ToothPosition
                            isValid = validationItem.IsValid
                            forSpecialCompensation = validationItem.EligibleForSpecialSubsidy
                            If treatedToothPos = validationToothPos Then
                                Exit For
                            End If
                        Next

                        If forSpecialCompensation = True Then
                            optTVR2008Compensation67.Checked = True
                        Else
                            optTVR2008.Checked = True
                        End If

                        ' The price box is temporarily replaced with the reference price, so Hon
                        ' and every coverage figure below use that price. The typed amount is
                        ' restored after Update.
                        If isValid = False Then
                            tBelBackup = tBel.Text
                            tBel.Text = txtReferencePrice.Text
                        End If
                    End If

                End If
            End If

            PerformanceLogger.Instance.LogPerformance("NYJRREG SaveData", "Start", "SaveData")
            If ((Journal.DefInstance.flashOn And JOURNAL1.DoLynet(Me.GrpCode)) Or Treatment <> Nothing) And (Me.GrpMain = "P" Or Me.GrpMain = "U") AndAlso dgvTreatments.Rows.Count > 0 Then
                'Sätter Tandstatus
                cboTn.SelectedIndex = i
                SettPriser()
            End If
            MaterialText = BuildDynamicText.Trim()
            ' From here until Update the new row is only pending. CancelUpdate on the abort paths
            ' discards it, so nothing from this call reaches the table.
            MainOpus.objJr.rs.AddNew()
            MainOpus.objJr.rs.Fields("MaterialText").Value = MaterialText
            MainOpus.objJr.rs.Fields("kode").Value = Me.GrpCode
            MainOpus.objJr.rs.Fields("BID").Value = UpgradeSupport.pubWID
            MainOpus.objJr.rs.Fields("RID").Value = UpgradeSupport.pubCID
            MainOpus.objJr.rs.Fields("User_ID").Value = OpusGlobal.Instance.ActiveUser.UserID

            If txtPriceCode.Text <> "" Then
                MainOpus.objJr.rs.Fields("PriceCode").Value = txtPriceCode.Text
            End If

            Try
                If TypeOf (Me.txtPriceCode.Tag) Is Guid Then
                    ' GUIDs are stored wrapped in braces. Any failure in this block is swallowed,
                    ' so the price and list links are optional.
                    MainOpus.objJr.rs.Fields("Price_GUID").Value = "{" & txtPriceCode.Tag.ToString() & "}"
                    If TypeOf (Me.lblPriceType1.Tag) Is Guid Then
                        MainOpus.objJr.rs.Fields("PriceList_GUID").Value = "{" & lblPriceType1.Tag.ToString() & "}"
                    End If
                    If Me.cboInsurancelist.SelectedValue <> Nothing Then
                        MainOpus.objJr.rs.Fields("InsuranceList_GUID").Value = "{" & Me.cboInsurancelist.SelectedValue.ToString() & "}"
                    End If
                End If
            Catch ex As Exception

            End Try

            If txtInternalCode.Text <> "" Then
                MainOpus.objJr.rs.Fields("InternalCode").Value = txtInternalCode.Text
            End If


            If cbUseHighRefPrice.Checked Then
                MainOpus.objJr.rs.Fields("PriceType").Value = PriceTypeEnum.PriceType_CovergentCost
            End If


            MainOpus.objJr.rs.Fields("Dato").Value = Now
            ' Must follow the Dato assignment, since it is derived from the stored value.
            MainOpus.LDato = DateAdd(DateInterval.Second, 1, MainOpus.objJr.rs.Fields("Dato").Value) 'Time check after log note journalpopup if clicked over hour change
            MainOpus.objJr.rs.Fields("CodeX").Value = Me.GrpCodeX
            If Me.GrpCodeY <> 0 Then
                MainOpus.objJr.rs.Fields("CodeY").Value = Me.GrpCodeY
            End If
            If JournalFinished <> 0 Then
                MainOpus.objJr.rs.Fields("JournalFinished").Value = JournalFinished
            End If

            If UpgradeSupport.OpusLang = 3 AndAlso hasSv3Connection Then
                MainOpus.objJr.rs.Fields("Sv3TreatmentId").Value = sv3ConnectionArgs.Sv3TreatmentId
            End If

            'Tannnr
            If cboTn.Items.Count > i Then ' Alltid obligatorisk
                ' Displayedname must have a space after the tooth number. "36 M" gives "36".
                LoopTooth = InStr(1, CType(cboTn.Items(i), frmJrLinje.comboItemMarkedTeeth).Displayedname, " ", CompareMethod.Text)


                Tandnr = Mid(CType(cboTn.Items(i), frmJrLinje.comboItemMarkedTeeth).Displayedname, 1, LoopTooth - 1)


                If IsNumeric(Tandnr) Then
                    Select Case UpgradeSupport.OpusLang
                        Case 1
                            If cboDebitering.Items.Count > 0 Then
                                Dim intTmp As Integer = VB6.GetItemData(cboDebitering, cboDebitering.SelectedIndex)
                                ' Under OpusLang 1 the tooth is not stored when the charging
                                ' choice has item data 3 or 4, which map to "G" and "M" further
                                ' down.
                                If intTmp <> 3 AndAlso intTmp <> 4 Then
                                    MainOpus.objJr.rs.Fields("Tann").Value = JOURNAL1.GetToothNr(Tandnr)
                                End If
                            Else
                                MainOpus.objJr.rs.Fields("Tann").Value = JOURNAL1.GetToothNr(Tandnr)
                            End If

                        Case Else
                            MainOpus.objJr.rs.Fields("Tann").Value = JOURNAL1.GetToothNr(Tandnr)
                    End Select

                    'Sparar flata
                    If 29400 <> Me.GrpCode Then
                        If CType(cboTn.Items(i), frmJrLinje.comboItemMarkedTeeth).OldSurfaceString <> "" Then
                            ' Looks at the last five characters, one per surface: a "2" sets the
                            ' matching FL field. For example, "12112" sets FL2 and FL5.
                            Dim temp As String = VB.Right(CType(cboTn.Items(i), frmJrLinje.comboItemMarkedTeeth).OldSurfaceString, 5)
                            If VB.Left(temp, 1) = "2" Then
                                MainOpus.objJr.rs.Fields("FL1").Value = True
                            End If
                            If Mid(temp, 2, 1) = "2" Then
                                MainOpus.objJr.rs.Fields("FL2").Value = True
                            End If
                            If Mid(temp, 3, 1) = "2" Then
                                MainOpus.objJr.rs.Fields("FL3").Value = True
                            End If
                            If Mid(temp, 4, 1) = "2" Then
                                MainOpus.objJr.rs.Fields("FL4").Value = True
                            End If
                            If VB.Right(temp, 1) = "2" Then
                                MainOpus.objJr.rs.Fields("FL5").Value = True
                            End If
                        End If
                        If CType(cboTn.Items(i), frmJrLinje.comboItemMarkedTeeth).NewSurface > 0 Then
                            MainOpus.objJr.rs.Fields("Surface").Value = CType(cboTn.Items(i), frmJrLinje.comboItemMarkedTeeth).NewSurface
                        End If
                    End If


                    'Lagrar käke
                    If cboJaw.Visible Then
                        ' The tooth text is compared against numeric ranges. Numbers outside both
                        ' lists leave Jaw unset.
                        Select Case Tandnr
                            Case 11 To 28, 51 To 55, 61 To 65
                                MainOpus.objJr.rs.Fields("Jaw").Value = JOURNAL1.Jaw.UpperJaw
                            Case 31 To 48, 71 To 75, 81 To 85
                                MainOpus.objJr.rs.Fields("Jaw").Value = JOURNAL1.Jaw.LowerJaw
                        End Select
                    End If
                Else
                    ' Same jaw rules as in the no-tooth branch below. OpusLang 4 stores only a
                    ' real choice (index above 0), OpusLang 0 always stores the current item, and
                    ' the others fall back to the intJaw argument.
                    If UpgradeSupport.OpusLang = 4 Then
                        If cboJaw.Visible And cboJaw.SelectedIndex > 0 Then
                            MainOpus.objJr.rs.Fields("Jaw").Value = VB6.GetItemData(cboJaw, cboJaw.SelectedIndex)
                        End If
                    ElseIf UpgradeSupport.OpusLang = 0 Then
                        MainOpus.objJr.rs.Fields("Jaw").Value = VB6.GetItemData(cboJaw, cboJaw.SelectedIndex)
                    ElseIf cboJaw.Visible And intJaw <> 0 Then
                        MainOpus.objJr.rs.Fields("Jaw").Value = intJaw
                    End If


                End If
            Else
                If UpgradeSupport.OpusLang = 4 Then
                    If cboJaw.Visible And cboJaw.SelectedIndex > 0 Then
                        MainOpus.objJr.rs.Fields("Jaw").Value = VB6.GetItemData(cboJaw, cboJaw.SelectedIndex)
                    End If
                ElseIf UpgradeSupport.OpusLang = 0 Then
                    MainOpus.objJr.rs.Fields("Jaw").Value = VB6.GetItemData(cboJaw, cboJaw.SelectedIndex)
                ElseIf cboJaw.Visible And intJaw <> 0 Then
                    MainOpus.objJr.rs.Fields("Jaw").Value = intJaw
                End If
            End If

            'Sparar teknikertext till databas
            MainOpus.objJr.rs.Fields("Tekst").Value = DataKonv.TilNull(tTekst.Text)

            If _insuranceSystem = 200807 Then
                If txtDiscount.Text <> "" Then
                    MainOpus.objJr.rs.Fields("Tekst").Value = MainOpus.objJr.rs.Fields("Tekst").Value & " Rabatt avdragen med " & CDbl(txtDiscount.Text) & " kr"
                    ' The discount note is added to the print text only if it is not already
                    ' there, so saving several teeth does not repeat it.
                    If txtUtskTekst.Text.Length <> 0 And txtUtskTekst.Text.IndexOf(" Rabatt avdragen med " & CDbl(txtDiscount.Text) & " kr") = -1 Then
                        txtUtskTekst.Text = txtUtskTekst.Text & " Rabatt avdragen med " & CDbl(txtDiscount.Text) & " kr"
                    End If
                End If
            End If

            sdTmp = txtUtskTekst.Text

            ' UtskTekst is held to 300 characters; the counted suffixes below keep the same limit.
            If Len(sdTmp) > 300 Then
                sdTmp = VB.Left(sdTmp, 300)
            End If
            MainOpus.objJr.rs.Fields("UtskTekst").Value = DataKonv.TilNull(sdTmp)

            'Sparar till databa


            MainOpus.objJr.rs.Fields("RefTBID").Value = TBID

            'ICD10 sparar kod
            If Me.GrpMain = "D" And TakstVerdiL.Text <> "" Then
                MainOpus.objJr.rs.Fields("ICD10").Value = Me.TakstVerdiL.Text
            End If

            If Me.GrpCode = 12700 OrElse Me.GrpCode = 29500 Then
                MainOpus.objJr.rs.Fields("Fakturert").Value = True 'Markerar att givit scanning anmärkningar som fakturerat
            End If

            'Kolla utfört, vad är utfört
            ' Sparar Normal Takst

            If (Me.GrpMain = "P" Or Me.GrpMain = "U") And Not (Me.GrpCode >= 20000 And Me.GrpCode < 22000) Then ' D Sparade pris från register, U = värde med pris 
                If Not IsNothing(dgvTreatments.CurrentRow) AndAlso (Not IsDBNull(Me.TakstVerdiL.Text) Or Me.TakstVerdiL.Text = "") Then
                    Select Case UpgradeSupport.OpusLang
                        Case 0
                            MainOpus.objJr.rs.Fields("TakstIDText").Value = BStr(Me.TakstVerdiL.Text)
                            If Len(Me.TakstVerdiL.Text) > 0 Then
                                MainOpus.objJr.rs.Fields("TakstID").Value = Val(Me.TakstVerdiL.Text)
                            End If
                            ' Falls back to the insurance code only when no rate number was
                            ' written.
                            If IsDBNull(MainOpus.objJr.rs.Fields("TakstID").Value) Then
                                If Len(Me.txtIncuranceCode.Text) > 0 Then
                                    MainOpus.objJr.rs.Fields("TakstID").Value = txtIncuranceCode.Text
                                End If
                            End If

                        Case 1
                            ' Under this insurance system TakstID is taken from cboTreatment
                            ' further down instead.
                            If _insuranceSystem <> 200807 Then
                                If Len(Me.TakstVerdiL.Text) > 0 Then
                                    MainOpus.objJr.rs.Fields("TakstID").Value = Val(Me.TakstVerdiL.Text)
                                End If
                            End If

                        Case 3
                            If Len(Me.TakstVerdiL.Text) > 0 Then
                                MainOpus.objJr.rs.Fields("TakstIDText").Value = BStr(Me.TakstVerdiL.Text)
                            End If

                        Case 4
                            MainOpus.objJr.rs.Fields("TakstIDText").Value = BStr(Me.TakstVerdiL.Text)
                            If Len(Me.TakstVerdiL.Text) > 0 Then
                                MainOpus.objJr.rs.Fields("TakstID").Value = Val(Me.TakstVerdiL.Text)
                            End If

                        Case Else

                            If Len(Me.TakstVerdiL.Text) > 0 Then
                                MainOpus.objJr.rs.Fields("TakstID").Value = Val(Me.TakstVerdiL.Text)
                            End If
                    End Select

                End If

                ' The 99 option overrides whatever TakstID was set above.
                If UpgradeSupport.OpusLang = 1 And Me.chk99.CheckState = CheckState.Checked Then 'Sparar 99
                    MainOpus.objJr.rs.Fields("TakstID").Value = 99
                    MainOpus.objJr.rs.Fields("TVR99").Value = True
                End If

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


                If UpgradeSupport.OpusLang = 1 Then 'Sparar vad som ej behandlats av TVR
                    ' Item data maps to letters in a non-sequential order. Values not listed leave
                    ' Debitering unset.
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

                    'Save aw garanti
                    If Me.chkGaranti.CheckState = CheckState.Checked Then
                        MainOpus.objJr.rs.Fields("Garanti").Value = True
                    Else
                        MainOpus.objJr.rs.Fields("Garanti").Value = False
                    End If

                    'Fördelning
                    If _insuranceSystem = 200807 Then
                        ' Subscription, and "N" with the diagnosis in contract, also link the
                        ' patient's AID.
                        Select Case True
                            Case optTVR2008Patient.Checked
                                MainOpus.objJr.rs.Fields("Fordeling").Value = "P"
                            Case optTVR2008Child.Checked
                                MainOpus.objJr.rs.Fields("Fordeling").Value = "B"
                            Case optTVR2008Subscription.Checked
                                MainOpus.objJr.rs.Fields("Fordeling").Value = "A"
                                MainOpus.objJr.rs.Fields("AID").Value = objPas.AID
                            Case optTVR2008Compensation67.Checked
                                MainOpus.objJr.rs.Fields("Fordeling").Value = "S"
                            Case Else
                                MainOpus.objJr.rs.Fields("Fordeling").Value = "N"

                                If _diagnosisIsInContract Then
                                    MainOpus.objJr.rs.Fields("AID").Value = objPas.AID
                                End If

                        End Select
                    Else
                        ' Each box's state is compared with Checked, and the first checked box in
                        ' this order wins. For example, with chkPasient100 and chkBarn both
                        ' checked the result is "P".
                        Select Case CheckState.Checked
                            Case chkPasient100.CheckState
                                MainOpus.objJr.rs.Fields("Fordeling").Value = "P"
                            Case chkFK100.CheckState
                                MainOpus.objJr.rs.Fields("Fordeling").Value = "F"
                            Case chkBarn.CheckState
                                MainOpus.objJr.rs.Fields("Fordeling").Value = "B"
                            Case chk65.CheckState
                                ' Reads the TakstID already written above, so this must stay after
                                ' the TakstID assignments.
                                If Svensk.ValidTVR65Rate(CInt(DataKonv.IkkeNullTall(MainOpus.objJr.rs.Fields("TakstID").Value))) Then
                                    MainOpus.objJr.rs.Fields("Fordeling").Value = "Ä"
                                Else
                                    MainOpus.objJr.rs.Fields("Fordeling").Value = "N"
                                End If
                            Case chkAb.CheckState
                                MainOpus.objJr.rs.Fields("Fordeling").Value = "P"
                                MainOpus.objJr.rs.Fields("AID").Value = objPas.AID

                            Case Else ' Sista alternativ skall alltid vara med för 
                                MainOpus.objJr.rs.Fields("Fordeling").Value = "N"
                        End Select
                    End If

                    'Spara antal
                    CountOfTreatments = 1 ' Default
                    If chkFakturerad.CheckState = CheckState.Checked Then
                        MainOpus.objJr.rs.Fields("Fakturert").Value = True
                    End If

                End If


                If Me.txtMin.Text <> "" Then
                    ' CShort fails on non-numeric text or values above 32767, and the outer
                    ' handler reports it.
                    MainOpus.objJr.rs.Fields("TidsDebTid").Value = CShort(txtMin.Text)
                End If

                If JOURNAL1.RateUsesNoOf(DataKonv.IkkeNullTall(Me.GrpCode)) Then

                    ' A count other than 1 overrides whatever is shown in cboAntall.
                    If NumberOfTreatments <> 1 Then cboAntall.Text = NumberOfTreatments.ToString

                    ' Spara Antal 
                    If Me.cboAntall.Text <> "" And IsNumeric(Me.cboAntall.Text) Then
                        ' CodeX now holds the count; the VAT block further down may overwrite it
                        ' again.
                        MainOpus.objJr.rs.Fields("CodeX").Value = Me.cboAntall.Text
                        'Skriver tidligare tal pris genom att multiplicera med antalet flatar
                        If Me.tBel.Text <> "" And IsNumeric(Me.tBel.Text) Then
                            ' Multiplies only on the first tooth, and the result is written back
                            ' into the form. Later calls therefore see the total already: tBel 500
                            ' with count 3 becomes 1500 on i = 0 and stays 1500 for the other
                            ' teeth.
                            If i = 0 Then
                                Me.tBel.Text = CStr(CDbl(tBel.Text) * Val(cboAntall.Text))
                                Select Case UpgradeSupport.OpusLang
                                    Case 0, 1, 2, 4
                                        If IsNumeric(Me.txtDKdanmark.Text) Then Me.txtDKdanmark.Text = CDbl(Me.txtDKdanmark.Text) * Val(cboAntall.Text)
                                        If IsNumeric(Me.txtDKSFU.Text) Then Me.txtDKSFU.Text = CDbl(Me.txtDKSFU.Text) * Val(cboAntall.Text)
                                    Case 3
                                        If IsNumeric(Me.txtDKSFU.Text) Then Me.txtDKSFU.Text = CDbl(Me.txtDKSFU.Text) * Val(cboAntall.Text)
                                End Select

                                ' Processes pending window messages, including repaints of the
                                ' changed boxes and any queued user input, while the new row is
                                ' still pending.
                                Application.DoEvents()

                            End If
                            ' This count multiplies KD1 and KD2 in the coverage calculation below.
                            CountOfTreatments = Val(cboAntall.Text)
                        End If
                        ' skriver antalet på slutet av  sFL texten
                        MainOpus.objJr.rs.Fields("Tekst").Value = Me.tTekst.Text
                        If _insuranceSystem = 200807 Then
                            If txtDiscount.Text <> "" Then
                                MainOpus.objJr.rs.Fields("Tekst").Value = MainOpus.objJr.rs.Fields("Tekst").Value & " Rabatt avdragen med " & cboAntall.Text & " " & LoadResString(3245) & " " & Utils.GetCurrencyString(Utils.TypeOfCoin.OpusCurrencyPound) & " " & CDbl(txtDiscount.Text) & " = " & CDbl(txtDiscount.Text) * Val(cboAntall.Text) & " kr "
                                ' Stores the total discount in the form, so Hon further down
                                ' subtracts the whole amount, e.g. 100 × 2 = 200.
                                txtDiscount.Text = CDbl(txtDiscount.Text) * Val(cboAntall.Text)
                            End If
                        End If

                        'Multiply Fordeling if valid
                        If Val(cboAntall.Text) > 1 Then
                            If Val(Me.tBel.Text) <> 0 Then
                                Select Case UpgradeSupport.OpusLang
                                    Case 2
                                        ' The unit price is derived back from the multiplied
                                        ' total, e.g. 1500 / 3 = 500.
                                        MainOpus.objJr.rs.Fields("Tekst").Value = MainOpus.objJr.rs.Fields("Tekst").Value & " (" & cboAntall.Text & " " & LoadResString(3245) & " " & Utils.GetCurrencyString(Utils.TypeOfCoin.OpusCurrencyPound) & " " & CDbl(tBel.Text) / Val(cboAntall.Text) & ")"
                                    Case Else
                                        MainOpus.objJr.rs.Fields("Tekst").Value = MainOpus.objJr.rs.Fields("Tekst").Value & " (" & cboAntall.Text & " " & LoadResString(3245) & " " & Utils.GetCurrencyString(Utils.TypeOfCoin.OpusCurrencyPound) & " " & CDbl(tBel.Text) / Val(cboAntall.Text) & ")"

                                        If Trim(DataKonv.IkkeNull(MainOpus.objJr.rs.Fields("UtskTekst").Value)) <> "" Then
                                            MainOpus.objJr.rs.Fields("UtskTekst").Value = VB.Left(MainOpus.objJr.rs.Fields("UtskTekst").Value & " (" & cboAntall.Text & " " & LoadResString(3245) & " " & Utils.GetCurrencyString(Utils.TypeOfCoin.OpusCurrencyPound) & " " & CDbl(tBel.Text) / Val(cboAntall.Text) & ")", 300)
                                        End If
                                End Select


                            Else
                                Select Case UpgradeSupport.OpusLang
                                    Case 2
                                        MainOpus.objJr.rs.Fields("Tekst").Value = MainOpus.objJr.rs.Fields("Tekst").Value & " (" & cboAntall.Text & ")"
                                    Case Else

                                        MainOpus.objJr.rs.Fields("Tekst").Value = MainOpus.objJr.rs.Fields("Tekst").Value & " (" & cboAntall.Text & ")"

                                        If Trim(DataKonv.IkkeNull(MainOpus.objJr.rs.Fields("UtskTekst").Value)) <> "" Then
                                            Dim str As String
                                            str = MainOpus.objJr.rs.Fields("UtskTekst").Value & " (" & cboAntall.Text & ")"
                                            If Len(str) > 300 Then
                                                str = VB.Left(str, 300)
                                            End If
                                            MainOpus.objJr.rs.Fields("UtskTekst").Value = str
                                        End If
                                End Select

                            End If
                        End If
                    End If 'cboAntall.Text <> ""

                    ' Mulitpliserar technikkostnaden - ej läkar delen
                    If Me.txtTandTeknik.Text <> "" And IsNumeric(Me.txtTandTeknik.Text) Then
                        ' This is the once-only rule: with chkAmountOnlyOnce checked only i = 0
                        ' stores the amount; unchecked, every tooth stores it.
                        If (Me.chkAmountOnlyOnce.CheckState = CheckState.Checked And i = 0) Or Me.chkAmountOnlyOnce.CheckState = CheckState.Unchecked Then
                            MainOpus.objJr.rs.Fields("TechnicanAmount").Value = BNum(Me.txtTandTeknik.Text) * Val(Me.cboAntall.Text)
                        End If

                    End If
                Else
                    If Me.txtTandTeknik.Text <> "" And IsNumeric(Me.txtTandTeknik.Text) Then
                        If (Me.chkAmountOnlyOnce.CheckState = CheckState.Checked And i = 0) Or Me.chkAmountOnlyOnce.CheckState = CheckState.Unchecked Then
                            MainOpus.objJr.rs.Fields("TechnicanAmount").Value = BNum(Me.txtTandTeknik.Text)
                        End If
                    End If
                End If


                'Här räknar vi
                'Spara läkarhonorar
                If Me.tBel.Text <> "" And IsNumeric(Me.tBel.Text) Then
                    ' Stora antalet kommer bara med i första loppen. Delen nedanför ta hand om andra vibrationer - Mulitpliserar inte belopp för labb

                    If (Me.chkAmountOnlyOnce.CheckState = CheckState.Checked And i = 0) Or Me.chkAmountOnlyOnce.CheckState = CheckState.Unchecked Then
                        ' For these distributions the patient's Hon is 0 and the full amount goes
                        ' to AHon.
                        If _insuranceSystem = 200807 And (optTVR2008Child.Checked Or optTVR2008Subscription.Checked) Then
                            MainOpus.objJr.rs.Fields("Hon").Value = 0
                            MainOpus.objJr.rs.Fields("AHon").Value = CDbl(Me.tBel.Text)
                        Else
                            If _insuranceSystem = 200807 Then
                                'Informed consent. Track patient's consent on price.
                                If txtDiscount.Text.Length <> 0 Then
                                    ' Hon is the price less the discount, e.g. 1200 − 200 = 1000.
                                    MainOpus.objJr.rs.Fields("Hon").Value = (CDbl(Me.tBel.Text) - CDbl(txtDiscount.Text))
                                Else
                                    MainOpus.objJr.rs.Fields("Hon").Value = CDbl(Me.tBel.Text)
                                End If

                            ElseIf UpgradeSupport.OpusLang = 1 And (chkAb.CheckState = CheckState.Checked Or chkBarn.CheckState = CheckState.Checked) Then
                                MainOpus.objJr.rs.Fields("Hon").Value = 0
                                MainOpus.objJr.rs.Fields("AHon").Value = CDbl(Me.tBel.Text)
                            ElseIf UpgradeSupport.OpusLang = 1 Or UpgradeSupport.OpusLang = 3 Then
                                MainOpus.objJr.rs.Fields("Hon").Value = CDbl(Me.tBel.Text)
                            Else
                                MainOpus.objJr.rs.Fields("Hon").Value = CDbl(Me.tBel.Text)

                            End If
                        End If
                    End If

                    ' OpusLang 1 does nothing here; its coverage is handled after this block.
                    Select Case UpgradeSupport.OpusLang
                        Case 0
                            'Norsk
                            LagreNorsk(i)
                        Case 1
                            'Svensk


                        Case 2

                            'Danmark
                            If (Me.chkAmountOnlyOnce.CheckState = CheckState.Checked And i = 0) Or Me.chkAmountOnlyOnce.CheckState = CheckState.Unchecked Then

                                If IsNumeric(txtDKSFU.Text) Then MainOpus.objJr.rs.Fields("FKHon").Value = Val(txtDKSFU.Text)
                                If IsNumeric(txtDKdanmark.Text) Then MainOpus.objJr.rs.Fields("FKHon2").Value = Val(txtDKdanmark.Text)
                            End If

                            ' Fordeling "0" also clears FKHon a few lines down.
                            If _rowSelected = False Then
                                MainOpus.objJr.rs.Fields("Fordeling").Value = "0"
                            Else
                                ' Kontrakt 
                                MainOpus.objJr.rs.Fields("RefTB").Value = _selectedRow("ID")

                                If chkDKPat100.CheckState = CheckState.Checked Then
                                    MainOpus.objJr.rs.Fields("Fordeling").Value = "0"
                                Else
                                    If CDbl(CStr(DataKonv.IkkeNullTall(_selectedRow("InsuranceType")))) = 1 Then  'StandardType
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
                            End If
                            If MainOpus.objJr.rs.Fields("Fordeling").Value = "0" Then
                                MainOpus.objJr.rs.Fields("FKHon").Value = System.DBNull.Value
                            End If


                            'Sparar Debitering
                            Select Case True
                                Case optDKdanmark(1).Checked
                                    MainOpus.objJr.rs.Fields("Debitering").Value = "1"
                                Case optDKdanmark(2).Checked
                                    MainOpus.objJr.rs.Fields("Debitering").Value = "2"
                                Case optDKdanmark(3).Checked
                                    MainOpus.objJr.rs.Fields("Debitering").Value = "3"
                                Case optDKdanmark(0).Checked ' Sträckningskod
                                    MainOpus.objJr.rs.Fields("Debitering").Value = "0"
                            End Select

                            ' Hon must be at least FKHon. Otherwise the row is cancelled, nothing
                            ' is saved and the remaining steps are skipped.
                            If DataKonv.IkkeNullTall(MainOpus.objJr.rs.Fields("FKHon").Value) <> 0 Then
                                If DataKonv.IkkeNullTall(MainOpus.objJr.rs.Fields("Hon").Value) < DataKonv.IkkeNullTall(MainOpus.objJr.rs.Fields("FKHon").Value) Then
                                    UserMessage.ShowInformation(Me, LoadResString(3234) & " (" & MainOpus.objJr.rs.Fields("FKHon").Value & ")") 'Invalid privat patient honorar än ON-FSK
                                    MainOpus.objJr.rs.CancelUpdate()
                                    DebiteringErr = True
                                    GoTo Exit_Sub
                                End If
                            End If

                        Case 3 'Lagrar finsk kod

                            LagreFinsk(i)

                        Case 4
                            LagreIslandsk(i)

                    End Select

                Else

                    If UpgradeSupport.objWkr.KjOrt = True Then 'Update en fakturerats flatt
                        MainOpus.objJr.rs.Fields("Fakturert").Value = False
                    Else
                        MainOpus.objJr.rs.Fields("Fakturert").Value = True
                    End If
                End If ' IsNumeric(tBel.Text) Then

                'Lagrar TVR fördelning
                If UpgradeSupport.OpusLang = 1 Then
                    If _insuranceSystem = 200807 Then
                        MainOpus.objJr.rs.Fields("InsuranceSystem").Value = _insuranceSystem

                        'ToothPosition
                        For k As Int32 = 0 To _dtTVR2008ToothPostition.Rows.Count - 1
                            Dim row As DataRow = _dtTVR2008ToothPostition.Rows(k)
                            If row("Tooth") = Tandnr Then
                                MainOpus.objJr.rs.Fields("ToothPosition").Value = row("Position")
                            End If
                        Next

                        MainOpus.objJr.rs.Fields("TVR99").Value = False ' Gäller inte ny version

                        ' Without both a treatment and a diagnosis nothing is covered, and outside
                        ' the flash and Treatment paths only "B" or "P" is allowed.
                        If Not (DataKonv.IkkeNull(Me.cboTreatment.SelectedValue) <> "" And DataKonv.IkkeNull(Me.cboTreatment.SelectedValue) <> "0" And DataKonv.IkkeNull(Me.cboDiagnose.SelectedValue) <> "" And DataKonv.IkkeNull(Me.cboDiagnose.SelectedValue) <> "0") Then
                            'Nothing selected for coverage
                            MainOpus.objJr.rs.Fields("FKHon").Value = 0
                            MainOpus.objJr.rs.Fields("FKHon2").Value = 0


                            If Not (Journal.DefInstance.flashOn Or Treatment <> Nothing) Then
                                sdTmp = Trim(MainOpus.objJr.rs.Fields("Fordeling").Value)
                                If sdTmp = "B" Then
                                    MainOpus.objJr.rs.Fields("Fordeling").Value = "B"
                                Else
                                    MainOpus.objJr.rs.Fields("Fordeling").Value = "P"
                                End If

                            End If

                        ElseIf Trim(CStr(MainOpus.objJr.rs.Fields("Fordeling").Value = "N" OrElse MainOpus.objJr.rs.Fields("Fordeling").Value = "S")) And ((Me.chkAmountOnlyOnce.CheckState = CheckState.Checked And i = 0) Or Me.chkAmountOnlyOnce.CheckState = CheckState.Unchecked) Then
                            'Coverage code selected

                            Dim FKHon As Double = 0
                            Dim Hon As Double = 0

                            'Here we should consider the case where we do NO coverage treatment
                            If txtReferencePrice.Text <> "" Then
                                FKHon = CDbl(txtReferencePrice.Text)
                            End If

                            ' Stores the reference price before the cap below is applied.
                            MainOpus.objJr.rs.Fields("FKHon").Value = FKHon

                            If Me.tBel.Text.Length <> 0 Then
                                Hon = CDbl(Me.tBel.Text)
                            End If

                            If Me.txtDiscount.Text.Length <> 0 Then
                                Hon = Hon - CDbl(Me.txtDiscount.Text)
                            End If

                            ' The insurer share may not exceed what the patient is charged.
                            ' Example: reference 800, price 1000, discount 300 gives Hon 700.
                            ' FKHon2 then becomes 700, while FKHon keeps the uncapped 800 written
                            ' above.
                            If FKHon > Hon Then
                                FKHon = Hon ' TVR rule : HON cannot be less than FK-hon. FKHon should not exceed Hon
                            End If


                            MainOpus.objJr.rs.Fields("FKHon2").Value = FKHon


                        Else

                            MainOpus.objJr.rs.Fields("FKHon").Value = 0
                            MainOpus.objJr.rs.Fields("FKHon2").Value = 0
                        End If

                        'SparaTVRTakst
                        If (Me.chkAmountOnlyOnce.CheckState = CheckState.Checked And i = 0) Or Me.chkAmountOnlyOnce.CheckState = CheckState.Unchecked Then
                            If (DataKonv.IkkeNull(Me.cboTreatment.SelectedValue) <> "0") Then
                                MainOpus.objJr.rs.Fields("TakstID").Value = Me.cboTreatment.SelectedValue
                            End If
                            If DataKonv.IkkeNull(Me.cboDiagnose.SelectedValue) <> "0" Then
                                MainOpus.objJr.rs.Fields("DiagnosisCode").Value = Me.cboDiagnose.SelectedValue
                            End If
                            If DataKonv.IkkeNull(Me.cboAlternateTreatment.SelectedValue) <> "0" Then
                                MainOpus.objJr.rs.Fields("TakstIDRef").Value = Me.cboAlternateTreatment.SelectedValue
                            End If


                            If (DataKonv.IkkeNull(Me.cboTreatment.SelectedValue) <> "0" And DataKonv.IkkeNull(Me.cboDiagnose.SelectedValue) <> "0") AndAlso Me.cboInsurancelist.SelectedValue <> Nothing Then
                                Dim newGuid As Guid = New Guid("{" & Me.cboInsurancelist.SelectedValue.ToString() & "}")
                                MainOpus.objJr.rs.Fields("InsuranceList_GUID").Value = "{" & Me.cboInsurancelist.SelectedValue.ToString() & "}"
                            End If


                        End If


                    Else  'leave insuranceSystem2007 function unchange
                        If chkTVR99.CheckState = CheckState.Unchecked Then
                            MainOpus.objJr.rs.Fields("TVR99").Value = False
                        Else

                            MainOpus.objJr.rs.Fields("TVR99").Value = True
                            ' Rate 0 with the 99 option means no coverage, and only "B" or "P" is
                            ' kept.
                            If DataKonv.IkkeNullTall(MainOpus.objJr.rs.Fields("TakstID").Value) = 0 Then ' SE Ändrades men TVR 99 = 1 (Kommunten Takst 0 med ändringen till TVR 99 då
                                MainOpus.objJr.rs.Fields("FKHon").Value = 0
                                MainOpus.objJr.rs.Fields("FKHon2").Value = 0

                                sdTmp = Trim(MainOpus.objJr.rs.Fields("Fordeling").Value)
                                If sdTmp = "B" Then
                                    MainOpus.objJr.rs.Fields("Fordeling").Value = "B"
                                Else
                                    MainOpus.objJr.rs.Fields("Fordeling").Value = "P"
                                End If


                            Else
                                Select Case Trim(CStr(MainOpus.objJr.rs.Fields("Fordeling").Value))
                                    Case "N", "Ä"
                                        ' A negative amount is refused for covered distributions
                                        ' and the row is cancelled.
                                        If Val(Me.tBel.Text) < 0 Then
                                            MainOpus.objJr.rs.CancelUpdate()
                                            UserMessage.ShowInformation(Me, LoadResString(3233))
                                            DebiteringErr = True
                                            GoTo Exit_Sub
                                        End If

                                        AntallFlater()

                                        If _rowSelected Then
                                            KD1 = CDbl(DataKonv.IkkeNullTall(_selectedRow("InsRate1")))
                                            KD2 = CDbl(DataKonv.IkkeNullTall(_selectedRow("InsRate2")))
                                        End If

                                        ' For TakstID 81 only KD2 is scaled, by minutes / 60: rate
                                        ' 600 with 45 minutes gives 450, and KD1 stays unscaled.
                                        ' For other codes both are multiplied by the count, e.g. 3
                                        ' × 200 = 600.
                                        If DataKonv.IkkeNullTall(MainOpus.objJr.rs.Fields("TakstID").Value) = 81 Then
                                            KD2 = KD2 * (Val(txtMin.Text) / 60)
                                        Else
                                            KD1 = CountOfTreatments * KD1
                                            KD2 = CountOfTreatments * KD2
                                        End If

                                        If Me.chkPar9.CheckState = CheckState.Checked Then
                                            MainOpus.objJr.rs.Fields("ForhojdErs").Value = True
                                        Else
                                            MainOpus.objJr.rs.Fields("ForhojdErs").Value = False
                                        End If


                                        Dim resCost As Boolean = True

                                        If (Me.chkAmountOnlyOnce.CheckState = CheckState.Checked And i = 0) Or Me.chkAmountOnlyOnce.CheckState = CheckState.Unchecked Then

                                            MainOpus.objJr.rs.Fields("FKHon").Value = KD1
                                            MainOpus.objJr.rs.Fields("FKHon2").Value = KD2

                                            ' The check below relies on compFKHon as set by this
                                            ' call.
                                            Svensk.GetTVRComp(compFKHon, compAmount1, compAmount2, compAmount3,
                                                DataKonv.IkkeNullBool(MainOpus.objJr.rs.Fields("TVR99").Value),
                                                DataKonv.IkkeNullTall(MainOpus.objJr.rs.Fields("TakstID").Value),
                                                DataKonv.IkkeNull(MainOpus.objJr.rs.Fields("Fordeling").Value),
                                                MainOpus.objJr.rs.Fields("Hon").Value,
                                                MainOpus.objJr.rs.Fields("FKHon").Value,
                                                MainOpus.objJr.rs.Fields("FKHon2").Value,
                                                MainOpus.objJr.rs.Fields("ForhojdErs").Value,
                                                MainOpus.objJr.rs.Fields("Dato").Value,
                                                MainOpus.objJr.rs.Fields("kode").Value,
                                                MainOpus.objJr.rs.Fields("CodeX").Value,
                                                CInt(DataKonv.IkkeNullTall(MainOpus.objJr.rs.Fields("OrgKode").Value))) 'pass in code x so we can pass MID ERS check in manual rate compensation.
                                            resCost = True
                                            ' If the computed compensation exceeds Hon, saving
                                            ' stops unless the code is 68, 681 or 682 and the user
                                            ' answers Yes. resCost stays True when the once-only
                                            ' rule skipped this block.
                                            If compFKHon > DataKonv.IkkeNullTall(MainOpus.objJr.rs.Fields("Hon").Value) Then
                                                resCost = False

                                                Select Case DataKonv.IkkeNullTall(MainOpus.objJr.rs.Fields("TakstID").Value)
                                                    Case 68, 681, 682 'Accident. Mixed case covered by Case 67.
                                                        Dim result As DialogResult = UserMessage.ShowQuestion(Me, "Priset är lägre än FK-ersättningen (" & compFKHon & ")" & vbCrLf & "Vill du fortsätta?")
                                                        If result = Windows.Forms.DialogResult.Yes Then
                                                            resCost = True
                                                        End If
                                                    Case Else
                                                        UserMessage.ShowInformation(Me, LoadResString(3234) & " (" & compFKHon & ")")
                                                End Select

                                            End If
                                        End If

                                        If resCost = False Then
                                            MainOpus.objJr.rs.CancelUpdate()
                                            DebiteringErr = True
                                            GoTo Exit_Sub
                                        End If

                                    Case Else
                                        MainOpus.objJr.rs.Fields("FKHon").Value = 0
                                        MainOpus.objJr.rs.Fields("FKHon2").Value = 0
                                End Select
                            End If
                        End If
                    End If
                End If
            End If 'LKVH

            'Track change user if the user is under study

            If UpgradeSupport.objWkr.Employee.EmployeeType = EmployeeType.Student Then
                ' The Status prefix matters after Update: SNOMED statistics are skipped only for
                ' "P" and "STP", so "PSP" rows are still counted.
                MainOpus.objJr.rs.Fields("Status").Value = "ST" & Me.GrpMain
                MainOpus.objJr.rs.Fields("StudentActor_ID").Value = UpgradeSupport.pubWID
            ElseIf MainOpus.objJr.rs.Fields("kode").Value = 12700 OrElse MainOpus.objJr.rs.Fields("kode").Value = 29500 Then
                MainOpus.objJr.rs.Fields("Status").Value = "PS" & Me.GrpMain
                'change status for service code 12700,29500(Scanning Anmerkningar)
            Else
                MainOpus.objJr.rs.Fields("Status").Value = Me.GrpMain
            End If

            MainOpus.objJr.rs.Fields("PID").Value = UpgradeSupport.GLBPID
            ' Codes 20000–20999 are always marked invoiced. The price block above excluded
            ' 20000–21999.
            If Me.GrpCode >= 20000 And Me.GrpCode < 21000 Then
                MainOpus.objJr.rs.Fields("Fakturert").Value = True
            End If
            If Me.txtMoms.Visible = True And Trim(Me.txtMoms.Text) <> "" Then
                If Me.txtMoms.Text <> 0 Then
                    ' Values come from _selectedRow, and CodeX is overwritten with the VAT id,
                    ' replacing any count stored earlier.
                    MainOpus.objJr.rs.Fields("MvaSats").Value = DataKonv.IkkeNullTall(_selectedRow("VATValue"))
                    MainOpus.objJr.rs.Fields("CodeX").Value = _selectedRow("VAT_ID")
                End If
            End If

            ' Altnorsk
            If UpgradeSupport.OpusLang = 1 Then

                Dim motivation As String = CheckMotivation()
                If Not String.IsNullOrWhiteSpace(motivation) Then
                    MainOpus.objJr.rs.Fields("Tekst").Value = MainOpus.objJr.rs.Fields("Tekst").Value & " " & ProjectResources.frmMotivation_Text & ": " & motivation
                End If


                'fokus på sida 225 i L-kodbok.
                '"Varje patient som behandlas med pulpamedel TVR kod 1099, eller kanalbehandlas, TVR kod 1098, skall ha en AB-kod/TVR 1070"
                If DataKonv.IkkeNullTall(MainOpus.objJr.rs.Fields("TakstID").Value) = 97 Or
                   DataKonv.IkkeNullTall(MainOpus.objJr.rs.Fields("TakstID").Value) = 98 Or
                   (GrpCode = 24300 And _insuranceSystem = 200807 And _chk_0.Checked) Then

                    Dim maxOfTVR1070inDays As Integer = -1
                    Dim operationDate As DateTime = Today

                    ' Uses the date from opusDlg when it closed with OK, otherwise today.
                    If opusDlg.dialogResult = Windows.Forms.DialogResult.OK Then
                        operationDate = opusDlg.Result4
                    End If

                    MainOpus.objJr.rs.Fields("AID").Value = SkapaAb(objPas.ActorID, MainOpus.objJr.rs.Fields("Hon").Value, maxOfTVR1070inDays, operationDate)

                    ' must be done after update on databasen, since if the AID should be known
                    jaabehandaget = True
                    ' Sets jaabehandaget so the end of the method refreshes all dental forms
                    ' instead of only recalculating TVR.
                    objPas.AID = MainOpus.objJr.rs.Fields("AID").Value
                    objPas.SikringsType1 = 2
                    objPas.UpdatePatientClass(objPas.SikringsType1)

                End If

            End If


            If UpgradeSupport.OpusLang = 3 Then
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

            ' With no treatment-date picker, Norway and Finland use the entry time and the others
            ' store null.
            If Not dtpBehDato.Visible Then
                If UpgradeSupport.OpusLang = 0 Or UpgradeSupport.OpusLang = 3 Then
                    MainOpus.objJr.rs.Fields("BehDato").Value = MainOpus.objJr.rs.Fields("Dato").Value
                Else
                    MainOpus.objJr.rs.Fields("BehDato").Value = DBNull.Value
                End If
            Else
                'if supervised treatment date is today's date
                Dim timeOfTreatment As DateTime
                ' For today Norway combines the date with cboBehTime. CDate fails on unreadable
                ' time text, and the outer handler reports it.
                If Me.dtpBehDato.Value.Date = DateTime.Now.Date Then
                    If UpgradeSupport.OpusLang = 0 Then
                        'norway required to capture treatment time from dropdownlist for multiple treatments in same day.
                        MainOpus.objJr.rs.Fields("BehDato").Value = CDate(Me.dtpBehDato.Value.Date & " " & cboBehTime.Text)
                    Else
                        MainOpus.objJr.rs.Fields("BehDato").Value = MainOpus.objJr.rs.Fields("Dato").Value 'If it's sweden/danmark/iceland, we are not asking the user to indicate the treatment time
                    End If

                ElseIf DateTime.TryParse(Me.dtpBehDato.Value.Date & " " & cboBehTime.Text, timeOfTreatment) Then
                    MainOpus.objJr.rs.Fields("BehDato").Value = timeOfTreatment
                Else
                    MainOpus.objJr.rs.Fields("BehDato").Value = MainOpus.objJr.rs.Fields("Dato").Value
                End If

            End If

            If Me.GrpCode = 22800 Then
                MainOpus.objJr.rs.Fields("SubID").Value = MainOpus.GLBLongEndo
                ' GLBLongEndo is used for this one row and then reset, so the next row does not
                ' pick it up.
                MainOpus.GLBLongEndo = 0
            End If


            ' Code 24600 clears diagnosis and rate regardless of what was set above.
            If GrpCode = 24600 Then
                MainOpus.objJr.rs.Fields("DiagnosisCode").Value = DBNull.Value
                MainOpus.objJr.rs.Fields("TakstID").Value = DBNull.Value

            End If

            If UpgradeSupport.OpusLang = 3 Then
                If Not String.IsNullOrWhiteSpace(txtSFNo.Text) AndAlso Not hasSv3Connection Then
                    MainOpus.objJr.rs.Fields("AlternativeId").Value = ParseAlternativeId(txtSFNo.Text)
                End If
            End If

            ' The row is written here. Every later step reads Fields("ID") from the same
            ' recordset, so nothing between Update and those reads may move the cursor off the new
            ' row.
            MainOpus.objJr.rs.Update()

            ' Needs the saved Status and ID, so it must stay after Update.
            If Not (MainOpus.objJr.rs.Fields("Status").Value.ToString().ToUpper = "P" OrElse MainOpus.objJr.rs.Fields("Status").Value.ToString().ToUpper = "STP") Then
                Dim snomedStat = New SnomedCTStat(AdoCon)
                snomedStat.Snomed_UpdateStatFromID(MainOpus.objJr.rs.Fields("ID").Value)
            End If
            If UpgradeSupport.OpusLang = 3 AndAlso hasSv3Connection Then
                UpdateSv3TreatmentTable(MainOpus.objJr.rs.Fields("ID").Value)
            End If
            If UpgradeSupport.OpusLang = 1 Then
                ' Puts back the amount that was saved in tBelBackup before the reference price was
                ' swapped in.
                If Not String.IsNullOrEmpty(tBelBackup) Then
                    tBel.Text = tBelBackup
                End If
            End If

            MainOpus.Audit.AddRecord(UpgradeSupport.pubWID, UpgradeSupport.pubCID, UpgradeSupport.GLBPID, clsAudit.AuditTable.Record, MainOpus.objJr.rs.Fields("ID").Value, 0, clsAudit.AuditType.Update,
                                         clsAudit.AuditEvent.InsertDentalRecord, clsAudit.AuditSeverity.Medium,
                                         "Insert Record PatientID " & UpgradeSupport.GLBPID)

            'file controller
            If _files.Count > 0 Then
                'save file to journal
                For Each file As BusinessLogic.Entities.FileData In _files

                    ' File links are inserted inside _sqlTransaction. An insert error goes to the
                    ' outer handler without rollback, after the journal row is already saved.
                    Dim paramList = New List(Of SqlClient.SqlParameter)
                    paramList.Add(New SqlClient.SqlParameter("@FileGuid", file.Guid.ToString))
                    paramList.Add(New SqlClient.SqlParameter("@JournalId", MainOpus.objJr.rs.Fields("ID").Value))

                    DatabaseFactory.ExecuteDataSet("INSERT INTO lnkDentalRecordFileItem (FileGUID, Journal_ID) VALUES (@FileGuid, @JournalId)", _sqlTransaction, paramList)
                Next

                Try
                    ' One commit covers all links. On failure all of them are rolled back while
                    ' the journal row stays.
                    _sqlTransaction.Commit()

                    For Each file As BusinessLogic.Entities.FileData In _files
                        MainOpus.Audit.AddRecord(UpgradeSupport.pubWID, UpgradeSupport.pubCID, UpgradeSupport.GLBPID, clsAudit.AuditTable.NoTable, MainOpus.objJr.rs.Fields("ID").Value, 0, clsAudit.AuditType.NoType,
                                                 clsAudit.AuditEvent.InsertFileHandling, clsAudit.AuditSeverity.Medium,
                                                 "Insert File Item " + file.GetFullName)
                    Next
                    UserMessage.ShowInformation(String.Format(Properties.Resources.FileControllerFilesAddedToRecord, _files.Count.ToString))

                Catch ex As Exception
                    _sqlTransaction.Rollback()
                    UserMessage.ShowError(Properties.Resources.FileControllerNoFilesAddedToRecord)
                End Try
                ' Cleared in both outcomes, so files are never linked twice.
                _files.Clear()
            End If

            'handle material text
            If grdTTekst.Visible Then

                Dim lccc As Short = 0
                Dim clr As String = ""
                Dim amt As String = ""
                Dim meas As Integer
                Dim materialItemsTextList As ArrayList

                For Each row As UltraWinGrid.UltraGridRow In grdTTekst.Rows
                    materialItemsTextList = New ArrayList
                    amt = ""
                    meas = -1
                    For Each cell As UltraWinGrid.UltraGridCell In row.Cells
                        ' Visible, non-empty cells other than Color, Amount and Measurement form
                        ' the material text.
                        If Not cell.Column.Hidden = True And Not cell.Value.ToString = "" And Not cell.Column.Equals(grdTTekst.DisplayLayout.Bands(0).Columns("Color")) And Not cell.Column.Equals(grdTTekst.DisplayLayout.Bands(0).Columns("Amount")) And Not cell.Column.Equals(grdTTekst.DisplayLayout.Bands(0).Columns("Measurement")) Then
                            materialItemsTextList.Add(cell.Value)
                        ElseIf Not cell.Column.Hidden = True And Not cell.Value.ToString = "" _
                                                    And cell.Column.Equals(grdTTekst.DisplayLayout.Bands(0).Columns("Color")) Then
                            clr = cell.Text
                        ElseIf Not cell.Column.Hidden = True And Not cell.Value.ToString = "" _
                                                    And cell.Column.Equals(grdTTekst.DisplayLayout.Bands(0).Columns("Amount")) Then
                            amt = cell.Text
                        ElseIf Not cell.Column.Hidden = True And Not cell.Value.ToString = "" _
                            And cell.Column.Equals(grdTTekst.DisplayLayout.Bands(0).Columns("Measurement")) Then

                            meas = cell.Value
                        End If

                    Next


                    If materialItemsTextList.Count > 0 Then
                        ' lccc numbers saved material lines from 1 across both save kinds.
                        lccc += 1
                        OpusGlobal.Instance.MainWebService.SaveMaterialItems(materialItemsTextList, DataKonv.IkkeNullTall(MainOpus.objJr.rs.Fields("ID").Value), lccc, clr, amt, meas, OpusGlobal.Instance.MainWebService.GetRegSetting(CType(OpusGlobal.Instance.ActiveBusiness, OPUS.Data.Main.Actor).ActorID, 216, SettingType.Global_))
                    End If


                    For Each cell As UltraWinGrid.UltraGridCell In row.Cells
                        ' A row with no material is saved only if it has an amount or measurement,
                        ' and at most once per row.
                        If cell.Column.Equals(grdTTekst.DisplayLayout.Bands(0).Columns("Material")) And cell.Value.ToString = "" Then
                            Dim materialItemGuid As Guid
                            amt = ""
                            meas = -1
                            materialItemGuid = Guid.NewGuid

                            If Not row.Cells(grdTTekst.DisplayLayout.Bands(0).Columns("Amount").Index).Value Is DBNull.Value AndAlso row.Cells(grdTTekst.DisplayLayout.Bands(0).Columns("Amount").Index).Value <> "" Then
                                amt = row.Cells(grdTTekst.DisplayLayout.Bands(0).Columns("Amount").Index).Value
                            End If

                            If Not row.Cells(grdTTekst.DisplayLayout.Bands(0).Columns("Measurement").Index).Value Is DBNull.Value AndAlso row.Cells(grdTTekst.DisplayLayout.Bands(0).Columns("Measurement").Index).Value <> "" Then
                                meas = row.Cells(grdTTekst.DisplayLayout.Bands(0).Columns("Measurement").Index).Value
                            End If

                            If amt <> "" Or meas <> -1 Then
                                lccc += 1
                                OpusGlobal.Instance.MainWebService.SaveMaterialItemsWithoutConnectionToMaterialRegister(materialItemGuid, DataKonv.IkkeNullTall(MainOpus.objJr.rs.Fields("ID").Value), lccc, clr, amt, meas, OpusGlobal.Instance.MainWebService.GetRegSetting(CType(OpusGlobal.Instance.ActiveBusiness, OPUS.Data.Main.Actor).ActorID, 216, SettingType.Global_))
                                Exit For
                            End If
                        End If
                    Next

                Next

            End If


            If UpgradeSupport.OpusLang = 2 AndAlso DataKonv.IkkeNullTall(MainOpus.objJr.rs.Fields("TakstID").Value) = 2910 Then
                'Diagnostisk og forebyggende grundydelse kode=2910
                If UserMessage.ShowQuestion(Me, "Vil du danne en rapport 'Diagnostisk og forebyggende grundydelse'?") = Windows.Forms.DialogResult.Yes Then
                    frmDKDiagnostic.DefInstance.lngJrID = MainOpus.objJr.rs.Fields("ID").Value
                    frmDKDiagnostic.DefInstance.ShowDialog()
                    ' Dropping the instance makes the next report open a fresh form.
                    frmDKDiagnostic.DefInstance = Nothing
                End If
            End If

            'Danmark
            If UpgradeSupport.OpusLang = 2 Then
                'update the same ID from DKdanmarkJournal table by the MeasureID from DKdanmark table
                If _rowSelected Then
                    If Not IsDBNull(_selectedRow("MeasureID")) Then
                        Dim SqlStr As String
                        ' Links the new journal ID to the MeasureID of the selected row.
                        SqlStr = "Insert into DKdanmarkJournal (Journal_ID,MeasureID) values(" & MainOpus.objJr.rs.Fields("ID").Value & "," & _selectedRow("MeasureID") & ")"
                        modODBC.sqlExecute(SqlStr, 0, True)
                    End If
                End If
            End If

            If jaabehandaget = True Then
                OpusGlobal.Instance.DoRefreshDentalForms()
            Else
                If UpgradeSupport.OpusLang = 1 Then
                    Journal.DefInstance.CalculateSVTVR()
                End If
            End If

            ' The normal exit skips Exit_Sub, so bSaveMode is left as it was.
            Exit Sub

Exit_Sub:
            ' Reached only through the abort paths after CancelUpdate.
            bSaveMode = False

            Exit Sub

        Catch ex As Exception


            ErrMod.VisErr(Me, ex, "frmJrLinje.SaveData")
            ' Callers see DebiteringErr set, just as on a refused price.
            DebiteringErr = True
            DoUnload = False

        Finally
            ' Runs on every exit, including the aborts.
            PerformanceLogger.Instance.LogPerformance("NYJRREG SaveData", "End", "SaveData")
        End Try


    End Sub

End Class
