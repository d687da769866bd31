' Competing copies of frmEndreJrBel members: each member here stands again, in another version, in the file that the
' comment above it names, and that copy builds. These copies stay out of the build (a second copy would not compile).

Partial Friend Class frmEndreJrBel
    ' Competing copy of the member that builds in frmEndreJrBel.SeTVR2008.vb
    Private Sub LoadReferencepriseListAlternateTreatment(ByVal selectedValue As String)
        ' Clears and disables the alternate-treatment combo and its label before any check, so
        ' every early exit below leaves the combo empty and disabled.
        cboAlternateTreatment.DataSource = Nothing
        cboAlternateTreatment.Enabled = False
        lblAlternateTreatment.Enabled = False
        ' Exits while treatment or diagnosis has no selection or holds "0", so the filter below
        ' always gets two real codes.
        If cboTreatment.SelectedValue Is Nothing Or cboDiagnose.SelectedValue Is Nothing Or cboTreatment.SelectedValue = "0" Or cboDiagnose.SelectedValue = "0" Then Exit Sub
        ' Both codes are compared as quoted text. For example, treatment 301 and diagnosis 5 give
        ' TreatmentCode = '301' AND DiagnosisCode = '5'.
        Dim sFilter As String = "TreatmentCode = '" & cboTreatment.SelectedValue & "' AND DiagnosisCode = '" & cboDiagnose.SelectedValue & "'"

        Dim dTmp As DataTable
        ' The reference price rows for the pair come from SelectDistinct on the
        ' SeReferencePriceList table, keyed on TreatmentCode. Only the first returned row is read
        ' below.
        dTmp = SelectDistinct("SeReferencePriceList", dsReferencePriceList.Tables("SeReferencePriceList"), "TreatmentCode", sFilter)
        Dim s1 As String, s2 As String

        ' The AlternateTreatment text of that first row decides which insurance treatments are
        ' offered. An empty text means there is no alternative, and the combo stays disabled.
        s1 = dTmp.Rows(0)("AlternateTreatment").ToString
        If s1 = "" Then Exit Sub
        cboAlternateTreatment.Enabled = True
        lblAlternateTreatment.Enabled = True

        ' Clone copies the schema of the Insurance table without its rows, so ImportRow can fill
        ' it with the matching rows only.
        dTmp = dsReferencePriceList.Tables("Insurance").Clone
        For Each dr As DataRow In dsReferencePriceList.Tables("Insurance").Rows
            s2 = dr("TreatmentCode").ToString
            ' Contains is a plain substring test on the AlternateTreatment text. For example, with
            ' s1 = "301,302" the rows whose TreatmentCode is 301 or 302 are imported.
            If s1.Contains(s2) Then
                dTmp.ImportRow(dr)
            End If
        Next

        Dim dr2 As DataRow
        ' Adds a row with TreatmentCode 0 and the None resource text in both name columns, so the
        ' user can pick no alternative. Other handlers treat 0 as no selection.
        dr2 = dTmp.NewRow
        dr2("TreatmentCode") = 0
        dr2("TreatmentName") = OPUS.UI.General.Properties.Resources.ResText_None
        dr2("DisplayedTreatmentCodeTreatmentName") = OPUS.UI.General.Properties.Resources.ResText_None
        dTmp.Rows.Add(dr2)
        ' The flag is raised while the combo is rebound, so the SelectedValueChanged handlers that
        ' check it exit instead of reacting to the binding.
        loadingSeTVR2008PriceList = True
        ' A bound DataTable is shown through its DefaultView, so this sort orders the list. The
        ' none row with code 0 sorts ahead of higher codes.
        dTmp.DefaultView.Sort = "TreatmentCode"
        cboAlternateTreatment.DataSource = dTmp
        cboAlternateTreatment.ValueMember = "TreatmentCode"
        cboAlternateTreatment.DisplayMember = "DisplayedTreatmentCodeTreatmentName"
        ' Reselects the value the caller passed in, which is the alternate treatment that was
        ' selected before the reload.
        cboAlternateTreatment.SelectedValue = selectedValue
        ' The flag is lowered before SetSeTvr2008Controls runs, so later user changes are handled
        ' again.
        loadingSeTVR2008PriceList = False
        SetSeTvr2008Controls()
    End Sub

    ' Competing copy of the member that builds in frmEndreJrBel.SeTVR2008.vb
    Private Sub cboTreatment_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboTreatment.SelectedValueChanged
        ' Ignores changes raised while a reference price list is being bound by the loaders.
        If loadingSeTVR2008PriceList Then Exit Sub

        Dim dg, trtmnt As String
        dg = ""
        trtmnt = ""

        ' The current diagnosis and alternate values are captured before the reloads, so each list
        ' can reselect them. Each stays an empty string when nothing is selected.
        If cboDiagnose.SelectedValue IsNot Nothing Then
            dg = cboDiagnose.SelectedValue
        End If

        If cboAlternateTreatment.SelectedValue IsNot Nothing Then
            trtmnt = cboAlternateTreatment.SelectedValue
        End If

        ' The order is: diagnosis list for the new treatment, then the alternate list, then the FK
        ' check, then the Sio validation.
        LoadReferencepriseListDiagnosis(dg)
        LoadcboAlternateTreatment(trtmnt)
        FKCheckPatient()
        UpdateSio10T()
    End Sub

    ' Competing copy of the member that builds in frmEndreJrBel.SeTVR2008.vb
    Private Sub cboDiagnose_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboDiagnose.SelectedValueChanged
        ' Only the list reloads depend on the loading flag. The subscription check further down
        ' runs even while a price list is loading.
        If Not loadingSeTVR2008PriceList Then
            Dim tra, trtmnt As String
            tra = ""
            trtmnt = ""
            If cboTreatment.SelectedValue IsNot Nothing Then
                tra = cboTreatment.SelectedValue
            End If

            If cboAlternateTreatment.SelectedValue IsNot Nothing Then
                trtmnt = cboAlternateTreatment.SelectedValue
            End If
            ' Reloads the treatment list for the new diagnosis and then the alternate list,
            ' mirroring the treatment handler.
            LoadReferencepriseListTreatment(tra)
            LoadcboAlternateTreatment(trtmnt)
        End If
        ' The check runs only once both DisplayMember and ValueMember are set. Without a
        ' ValueMember, SelectedValue would return the bound item itself rather than a code.
        If Not cboDiagnose.DisplayMember = "" And Not cboDiagnose.ValueMember = "" Then
            ' A diagnosis value of 0 is the none entry, so no contract check is made for it.
            If cboDiagnose.SelectedValue <> 0 Then
                ' Fetches the active customer's dental care contracts from the dental web service
                ' on every diagnosis change.
                Dim ds As DataSet = OpusGlobal.Instance.DentalWebService.GetSeFKPatientByActorID(OpusGlobal.Instance.ActiveCustomer.ActorID)
                ' Rows.Count is used as a Boolean: any non-zero count counts as true.
                If ds.Tables("SeDentalcareContract").Rows.Count Then
                    For Each dr As DataRow In ds.Tables("SeDentalcareContract").Rows
                        If CBool(dr("Active")) Then
                            ' Only active contracts held under an organization number other than
                            ' the active business's are checked.
                            If dr("OrganizationNumber") <> OpusGlobal.Instance.ActiveBusiness.OrgNo Then
                                ' Reaches the contract's diagnosis rows through the
                                ' SeDentalcareContractDiagnosis relation of the returned DataSet.
                                Dim dtDiags As DataRow() = dr.GetChildRows("SeDentalcareContractDiagnosis")
                                If dtDiags.Length Then
                                    For Each drDiag As DataRow In dtDiags
                                        If drDiag("diagnosisCode") = cboDiagnose.SelectedValue Then
                                            ' When the chosen diagnosis is in another practice's
                                            ' subscription, a warning is shown and the patient
                                            ' option is checked, which switches the treatment's
                                            ' payer.
                                            OPUS.UI.General.UserMessage.ShowWarning("Denna diagnosen ingår i ett abonnemang hos en annan tandläkare." & vbCrLf & "Behandlingen sätts automatiskt till Patient 100%")
                                            optTVR2008Patient.Checked = True
                                        End If
                                    Next
                                End If
                            End If
                        End If
                    Next
                End If
            End If
        End If
    End Sub

    ' Competing copy of the member that builds in frmEndreJrBel.SeTVR2008.vb
    Private Sub cmdInfo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdInfo.Click
        ' Passes this form and the stored conditions text to the global opener. The parentheses
        ' around sender do not change the value passed.
        OpusGlobal.Instance.OpenSeTVR2008Conditions((sender), New OpusSeTVR2008ConditionsEventArgs(Me, _seTvr2008ConditionsText))
    End Sub

    ' Competing copy of the member that builds in frmEndreJrBel.SeTVR2008.vb
    Private Sub cboAlternateTreatment_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboAlternateTreatment.SelectedValueChanged
        If loadingSeTVR2008PriceList Then Exit Sub

        ' Any change of alternate treatment recomputes the reference price data through
        ' SetReferencePriceData.
        SetReferencePriceData()
    End Sub

    ' Competing copy of the member that builds in frmEndreJrBel.SeTVR2008.vb
    Private Sub cbUseHighRefPrice_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbUseHighRefPrice.CheckedChanged
        ' Ignored until Load has finished, because Load itself checks this box when the stored
        ' PriceType is 1.
        If bLoaded = False Then Exit Sub

        SetReferencePriceData()

    End Sub

    ' Competing copy of the member that builds in frmEndreJrBel.SeTVR2008.vb
    Private Sub optTVR2008_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optTVR2008.CheckedChanged
    End Sub

    ' Competing copy of the member that builds in frmEndreJrBel.SeTVR2008.vb
    Private Sub PrepareForPermissions()
        ' Reads both permissions once. Later, txtPrice_Enter uses _canChangePrice to keep users
        ' without the right out of the price box.
        _canChangePrice = PermissionProvider.HasAccess(OpusGlobal.Instance.Permission, Main.Entity.Priserprosedyre, Main.Permission.ACL)
        _canChangePricelist = PermissionProvider.HasAccess(OpusGlobal.Instance.Permission, Main.Entity.Priskategori, Main.Permission.ACL)
        If _canChangePrice = False Then
            ' Without the right to change prices, the price box's shortcuts such as paste are
            ' turned off.
            txtPrice.ShortcutsEnabled = False
        End If
    End Sub

    ' Competing copy of the member that builds in frmEndreJrBel.SeTVR2008.vb
    Private Sub txtPrice_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPrice.Enter
        ' Does nothing during Load, so focus moves made while the form is being filled are not
        ' blocked.
        If Not bLoaded Then Exit Sub
        ' A user without price rights is sent to OK. The first entry happens silently, and each
        ' later entry also shows the missing-access message, because the first entry clears
        ' _firstPriceControlFocus.
        If Not _canChangePrice And Not _firstPriceControlFocus Then
            OPUS.UI.General.UserMessage.ShowInformation(ProjectResources.NYJRREG_MissingAccessToChangeAmount)
            OKPB.Focus()
        Else
            If Not _canChangePrice Then
                OKPB.Focus()
            End If
            _firstPriceControlFocus = False
        End If

    End Sub

    ' Competing copy of the member that builds in frmEndreJrBel.SeTVR2008.vb
    Private Sub optTVR2008Subscription_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optTVR2008Subscription.CheckedChanged
        ' Switching the subscription option may require the FK patient check, which FKCheckPatient
        ' runs only for the normal or subscription option.
        FKCheckPatient()
    End Sub

    ' Competing copy of the member that builds in frmEndreJrBel.SeTVR2008.vb
    Private Sub FKCheckPatient()
        ' Treatment 0 is the none entry, so no check is made without a real treatment.
        If cboTreatment.SelectedValue <> 0 Then
            If optTVR2008.Checked OrElse optTVR2008Subscription.Checked Then
                OpusGlobal.Instance.DoFKCheckPatient()
            End If
        End If
    End Sub

    ' Competing copy of the member that builds in frmEndreJrBel.SeTVR2008.vb
    Private Sub UpdateSio10T()
        ' Sio validation runs only after Load has finished and only when the application country
        ' is Norway.
        If Not bLoaded OrElse OpusGlobal.Instance.App.Country <> OPUS.Main.OpusCountry.Norway Then Return


        'Reset
        ToolTip1.SetToolTip(_lbl_2, "")
        ' The tooltip and highlight color are cleared first, so a skipped or failed validation
        ' leaves no stale result on the label.
        _lbl_2.BackColor = Color.Transparent
        _lbl_2.Refresh()
        ' Codes and fee are converted through the DataKonv helpers, so empty combo values and
        ' price text reach the validator as numbers.
        Dim treatmentCode As Integer = DataKonv.IkkeNullInteger(cboTreatment.SelectedValue)
        Dim diagnosisCode As Integer = DataKonv.IkkeNullInteger(cboDiagnose.SelectedValue)
        Dim fee As Double = DataKonv.IkkeNullTall(txtPrice.Text)

        ' Prevalidation gets the codes, the fee, the 67+ option and whether the price box has
        ' focus, and decides whether the service is called at all.
        If Not OPUS.BusinessLogic.Helpers.SioValidatorHelper.Prevalidation(treatmentCode, diagnosisCode, fee, optTVR2008Compensation67.Checked, txtPrice.Focused) Then Return

        ' The price box and label are disabled, and a wait cursor is shown, while the synchronous
        ' HTTP call runs.
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        txtPrice.Enabled = False
        _lbl_2.Enabled = False

        ' Price type 1 is sent only when the high reference price box is both visible and checked,
        ' matching the PriceType value that Load reads; otherwise 0 is sent.
        Dim priceType As Integer = 0
        If cbUseHighRefPrice.Visible AndAlso cbUseHighRefPrice.Checked Then
            priceType = 1
        End If

        ' A single treatment DTO with Id 1 is sent. The treatment date is today formatted as
        ' yyyy-MM-dd, and the tooth position comes from _toothPosition set during Load.
        Dim selectedTreatment As New SioValidationHttpClient.TreatmentDto With _
            {
                .Id = 1,
                .ProcedureCode = treatmentCode,
                .ConditionCode = diagnosisCode.ToString(),
                .PriceType = priceType,
                .Fee = fee,
                .ToothPosition = DataKonv.IkkeNullInteger(_toothPosition),
                .TreatmentDate = DateTime.Now.ToString("yyyy-MM-dd")
            }

        Dim selectedTreatments As New List(Of SioValidationHttpClient.TreatmentDto) From {selectedTreatment}

        Dim patientHandler As PatientHandler = CType(OpusGlobal.Instance.ActiveCustomerHandler, PatientHandler)
        Dim age As Integer = DateTime.Now.Year - patientHandler.Data.BirthDate.Year

        Try
            Dim sioClient As New SioValidationHttpClient()
            ' The response is kept in _sioValdationResponse, so the tooltip step below, and any
            ' later reader, sees the last result.
            _sioValdationResponse = sioClient.ValidateTreatmentsForSte(age, patientHandler.Data.BirthDate, selectedTreatments)
        Catch ex As Exception
            ' On any exception the stored response is cleared. HandleValidationException supplies
            ' the warning text and reports through its ByRef argument whether the price should
            ' fall back to the reference price.
            _sioValdationResponse = Nothing
            Dim resetToReferencePrice As Boolean
            Dim referencePrice As Double = DataKonv.IkkeNullTall(txtReferencePrice.Text)
            OPUS.UI.General.UserMessage.ShowWarning(OPUS.BusinessLogic.Helpers.SioValidatorHelper.HandleValidationException(fee, referencePrice, resetToReferencePrice))
            If resetToReferencePrice Then
                ' _skipSioUpdate is raised only while the reference price is written into the
                ' price box.
                _skipSioUpdate = True
                ' F2 gives two decimals. For example, 1234.5 becomes "1234.50" under a culture
                ' that uses a period as the decimal separator.
                txtPrice.Text = referencePrice.ToString("F2")
                _skipSioUpdate = False
            End If
        End Try

        ' The controls are re-enabled after both the success path and the caught failure, since
        ' the exception never leaves the Try.
        txtPrice.Enabled = True
        _lbl_2.Enabled = True
        System.Windows.Forms.Cursor.Current = Cursors.Default

        If _sioValdationResponse IsNot Nothing Then
            ' The tooltip is set only when a response exists. After a failure, the reset done at
            ' the top stays in place.
            SetValidationTooltip(_sioValdationResponse.ValidationResults)
        End If

    End Sub

    ' Competing copy of the member that builds in frmEndreJrBel.SeTVR2008.vb
    Private Sub SetValidationTooltip(ByVal validationResults As List(Of SioValidationHttpClient.ValidationResult))

        Dim hasFailingRule As Boolean
        ' GetValidationText builds the tooltip from the results and both price texts, and sets
        ' hasFailingRule through its ByRef argument.
        Dim validationText = BusinessLogic.Helpers.SioValidatorHelper.GetValidationText(validationResults, txtPrice.Text, txtReferencePrice.Text, hasFailingRule)
        ToolTip1.SetToolTip(_lbl_2, validationText)

        If hasFailingRule Then
            ' Any failing rule colors the label with the helper's not-approved color; otherwise
            ' the background returns to transparent.
            _lbl_2.BackColor = BusinessLogic.Helpers.SioValidatorHelper.ColorNotApproved
        Else
            _lbl_2.BackColor = Color.Transparent
        End If

        _lbl_2.Refresh()
    End Sub

    ' Competing copy of the member that builds in frmEndreJrBel.SeTVR2008.vb
    Private Sub optTVR2008Compensation67_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optTVR2008Compensation67.CheckedChanged

        ' The 67+ option is one of the inputs to Prevalidation, so toggling it revalidates.
        UpdateSio10T()
    End Sub

    ' Competing copy of the member that builds in frmEndreJrBel.SeTVR2008.vb
    Private Sub txtPrice_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPrice.Leave
        ' Validation runs when focus leaves the price box. Prevalidation receives
        ' txtPrice.Focused, so the focus state is part of that decision.
        UpdateSio10T()
    End Sub

    ' competing copy of the member that builds in frmEndreJrBel.Amounts.vb
    ''' <summary>
    ''' Field 1 writes AHon, 2 writes RefHon, and any other value writes Hon. An empty price stores
    ''' DBNull rather than 0, and non-numeric text makes CDbl raise.
    ''' </summary>
    Private Sub SetAmount(ByRef intDataField As Short)

        Select Case intDataField
            Case 1
                If txtPrice.Text = "" Then
                    objJR.rs.Fields("AHon").Value = System.DBNull.Value
                Else
                    objJR.rs.Fields("AHon").Value = CDbl(txtPrice.Text)
                End If
            Case 2
                If txtPrice.Text = "" Then
                    objJR.rs.Fields("RefHon").Value = System.DBNull.Value
                Else
                    objJR.rs.Fields("RefHon").Value = CDbl(txtPrice.Text)
                End If
            Case Else
                If txtPrice.Text = "" Then
                    objJR.rs.Fields("Hon").Value = System.DBNull.Value
                Else
                    objJR.rs.Fields("Hon").Value = CDbl(txtPrice.Text)
                End If
        End Select

    End Sub

    ' competing copy of the member that builds in frmEndreJrBel.Amounts.vb
    Private Sub SettFiPriser(ByVal dblPrice As Double, ByRef AntFl As Short, ByRef intAntal As Short, ByRef dblMaxRate As Double, ByRef dblKela As Double)
        ' Any error jumps to the feil label, which shows the error number, its description and the
        ' method name.
        On Error GoTo feil
        Dim dblPricePerTooth As Double

        dblPricePerTooth = dblPrice
        If intAntal > 0 Then dblPricePerTooth = dblPrice / intAntal

        ' dblKela is returned to the caller through ByRef. Text that cannot convert to Double
        ' raises an error and ends in the feil handler.
        dblKela = CDbl(txtDKSFU.Text)

        ' Exit Sub keeps the normal path from falling through into the error handler.
        Exit Sub
feil:
        MessageBox.Show(CStr(Err.Number) & " " & Err.Description & " frmEndreJrBel: SettFiPriser")
    End Sub

    ' competing copy of the member that builds in frmEndreJrBel.Amounts.vb
    Private Sub TidsdebOpt_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TidsdebOpt.CheckedChanged
        ' Runs only for the option being checked. It clears the price, enables the time controls,
        ' loads the hourly rates, recomputes the price and hides the technician fields.
        If eventSender.Checked Then
            txtPrice.Text = ""
            ControlSettings(True)
            SettTimepriser()
            SettDeb()
            ShowToothTechnique()
        End If
    End Sub

    ' competing copy of the member that builds in frmEndreJrBel.Amounts.vb
    Private Sub SettTimepriser()
        ' The Pris table is read with a client-side, forward-only, read-only cursor, because it is
        ' only listed once.
        Dim objPris As New ADODB.Recordset

        Me.lstHon.Items.Clear()
        objPris.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        objPris.Open("Pris", adoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)

        If Not objPris.EOF Then
            Do While Not objPris.EOF
                ' Only rows whose BID equals pubWID, or is 0, are listed.
                Select Case objPris.Fields("BID").Value
                    Case pubWID, 0
                        Dim argTypeOfCoin As Utils.TypeOfCoin = Utils.TypeOfCoin.OpusCurrencyPound
                        ' The text is padded to 40 characters, so the currency and rate line up. A
                        ' Tekst of 10 characters gets 30 spaces before the currency string.
                        Dim X As Integer = Me.lstHon.Items.Add(objPris.Fields("Tekst").Value & Space(40 - Len(objPris.Fields("Tekst").Value)) & " " & Utils.GetCurrencyString(argTypeOfCoin) & " " & CStr(objPris.Fields("Timepris").Value))
                        ' The hourly rate, rounded by CInt, is stored as the item's data. SettDeb
                        ' reads it back from there to compute the price.
                        Call VB6.SetItemData(lstHon, X, CInt(objPris.Fields("Timepris").Value))
                End Select
                objPris.MoveNext()
            Loop
        End If
        objPris.Close()
        objPris = Nothing

    End Sub

    ' competing copy of the member that builds in frmEndreJrBel.Amounts.vb
    ''' <summary>
    ''' Minutes can be typed or picked from the list, so both events recompute.
    ''' </summary>
    Private Sub txtMin_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtMin.TextChanged
        SettDeb()
    End Sub

    ' competing copy of the member that builds in frmEndreJrBel.Amounts.vb
    Private Sub txtMin_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtMin.SelectedIndexChanged
        SettDeb()
    End Sub

    ' competing copy of the member that builds in frmEndreJrBel.Amounts.vb
    Private Sub ControlSettings(ByRef bEnabled As Boolean)
        ' True turns on time billing (rate list, rate label, minutes). False is passed by the
        ' fixed-price option handlers.
        With Me
            Me.lstHon.Enabled = bEnabled
            Me.lTimetakst.Enabled = bEnabled
            Me.lMin.Visible = bEnabled
            Me.txtMin.Visible = bEnabled
        End With

    End Sub

    ' competing copy of the member that builds in frmEndreJrBel.Amounts.vb
    Private Sub ShowToothTechnique()
        ' The technician amount fields are handled only when OpusLang is 0, 1 or 4.
        If OpusLang = 0 OrElse OpusLang = 1 OrElse OpusLang = 4 Then
            Select Case IkkeNullTall(objJR.rs.Fields("Kode").Value)
                ' For the listed codes the technician fields are left as they are.
                Case 25500, 25500, 27500

                Case Else
                    Me.lblTandTeknik.Visible = True
                    Me.txtTandTeknik.Visible = True
                    ' Shows the stored TechnicanAmount as a number through IkkeNullTall.
                    Me.txtTandTeknik.Text = IkkeNullTall(objJR.rs.Fields("TechnicanAmount").Value)

            End Select

            ' Under time billing the technician fields are hidden, whatever the code above
            ' decided.
            If Me.TidsdebOpt.Checked = True Then
                lblTandTeknik.Visible = False
                txtTandTeknik.Visible = False
            End If
        End If
    End Sub

    ' competing copy of the member that builds in frmEndreJrBel.Amounts.vb
    Private Sub ShowAmount()
        ' Only OpusLang 1 looks at Fordeling. Every other language goes straight to the
        ' option-based price in the Else branch.
        If OpusLang = 1 Then
            Select Case IkkeNull(objJR.rs.Fields("Fordeling").Value)
                ' Fordeling A or B shows the stored AHon when it is not null.
                Case "A", "B"
                    If Not IsDBNull(objJR.rs.Fields("AHon").Value) Then
                        txtPrice.Text = objJR.rs.Fields("AHon").Value
                    End If
                Case "P"
                    ' For Fordeling P, a positive AID shows AHon; otherwise the price follows the
                    ' checked price option, as in the other cases.
                    If IkkeNullTall(objJR.rs.Fields("AID").Value) > 0 Then
                        If Not IsDBNull(objJR.rs.Fields("AHon").Value) Then
                            txtPrice.Text = objJR.rs.Fields("AHon").Value
                        End If
                    Else
                        ' Select Case True takes the first option that is checked and copies its
                        ' price label into the price box.
                        Select Case True
                            Case HøyOpt.Checked : txtPrice.Text = Me.lblPriceType1.Text
                            Case MiddelsOpt.Checked : txtPrice.Text = Me.lblPriceType2.Text
                            Case LavOpt.Checked : txtPrice.Text = Me.lblPriceType3.Text
                            Case EgenOpt.Checked : txtPrice.Text = Me.lblPriceType4.Text
                        End Select
                        ' Before Load finishes, a stored Hon overrides the label, so the saved
                        ' price appears when the form opens. After load, picking an option shows
                        ' that option's rate.
                        If Not bLoaded Then
                            If Not IsDBNull(objJR.rs.Fields("Hon").Value) Then
                                txtPrice.Text = objJR.rs.Fields("Hon").Value
                            End If
                        End If
                    End If
                Case Else
                    Select Case True
                        Case HøyOpt.Checked : txtPrice.Text = Me.lblPriceType1.Text
                        Case MiddelsOpt.Checked : txtPrice.Text = Me.lblPriceType2.Text
                        Case LavOpt.Checked : txtPrice.Text = Me.lblPriceType3.Text
                        Case EgenOpt.Checked : txtPrice.Text = Me.lblPriceType4.Text
                    End Select
                    If Not bLoaded Then
                        If Not IsDBNull(objJR.rs.Fields("Hon").Value) Then
                            txtPrice.Text = objJR.rs.Fields("Hon").Value
                        End If
                    End If
            End Select
        Else
            Select Case True
                Case HøyOpt.Checked : txtPrice.Text = Me.lblPriceType1.Text
                Case MiddelsOpt.Checked : txtPrice.Text = Me.lblPriceType2.Text
                Case LavOpt.Checked : txtPrice.Text = Me.lblPriceType3.Text
                Case EgenOpt.Checked : txtPrice.Text = Me.lblPriceType4.Text
            End Select
            If Not bLoaded Then
                If Not IsDBNull(objJR.rs.Fields("Hon").Value) Then
                    txtPrice.Text = objJR.rs.Fields("Hon").Value
                End If
            End If
        End If

    End Sub

    ' competing copy of the member that builds in frmEndreJrBel.Amounts.vb
    Private Sub sTranslate()
        ' On Error Resume Next lets one failing resource lookup skip only that caption, not the
        ' rest of the method.
        On Error Resume Next

        Me.Text = LoadResString(3006)
        Me.TidsdebOpt.Text = LoadResString(3007)
        Me.EgenOpt.Text = LoadResString(3008)
        Me.LavOpt.Text = LoadResString(3009)
        Me.MiddelsOpt.Text = LoadResString(3010)
        Me.HøyOpt.Text = LoadResString(3011)
        Me.AvbrytPB.Text = LoadResString(2)
        Me.OKPB.Text = LoadResString(3)
        lbl(2).Text = LoadResString(3012)
        Me.lMin.Text = LoadResString(3013)
        Me.lTimetakst.Text = LoadResString(3014)
        Me.lblTandTeknik.Text = LoadResString(3180)

        'Set captions to match in blgrunn (Only Swedish)
        Me.lblPricelist.Text = GetString("ResText_PriceList", "Pricelist", False)
        Me.lblInsurancelist.Text = GetString("ResText_Insurancelist", "Insurancelist", False)

        ' The TVR2008 options get single-letter captions, and their full names are set as tooltips
        ' below.
        Me.optTVR2008.Text = "N"
        Me.optTVR2008Patient.Text = "P"
        Me.optTVR2008Child.Text = "B"
        Me.optTVR2008Subscription.Text = "A"
        Me.optTVR2008Compensation67.Text = "S"

        Me.ToolTip1.SetToolTip(Me.optTVR2008, "Normal")
        Me.ToolTip1.SetToolTip(Me.optTVR2008Patient, LoadResString(3149))
        Me.ToolTip1.SetToolTip(Me.optTVR2008Child, LoadResString(3147))
        Me.ToolTip1.SetToolTip(Me.optTVR2008Subscription, "Abonnemang")
        Me.ToolTip1.SetToolTip(Me.optTVR2008Compensation67, "Förhöjd ersättning 67+")

    End Sub

    ' competing copy of the member that builds in frmEndreJrBel.Amounts.vb
    Private Sub txtTandTeknik_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtTandTeknik.TextChanged
        ' An emptied technician amount is replaced by "0" and selected, so typing overwrites it.
        ' The nested TextChanged then sees "0" and stops.
        If Trim(Me.txtTandTeknik.Text) = "" Then
            Me.txtTandTeknik.Text = "0"
            Me.txtTandTeknik.SelectionStart = 0
            Me.txtTandTeknik.SelectionLength = Len(Me.txtTandTeknik.Text)
        End If
    End Sub

    ' competing copy of the member that builds in frmEndreJrBel.Amounts.vb
    Private Sub FillPrices()
        ' Rates are looked up only when the record has a Price_GUID. ShowAmount still runs either
        ' way.
        If objJR.rs.Fields("Price_GUID").Value Is DBNull.Value = False Then

            Dim objRs As ADODB.Recordset
            Dim strSQL As String
            Dim gPriceListGUID As Guid

            ' Single quotes in the GUID text are doubled before it is placed inside the SQL
            ' literal.
            strSQL = "SELECT * FROM TreatmentInsuranceView WHERE Price_GUID = '" & Replace(objJR.rs.Fields("Price_GUID").Value & "", "'", "''") & "'"

            ' When a price list is selected, the lookup is narrowed to that list's rows.
            If cboPricelist.SelectedValue <> Nothing Then
                gPriceListGUID = CType(cboPricelist.SelectedValue, Guid)
                strSQL = strSQL & " AND PriceListGUID = '" & gPriceListGUID.ToString & "'"
            End If

            objRs = New ADODB.Recordset
            objRs.Open(strSQL, adoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)

            If objRs.EOF = False Then
                ' Label 1 takes Rate3, label 2 takes Rate2, label 3 takes Rate1 and label 4 takes
                ' Rate4. ShowAmount maps the options to labels in that same order.
                lblPriceType1.Text = IkkeNullTall(objRs.Fields("Rate3").Value)
                lblPriceType2.Text = IkkeNullTall(objRs.Fields("Rate2").Value)
                lblPriceType3.Text = IkkeNullTall(objRs.Fields("Rate1").Value)
                lblPriceType4.Text = IkkeNullTall(objRs.Fields("Rate4").Value)
            End If
            objRs.Close()
            objRs = Nothing

        End If
        ' Without a matching row, the labels keep their previous text, and ShowAmount uses those.
        ShowAmount()

    End Sub

    ' competing copy of the member that builds in frmEndreJrBel.vb
    Private Sub AvbrytPB_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles AvbrytPB.Click
        Me.Close()
    End Sub

    ' competing copy of the member that builds in frmEndreJrBel.vb
    Private Sub EgenOpt_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles EgenOpt.CheckedChanged
        ' The fixed-price option handlers hide the time controls, show the amount for the option
        ' and refresh the technician fields, in that order.
        If eventSender.Checked Then

            ControlSettings(False)
            ShowAmount()

            ShowToothTechnique()
        End If
    End Sub

    ' competing copy of the member that builds in frmEndreJrBel.vb
    Private Sub frmEndreJrBel_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        Dim i As Short

        ' Permissions are read first, so the price box rules hold before any later Load step moves
        ' focus or fills fields.
        PrepareForPermissions()

        sTranslate()

        ' Fills the minutes list with 5 through 120 in steps of 5, which gives 24 entries.
        For i = 5 To 120 Step 5
            txtMin.Items.Add(CStr(i))
        Next

        ' _toothPosition ends up as the ToothPosition text in every case, because it is replaced
        ' whenever it differs from Tann.
        _toothPosition = Convert.ToString(objJR.rs.Fields("Tann").Value)

        If _toothPosition <> Convert.ToString(objJR.rs.Fields("ToothPosition").Value) Then
            _toothPosition = Convert.ToString(objJR.rs.Fields("ToothPosition").Value)
        End If

        ' OpusLang 3 shows the DKSFU and Kela fields. A record with a non-zero Debitering shows an
        ' information message, and Close is called.
        If UpgradeSupport.OpusLang = 3 Then

            txtDKSFU.Visible = True
            lblKela.Visible = True

            If Not CInt(DataKonv.IkkeNullTall(objJR.rs.Fields("Debitering").Value)) = 0 Then

                OPUS.UI.General.UserMessage.ShowInformation(UpgradeSupport.LoadResString(7556))

                Me.Close()

            End If

        Else

            txtDKSFU.Visible = False
            lblKela.Visible = False

        End If

        ShowToothTechnique()


        ' The TVR2008 path runs only for OpusLang 1 and records whose InsuranceSystem is 200807.
        If UpgradeSupport.OpusLang = 1 And DataKonv.IkkeNullTall(objJR.rs.Fields("InsuranceSystem").Value) = "200807" Then

            ' A record without an insurance list uses the current list; otherwise its stored list
            ' GUID is selected.
            If IsDBNull(objJR.rs.Fields("InsuranceList_GUID").Value) = True Then

                OPUS.UI.General.LoadComboBox.LoadCboInsuranceList(cboInsurancelist, GetCurrentInsuranceList)

            Else

                OPUS.UI.General.LoadComboBox.LoadCboInsuranceList(cboInsurancelist, New Guid(CStr(objJR.rs.Fields("InsuranceList_GUID").Value)))

            End If


            'Not a good solution. Need a better way.

            Dim insuranceTable As DataTable = CType(cboInsurancelist.DataSource, DataTable)
            Dim rowRemoved As Boolean

            ' Removing a row during For Each would break the enumeration, so each pass removes at
            ' most one row and restarts. With 3 rows of which 2 are not 200807, the loop runs
            ' three passes.
            Do
                rowRemoved = False

                For Each insuranceSystemRow As DataRow In insuranceTable.Rows

                    If insuranceSystemRow("InsuranceSystem") <> "200807" Then

                        insuranceTable.Rows.Remove(insuranceSystemRow)
                        rowRemoved = True
                        Exit For

                    End If

                Next
            Loop While rowRemoved

            ' The filtered table is bound again, so the combo shows only 200807 lists.
            cboInsurancelist.DataSource = insuranceTable

            SetInsuranceSystem()

            ' The reference price list for the selected insurance list is kept in
            ' dsReferencePriceList. The alternate-treatment loader reads its tables.
            dsReferencePriceList = OPUS.Global.OpusGlobal.Instance().DentalWebService.GetReferencePriceList(CType(cboInsurancelist.SelectedValue, Guid))

            ' Decides whether the high reference price checkbox is offered at all.
            useSpecializedRefPrice = rowHasSpecRefPrice()

            If useSpecializedRefPrice Then


                Dim type As Integer = 0

                ' A stored PriceType of 1 checks the box. Because bLoaded is still False, its
                ' handler does not recompute yet.
                If Not IsDBNull(objJR.rs.Fields("PriceType").Value) Then type = objJR.rs.Fields("PriceType").Value
                cbUseHighRefPrice.Visible = True
                If type = 1 Then

                    cbUseHighRefPrice.Checked = True

                End If

            Else

                ' Without the checkbox, the reference price label and box move to fixed points so
                ' they take its place.
                cbUseHighRefPrice.Visible = False
                lblReferencePrice.Location = New Point(6, 176)
                txtReferencePrice.Location = New Point(72, 176)


            End If

            SetTVR2008()

        Else
            ' Outside the TVR2008 path the form is narrowed by 150, and both buttons shift left by
            ' the same amount.
            Me.Width = Me.Width - 150
            OKPB.Left = OKPB.Left - 150
            AvbrytPB.Left = AvbrytPB.Left - 150

            Dim insuranceListGuid As Guid
            If UpgradeSupport.OpusLang = 3 Then
                If Today.Year >= 2023 Then
                    insuranceListGuid = Guid.Empty
                Else
                    insuranceListGuid = GetCurrentInsuranceList()
                End If


            Else
                insuranceListGuid = GetCurrentInsuranceList()
            End If

            OPUS.UI.General.LoadComboBox.LoadCboInsuranceList(cboInsurancelist, insuranceListGuid)
            cbUseHighRefPrice.Visible = False
            lblReferencePrice.Location = New Point(6, 176)
            txtReferencePrice.Location = New Point(72, 176)

        End If

        If IsDBNull(objJR.rs.Fields("PriceList_GUID").Value) = True Then

            ' A record without a price list uses the LoadCboPriceList overload that takes True;
            ' otherwise the stored list GUID is selected.
            OPUS.UI.General.LoadComboBox.LoadCboPriceList(cboPricelist, True)

        Else

            OPUS.UI.General.LoadComboBox.LoadCboPriceList(cboPricelist, New Guid(CStr(objJR.rs.Fields("PriceList_GUID").Value)))

        End If

        ' Rates are filled before the price option is checked below, so the option handlers' call
        ' to ShowAmount finds filled labels.
        FillPrices()

        '-Vispris
        If Not objJR.rs.Fields("Takst").Value Is System.DBNull.Value Then
            ' The stored letter checks one price option, and its handler shows the price. H, M, L,
            ' E and T map to the five options.
            Select Case objJR.rs.Fields("Takst").Value
                Case "H"
                    HøyOpt.Checked = True
                Case "M"
                    MiddelsOpt.Checked = True
                Case "L"
                    LavOpt.Checked = True
                Case "E"
                    EgenOpt.Checked = True
                Case "T"
                    TidsdebOpt.Checked = True
            End Select
        Else
            ' A null value defaults to the option backed by lblPriceType4.
            EgenOpt.Checked = True
        End If

        '- Tid
        If Not IsDBNull(objJR.rs.Fields("TidsDebTid").Value) Then
            txtMin.Text = objJR.rs.Fields("TidsDebTid").Value
        End If

        '- Honorar
        If txtPrice.Text = "" Then
            If Not IsDBNull(objJR.rs.Fields("Hon").Value) Then
                txtPrice.Text = objJR.rs.Fields("Hon").Value
            End If
        End If

        ' Keeps the price list index that was selected when loading ended.
        _loadedPricelistIndex = Me.cboPricelist.SelectedIndex

        ' bLoaded is set last, so the handlers guarded by it stay inactive for all of Load.
        bLoaded = True

    End Sub

    ' competing copy of the member that builds in frmEndreJrBel.vb
    Private Function rowHasSpecRefPrice() As Boolean

        Try

            ' The record's BID is used as the employee license ID for the actor lookup.
            Dim EmployeeLicenceID As Integer = CType(objJR.rs.Fields("BID").Value, Integer)
            Dim ActorID As Integer = 0

            Dim localrs As ADODB.Recordset = New ADODB.Recordset
            localrs.Open("Select ActorID from EmployeeActor Where EmployeeLicenseID = " & CStr(EmployeeLicenceID), UpgradeSupport.AdoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
            If Not localrs.EOF Then
                ActorID = DataKonv.IkkeNullTall(localrs.Fields("ActorID").Value)
            End If
            localrs.Close()
            localrs = Nothing

            ' With no actor, the specialized reference price is not used.
            If ActorID = 0 Then
                Return False
            End If

            ' Returns the boolean setting for the actor from OpusSetting.
            Return New OPUS.Global.OpusSetting(False).GetSetting(9000, 21, ActorID, OPUS.Main.SettingType.BooleanValue)

        Catch ex As Exception
            ' Any failure, such as a null BID or a database error, counts as false, so Load falls
            ' back to the layout without the checkbox.
            Return False
        End Try

    End Function

    ' competing copy of the member that builds in frmEndreJrBel.vb
    Private Sub HøyOpt_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles HøyOpt.CheckedChanged
        ' Like the other fixed-price options, this handler reacts only to becoming checked, hides
        ' the time controls and shows this option's amount.
        If eventSender.Checked Then

            ControlSettings(False)
            ShowAmount()

            ShowToothTechnique()
        End If
    End Sub

    ' competing copy of the member that builds in frmEndreJrBel.vb
    Private Sub LavOpt_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles LavOpt.CheckedChanged
        If eventSender.Checked Then

            ControlSettings(False)
            ShowAmount()

            ShowToothTechnique()
        End If
    End Sub

    ' competing copy of the member that builds in frmEndreJrBel.vb
    Private Sub lstHon_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lstHon.SelectedIndexChanged

        ' Picking another hourly rate recomputes the time-billed price.
        SettDeb()

    End Sub

    ' competing copy of the member that builds in frmEndreJrBel.vb
    Private Sub SettDeb()

        '--Setter debitert tid for gitt honorar brukt

        If lstHon.SelectedIndex > -1 And IsNumeric(txtMin.Text) Then

            ' The price is minutes / 60 × the rate stored in the item data, formatted as a whole
            ' number. For example, 45 minutes at 800 gives 600.
            txtPrice.Text = VB6.Format(((CShort(txtMin.Text) / 60) * VB6.GetItemData(lstHon, lstHon.SelectedIndex)), "####0")

        Else

            ' When no rate is selected or the minutes are not numeric, the price box is emptied.
            txtPrice.Text = ""

        End If

    End Sub

    ' competing copy of the member that builds in frmEndreJrBel.vb
    Private Sub MiddelsOpt_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MiddelsOpt.CheckedChanged
        ' Same steps as the other fixed-price handlers, with ShowAmount before ShowToothTechnique.
        If eventSender.Checked Then

            ControlSettings(False)

            ShowAmount()
            ShowToothTechnique()

        End If
    End Sub

    ' An older declaration of a field that frmEndreJrBel.Designer.vb declares with its start value
    Private _seTvr2008ConditionsText As String

    ' An older declaration of a field that frmEndreJrBel.Designer.vb declares with its start value
    Private _firstPriceControlFocus As Boolean

    ' An older declaration of a field that frmEndreJrBel.Designer.vb declares with its start value
	Dim bLoaded As Boolean ' True dersom loading av data fra recordset er fullført

    ' An older declaration of a field that frmEndreJrBel.Designer.vb declares with its start value
    Dim fordelingLoaded As String

End Class
