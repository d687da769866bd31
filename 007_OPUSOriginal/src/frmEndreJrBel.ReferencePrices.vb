' frmEndreJrBel's reference-price members, as frmJrLinje's own (frmJrLinje.SeTVR2008.vb, .HentData.vb) for this form's
' callers (the insurance-list handler, the load and the combo handlers in frmEndreJrBel.SeTVR2008.vb): the row is the journal row the form edits (objJr.rs: its TakstID is the treatment code and its
' DiagnosisCode the diagnosis, as Kostnadsoverslag's queries join them to SeReferencePriceList), not frmJrLinje's grid row.
' LoadcboAlternateTreatment, which the combo handlers call, is the alternate-treatment list's load.
Imports OPUS.General
Imports OPUS.UI.General

Partial Friend Class frmEndreJrBel

    ''' <summary>
    ''' Walks every row of the insurance-list combo's table and takes InsuranceSystem from the row
    ''' whose PriceListGUID equals the selected value; if several rows match, the last one wins, and
    ''' if none matches, _insuranceSystem keeps its previous value.
    ''' </summary>
    Private Sub SetInsuranceSystem()
        Dim table As DataTable = DirectCast(cboInsurancelist.DataSource, DataTable)
        For Each row As DataRow In table.Rows
            If row("PriceListGUID") = cboInsurancelist.SelectedValue Then
                _insuranceSystem = CInt(row("InsuranceSystem"))
            End If
        Next
    End Sub

    ''' <summary>
    ''' For the 2008 insurance system, the reference price lists of the chosen insurance list with the row's treatment and
    ''' diagnosis chosen, then the patient check and the Sio validation.
    ''' </summary>
    Private Sub SetTVR2008()
        ' Only the 2008 insurance system with a fetched reference price list is handled here; for
        ' any other system the lists and price fields are left as they are.
        If _insuranceSystem = OPUS.Main.InsuranceSystemType.SeTVR200807 AndAlso dsReferencePriceList IsNot Nothing Then
            ' Raised so the SelectedValueChanged handlers ignore the resets and reloads below.
            loadingSeTVR2008PriceList = True
            ' The three combos are reset to 0, the value used for nothing chosen, so the treatment
            ' list loads without a diagnosis filter.
            cboTreatment.SelectedValue = 0
            cboDiagnose.SelectedValue = 0
            cboAlternateTreatment.SelectedValue = 0
            ' Treatment is loaded first, selecting the row's TakstID; the diagnosis list is then
            ' filtered by that treatment, and the alternate list by both.
            LoadReferencepriseListTreatment(DataKonv.IkkeNull(objJr.rs("TakstID").Value))
            LoadReferencepriseListDiagnosis(DataKonv.IkkeNull(objJr.rs("DiagnosisCode").Value))
            LoadReferencepriseListAlternateTreatment("")
            ' The patient check and Sio validation run only after all three lists hold their final
            ' selections.
            FKCheckPatient()
            UpdateSio10T()
            loadingSeTVR2008PriceList = False
        End If
    End Sub

    ''' <summary>
    ''' Thin wrapper that the combo handlers call.
    ''' </summary>
    Private Sub LoadcboAlternateTreatment(ByVal selectedValue As String)
        LoadReferencepriseListAlternateTreatment(selectedValue)
    End Sub

    Private Sub LoadReferencepriseListTreatment(ByVal selectedValue As String)
        Dim rowfilter As String = ""
        ' Filters by diagnosis only when a diagnosis above 0 is chosen; the code goes in unquoted,
        ' as a number.
        If cboDiagnose.SelectedValue IsNot Nothing AndAlso cboDiagnose.SelectedValue > 0 Then
            rowfilter = "DiagnosisCode = " + cboDiagnose.SelectedValue
        End If
        ' Distinct rows from TreatmentCode and AlternateTreatment are taken, so each treatment
        ' appears once per alternate-treatment string.
        Dim tmpTable As DataTable = DBFunctions.SelectDistinct("SeReferencePricelist", dsReferencePriceList.Tables("SeReferencePricelist"), "TreatmentCode", "AlternateTreatment", rowfilter)
        tmpTable.DefaultView.Sort = "TreatmentCode"
        loadingSeTVR2008PriceList = True
        LoadComboBox.LoadCboReferencePriceTreatmentCodesList(cboTreatment, tmpTable, False, selectedValue)
        ' The selection is set again after binding so the given treatment stays chosen.
        cboTreatment.SelectedValue = selectedValue
        loadingSeTVR2008PriceList = False
        ' Recomputes the reference price for the new treatment and diagnosis pair.
        SetSeTvr2008Controls()
    End Sub

    Private Sub LoadReferencepriseListDiagnosis(ByVal selectedValue As String)
        Dim rowfilter As String = ""
        ' Filters by treatment only when its value is numeric and above 0; the code goes in
        ' quoted, as text.
        If cboTreatment.SelectedValue IsNot Nothing AndAlso IsNumeric(cboTreatment.SelectedValue.ToString) AndAlso cboTreatment.SelectedValue > 0 Then
            rowfilter = "TreatmentCode = '" + cboTreatment.SelectedValue.ToString.Trim + "'"
        End If
        Dim tmpTable As DataTable = DBFunctions.SelectDistinct("SeReferencePricelist", dsReferencePriceList.Tables("SeReferencePricelist"), "DiagnosisCode", rowfilter)
        tmpTable.DefaultView.Sort = "DiagnosisCode"
        loadingSeTVR2008PriceList = True
        LoadComboBox.LoadCboReferencePriceDiagnosisCodesList(cboDiagnose, tmpTable, False, selectedValue)
        ' With nothing preselected and exactly two items, the second item is selected
        ' automatically.
        If selectedValue = "" AndAlso cboDiagnose.Items.Count = 2 Then cboDiagnose.SelectedIndex = 1
        If selectedValue <> "" Then cboDiagnose.SelectedValue = selectedValue
        loadingSeTVR2008PriceList = False
        SetSeTvr2008Controls()
    End Sub

    Private Sub SetSeTvr2008Controls()
        Dim treatmentIsSelected As Boolean = cboTreatment.SelectedValue IsNot Nothing AndAlso IsNumeric(cboTreatment.SelectedValue.ToString) AndAlso cboTreatment.SelectedValue > 0
        Dim diagnosisIsSelected As Boolean = cboDiagnose.SelectedValue IsNot Nothing AndAlso IsNumeric(cboDiagnose.SelectedValue.ToString) AndAlso cboDiagnose.SelectedValue > 0
        ' Info is available as soon as either a treatment or a diagnosis is chosen.
        cmdInfo.Enabled = diagnosisIsSelected OrElse treatmentIsSelected
        If diagnosisIsSelected AndAlso treatmentIsSelected Then
            ' A price is looked up only when both are chosen; ReferencePrice2 is used when the
            ' high-price box is checked.
            SetReferencePriceData(If(cbUseHighRefPrice.Checked, "ReferencePrice2", "ReferencePrice"))
        Else
            txtReferencePrice.Text = ""
            txtDKSFU.Text = ""
            _seTvr2008ConditionsText = ""
        End If
    End Sub

    ''' <summary>
    ''' The reference price of the chosen treatment and diagnosis (the high one from ReferencePrice2), capped by the
    ''' chosen alternate treatment's price.
    ''' </summary>
    Private Sub SetReferencePriceData(Optional ByVal columnName As String = "ReferencePrice")
        If dsReferencePriceList Is Nothing Then Exit Sub
        ' Matches the exact treatment and diagnosis pair.
        Dim rowfilter As String = "TreatmentCode = '" & cboTreatment.SelectedValue & "' AND DiagnosisCode = '" & cboDiagnose.SelectedValue & "' "
        Dim alternate As String = If(cboAlternateTreatment.SelectedValue Is Nothing, "", CStr(cboAlternateTreatment.SelectedValue))
        If alternate <> "" AndAlso alternate <> "0" Then
            ' The alternate code may occur anywhere in the AlternateTreatment string, hence LIKE
            ' with wildcards on both sides.
            rowfilter = rowfilter & " AND AlternateTreatment LIKE '*" & alternate & "*'"
        End If
        Dim tmpTable As DataTable = DBFunctions.CloneWithFilter("SeReferencePricelist", dsReferencePriceList.Tables("SeReferencePricelist"), rowfilter)
        If tmpTable.Rows.Count = 0 Then
            txtReferencePrice.Text = ""
            txtDKSFU.Text = ""
            _seTvr2008ConditionsText = ""
            Exit Sub
        End If
        ' Only the first matching row is used; a null price leaves the reference price text
        ' unchanged.
        If tmpTable.Rows(0).Item(columnName) IsNot DBNull.Value Then txtReferencePrice.Text = tmpTable.Rows(0).Item(columnName)
        txtDKSFU.Text = VB6.Format(tmpTable.Rows(0).Item(columnName), "standard")
        _seTvr2008ConditionsText = DataKonv.IkkeNull(tmpTable.Rows(0).Item("Conditions"))
        If alternate <> "" AndAlso alternate <> "0" Then
            ' The alternate treatment's insurance price, Price for the normal level and Price2 for
            ' the high one, caps the reference price. For example, a reference price of 1200 and
            ' an alternate price of 900 show 900.
            Dim treatTable As DataTable = DBFunctions.CloneWithFilter("Insurance", dsReferencePriceList.Tables("Insurance"), "TreatmentCode = " & alternate)
            Dim col As String = If(columnName = "ReferencePrice", "Price", "Price2")
            If treatTable.Rows.Count > 0 AndAlso CDbl(treatTable.Rows(0).Item(col)) < CDbl(txtReferencePrice.Text) Then
                txtReferencePrice.Text = treatTable.Rows(0).Item(col)
                txtDKSFU.Text = VB6.Format(treatTable.Rows(0).Item(col), "standard")
            End If
        End If
    End Sub

    Public Function GetCurrentInsuranceList() As Guid
        Dim NyLista As Guid
        Dim rs As New ADODB.Recordset
        ' Picks the newest active list of Type 2 whose StartDate is already past.
        rs.Open("Select Top 1 PriceListGUID from Pricelist where Type = 2 AND ACTIVE = 1 and StartDate < GetDate() order by StartDate desc", UpgradeSupport.AdoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
        ' With no row found, the returned Guid stays empty.
        If rs.EOF = False Then
            NyLista = New Guid(CStr(rs.Fields("PriceListGUID").Value))
        End If
        rs.Close()
        Return NyLista
    End Function

End Class
