Imports OPUS.[Global]
Imports OPUS.UI.General
Imports OPUS.UI.Dental
Imports OPUS.UI.Components

Partial Public Class frmJrLinje
    Inherits OPUS.UI.General.frmBase

#Region "Windows Form Designer generated code "
#End Region

#Region " Code added for NT Start "
#End Region
#Region " Code added for the 'Combiner Factor(s)' Start "
#End Region

    Private Sub UpdateSio10T()
        ' Validation runs only after the form has loaded, for Sweden, in compensation-67 mode, and
        ' never while rows are being saved. The old tooltip and colour are cleared first, so a
        ' stale result never stays visible.
        If bLoaded AndAlso OpusGlobal.Instance.App.Country = Main.OpusCountry.Sweden AndAlso _isCompensation67 AndAlso Not _savingRows Then
            ToolTip1.SetToolTip(lbl2, "")
            lbl2.BackColor = Drawing.Color.Transparent
            lbl2.Refresh()

            Dim prodCode As Integer = DataKonv.IkkeNullInteger(cboTreatment.SelectedValue)
            Dim conditionCode As Integer = DataKonv.IkkeNullInteger(cboDiagnose.SelectedValue)
            Dim treatmentFee As Double = DataKonv.IkkeNullTall(tBel.Text)
            Dim calculatedFeeType = optTVR2008Compensation67.Checked

            ' If prevalidation rejects the input, nothing is sent and the label stays cleared.
            If (OPUS.BusinessLogic.Helpers.SioValidatorHelper.Prevalidation(prodCode, conditionCode, treatmentFee, calculatedFeeType, tBel.Focused)) Then
                Dim inputList As New List(Of Services.SioValidationHttpClient.TreatmentDto)
                Dim priceType = 0
                ' The high reference price counts only while its checkbox is visible. priceType is
                ' 1 for high and 0 otherwise.
                If cbUseHighRefPrice.Visible AndAlso cbUseHighRefPrice.Checked Then
                    priceType = 1
                End If

                ' With no tooth rows, one treatment is sent with Id 1 and tooth position 0.
                ' Otherwise one treatment is sent per row, with Ids 1 to n, all with the same fee
                ' and codes.
                If _dtTVR2008ToothPostition.Rows.Count = 0 Then
                    Dim treatmentDto As New Services.SioValidationHttpClient.TreatmentDto() With {.Id = 1, .ProcedureCode = prodCode.ToString(),
                        .ConditionCode = conditionCode.ToString(), .PriceType = priceType, .Fee = treatmentFee,
                         .ToothPosition = 0, .TreatmentDate = DateTime.Now.ToString("yyyy-MM-dd")}
                    inputList.Add(treatmentDto)
                Else
                    Dim rowId As Integer = 0
                    For Each row As DataRow In _dtTVR2008ToothPostition.Rows
                        rowId = rowId + 1
                        Dim nToothPosition As Integer = row.Item("Tooth")
                        Dim nPosition As Integer = row.Item("Position")
                        ' The Position column takes precedence over Tooth for the position that is
                        ' sent.
                        If nToothPosition <> nPosition Then
                            nToothPosition = nPosition
                        End If
                        Dim treatmentDto As New Services.SioValidationHttpClient.TreatmentDto() With {.Id = rowId, .ProcedureCode = prodCode.ToString(),
                            .ConditionCode = conditionCode.ToString(), .PriceType = priceType, .Fee = treatmentFee,
                             .ToothPosition = nToothPosition, .TreatmentDate = DateTime.Now.ToString("yyyy-MM-dd")}
                        inputList.Add(treatmentDto)

                    Next
                End If

                ' The fee box and label are disabled during the blocking call and enabled again
                ' after the Try, whether or not the call threw.
                Windows.Forms.Cursor.Current = Cursors.WaitCursor
                tBel.Enabled = False
                lbl2.Enabled = False
                Dim currentPatientHandler = CType(OpusGlobal.Instance.ActiveCustomerHandler, PatientHandler)
                ' Age is the difference in calendar years only, so it is not reduced before the
                ' birthday: a patient born in December and checked in January of the next year
                ' counts as 1.
                Dim age As Integer = Date.Now.Year - currentPatientHandler.Data.BirthDate.Year
                Try
                    Dim validator As New Services.SioValidationHttpClient()
                    _sioValdationResponse = validator.ValidateTreatmentsForSte(age, currentPatientHandler.Data.BirthDate, inputList)
                Catch ex As Exception
                    Dim fixed As Boolean
                    Dim referencePrice As Double
                    referencePrice = DataKonv.IkkeNullTall(txtReferencePrice.Text)
                    ' On failure the helper returns the warning text and sets fixed. When fixed,
                    ' the fee is replaced by the reference price in two decimals, e.g. 1234.5
                    ' becomes "1234.50" in the current culture.
                    UserMessage.ShowWarning(OPUS.BusinessLogic.Helpers.SioValidatorHelper.HandleValidationException(treatmentFee, referencePrice, fixed))
                    If fixed Then
                        tBel.Text = referencePrice.ToString("F2")
                    End If
                End Try
                tBel.Enabled = True
                lbl2.Enabled = True
                Windows.Forms.Cursor.Current = Cursors.Default

                ' The response is a field. After a failed call it still holds the previous
                ' response, and those results are shown.
                If Not _sioValdationResponse Is Nothing Then
                    SetValidationTooltip(_sioValdationResponse.ValidationResults)
                End If

            Else
                Return
            End If
        End If
    End Sub

    Private Sub SetValidationTooltip(ByVal validationResults As List(Of OPUS.UI.Dental.Services.SioValidationHttpClient.ValidationResult))
        Dim isFailing As Boolean
        Dim validationText As String
        validationText = OPUS.BusinessLogic.Helpers.SioValidatorHelper.GetValidationText(validationResults, tBel.Text, txtReferencePrice.Text, isFailing)

        ToolTip1.SetToolTip(lbl2, validationText)

        If isFailing Then
            lbl2.BackColor = OPUS.BusinessLogic.Helpers.SioValidatorHelper.ColorNotApproved
        Else
            lbl2.BackColor = Drawing.Color.Transparent
        End If
    End Sub


    Private Sub tBel_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles tBel.Leave
        UpdateSio10T()
    End Sub

    Public Function GetCurrentInsuranceList() As Guid
        Dim activeInsuranceListGuid As Guid
        Dim rs As New ADODB.Recordset
        ' Takes the most recently started active list of Type 2 whose start is before now. Returns
        ' Guid.Empty when there is none.
        rs.Open("Select Top 1 PriceListGUID from Pricelist where Type = 2 AND ACTIVE = 1 and StartDate < GetDate() order by StartDate desc", AdoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
        If rs.EOF = False Then
            activeInsuranceListGuid = New Guid(CStr(rs.Fields("PriceListGUID").Value))
        End If
        Return activeInsuranceListGuid
    End Function

    Private Sub HentData()
        Dim i As Short
        Dim j As Short
        Dim tmpSurfaceQty As Short
        Try
            Windows.Forms.Cursor.Current = Cursors.WaitCursor
            ' For Norway, the U and P groups set up the TVR controls before the lists are loaded.
            If (GrpMain = "U" Or GrpMain = "P") And (OpusLang = Local.Norge) Then
                SetSeTVRControls()
            End If

            ' tmpSurfaceQty keeps the surface count of the highest tooth number from 11 to 88 that
            ' has a selection. Counts for lower teeth are overwritten, and the array must reach
            ' index 88.
            For i = 11 To 88
                If _arrSelectedToothSurfaceIndex(i) > 0 Then
                    Dim arrSurface() As Boolean = JournalUtils.SurfaceToFlate(i, _arrSelectedToothSurfaceIndex(i))
                    tmpSurfaceQty = 0
                    For j = 1 To 5
                        If arrSurface(j) = True Then
                            tmpSurfaceQty += 1
                        End If
                    Next
                End If
            Next

            ' And binds tighter than Or, so this reads (flashOn And DoLynet) Or a treatment is
            ' set.
            If Journal.DefInstance.flashOn And JOURNAL1.DoLynet(GrpCode) Or Treatment <> Nothing Then
                ' The first two characters of cboTn must be numeric. They index FArr, and the
                ' result replaces the count found above.
                If (GrpMain = "P" Or GrpMain = "U") AndAlso cboTn.Items.Count > 0 AndAlso IsNumeric(Microsoft.VisualBasic.Left(cboTn.Text, 2)) Then
                    Dim TL As Short
                    TL = CInt(Microsoft.VisualBasic.Left(cboTn.Text, 2))
                    tmpSurfaceQty = JOURNAL1.FArr(TL)
                End If
            End If

            Dim criteria = New BusinessLogic.DA.SearchCriteria.PriceListSearchCriteria()
            Dim priceListAccessor As New BusinessLogic.DA.ADO.PriceListAccessor()
            With OpusGlobal.Instance
                criteria.JournalButtonCode = GrpCode
                criteria.DatabaseCountry = .App.Country
                criteria.SelectedSurfaceCount = tmpSurfaceQty
                criteria.InsuranceSystem = InsuranceSystem
                criteria.IsInternalApplication = objNet.Utg1 = 4
                criteria.TreatmentDate = dtpBehDato.Value
            End With

            ' Codes from 24000 to 29998, except 29391, also filter by the selected treatment and
            ' insurance list.
            If GrpCode >= 24000 And GrpCode < 29999 And GrpCode <> 29391 Then
                If Treatment = Nothing Then
                    'If the treatment is not set then get the treatment list from the combobox
                    If (Not cboTreatmentlist.SelectedItem Is Nothing) Then
                        Dim treatementListId As Guid = CType(cboTreatmentlist.SelectedItem.GUID, Guid)
                        If treatementListId <> Guid.Empty Then criteria.TreatementListId = treatementListId
                    End If
                Else
                    If Treatment <> Guid.Empty Then criteria.TreatmentId = Treatment
                End If

                If cboPricelist.SelectedValue <> Nothing Then
                    Dim priceListId As Guid = cboPricelist.SelectedValue
                    If priceListId <> Guid.Empty Then criteria.PriceListId = priceListId
                End If

                If cboInsurancelist.SelectedValue <> Nothing Then
                    Dim insuranceListId As Guid = cboInsurancelist.SelectedValue
                    If insuranceListId <> Guid.Empty Then criteria.InsuranceListId = insuranceListId
                Else
                    'We need to make sure not to use the current insurance list when it is not selected
                    'This query will never return any results, and that is ok (SIO12)
                    criteria.InsuranceListId = Guid.Empty
                End If

                _priceListData = priceListAccessor.GetPriceList(criteria)
            Else
                If Not cboTreatmentlist.SelectedItem Is Nothing Then
                    Dim treatementListId As Guid = CType(cboTreatmentlist.SelectedItem.GUID, Guid)
                    If treatementListId <> Guid.Empty Then criteria.TreatementListId = treatementListId
                End If

                If cboPricelist.SelectedValue <> Nothing Then
                    Dim priceListId As Guid = cboPricelist.SelectedValue
                    If priceListId <> Guid.Empty Then criteria.PriceListId = priceListId
                End If

                _priceListData = priceListAccessor.GetPriceList(criteria)
            End If

            IsLoadingNewTexts = True
            SetTreatmentsDataGridView()
            ' Column 1 shows only outside group D and for codes from 24000 to 29850.
            If GrpMain = "D" Or Not (GrpCode >= 24000 And GrpCode <= 29850) Then
                dgvTreatments.Columns(1).Visible = False
            End If
            IsLoadingNewTexts = False
            TakstVerdiL.Text = ""
        Catch ex As Exception
            VisErr(Me, ex, "frmJrLinje.HentData")
        Finally
            ' The cursor is restored even when an error was shown.
            Windows.Forms.Cursor.Current = Cursors.Default
        End Try
    End Sub
End Class
