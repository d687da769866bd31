Imports OPUS.General.DBFunctions
Imports OPUS.Global
Imports OPUS.UI.Dental.Services

Partial Friend Class frmEndreJrBel
    Inherits OPUS.UI.General.frmBase

    Private Sub LoadReferencepriseListAlternateTreatment(ByVal selectedValue As String)
        cboAlternateTreatment.DataSource = Nothing
        cboAlternateTreatment.Enabled = False
        lblAlternateTreatment.Enabled = False
        ' A missing selection or the "0" None entry in either combo leaves the alternate list
        ' empty and disabled.
        If cboTreatment.SelectedValue Is Nothing Or cboDiagnose.SelectedValue Is Nothing Or cboTreatment.SelectedValue = "0" Or cboDiagnose.SelectedValue = "0" Then Exit Sub
        Dim sFilter As String = "TreatmentCode = '" & cboTreatment.SelectedValue & "' AND DiagnosisCode = '" & cboDiagnose.SelectedValue & "'"

        Dim dTmp As DataTable
        dTmp = SelectDistinct("SeReferencePriceList", dsReferencePriceList.Tables("SeReferencePriceList"), "TreatmentCode", sFilter)
        Dim s1 As String, s2 As String

        ' Needs at least one price-list row for this treatment and diagnosis pair. An empty
        ' AlternateTreatment leaves the combo cleared and disabled.
        s1 = dTmp.Rows(0)("AlternateTreatment").ToString
        If s1 = "" Then Exit Sub
        cboAlternateTreatment.Enabled = True
        lblAlternateTreatment.Enabled = True

        dTmp = dsReferencePriceList.Tables("Insurance").Clone
        For Each dr As DataRow In dsReferencePriceList.Tables("Insurance").Rows
            s2 = dr("TreatmentCode").ToString
            ' The match is a substring test on the AlternateTreatment text, so a code is imported
            ' wherever it appears in that text, including inside a longer code.
            If s1.Contains(s2) Then
                dTmp.ImportRow(dr)
            End If
        Next

        ' Adds a None entry with code 0 so the user can clear the alternate. The "0" checks
        ' elsewhere treat it as no selection.
        Dim dr2 As DataRow
        dr2 = dTmp.NewRow
        dr2("TreatmentCode") = 0
        dr2("TreatmentName") = OPUS.UI.General.Properties.Resources.ResText_None
        dr2("DisplayedTreatmentCodeTreatmentName") = OPUS.UI.General.Properties.Resources.ResText_None
        dTmp.Rows.Add(dr2)
        ' While this flag is set, the treatment, diagnosis and alternate-treatment change handlers
        ' skip their reloads. Rebinding the alternate list raises SelectedValueChanged, and that
        ' must not reach SetReferencePriceData before the selection is restored.
        loadingSeTVR2008PriceList = True
        dTmp.DefaultView.Sort = "TreatmentCode"
        cboAlternateTreatment.DataSource = dTmp
        cboAlternateTreatment.ValueMember = "TreatmentCode"
        cboAlternateTreatment.DisplayMember = "DisplayedTreatmentCodeTreatmentName"
        cboAlternateTreatment.SelectedValue = selectedValue
        loadingSeTVR2008PriceList = False
        SetSeTvr2008Controls()
    End Sub

    Private Sub cboTreatment_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboTreatment.SelectedValueChanged
        If loadingSeTVR2008PriceList Then Exit Sub

        Dim dg, trtmnt As String
        dg = ""
        trtmnt = ""

        ' Current selections are captured before the reloads, so the reloaded lists can reselect
        ' them.
        If cboDiagnose.SelectedValue IsNot Nothing Then
            dg = cboDiagnose.SelectedValue
        End If

        If cboAlternateTreatment.SelectedValue IsNot Nothing Then
            trtmnt = cboAlternateTreatment.SelectedValue
        End If

        LoadReferencepriseListDiagnosis(dg)
        LoadcboAlternateTreatment(trtmnt)
        FKCheckPatient()
        UpdateSio10T()
    End Sub

    Private Sub cboDiagnose_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboDiagnose.SelectedValueChanged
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
            LoadReferencepriseListTreatment(tra)
            LoadcboAlternateTreatment(trtmnt)
        End If
        ' Only runs once the combo is bound. Before that, SelectedValue is not a diagnosis code.
        ' This check also runs during loading.
        If Not cboDiagnose.DisplayMember = "" And Not cboDiagnose.ValueMember = "" Then
            If cboDiagnose.SelectedValue <> 0 Then
                Dim ds As DataSet = OpusGlobal.Instance.DentalWebService.GetSeFKPatientByActorID(OpusGlobal.Instance.ActiveCustomer.ActorID)
                If ds.Tables("SeDentalcareContract").Rows.Count Then
                    For Each dr As DataRow In ds.Tables("SeDentalcareContract").Rows
                        If CBool(dr("Active")) Then
                            ' Only active contracts held by another organization number count.
                            ' Each matching diagnosis row shows the warning and forces the Patient
                            ' option.
                            If dr("OrganizationNumber") <> OpusGlobal.Instance.ActiveBusiness.OrgNo Then
                                Dim dtDiags As DataRow() = dr.GetChildRows("SeDentalcareContractDiagnosis")
                                If dtDiags.Length Then
                                    For Each drDiag As DataRow In dtDiags
                                        If drDiag("diagnosisCode") = cboDiagnose.SelectedValue Then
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

    Private Sub cmdInfo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdInfo.Click
        OpusGlobal.Instance.OpenSeTVR2008Conditions((sender), New OpusSeTVR2008ConditionsEventArgs(Me, _seTvr2008ConditionsText))
    End Sub

    Private Sub cboAlternateTreatment_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboAlternateTreatment.SelectedValueChanged
        If loadingSeTVR2008PriceList Then Exit Sub

        SetReferencePriceData()
    End Sub

    Private Sub cbUseHighRefPrice_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbUseHighRefPrice.CheckedChanged
        If bLoaded = False Then Exit Sub

        SetReferencePriceData()

    End Sub

    Private Sub optTVR2008_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optTVR2008.CheckedChanged
    End Sub

    Private Sub PrepareForPermissions()
        _canChangePrice = PermissionProvider.HasAccess(OpusGlobal.Instance.Permission, Main.Entity.Priserprosedyre, Main.Permission.ACL)
        _canChangePricelist = PermissionProvider.HasAccess(OpusGlobal.Instance.Permission, Main.Entity.Priskategori, Main.Permission.ACL)
        ' Disables cut, copy and paste shortcuts, so without the price permission the amount
        ' cannot be changed by pasting.
        If _canChangePrice = False Then
            txtPrice.ShortcutsEnabled = False
        End If
    End Sub

    Private Sub txtPrice_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPrice.Enter
        If Not bLoaded Then Exit Sub
        ' The first entry into the price box passes silently, for example the initial focus. Later
        ' entries without the price permission show the message. Every entry without permission
        ' moves focus to OK.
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

    Private Sub optTVR2008Subscription_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optTVR2008Subscription.CheckedChanged
        FKCheckPatient()
    End Sub

    Private Sub FKCheckPatient()
        If cboTreatment.SelectedValue <> 0 Then
            If optTVR2008.Checked OrElse optTVR2008Subscription.Checked Then
                OpusGlobal.Instance.DoFKCheckPatient()
            End If
        End If
    End Sub

    Private Sub UpdateSio10T()
        ' The reimbursement check applies only to Norway and never before the form has finished
        ' loading.
        If Not bLoaded OrElse OpusGlobal.Instance.App.Country <> OPUS.Main.OpusCountry.Norway Then Return


        'Reset
        ToolTip1.SetToolTip(_lbl_2, "")
        _lbl_2.BackColor = Color.Transparent
        _lbl_2.Refresh()
        Dim treatmentCode As Integer = DataKonv.IkkeNullInteger(cboTreatment.SelectedValue)
        Dim diagnosisCode As Integer = DataKonv.IkkeNullInteger(cboDiagnose.SelectedValue)
        Dim fee As Double = DataKonv.IkkeNullTall(txtPrice.Text)

        ' Prevalidation decides whether the remote call is worth making. It receives the
        ' compensation option and whether the price box still has focus.
        If Not OPUS.BusinessLogic.Helpers.SioValidatorHelper.Prevalidation(treatmentCode, diagnosisCode, fee, optTVR2008Compensation67.Checked, txtPrice.Focused) Then Return

        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        txtPrice.Enabled = False
        _lbl_2.Enabled = False

        Dim priceType As Integer = 0
        ' A hidden high-reference-price box counts as the normal price type 0, even if it is
        ' checked.
        If cbUseHighRefPrice.Visible AndAlso cbUseHighRefPrice.Checked Then
            priceType = 1
        End If

        ' Only one treatment is sent, so Id is fixed at 1. The treatment date is today in
        ' yyyy-MM-dd.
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
        ' Age is the difference in calendar years only. Someone born in December and checked in
        ' January comes out one year older than their completed years.
        Dim age As Integer = DateTime.Now.Year - patientHandler.Data.BirthDate.Year

        Try
            Dim sioClient As New SioValidationHttpClient()
            _sioValdationResponse = sioClient.ValidateTreatmentsForSte(age, patientHandler.Data.BirthDate, selectedTreatments)
        Catch ex As Exception
            Dim resetToReferencePrice As Boolean
            Dim referencePrice As Double = DataKonv.IkkeNullTall(txtReferencePrice.Text)
            OPUS.UI.General.UserMessage.ShowWarning(OPUS.BusinessLogic.Helpers.SioValidatorHelper.HandleValidationException(fee, referencePrice, resetToReferencePrice))
            If resetToReferencePrice Then
                ' The flag is raised only for the duration of this assignment to the price text.
                _skipSioUpdate = True
                ' F2 gives two decimals in the current culture, for example 450 becomes "450.00"
                ' or "450,00".
                txtPrice.Text = referencePrice.ToString("F2")
                _skipSioUpdate = False
            End If
        End Try

        ' Reached after both success and failure, because the exception is not rethrown.
        txtPrice.Enabled = True
        _lbl_2.Enabled = True
        System.Windows.Forms.Cursor.Current = Cursors.Default

        If _sioValdationResponse IsNot Nothing Then
            SetValidationTooltip(_sioValdationResponse.ValidationResults)
        End If

    End Sub

    Private Sub SetValidationTooltip(ByVal validationResults As List(Of SioValidationHttpClient.ValidationResult))

        Dim hasFailingRule As Boolean
        Dim validationText = BusinessLogic.Helpers.SioValidatorHelper.GetValidationText(validationResults, txtPrice.Text, txtReferencePrice.Text, hasFailingRule)
        ToolTip1.SetToolTip(_lbl_2, validationText)

        If hasFailingRule Then
            _lbl_2.BackColor = BusinessLogic.Helpers.SioValidatorHelper.ColorNotApproved
        Else
            _lbl_2.BackColor = Color.Transparent
        End If

        _lbl_2.Refresh()
    End Sub


    Private Sub optTVR2008Compensation67_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optTVR2008Compensation67.CheckedChanged

        UpdateSio10T()
    End Sub


    Private Sub txtPrice_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPrice.Leave
        UpdateSio10T()
    End Sub

End Class
