' Members of frmEndreJrBel moved unchanged out of its pieces (s4-forms2). They wait for Permission.CanChangePrice (the load's
' PrepareForPermissions), Rallavik.BusinessLogic.Helpers.SioValidatorHelper (the load), SeDentalCareContract(Diagnosis),
' DentalWebService.GetSeFKPatientByActorID and PatientHandler.FkPatientData (cboDiagnose's handler). The reference-price members
' they call are this form's own now (frmEndreJrBel.Written.vb).
' Re-checked s7-T (with today's forms in): 3 wait, none compiles yet; first errors: PrepareForPermissions: BC30456 'SeTVR2008Settings' is not a member of 'Entity'; frmEndreJrBel_Load: BC30456 'SioValidatorHelper' is not a member of 'Rallavik.BusinessLogic.Helpers'; cboDiagnose_SelectedValueChanged: BC30002 Type 'SeDentalCareContract' is not defined.
Imports System.Text
Imports OPUS.Data
Imports OPUS.Data.Dental
Imports OPUS.Data.Main
Imports OPUS.General
Imports OPUS.Global
Imports OPUS.UI.General
Imports Rallavik.BusinessLogic
Imports OPUS.BusinessLogic.Helpers

Partial Class frmEndreJrBel
    ''' <summary>
    ''' Reloads the lists, then sets the cost sharing from the patient's dental care contract.
    ''' </summary>
    Private Sub cboDiagnose_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboDiagnose.SelectedValueChanged
        If Not loadingSeTVR2008PriceList Then
            Dim treatment As String = ""
            Dim alternateTreatment As String = ""
            If Not Me.cboTreatment.SelectedValue Is Nothing Then
                treatment = Me.cboTreatment.SelectedValue
            End If
            If Not Me.cboAlternateTreatment.SelectedValue Is Nothing Then
                alternateTreatment = Me.cboAlternateTreatment.SelectedValue
            End If

            ' Avlästa priser
            LoadReferencepriseListTreatment(treatment)
            LoadcboAlternateTreatment(alternateTreatment)

            ' TVR2008
            Dim contract As SeDentalCareContract = CType(OpusGlobal.Instance.ActiveCustomerHandler, PatientHandler).FkPatientData.DentalCareContract
            ' The contract counts only when active and today lies strictly between its start and
            ' end dates.
            If contract.SeDentalCareContractDiagnosis.Count > 0 AndAlso (contract.Active And contract.StartDate < Now And contract.EndDate > Now) Then
                Dim diagInContract As Boolean = False
                For Each diagnosis As SeDentalCareContractDiagnosis In contract.SeDentalCareContractDiagnosis
                    If diagnosis.DiagnosisCode = Me.cboDiagnose.SelectedValue Then
                        diagInContract = True
                    End If
                Next
                ' BID on the journal row decides whether the contract belongs to this clinic or
                ' another one, which sets the cost sharing below.
                If contract.BusinessID = objJr.rs.Fields("BID").Value Then
                    ' Same clinic: a contract diagnosis forces Subscription, any other forces
                    ' Normal. Another clinic: a contract diagnosis forces Patient 100%, otherwise
                    ' the user is only asked to leave Patient 100%. Each change of Checked fires
                    ' the option handlers.
                    If diagInContract Then
                        If Not Me.optTVR2008Subscription.Checked Then
                            UserMessage.ShowInformation("Patienten har ett abonnemang där denna diagnos ingår." & vbCrLf & "Fördelningen sätts automatiskt till Abonnemang")
                            Me.optTVR2008Subscription.Checked = True
                        End If
                    Else
                        If Not Me.optTVR2008.Checked Then
                            UserMessage.ShowInformation("Patienten har ett abonnemang där denna diagnos inte ingår." & vbCrLf & "Fördelningen sätts automatiskt till Normal")
                            Me.optTVR2008.Checked = True
                        End If
                    End If
                Else
                    If diagInContract Then
                        If Not Me.optTVR2008Patient.Checked Then
                            UserMessage.ShowInformation("Patienten har ett abonnemang hos en annan tandläkare där denna diagnos ingår. Försäkringskassan ger ingen ersättning för denna diagnos." & vbCrLf & "Fördelningen sätts automatiskt till Patient 100%")
                            Me.optTVR2008Patient.Checked = True
                        End If
                    Else
                        If Me.optTVR2008Patient.Checked Then
                            If UserMessage.ShowQuestion("Patienten har ett abonnemang hos en annan tandläkare där denna diagnos inte ingår." & vbCrLf & _
                                                     "Ska fördelningen sättas till Normal?") = Windows.Forms.DialogResult.Yes Then
                                Me.optTVR2008.Checked = True
                            End If
                        End If
                    End If
                End If
            End If
            UpdateSio10T()
        End If
        ' This check lies outside the loading guard, so it runs even while the lists are being
        ' rebuilt, once the combo is bound.
        If Me.cboDiagnose.DisplayMember <> "" And Me.cboDiagnose.ValueMember <> "" Then
            If Me.cboDiagnose.SelectedValue <> 0 Then
                Dim dsTemp As DataSet = OPUS.Global.OpusGlobal.Instance.DentalWebService.GetSeFKPatientByActorID(CType(OPUS.Global.OpusGlobal.Instance.ActiveCustomer, OPUS.Data.Main.Actor).ActorID)
                If dsTemp.Tables("SeDentalcareContract").Rows.Count Then
                    For Each drFK As DataRow In dsTemp.Tables("SeDentalcareContract").Rows
                        If CBool(drFK("Active")) Then
                            ' Only active contracts at another organisation number count; a
                            ' warning is shown for each matching diagnosis row, so duplicate rows
                            ' repeat it.
                            If drFK("OrganizationNumber") <> CType(OPUS.Global.OpusGlobal.Instance.ActiveBusiness, MainActor).OrgNo Then
                                'Kontrollerar att diagnosen är med i FK Avtalet
                                Dim drSeDentalcareContract() As DataRow = drFK.GetChildRows("SeDentalcareContractDiagnosis")
                                If drSeDentalcareContract.Length Then
                                    For Each drSeDentalcareContractDiagnosis As DataRow In drSeDentalcareContract
                                        If drSeDentalcareContractDiagnosis("diagnosisCode") = Me.cboDiagnose.SelectedValue Then
                                            UserMessage.ShowWarning("Denna diagnosen ingår i ett abonnemang hos en annan tandläkare." & vbCrLf & "Behandlingen sätts automatiskt till Patient 100%")
                                            Me.optTVR2008Patient.Checked = True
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

    Private Sub PrepareForPermissions()
        _canChangePrice = PermissionProvider.HasAccess(OPUS.Global.OpusGlobal.Instance.Permission, OPUS.Main.Entity.SeTVR2008Settings, OPUS.Main.Permission.CanChangePrice)
        _canChangePricelist = PermissionProvider.HasAccess(OPUS.Global.OpusGlobal.Instance.Permission, OPUS.Main.Entity.SeTVR2008SelectFee, OPUS.Main.Permission.CanChangePrice)

        ' Also blocks paste through shortcuts and the context menu.
        If _canChangePrice = False Then
            txtPrice.ShortcutsEnabled = False
        End If
    End Sub

    Private Sub frmEndreJrBel_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim i As Short

        PrepareForPermissions()

        sTranslate()
		
		' Minute choices run 5 to 120 in steps of 5, giving 24 entries.
		For i = 5 To 120 Step 5
			txtMin.Items.Add(CStr(i))
		Next i
		
        fordelingLoaded = Ikkenull(objJr.rs("Fordeling").Value)
        _isCompensation67 = Rallavik.BusinessLogic.Helpers.SioValidatorHelper.IsCompentation67(objPas.PasFDato, fordelingLoaded)
        If _isCompensation67 = False Then
            optTVR2008Compensation67.Visible = False
        End If

        _toothPosition = Convert.ToString(objJr.rs("Tann").Value)
        ' ToothPosition takes precedence over Tann whenever the two differ.
        If _toothPosition <> (Convert.ToString(objJr.rs("ToothPosition").Value)) Then
            _toothPosition = Convert.ToString(objJr.rs("ToothPosition").Value)
        End If      
		If UpgradeSupport.OpusLang = 3 Then
			txtDKSFU.Visible = True
			lblKela.Visible = True
			' A record with nonzero Debitering shows a message and closes the form.
			If CInt(IkkeNullTall(objJr.rs("Debitering").Value)) <> 0 Then
                OPUS.UI.General.UserMessage.ShowInformation(UpgradeSupport.LoadResString(7556))
				Me.Close()
			End If
		Else
			txtDKSFU.Visible = False
			lblKela.Visible = False
		End If
		
		ShowToothTechnique()
		
        If OpusLang = 1 And IkkeNullTall(objJr.rs("InsuranceSystem").Value) = 200807 Then
            If IsDBNull(objJr.rs("InsuranceList_GUID").Value) Then
                OPUS.UI.General.LoadComboBox.LoadCboInsuranceList(cboInsurancelist, GetCurrentInsuranceList)
            Else
                OPUS.UI.General.LoadComboBox.LoadCboInsuranceList(cboInsurancelist, New Guid(CStr(objJr.rs("InsuranceList_GUID").Value)))
            End If

            Dim dt As DataTable = cboInsurancelist.DataSource

            ' Removing a row while For Each walks dt.Rows breaks the enumeration, so the loop
            ' starts over after each removal until only rows whose InsuranceSystem is "200807"
            ' remain.
            Again:
            For Each rowItem As DataRow In dt.Rows
                If rowItem("InsuranceSystem") <> "200807" Then
                    dt.Rows.Remove(rowItem)
                    GoTo Again
                End If
            Next

            cboInsurancelist.DataSource = dt

            SetInsuranceSystem()

            ' Runs after the list is filtered and SetInsuranceSystem has run, so it uses the final
            ' selected insurance list.
            dsReferencePriceList = OPUS.Global.OpusGlobal.Instance.DentalWebService.GetReferencePriceList(cboInsurancelist.SelectedValue)

            useSpecializedRefPrice = rowHasSpecRefPrice()


            If useSpecializedRefPrice Then
                Dim iPrisType As Integer = 0
                If Not IsDBNull(objJr.rs("PriceType").Value) Then
                    iPrisType = (objJr.rs("PriceType").Value)
                End If
                cbUseHighRefPrice.Visible = True
                ' PriceType 1 means the high reference price was chosen.
                If iPrisType = 1 Then
                    cbUseHighRefPrice.Checked = True
                End If

            Else
                cbUseHighRefPrice.Visible = False
                ' The hidden checkbox leaves a gap, so the reference price label and box move up
                ' into it.
                lblReferencePrice.Location = New Point(6, 176)
                txtReferencePrice.Location = New Point(72, 176)
            End If
            SetTVR2008()
        Else
            ' Outside this insurance system the form is narrowed by 150, and both buttons move
            ' left by the same amount.
            Me.Width = CInt(Me.Width - 150)
            OKPB.Left = CInt(OKPB.Left - 150)
            AvbrytPB.Left = CInt(AvbrytPB.Left - 150)

            Dim selectedInsurancelist As Guid

            If OpusLang = 3 Then
                If Today.Year >= 2023 Then
                    selectedInsurancelist = Guid.Empty
                Else
                    selectedInsurancelist = GetCurrentInsuranceList()
                End If
            Else
                selectedInsurancelist = GetCurrentInsuranceList()
            End If

            OPUS.UI.General.LoadComboBox.LoadCboInsuranceList(cboInsurancelist, selectedInsurancelist)

            cbUseHighRefPrice.Visible = False
            lblReferencePrice.Location = New Point(6, 176)
            txtReferencePrice.Location = New Point(72, 176)
        End If

        If IsDBNull(objJr.rs("PriceList_GUID").Value) Then
            OPUS.UI.General.LoadComboBox.LoadCboPriceList(cboPricelist, True)
        Else
            OPUS.UI.General.LoadComboBox.LoadCboPriceList(cboPricelist, New Guid(CStr(objJr.rs("PriceList_GUID").Value)))
        End If

        ' Prices are filled before the fee level is chosen, because checking an option raises
        ' CheckedChanged, which calls ShowAmount.
        FillPrices()

		
		If objJr.rs("Takst").Value IsNot System.DBNull.Value Then
			Select Case objJr.rs("Takst").Value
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
			' A record with no Takst opens with own fee selected.
			EgenOpt.Checked = True
		End If
		
		If Not IsDBNull(objJr.rs("TidsDebTid").Value) Then
			txtMin.Text = objJr.rs("TidsDebTid").Value
		End If

        ' The stored fee is used only when choosing the fee level left the price box empty.
        If (txtPrice.Text = "") AndAlso (Not IsDBNull(objJr.rs("Hon").Value)) Then
			txtPrice.Text = objJr.rs("Hon").Value
		End If
		
		' Keeps the price list index from load time.
		_loadedPricelistIndex = cboPricelist.SelectedIndex
		
		' Set last so that code reading bLoaded can tell the form is still loading.
		bLoaded = True
	End Sub

End Class
