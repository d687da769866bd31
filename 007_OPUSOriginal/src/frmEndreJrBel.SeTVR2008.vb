' Manages the treatment, diagnosis, alternate-treatment and price part of the dental journal form,
' along with the TVR2008 radio buttons that choose how a cost is split (normal, subscription,
' patient, compensation 67). A change of treatment or diagnosis rebinds the other combo boxes from
' the reference price data, checks the patient's care contract to force a distribution option, and
' then calls UpdateSio10T. UpdateSio10T sends the current treatment to SioValidationHttpClient and
' shows the outcome as the tooltip and back colour of _lbl_2. While combos are being rebound,
' loadingSeTVR2008PriceList stops the selection handlers from cascading, and bLoaded keeps
' handlers idle until the form has loaded.
#Region "Imports"

Imports System.Text
Imports OPUS.Data
Imports OPUS.Data.Dental
Imports OPUS.Data.Main
Imports OPUS.General
Imports OPUS.Global
Imports OPUS.UI.General
Imports Rallavik.BusinessLogic
Imports OPUS.BusinessLogic.Helpers

#End Region

Partial Friend Class frmEndreJrBel
    Inherits OPUS.UI.General.frmBase
#Region "Members"
    ''' <summary>
    ''' True only while LoadReferencepriseListAlternateTreatment rebinds cboAlternateTreatment. The
    ''' treatment and alternate-treatment handlers, and the reload part of the diagnosis handler,
    ''' return early while it is set, so rebinding does not start further reloads.
    ''' </summary>
    Private loadingSeTVR2008PriceList As Boolean
    ''' <summary>
    ''' In the shown code this is read only in optTVR2008_CheckedChanged, where it triggers a
    ''' warning that the subscription is being overridden.
    ''' </summary>
    Private _isSubscription As Boolean
    ''' <summary>
    ''' Both flags are filled by PrepareForPermissions. Only _canChangePrice controls the price box
    ''' here.
    ''' </summary>
    Private _canChangePrice As Boolean
    Private _canChangePricelist As Boolean
    ''' <summary>
    ''' Holds the last validation reply. It is set to Nothing when the call throws, so results from
    ''' an earlier call are not shown again.
    ''' </summary>
    Private _sioValdationResponse As OPUS.UI.Dental.Services.SioValidationHttpClient.ValidationResponse
    ''' <summary>
    ''' Set to True only while txtPrice.Text is rewritten to the reference price after a failed
    ''' validation.
    ''' </summary>
    Private _skipSioUpdate As Boolean

    ''' <summary>
    ''' Serves as the validation indicator: its tooltip carries the validation text and its back
    ''' colour marks the outcome.
    ''' </summary>
    Public WithEvents _lbl_2 As OPUS.UI.General.OpusLabel
    Public WithEvents cboDiagnose As OPUS.UI.General.OpusComboBox
    Public WithEvents cboTreatment As OPUS.UI.General.OpusComboBox
    Public WithEvents cboAlternateTreatment As OpusComboBox
    Public WithEvents lblAlternateTreatment As System.Windows.Forms.Label

#End Region

#Region "Methods"



    ''' <summary>
    ''' Hands this form and the stored conditions text to the global instance, which opens the
    ''' conditions view.
    ''' </summary>
    Private Sub cmdInfo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdInfo.Click
        OPUS.Global.OpusGlobal.Instance.OpenSeTVR2008Conditions(sender, New OPUS.Global.OpusSeTVR2008ConditionsEventArgs(Me, _seTvr2008ConditionsText))
    End Sub
    ''' <summary>
    ''' Handles both the normal and the patient button. CheckedChanged also fires for the button
    ''' being unchecked, so only the newly checked one does any work.
    ''' </summary>
    Private Sub optTVR2008_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optTVR2008.CheckedChanged, optTVR2008Patient.CheckedChanged
        Dim rb As RadioButton = CType(sender, RadioButton)
        If rb.Checked Then
            If _isSubscription Then
                Dim message As New StringBuilder
                message.AppendLine("Du har valt att normalfördela ett tillstånd som ingår i patientens abonnemang. Det innebär att du tillfälligt kan åsidosätta abonnemanget och rapportera in behandling via en ersättningsbegäran, exempelvis vid olycksfall.")
                UserMessage.ShowWarning(message.ToString)
            End If
            ' The patient check runs first and the validation second, every time a distribution is
            ' picked.
            FKCheckPatient()
            UpdateSio10T()
        End If
    End Sub

    ''' <summary>
    ''' Reads both permissions from the global permission set. Turning off shortcuts stops paste
    ''' into the price box when the price may not be changed.
    ''' </summary>
    Private Sub PrepareForPermissions()
        _canChangePrice = PermissionProvider.HasAccess(OPUS.Global.OpusGlobal.Instance.Permission, OPUS.Main.Entity.SeTVR2008Settings, OPUS.Main.Permission.CanChangePrice)
        _canChangePricelist = PermissionProvider.HasAccess(OPUS.Global.OpusGlobal.Instance.Permission, OPUS.Main.Entity.SeTVR2008SelectFee, OPUS.Main.Permission.CanChangePrice)

        If _canChangePrice = False Then
            txtPrice.ShortcutsEnabled = False
        End If
    End Sub
    ''' <summary>
    ''' Without price permission, focus is always sent back to OKPB. On the first entry
    ''' (_firstPriceControlFocus still True) this happens silently; on each later entry the flag is
    ''' False, so the missing-access message is shown first.
    ''' </summary>
    Private Sub txtPrice_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPrice.Enter
        If Not bLoaded Then
            Exit Sub
        End If
        If _canChangePrice = False And _firstPriceControlFocus = False Then
            UserMessage.ShowInformation(ProjectResources.NYJRREG_MissingAccessToChangeAmount)
            OKPB.Focus()
            Exit Sub
        ElseIf Not _canChangePrice Then
            OKPB.Focus()
        End If
        _firstPriceControlFocus = False
    End Sub
    Private Sub optTVR2008Subscription_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optTVR2008Subscription.CheckedChanged
        FKCheckPatient()
    End Sub
    ''' <summary>
    ''' Runs the global patient check only when a real treatment is selected and the normal or
    ''' subscription option is checked.
    ''' </summary>
    Private Sub FKCheckPatient()
        If HasTreatment() Then
            If optTVR2008.Checked OrElse optTVR2008Subscription.Checked Then
                OPUS.Global.OpusGlobal.Instance.DoFKCheckPatient()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Works only after load and only when the application country is Sweden. The old tooltip and
    ''' colour are cleared first, so a skipped or failed validation leaves no stale indicator.
    ''' </summary>
    Private Sub UpdateSio10T()
        If Not bLoaded Then
            Exit Sub
        End If
        If OPUS.Global.OpusGlobal.Instance.App.Country <> OPUS.Main.OpusCountry.Sweden Then
            Exit Sub
        End If
        ToolTip1.SetToolTip(_lbl_2, "")
        _lbl_2.BackColor = Color.Transparent

        _lbl_2.Refresh()


        ' Empty selections or text pass through the DataKonv helpers, which turn them into numbers
        ' for the prevalidation check.
        Dim treatmentCode As Integer = DataKonv.IkkeNullInteger(Me.cboTreatment.SelectedValue)
        Dim conditionCode As Integer = DataKonv.IkkeNullInteger(Me.cboDiagnose.SelectedValue)
        Dim price As Double = DataKonv.IkkeNullTall(Me.txtPrice.Text)

        ' The helper decides whether a remote call is worth making, based on the codes, the price,
        ' the compensation 67 option and whether the price box still has focus.
        If SioValidatorHelper.Prevalidation(treatmentCode, conditionCode, price, optTVR2008Compensation67.Checked, Me.txtPrice.Focused) Then
            Cursor().Current = Cursors.WaitCursor
            ' The call runs on the UI thread, so the price box and label are disabled until it
            ' returns.
            Me.txtPrice.Enabled = False
            _lbl_2.Enabled = False
            ' Price type is 1 only when the high reference price box is both visible and checked;
            ' otherwise it is 0.
            Dim priceType As Integer = 0
            If Me.cbUseHighRefPrice.Visible AndAlso Me.cbUseHighRefPrice.Checked Then
                priceType = 1
            End If
            ' One treatment is sent with Id 1, the form's tooth position and today's date
            ' formatted yyyy-MM-dd.
            Dim treatmentDto = New OPUS.UI.Dental.Services.SioValidationHttpClient.TreatmentDto() With {
                .Id = 1,
                .ProcedureCode = treatmentCode,
                .ConditionCode = conditionCode.ToString(),
                .PriceType = priceType,
                .Fee = price,
                .ToothPosition = DataKonv.IkkeNullInteger(_toothPosition),
                .TreatmentDate = Date.Now.ToString("yyyy-MM-dd")
            }
            Dim treatmentsDto = New List(Of OPUS.UI.Dental.Services.SioValidationHttpClient.TreatmentDto)()
            treatmentsDto.Add(treatmentDto)

            'Get age
            Dim patientData = CType(OPUS.Global.OpusGlobal.Instance().ActiveCustomerHandler, PatientHandler)
            ' Only the year parts are subtracted. For example, a birth year of Y and a current
            ' year of Y+35 give 35 whether or not the birthday has passed.
            Dim age As Integer = Date.Now.Year - CType(patientData.Data, MainActor).BirthDate.Year

            Try
                Dim validationClient As New OPUS.UI.Dental.Services.SioValidationHttpClient()
                _sioValdationResponse = validationClient.ValidateTreatmentsForSte(age, CType(patientData.Data, MainActor).BirthDate, treatmentsDto)

            Catch ex As Exception
                ' On failure the helper builds the warning text and sets resetPrice. When
                ' resetPrice is set, the price is rewritten to the reference price with two
                ' decimals, with _skipSioUpdate raised only during that write.
                _sioValdationResponse = Nothing
                Dim initRefPrice As Double = DataKonv.IkkeNullTall(Me.txtReferencePrice.Text)
                Dim resetPrice As Boolean
                Dim errorMessage As String = SioValidatorHelper.HandleValidationException(price, initRefPrice, resetPrice)
                UserMessage.ShowWarning(errorMessage)
                If resetPrice Then
                    _skipSioUpdate = True
                    Me.txtPrice.Text = initRefPrice.ToString("F2")
                    _skipSioUpdate = False
                End If

            End Try
            ' Reached after both success and failure, so the controls are always re-enabled.
            Me.txtPrice.Enabled = True
            _lbl_2.Enabled = True
            Cursor().Current = Cursors.Default

            ' After a failed call the field holds no response, so no results are shown.
            If Not _sioValdationResponse Is Nothing Then
                SetValidationTooltip(_sioValdationResponse.ValidationResults)
            End If

        End If
    End Sub

    ''' <summary>
    ''' The helper builds the tooltip text from the results and both price texts. The value of
    ''' goodOffer after that call picks the colour: True gives ColorNotApproved and False gives
    ''' transparent.
    ''' </summary>
    Private Sub SetValidationTooltip(ByVal validationResults As List(Of OPUS.UI.Dental.Services.SioValidationHttpClient.ValidationResult))
        Dim goodOffer As Boolean = True
        Dim sessionValidationText As String = SioValidatorHelper.GetValidationText(validationResults, Me.txtPrice.Text, Me.txtReferencePrice.Text, goodOffer)
        ToolTip1.SetToolTip(_lbl_2, sessionValidationText)
        If goodOffer = True Then
            _lbl_2.BackColor = SioValidatorHelper.ColorNotApproved
        Else
            _lbl_2.BackColor = Color.Transparent
        End If

        _lbl_2.Refresh()
    End Sub


    ''' <summary>
    ''' Changing the compensation 67 option changes the prevalidation input, so validation is run
    ''' again.
    ''' </summary>
    Private Sub optTVR2008Compensation67_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optTVR2008Compensation67.CheckedChanged
        UpdateSio10T()
    End Sub

    ''' <summary>
    ''' Leaving the price box revalidates. By this point txtPrice no longer has focus, which changes
    ''' the input given to Prevalidation.
    ''' </summary>
    Private Sub txtPrice_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPrice.Leave
        UpdateSio10T()
    End Sub

    ''' <summary>
    ''' Convert.ToString turns a Nothing selection into an empty string, and "0" is the value of the
    ''' "none" row, so both count as no treatment.
    ''' </summary>
    Private Function HasTreatment() As Boolean
        Dim treatmentCode As String = Convert.ToString(Me.cboTreatment.SelectedValue)
        Return Not String.IsNullOrEmpty(treatmentCode) AndAlso treatmentCode <> "0"
    End Function

    ''' <summary>
    ''' Matches the two codes exactly and case-sensitively.
    ''' </summary>
    Private Function IsRiskTreatment() As Boolean
        Dim treatmentCode As String = Convert.ToString(Me.cboTreatment.SelectedValue)
        Return treatmentCode = "RISK0" OrElse treatmentCode = "RISK1"
    End Function

#End Region

    ''' <summary>
    ''' The combo is cleared and disabled first, so each early exit leaves it empty and disabled.
    ''' </summary>
    Private Sub LoadReferencepriseListAlternateTreatment(ByVal selectedValue As String)
        Me.cboAlternateTreatment.DataSource = Nothing
        Me.cboAlternateTreatment.Enabled = False
        lblAlternateTreatment.Enabled = False
        Dim dtReferencePriceList As DataTable
        Dim drReferenceprice As DataRow

        If Me.cboTreatment.SelectedValue Is Nothing Or Me.cboDiagnose.SelectedValue Is Nothing Or Me.cboTreatment.SelectedValue = "0" Or Me.cboDiagnose.SelectedValue = "0" Then Exit Sub

        ' The first distinct price-list row for this treatment and diagnosis supplies the
        ' AlternateTreatment string.
        Dim whereFilter As String = "TreatmentCode = '" & Me.cboTreatment.SelectedValue & "' AND DiagnosisCode = '" & Me.cboDiagnose.SelectedValue & "'"
        dtReferencePriceList = DBFunctions.SelectDistinct("SeReferencePriceList", dsReferencePriceList.Tables("SeReferencePriceList"), "TreatmentCode", whereFilter)
        Dim alternateTreatment As String = dtReferencePriceList.Rows(0)("AlternateTreatment").ToString
        If alternateTreatment = "" Then
            Exit Sub
        End If
        Me.cboAlternateTreatment.Enabled = True
        lblAlternateTreatment.Enabled = True
        dtReferencePriceList = dsReferencePriceList.Tables("Insurance").Clone
        ' An Insurance row is kept when its TreatmentCode text appears anywhere inside the
        ' alternate string. For example, "301 302" keeps the rows with codes 301 and 302.
        For Each rwITem As DataRow In dsReferencePriceList.Tables("Insurance").Rows
            If alternateTreatment.Contains(rwITem("TreatmentCode").ToString) Then

                dtReferencePriceList.ImportRow(rwITem)
            End If
        Next
        ' A "none" row with code 0 is added so the user can clear the alternate choice. The view
        ' is sorted by code, which puts it first among numeric codes.
        drReferenceprice = dtReferencePriceList.NewRow
        drReferenceprice("TreatmentCode") = 0
        drReferenceprice("TreatmentName") = OPUS.UI.General.Properties.Resources.ResText_None
        drReferenceprice("DisplayedTreatmentCodeTreatmentName") = OPUS.UI.General.Properties.Resources.ResText_None
        dtReferencePriceList.Rows.Add(drReferenceprice) 'Lägg till raden med ''Ingen''

        ' The flag covers binding and selecting, because setting DataSource and SelectedValue both
        ' raise SelectedValueChanged.
        loadingSeTVR2008PriceList = True
        dtReferencePriceList.DefaultView.Sort = "TreatmentCode"
        Me.cboAlternateTreatment.DataSource = dtReferencePriceList
        Me.cboAlternateTreatment.ValueMember = "TreatmentCode"
        Me.cboAlternateTreatment.DisplayMember = "DisplayedTreatmentCodeTreatmentName"
        Me.cboAlternateTreatment.SelectedValue = selectedValue
        loadingSeTVR2008PriceList = False
        SetSeTvr2008Controls()
    End Sub

    ''' <summary>
    ''' The current diagnosis and alternate selections are captured before reloading, so the rebuilt
    ''' lists can reselect them. After that come the patient check and validation.
    ''' </summary>
    Private Sub cboTreatment_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboTreatment.SelectedValueChanged
        If loadingSeTVR2008PriceList Then
            Exit Sub
        End If
        Dim diagnosis As String = ""
        Dim alternateTreatment As String = ""
        If Not Me.cboDiagnose.SelectedValue Is Nothing Then
            diagnosis = Me.cboDiagnose.SelectedValue
        End If
        If Not Me.cboAlternateTreatment.SelectedValue Is Nothing Then
            alternateTreatment = Me.cboAlternateTreatment.SelectedValue
        End If
        LoadReferencepriseListDiagnosis(diagnosis)
        LoadcboAlternateTreatment(alternateTreatment)

        FKCheckPatient()
        UpdateSio10T()
    End Sub

    ''' <summary>
    ''' The reload and contract logic run only outside list loading. The other-clinic check further
    ''' down runs in every case.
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
            ' The contract rules apply only when the contract lists diagnoses, is active, and
            ' today falls strictly between its start and end dates.
            If contract.SeDentalCareContractDiagnosis.Count > 0 AndAlso (contract.Active And contract.StartDate < Now And contract.EndDate > Now) Then
                Dim diagInContract As Boolean = False
                For Each diagnosis As SeDentalCareContractDiagnosis In contract.SeDentalCareContractDiagnosis
                    If diagnosis.DiagnosisCode = Me.cboDiagnose.SelectedValue Then
                        diagInContract = True
                    End If
                Next
                ' If the contract belongs to the journal's own business, the option is set to
                ' subscription when the diagnosis is covered and to normal when it is not. For
                ' another business, a covered diagnosis forces patient 100%, and an uncovered one
                ' offers a switch to normal only if patient is currently checked. Setting Checked
                ' in code fires the matching CheckedChanged handlers.
                If contract.BusinessID = objJr.rs.Fields("BID").Value Then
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
        ' Runs only once the combo is bound (both members set) and a nonzero diagnosis is
        ' selected. Contract data is fetched again from the web service by the active customer's
        ' actor ID.
        If Me.cboDiagnose.DisplayMember <> "" And Me.cboDiagnose.ValueMember <> "" Then
            If Me.cboDiagnose.SelectedValue <> 0 Then
                Dim dsTemp As DataSet = OPUS.Global.OpusGlobal.Instance.DentalWebService.GetSeFKPatientByActorID(CType(OPUS.Global.OpusGlobal.Instance.ActiveCustomer, OPUS.Data.Main.Actor).ActorID)
                If dsTemp.Tables("SeDentalcareContract").Rows.Count Then
                    For Each drFK As DataRow In dsTemp.Tables("SeDentalcareContract").Rows
                        If CBool(drFK("Active")) Then
                            ' Each active contract with another organisation number whose
                            ' diagnosis rows include the selected diagnosis forces patient 100%.
                            ' The warning is shown once for each matching row.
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

    ''' <summary>
    ''' A new alternate treatment recalculates the reference price data, except while the list is
    ''' being rebound.
    ''' </summary>
    Private Sub cboAlternateTreatment_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboAlternateTreatment.SelectedValueChanged
        If loadingSeTVR2008PriceList Then
            Exit Sub
        End If
        SetReferencePriceData()
    End Sub

    ''' <summary>
    ''' Toggling the high reference price recalculates the reference price data once the form is
    ''' loaded.
    ''' </summary>
    Private Sub cbUseHighRefPrice_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbUseHighRefPrice.CheckedChanged
        If Not bLoaded Then
            Exit Sub
        End If
        SetReferencePriceData()
    End Sub

End Class
