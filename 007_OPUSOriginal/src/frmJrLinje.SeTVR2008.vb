' Drives the Swedish dental-insurance part of the journal-line form. It reads the insurance system
' from the chosen insurance list, swaps the visible controls and layout, and fills the linked
' treatment, diagnosis and alternate-treatment combo boxes from a reference price list that is
' loaded once per form. Choices in those combos flow into SetSeTvr2008Controls, which looks up the
' reference price and conditions text. The shared flag loadingSeTVR2008PriceList marks loads done
' by code, so the treatment change handler ignores them. The patient's EEA identity status and
' open documents are cached to compute a coverage lock, and the cache is cleared after personal
' details are edited.
Option Strict Off
Option Explicit On

Imports OPUS.UI.General.Drawing
Imports OPUS.Data.Prices
Imports OPUS.Data.Customers
Imports OPUS.UI.General
Imports OPUS.Global
Imports OPUS.Data.Registers
Imports OPUS.Data.Main
Imports OPUS.BusinessLogic.Services
Imports OPUS.BusinessLogic.Entities
Imports OPUS.BusinessLogic.Helpers
Imports OPUS.BusinessLogic.DA.ADO
Imports System.Data.SqlClient
Imports OPUS.UI.Main
Imports OPUS.General
Imports OPUS.UI.General.Classes
Imports Microsoft.VisualBasic.Compatibility

Partial Public Class frmJrLinje
    Inherits frmBase

#Region "EEA Coverage Lock"




#End Region

#Region ""
    ''' <summary>
    ''' Adjusts the amount in tBel according to whichever price-type option is checked, copying that
    ''' option's label price into the amount field under the conditions below.
    ''' </summary>
    Private Sub SettNoRefusjonPriser()
        Select Case True
            Case optPriceType1.Checked
                ' The empty Then branch leaves tBel untouched when the chosen price type has no
                ' price but an amount has already been typed, so a manual amount is kept.
                If BNum(lblPriceType1.Text) = 0 And BNum(tBel.Text) <> 0 Then
                Else
                    If BNum(lblPriceType2.Text) = BNum(tBel.Text) Then
                        tBel.Text = lblPriceType1.Text
                    End If
                End If

            Case optPriceType2.Checked
                If BNum(lblPriceType2.Text) = 0 And BNum(tBel.Text) <> 0 Then
                Else
                    If BNum(lblPriceType2.Text) = BNum(tBel.Text) Then
                        tBel.Text = lblPriceType2.Text
                    End If
                End If

            Case optPriceType3.Checked
                If BNum(lblPriceType3.Text) = 0 And BNum(tBel.Text) <> 0 Then
                Else
                    If BNum(lblPriceType2.Text) = BNum(tBel.Text) Then
                        tBel.Text = lblPriceType3.Text
                    End If
                End If

            Case optPriceType4.Checked
                If BNum(lblPriceType4.Text) = 0 And BNum(tBel.Text) <> 0 Then
                Else
                    If BNum(lblPriceType2.Text) = BNum(tBel.Text) Then
                        tBel.Text = lblPriceType4.Text
                    End If
                End If
        End Select
    End Sub
#End Region

#Region "SE TVR 07"

    ''' <summary>
    ''' Finds the row of the insurance list's bound table whose PriceListGUID equals the selected
    ''' value and stores its InsuranceSystem. If several rows match, the last one wins. If none
    ''' matches, _insuranceSystem keeps its previous value.
    ''' </summary>
    Private Sub SetInsuranceSystem()
        Dim table As DataTable
        table = DirectCast(cboInsurancelist.DataSource, DataTable)
        For Each row As DataRow In table.Rows
            ' The comparison is late-bound (Option Strict Off), so the row value and SelectedValue
            ' are compared as objects converted at run time.
            If row("PriceListGUID") = cboInsurancelist.SelectedValue Then
                _insuranceSystem = CInt(row("InsuranceSystem"))
            End If
        Next
    End Sub

    ''' <summary>
    ''' Runs only for OpusLang 1. It refreshes _insuranceSystem first, because both the layout
    ''' choice here and SetTVR2008 depend on it.
    ''' </summary>
    Private Sub SetSeTVRControls()
        If OpusLang = 1 Then
            SetInsuranceSystem()

            ' The 2008 layout needs both insurance system 200807 and a group code from 24000 up to
            ' 29998. For example, GrpCode 24600 passes this test, but SetTVR2008 later skips it
            ' and HideKI is called.
            If _insuranceSystem = 200807 And (GrpCode >= 24000 And GrpCode < 29999) Then

                txtDKSFU.Visible = False
                lblDKSFU.Visible = False
                txtDKdanmark.Visible = False
                lblDKdanmark.Visible = False
                grpTVRSweden.Visible = False
                cboDebitering.Visible = False
                TakstVerdiL.Visible = False
                lTakst.Visible = False
                chkTVR99.Visible = False

                grpSeTVR2008.Visible = True
                grpSeTVR2008.BringToFront()
                lblDiscount.Visible = True
                txtDiscount.Visible = True
                ' Moving the dental technician and VAT fields right leaves room for the discount
                ' fields that are made visible just above.
                lblTandTeknik.Left = 352
                txtTandTeknik.Left = 426

                lblMoms.Left = 485
                txtMoms.Left = 485

                ' The reference price list is fetched from the web service only once per form
                ' instance. Later changes of insurance list do not refetch it while
                ' _referencePriceListLoaded stays True.
                If Not _referencePriceListLoaded Then
                    dsReferencePriceList = OpusGlobal.Instance.DentalWebService.GetReferencePriceList(CType(cboInsurancelist.SelectedValue, System.Guid))
                    _referencePriceListLoaded = True
                End If
            Else
                txtDKSFU.Visible = True
                lblDKSFU.Visible = True
                txtDKdanmark.Visible = True
                lblDKdanmark.Visible = True
                grpTVRSweden.Visible = True
                cboDebitering.Visible = True
                TakstVerdiL.Visible = True
                lTakst.Visible = True
                chkTVR99.Visible = True

                grpSeTVR2008.Visible = False
                lblDiscount.Visible = False
                txtDiscount.Visible = False
                lblMoms.Left = 426
                txtMoms.Left = 426
                lblTandTeknik.Left = 291
                txtTandTeknik.Left = 365
            End If

            ' Called after the layout switch so the combo boxes are filled only when the 2008
            ' rules apply; SetTVR2008 repeats the same test itself.
            SetTVR2008()

            If GrpCode = 24600 Then
                HideKI()
            End If

            ' GrpCode 29500 lies inside the 2008 range, so the group made visible above is hidden
            ' again here together with the price and insurance list selectors.
            If GrpCode = 29500 Then
                'Hide TakstVerdi, TVR2008 and Pricelist
                HonFrame.Visible = False
                DebiteringsFrame.Visible = False
                grpSeTVR2008.Visible = False
                frameTerapi.Visible = False
                txtTerapi.Visible = False

                lblPricelist.Visible = False
                cboPricelist.Visible = False
                lblInsurancelist.Visible = False
                cboInsurancelist.Visible = False
                cbUseHighRefPrice.Visible = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Prepares the 2008 selection: it picks the patient category option, resets the three combos
    ''' and reloads them in a fixed order. Treatment is loaded first, while diagnosis is 0 and
    ''' therefore unfiltered, then diagnosis filtered by that treatment, then alternates, which need
    ''' both.
    ''' </summary>
    Private Sub SetTVR2008()
        If _insuranceSystem = 200807 AndAlso GrpCode >= 24000 AndAlso GrpCode < 29999 AndAlso GrpCode <> 24600 Then
            Dim tmpTreatmentCode As String
            Dim tmpDiagnoseCode As String
            Dim tmpAlternateTreatment As String
            ' Set so that combo changes made during the reload do not trigger
            ' cboTreatment_SelectedValueChanged.
            loadingSeTVR2008PriceList = True
            ShowNoOf()

            ' Check if it is a child (0-6 years) in Sweden
            Dim blnChild As Boolean = False
            If Not IsDBNull(objPas.PasFDato) Then
                ' The child test counts calendar-year boundaries between the birth date and 1
                ' January of the current year. A patient born in any month of the year that lies
                ' exactly age years earlier therefore still counts as a child.
                Dim age As Integer = General.Functions.GetExtendedSwedishChildAge()
                ' if patient has reached age in this year, we must use age. 1st of january in this year
                Dim age1JanThisYear As DateTime = New DateTime(DateTime.Today.Year, 1, 1)
                If DateDiff(DateInterval.Year, objPas.PasFDato, age1JanThisYear) <= age Then
                    blnChild = True
                End If

                ' The compensation-67 option is hidden for patients who do not qualify. When there
                ' is no birth date, _isCompensation67 keeps whatever value it had before.
                _isCompensation67 = SioValidatorHelper.IsCompentation67(objPas.PasFDato)
                If Not _isCompensation67 Then
                    optTVR2008Compensation67.Visible = False
                End If
            End If

            ' Change option if component was clicked to a patient above 6 years
            If Not optTVR2008Patient.Checked Then
                If blnChild Then
                    optTVR2008Child.Checked = True
                Else
                    If _isCompensation67 Then
                        optTVR2008Compensation67.Checked = True
                    Else
                        optTVR2008.Checked = True
                    End If
                End If
            End If

            ' Resetting to 0 clears any old filter before reloading, so
            ' LoadReferencepriseListTreatment builds no diagnosis filter.
            cboTreatment.SelectedValue = 0
            cboDiagnose.SelectedValue = 0
            cboAlternateTreatment.SelectedValue = 0

            tmpTreatmentCode = ""
            tmpDiagnoseCode = ""
            tmpAlternateTreatment = ""
            ' If a row is selected use it.  Else use the default treatment code.
            If dgvTreatments.SelectedRows.Count <> 0 Then
                Dim tmpCode As String
                tmpCode = DataKonv.IkkeNull(_selectedRow.Item("InternalCode")).ToString

                ' RISK0 and RISK1 rows are matched by their internal code only and carry no
                ' diagnosis or alternate treatment.
                If tmpCode = "RISK0" OrElse tmpCode = "RISK1" Then
                    tmpTreatmentCode = tmpCode
                    tmpDiagnoseCode = ""
                    tmpAlternateTreatment = ""
                Else
                    tmpTreatmentCode = DataKonv.IkkeNull(_selectedRow.Item("InsuranceCode"))
                    tmpDiagnoseCode = DataKonv.IkkeNull(_selectedRow.Item("DiagnosisCode"))
                    ' Insurance3_GUID holds a GUID, which LoadReferencepriseListAlternateTreatment
                    ' converts into an insurance code by a database lookup.
                    tmpAlternateTreatment = DataKonv.IkkeNull(_selectedRow.Item("Insurance3_GUID").ToString)
                End If
            End If
            LoadReferencepriseListTreatment(tmpTreatmentCode)
            LoadReferencepriseListDiagnosis(tmpDiagnoseCode)
            LoadReferencepriseListAlternateTreatment(tmpAlternateTreatment)
            FKCheckPatient()
            UpdateSio10T()
            loadingSeTVR2008PriceList = False
        End If
    End Sub

    ''' <summary>
    ''' Runs the patient FK check only when a real treatment is selected. An empty value or "0" (the
    ''' none row) skips it.
    ''' </summary>
    Private Sub FKCheckPatient()
        Dim treatmentCode As String
        treatmentCode = Convert.ToString(cboTreatment.SelectedValue)
        If String.IsNullOrEmpty(treatmentCode) OrElse treatmentCode = "0" Then
            Exit Sub
        End If
        If optTVR2008.Checked OrElse optTVR2008Compensation67.Checked OrElse optTVR2008Subscription.Checked Then
            ' Check if there exists a FK for the patient in the process of getting a subscription, guarantee or compensation 67 (SiO/#138 - #139)
            OpusGlobal.Instance.DoFKCheckPatient()
        End If
    End Sub

    ''' <summary>
    ''' cmdInfo needs only one of treatment or diagnosis, but a reference price needs both. When
    ''' either is missing, the price, DKSFU field and conditions text are cleared and the info
    ''' tooltip returns to its default text.
    ''' </summary>
    Private Sub SetSeTvr2008Controls()
        Dim treatmentIsSelected As Boolean
        cboTreatment.Enabled = True
        cboDiagnose.Enabled = True
        ' The numeric test runs before the greater-than-zero comparison, and AndAlso stops a
        ' non-numeric value from reaching that comparison.
        treatmentIsSelected = cboTreatment.SelectedValue IsNot Nothing AndAlso IsNumeric(cboTreatment.SelectedValue.ToString) AndAlso cboTreatment.SelectedValue > 0
        If cboDiagnose.SelectedValue > 0 OrElse treatmentIsSelected Then
            cmdInfo.Enabled = True
        Else
            cmdInfo.Enabled = False
        End If
        cmdToothPosition.Enabled = True
        txtReferencePrice.Enabled = True
        If cboDiagnose.SelectedValue > 0 AndAlso treatmentIsSelected Then
            ' The high-reference-price checkbox chooses the ReferencePrice2 column instead of
            ' ReferencePrice.
            If cbUseHighRefPrice.Checked Then
                SetReferencePriceData("ReferencePrice2")
            Else
                SetReferencePriceData("ReferencePrice")
            End If
        Else
            txtReferencePrice.Text = ""
            txtDKSFU.Text = ""
            _seTvr2008ConditionsText = ""
            ToolTip1.SetToolTip(cmdInfo, OPUS.UI.Main.Properties.Resources.NYJRREG_cmdInfo_tootip_TLV_Text)
        End If
    End Sub

    ''' <summary>
    ''' Shows the first reference price row matching the selected treatment and diagnosis, narrowed
    ''' by alternate treatment when one is chosen. It then uses the alternate treatment's own price
    ''' when that is lower. With no matching row, all three outputs are cleared.
    ''' </summary>
    Private Sub SetReferencePriceData(Optional ByRef columnName As String = "ReferencePrice")
        If dsReferencePriceList Is Nothing Then Exit Sub
        Dim rowfilter As String
        Dim tmpTable As DataTable
        rowfilter = "TreatmentCode = '" + cboTreatment.SelectedValue + "' AND DiagnosisCode = '" + cboDiagnose.SelectedValue + "' "
        If cboAlternateTreatment.SelectedValue IsNot Nothing And cboAlternateTreatment.SelectedValue <> "" And cboAlternateTreatment.SelectedValue <> "0" Then
            ' AlternateTreatment holds a comma-joined list of codes, so a LIKE test with wildcards
            ' finds the selected code anywhere in it.
            rowfilter = rowfilter + " AND AlternateTreatment LIKE '*" & cboAlternateTreatment.SelectedValue & "*'"
        End If
        tmpTable = DBFunctions.CloneWithFilter("SeReferencePricelist", dsReferencePriceList.Tables("SeReferencePricelist"), rowfilter)
        If tmpTable.Rows.Count > 0 Then
            ' A null price leaves txtReferencePrice as it was, while txtDKSFU is still overwritten
            ' by the formatted value.
            If tmpTable.Rows(0).Item(columnName) IsNot DBNull.Value Then
                txtReferencePrice.Text = tmpTable.Rows(0).Item(columnName)
            End If
            txtDKSFU.Text = VB6.Format(tmpTable.Rows(0).Item(columnName), "standard")
            _seTvr2008ConditionsText = DataKonv.IkkeNull(tmpTable.Rows(0).Item("Conditions"))

            'Check if AlternateTreatment has lower ReferencePrice.
            If cboAlternateTreatment.SelectedValue <> "" And cboAlternateTreatment.SelectedValue <> "0" Then
                Dim altRowfilter As String
                Dim treatTable As DataTable
                Dim col As String
                altRowfilter = "TreatmentCode = " + cboAlternateTreatment.SelectedValue
                treatTable = DBFunctions.CloneWithFilter("Insurance", dsReferencePriceList.Tables("Insurance"), altRowfilter)
                If treatTable.Rows.Count > 0 Then
                    ' Maps the reference column to the matching Insurance price column:
                    ' ReferencePrice to Price, and ReferencePrice2 to Price2.
                    If columnName = "ReferencePrice" Then
                        col = "Price"
                    Else
                        col = "Price2"
                    End If
                    ' For example, a reference price of 1200 and an alternate Price of 900 make
                    ' both fields show 900. An alternate price of 1500 leaves them at 1200.
                    If CDbl(treatTable.Rows(0).Item(col)) < BNum(txtReferencePrice.Text) Then
                        txtReferencePrice.Text = treatTable.Rows(0).Item(col)
                        txtDKSFU.Text = VB6.Format(treatTable.Rows(0).Item(col), "standard")
                    End If
                End If
            End If
        Else
            txtReferencePrice.Text = ""
            txtDKSFU.Text = ""
            _seTvr2008ConditionsText = ""
        End If
    End Sub

#Region "OptTVR2008 Events"
    ''' <summary>
    ''' Switching patient category changes the counts shown and the Sio10T data, so both are
    ''' refreshed.
    ''' </summary>
    Private Sub optTVR2008Patient_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optTVR2008Patient.Click
        ShowNoOf()
        UpdateSio10T()
    End Sub

    Private Sub optTVR2008Child_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optTVR2008Child.Click
        ShowNoOf()
        UpdateSio10T()
    End Sub

    Private Sub optTVR2008Subscription_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optTVR2008Subscription.Click, optTVR2008Child.Click
        FKCheckPatient()
        ShowNoOf()
        UpdateSio10T()
    End Sub

    Private Sub optTVR2008_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optTVR2008.Click
        FKCheckPatient()
        ShowNoOf()
        UpdateSio10T()
    End Sub

    Private Sub optTVR2008Compensation67_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        FKCheckPatient()
        ShowNoOf()
        UpdateSio10T()
    End Sub

#End Region


    ''' <summary>
    ''' Fills the diagnosis combo with the distinct diagnosis codes from the reference list, limited
    ''' to the selected treatment when there is a numeric one above 0. When a journal row is
    ''' selected, its DiagnosisCode is passed to the loader.
    ''' </summary>
    Private Sub LoadReferencepriseListDiagnosis(ByVal selectedValue As String)
        Dim tmpTable As DataTable
        Dim rowfilter As String = ""
        If cboTreatment.SelectedValue IsNot Nothing AndAlso IsNumeric(cboTreatment.SelectedValue.ToString) AndAlso cboTreatment.SelectedValue > 0 Then
            rowfilter = "TreatmentCode = '" + cboTreatment.SelectedValue.ToString.Trim + "'"
        End If
        tmpTable = General.DBFunctions.SelectDistinct("SeReferencePricelist", dsReferencePriceList.Tables("SeReferencePricelist"), "DiagnosisCode", rowfilter)
        tmpTable.DefaultView.Sort = "DiagnosisCode"
        ' Raised again because SetTVR2008 may already have cleared the flag through an earlier
        ' load call. It stays raised until the selection below is set.
        loadingSeTVR2008PriceList = True
        Dim currentSelectedValue As String = ""
        If _rowSelected Then
            currentSelectedValue = CStr(DataKonv.IkkeNull(_selectedRow.Item("DiagnosisCode")))
        End If
        LoadComboBox.LoadCboReferencePriceDiagnosisCodesList(cboDiagnose, tmpTable, False, currentSelectedValue)
        ' With exactly two items the second one is selected automatically. Otherwise the passed
        ' diagnosis is selected, or nothing when none is passed.
        If cboDiagnose.Items.Count = 2 Then
            ' Index 1 is chosen because the list then holds a single real diagnosis after its
            ' first entry.
            cboDiagnose.SelectedIndex = 1
        ElseIf selectedValue <> "" Then
            cboDiagnose.SelectedValue = selectedValue
        Else
            cboDiagnose.SelectedIndex = -1
        End If

        loadingSeTVR2008PriceList = False

        cboDiagnose.SetHorizontalExtent()
        ' Recomputes button states and the reference price for the new diagnosis selection.
        SetSeTvr2008Controls()
    End Sub

    ''' <summary>
    ''' Fills the treatment combo with distinct treatment and alternate-treatment pairs, limited to
    ''' the selected diagnosis when it is above 0. It then selects the passed code, so an empty code
    ''' leaves no real treatment selected.
    ''' </summary>
    Private Sub LoadReferencepriseListTreatment(ByVal selectedValue As String)
        Dim tmpTable As DataTable
        Dim rowfilter As String = ""
        If cboDiagnose.SelectedValue IsNot Nothing And cboDiagnose.SelectedValue > 0 Then
            rowfilter = "DiagnosisCode = " + cboDiagnose.SelectedValue
        End If
        tmpTable = General.DBFunctions.SelectDistinct("SeReferencePricelist", dsReferencePriceList.Tables("SeReferencePricelist"), "TreatmentCode", "AlternateTreatment", rowfilter)
        tmpTable.DefaultView.Sort = "TreatmentCode"
        loadingSeTVR2008PriceList = True
        Dim currentSelectedValue As String = ""
        If _rowSelected Then
            currentSelectedValue = CStr(DataKonv.IkkeNull(_selectedRow.Item("InsuranceCode")))
        End If
        LoadComboBox.LoadCboReferencePriceTreatmentCodesList(cboTreatment, tmpTable, False, currentSelectedValue)
        cboTreatment.SelectedValue = selectedValue
        loadingSeTVR2008PriceList = False

        cboTreatment.SetHorizontalExtent()
        SetSeTvr2008Controls()
    End Sub

    ''' <summary>
    ''' Rebuilds the alternate-treatment combo from the codes listed in the matching reference rows
    ''' and adds a none row with code 0. The combo starts disabled and empty, so every early exit
    ''' leaves it unusable.
    ''' </summary>
    Private Sub LoadReferencepriseListAlternateTreatment(ByVal selectedValue As String)
        Dim rowfilter As String
        Dim currentSelectedAlternateTreatmentValue As String = ""
        Dim removedTreatments As String

        Dim filteredTable As DataTable = dsReferencePriceList.Tables("SeReferencePriceList").Clone
        If cboAlternateTreatment.Enabled Then
            ' Captured before the combo is cleared, so a choice the user already made can be
            ' restored at the end.
            currentSelectedAlternateTreatmentValue = cboAlternateTreatment.SelectedValue
        End If

        Dim comma As String
        Dim dr As DataRow()
        Dim i As Integer
        Dim okRow As DataRow

        cboAlternateTreatment.DataSource = Nothing
        cboAlternateTreatment.Enabled = False
        lblAlternateTreatment.Enabled = False

        ' Without both a treatment and a diagnosis there is nothing to list.
        If cboTreatment.SelectedValue Is Nothing Or cboDiagnose.SelectedValue Is Nothing Or cboTreatment.SelectedValue = "0" Or cboDiagnose.SelectedValue = "0" Then
            Exit Sub
        End If
        rowfilter = "TreatmentCode = '" & cboTreatment.SelectedValue & "' AND DiagnosisCode = '" & cboDiagnose.SelectedValue & "'"

        comma = ""
        removedTreatments = ""

        dr = dsReferencePriceList.Tables("SeReferencePriceList").Select(rowfilter, "TreatmentCode")
        For i = 0 To dr.Length - 1
            Dim dtr As DataRow
            dtr = dr(i)
            filteredTable.ImportRow(dtr)
            ' Builds a comma-joined list of all alternate codes. For example, two rows with 12 and
            ' 345,40 give "12,345,40".
            removedTreatments = removedTreatments & comma & dtr("AlternateTreatment").ToString
            comma = ","
        Next
        ' No matching reference rows means no alternates, so the combo stays disabled.
        If removedTreatments = "" Then Exit Sub
        cboAlternateTreatment.Enabled = True
        lblAlternateTreatment.Enabled = True

        filteredTable = dsReferencePriceList.Tables("Insurance").Clone
        For Each dt As DataRow In dsReferencePriceList.Tables("Insurance").Rows
            ' Whole-code match on the comma-joined list, so a TreatmentCode that is only part of a
            ' longer alternate code is not imported.
            If System.Text.RegularExpressions.Regex.IsMatch(removedTreatments, "\b" & System.Text.RegularExpressions.Regex.Escape(dt("TreatmentCode").ToString()) & "\b") Then
                filteredTable.ImportRow(dt)
            End If
        Next
        okRow = filteredTable.NewRow
        ' The none row uses code 0, which the other methods treat as no alternate selected.
        okRow.Item("TreatmentCode") = 0
        okRow.Item("TreatmentName") = OPUS.UI.General.Properties.Resources.ResText_None
        okRow.Item("DisplayedTreatmentCodeTreatmentName") = OPUS.UI.General.Properties.Resources.ResText_None

        filteredTable.Rows.Add(okRow)

        loadingSeTVR2008PriceList = True
        filteredTable.DefaultView.Sort = "TreatmentCode"
        cboAlternateTreatment.DataSource = filteredTable
        cboAlternateTreatment.ValueMember = "TreatmentCode"
        cboAlternateTreatment.DisplayMember = "DisplayedTreatmentCodeTreatmentName"
        ' A passed value is an insurance GUID and is converted to its InsuranceCode with a
        ' parameterized ADO query. An unknown GUID leaves the selection untouched.
        If selectedValue <> "" Then
            Dim tmpRecordSet As New ADODB.Recordset
            Dim tmpCommand As New ADODB.Command
            tmpCommand.ActiveConnection = UpgradeSupport.AdoCon
            tmpCommand.CommandText = "select InsuranceCode from insurance where InsuranceGUID = ?"
            tmpCommand.Parameters.Append(tmpCommand.CreateParameter("InsuranceGUID", ADODB.DataTypeEnum.adVarWChar, ADODB.ParameterDirectionEnum.adParamInput, selectedValue.Length, selectedValue))
            tmpRecordSet.Open(tmpCommand, , ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
            If Not tmpRecordSet.EOF Then
                cboAlternateTreatment.SelectedValue = tmpRecordSet.Fields("InsuranceCode").Value
            End If
            tmpRecordSet.Close()
        Else
            cboAlternateTreatment.SelectedValue = selectedValue
        End If

        ' A valid choice captured earlier overrides the passed default.
        If currentSelectedAlternateTreatmentValue <> "" And currentSelectedAlternateTreatmentValue <> "0" Then
            cboAlternateTreatment.SelectedValue = currentSelectedAlternateTreatmentValue
        End If
        loadingSeTVR2008PriceList = False
        SetSeTvr2008Controls()
    End Sub

    ''' <summary>
    ''' Reacts only to user changes. It reloads diagnoses while keeping the current diagnosis
    ''' preferred, and fills alternates from the selected journal row only when the combo is enabled
    ''' but nothing is chosen.
    ''' </summary>
    Private Sub cboTreatment_SelectedValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboTreatment.SelectedValueChanged
        If loadingSeTVR2008PriceList Then Exit Sub
        Dim tmpSelectedValue As String

        tmpSelectedValue = ""
        If cboDiagnose.SelectedValue IsNot Nothing Then
            tmpSelectedValue = cboDiagnose.SelectedValue
        End If
        LoadReferencepriseListDiagnosis(tmpSelectedValue)

        If cboAlternateTreatment.Enabled And cboAlternateTreatment.SelectedValue Is Nothing Then
            LoadReferencepriseListAlternateTreatment(DataKonv.IkkeNull(_selectedRow("Insurance3_GUID")))
        End If
        FKCheckPatient()
        UpdateSio10T()
    End Sub

#End Region


    ''' <summary>
    ''' Opens the customer registration card, then reads the patient again so that edited birth date
    ''' and personal number rebuild the EEA identity status. Any failure is reported through VisErr.
    ''' </summary>
    Private Sub btnEeaFillInPersonalia_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try

            ' Assumes the active customer is an Actor; any other type makes DirectCast throw,
            ' which the Catch reports.
            Dim patientId As Integer = DirectCast(OpusGlobal.Instance().ActiveCustomer, Actor).ActorID

            OpusGlobal.Instance.OpenCustomerRegCardWindow(Me, patientId, ActorType.Patient, False)

            With New PatientHandler(patientId).Data
                _coverageLockIdStatus = EeaIdStatusRule.FromPatient(.BirthDate, .PersonalNo, CType(OpusGlobal.Instance.ActiveCustomerHandler.Data, OPUS.Data.Main.Patient).HasDNumber)
            End With
            ' Clear EeaDocuments
            _coverageLockDocuments = Nothing

            ' Resets the normal rules for the patient EEA coverage lock(possible)
            ApplyCoverageLock()

        Catch ex As Exception
            VisErr(Me, ex, "frmJrLinje.btnEeaFillInPersonalia_Click")
        End Try
    End Sub

    ''' <summary>
    ''' Computes the coverage lock for the treatment date in dtpBehDato. The identity status and
    ''' documents are cached in fields and rebuilt only after they are set to Nothing.
    ''' </summary>
    Private Function GetCoverageLock() As EeaCoverageLock
        If _coverageLockIdStatus Is Nothing Then
            With OpusGlobal.Instance.ActiveCustomerHandler.Data
                ' The personal number on the JOurnalEntry is the last known personal number
                _coverageLockIdStatus = EeaIdStatusRule.FromPatient(.BirthDate, .PersonalNo, CType(OpusGlobal.Instance.ActiveCustomerHandler.Data, OPUS.Data.Main.Patient).HasDNumber)
            End With
        End If
        If _coverageLockDocuments Is Nothing Then
            ' Open EEA documents are fetched only while the lock is active today. Otherwise an
            ' empty list is cached, so the lookup is not repeated.
            If EeaRules.IsCoverageLockActive(_coverageLockIdStatus.Value, Date.Today) Then
                _coverageLockDocuments = New NoPatientEeaDocumentAccessor().GetOpenDocuments(DirectCast(OpusGlobal.Instance.ActiveCustomer, Actor).ActorID)
            Else
                _coverageLockDocuments = New List(Of EeaDocument)
            End If
        End If
        ' Both the treatment date and today are passed, so the lock is judged against when the
        ' treatment took place as well as the current day.
        Return EeaRules.GetCoverageLock(_coverageLockIdStatus.Value, _coverageLockDocuments, dtpBehDato.Value.Date, Date.Today)
    End Function
End Class
