' Partial form code with two tasks: validating the entered fee against a remote validation
' service, and loading the price list that fills the treatments grid. UpdateSio10T runs when the
' fee box is left. For each row in _dtTVR2008ToothPostition it builds one TreatmentDto, sends the
' list with the patient's age and birth date, and passes the results to SetValidationTooltip. That
' method sets the tooltip and background colour of lbl2. HentData builds a PriceListSearchCriteria
' from the group code, the surface count and the combo box selections, stores the result in
' _priceListData, and then rebuilds the treatments grid.
Option Strict Off
Option Explicit On
Imports OPUS.UI.Dental.Services
Imports OPUS.ADO
Imports OPUS.UI.General
Imports OPUS.Data.Main
Imports OPUS.Global
Imports Rallavik.BusinessLogic
Imports Opus.Common

Partial Public Class frmJrLinje
	Inherits OPUS.UI.General.frmBase

	''' <summary>
	''' Replaced by each successful GetPriceList call in HentData.
	''' </summary>
	Private _priceListData As System.Data.DataSet
    ''' <summary>
    ''' Set to Nothing when the service call throws, so SetValidationTooltip runs only after a
    ''' successful call.
    ''' </summary>
    Private _sioValdationResponse As OPUS.UI.Dental.Services.SioValidationHttpClient.ValidationResponse
    ''' <summary>
    ''' UpdateSio10T returns at once unless this is True.
    ''' </summary>
    Private _isCompensation67 As Boolean
    ''' <summary>
    ''' While True, UpdateSio10T skips validation.
    ''' </summary>
    Private _savingRows As Boolean
    Public GrpMain As String
    ''' <summary>
    ''' Indexed by tooth number from 11 to 88 in HentData; a value above zero means surfaces are
    ''' selected on that tooth.
    ''' </summary>
    Private _arrSelectedToothSurfaceIndex() As Integer
    Private InsuranceSystem As Norsk.OpusNInsuranceSystem

    Friend WithEvents cbUseHighRefPrice As OPUS.UI.General.OpusCheckBox
    Public WithEvents optTVR2008Compensation67 As System.Windows.Forms.RadioButton
    Public WithEvents lbl2 As System.Windows.Forms.Label
    Public WithEvents TakstVerdiL As System.Windows.Forms.Label
    Friend WithEvents dtpBehDato As OPUS.UI.General.OpusDateTimePicker
    Friend WithEvents cboTreatmentlist As OPUS.UI.General.OpusComboBox
    Friend WithEvents cboPricelist As OPUS.UI.General.OpusComboBox
    Friend WithEvents cboInsurancelist As OPUS.UI.General.OpusComboBox
    Public WithEvents txtReferencePrice As System.Windows.Forms.TextBox
    Public WithEvents cboDiagnose As OPUS.UI.General.OpusComboBoxWithHorizontalScroll
    Public WithEvents cboTreatment As OPUS.UI.General.OpusComboBoxWithHorizontalScroll
    Public WithEvents ToolTip1 As System.Windows.Forms.ToolTip

    ''' <summary>
    ''' Works only when the form is loaded, the country is Sweden, the compensation option is active
    ''' and rows are not being saved; any one of these can cut the method short.
    ''' </summary>
    Private Sub UpdateSio10T()
        If Not bLoaded Then Exit Sub
        If OPUS.Global.OpusGlobal.Instance.App.Country <> OPUS.Main.OpusCountry.Sweden Then Exit Sub
        If Not _isCompensation67 Then Exit Sub
        If _savingRows Then Exit Sub

        ' The old tooltip and colour are cleared before any later exit, so a result for an earlier
        ' fee never stays on the label; Refresh repaints it before the blocking call.
        ToolTip1.SetToolTip(lbl2, "")
        lbl2.BackColor = System.Drawing.Color.Transparent
        lbl2.Refresh()

        Dim procedureCode = DataKonv.IkkeNullInteger(cboTreatment.SelectedValue)
        Dim conditionCode = DataKonv.IkkeNullInteger(cboDiagnose.SelectedValue)
        Dim fee = DataKonv.IkkeNullTall(tBel.Text)

        ' Prevalidation decides whether the codes, fee, option state and fee box focus justify a
        ' service call at all.
        If Not OPUS.BusinessLogic.Helpers.SioValidatorHelper.Prevalidation(procedureCode, conditionCode, fee, optTVR2008Compensation67.Checked, Me.tBel.Focused) Then Exit Sub

        Dim treatmentList As List(Of OPUS.UI.Dental.Services.SioValidationHttpClient.TreatmentDto) = New List(Of OPUS.UI.Dental.Services.SioValidationHttpClient.TreatmentDto)

        ' Price type is 1 only when the high reference price box is both visible and checked,
        ' otherwise 0.
        Dim _priceType As Integer = 0
        If cbUseHighRefPrice.Visible AndAlso cbUseHighRefPrice.Checked Then
            _priceType = 1
        End If
        ' With no tooth rows, a single treatment is sent with Id 1 and ToothPosition 0.
        If _dtTVR2008ToothPostition.Rows.Count = 0 Then
            Dim treatment As OPUS.UI.Dental.Services.SioValidationHttpClient.TreatmentDto = New OPUS.UI.Dental.Services.SioValidationHttpClient.TreatmentDto _
                            With {.Id = 1,
                                  .ProcedureCode = procedureCode.ToString(),
                                  .ConditionCode = conditionCode.ToString(),
                                  .PriceType = _priceType,
                                  .Fee = fee,
                                  .ToothPosition = 0,
                                  .TreatmentDate = dtpBehDato.Value.ToString("yyyy-MM-dd")}
            treatmentList.Add(treatment)
        Else
            ' Ids follow row order, so three rows are sent as Ids 1, 2 and 3.
            Dim Id As Integer = 0
            For Each row As DataRow In _dtTVR2008ToothPostition.Rows
                Id = Id + 1
                Dim _tooth As Integer = row("Tooth")
                Dim _possition As Integer = row("Position")
                ' Position always wins: tooth 11 with position 12 is sent as 12.
                If (_tooth <> _possition) Then _tooth = _possition

                Dim treatment As OPUS.UI.Dental.Services.SioValidationHttpClient.TreatmentDto = New OPUS.UI.Dental.Services.SioValidationHttpClient.TreatmentDto _
                                With {.Id = Id,
                                      .ProcedureCode = procedureCode.ToString(),
                                      .ConditionCode = conditionCode.ToString(),
                                      .PriceType = _priceType,
                                      .Fee = fee,
                                      .ToothPosition = _tooth,
                                       .TreatmentDate = dtpBehDato.Value.ToString("yyyy-MM-dd")}
                treatmentList.Add(treatment)
            Next
        End If

        ' The fee box and label are disabled during the synchronous call and enabled again after
        ' both the success path and the handled failure path.
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        tBel.Enabled = False
        lbl2.Enabled = False
        Dim _patientHandler As PatientHandler = OPUS.Global.OpusGlobal.Instance.ActiveCustomerHandler
        ' Age is the difference of calendar years only, so a patient whose birthday is still to
        ' come this year is sent one year older.
        Dim patientAge As Integer = System.DateTime.Now.Year - _patientHandler.Data.BirthDate.Year
        Try
            _sioValdationResponse = New OPUS.UI.Dental.Services.SioValidationHttpClient().ValidateTreatmentsForSte(patientAge, _patientHandler.Data.BirthDate, treatmentList)
        Catch ex As Exception
            _sioValdationResponse = Nothing
            Dim _isEnterRefPrice As Boolean
            Dim _refPrice As Double = DataKonv.IkkeNullTall(txtReferencePrice.Text)
            ' HandleValidationException builds the warning from the fee and the reference price,
            ' and sets _isEnterRefPrice ByRef; when it is True, the fee box gets the reference
            ' price with two decimals.
            OPUS.UI.General.UserMessage.ShowWarning(OPUS.BusinessLogic.Helpers.SioValidatorHelper.HandleValidationException(fee, _refPrice, _isEnterRefPrice))
            If (_isEnterRefPrice) Then tBel.Text = _refPrice.ToString("F2") ' Han hete 347,30kr = 347,3 kr
        End Try
        tBel.Enabled = True
        lbl2.Enabled = True
        System.Windows.Forms.Cursor.Current = Cursors.Default
        ' The tooltip is only set from a real response; after a failure the label stays cleared.
        If (_sioValdationResponse IsNot Nothing) Then
            SetValidationTooltip(_sioValdationResponse.ValidationResults)
        End If
    End Sub

    ''' <summary>
    ''' GetValidationText turns the results, the current fee text and the reference price text into
    ''' tooltip text, and reports through isNotApproved ByRef whether the label gets the
    ''' not-approved colour or stays transparent.
    ''' </summary>
    Private Sub SetValidationTooltip(validationResults As List(Of OPUS.UI.Dental.Services.SioValidationHttpClient.ValidationResult))
        Dim isNotApproved As Boolean
        Dim _ToolTipText As String = OPUS.BusinessLogic.Helpers.SioValidatorHelper.GetValidationText(validationResults, tBel.Text, txtReferencePrice.Text, isNotApproved)

        ToolTip1.SetToolTip(lbl2, _ToolTipText)
        If (isNotApproved) Then
            lbl2.BackColor = OPUS.BusinessLogic.Helpers.SioValidatorHelper.ColorNotApproved
        Else
            lbl2.BackColor = System.Drawing.Color.Transparent
        End If
    End Sub

    ''' <summary>
    ''' Leaving the fee box validates the value just typed.
    ''' </summary>
    Private Sub tBel_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs)
        UpdateSio10T()
    End Sub

    ''' <summary>
    ''' Returns the newest active price list of type 2 whose start date is before the database
    ''' server's current time, or Guid.Empty when none matches; the recordset is closed before
    ''' returning.
    ''' </summary>
    Public Function GetCurrentInsuranceList() As Guid
        Dim NyLista As Guid
        Dim rs As ADODB.Recordset
        rs = New ADODB.Recordset
        rs.Open("Select Top 1 PriceListGUID from Pricelist where Type = 2 AND ACTIVE = 1 and StartDate < GetDate() order by StartDate desc", UpgradeSupport.AdoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
        If rs.EOF = False Then
            NyLista = New Guid(CStr(rs.Fields("PriceListGUID").Value))
        End If
        rs.Close()
        Return NyLista

    End Function

    ''' <summary>
    ''' Errors at any step go to ErrMod.VisErr with this method's name, and the Finally block always
    ''' restores the cursor.
    ''' </summary>
    Private Sub HentData()
        Try
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
            ' For group "U" or "P" with OpusLang 1, the extra controls are set up before the
            ' query.
            If (GrpMain = "U" Or GrpMain = "P") And (OpusLang = 1) Then
                SetSeTVRControls()
            End If
            Dim c As Short
            Dim i As Short
            Dim iAntFlater As Short
            ' iAntFlater is reset for each selected tooth, so it ends with the surface count of
            ' the highest-numbered selected tooth, not a sum: tooth 16 with 2 surfaces and tooth
            ' 36 with 3 give 3.
            For c = 11 To 88
                If _arrSelectedToothSurfaceIndex(c) > 0 Then
                    Dim arrFlater() As Boolean
                    arrFlater = OPUS.UI.Components.JournalUtils.SurfaceToFlate(c, _arrSelectedToothSurfaceIndex(c))
                    iAntFlater = 0
                    For i = 1 To 5
                        If arrFlater(i) Then iAntFlater = iAntFlater + 1
                    Next i
                End If
            Next c

            ' Both sides of the first And are evaluated. For P/U groups the count is then replaced
            ' by JOURNAL1.FArr for the number in the first two characters of cboTn, e.g. text
            ' starting "26" reads FArr(26).
            If (Journal.DefInstance.flashOn And JOURNAL1.DoLynet(GrpCode)) Or Me.Treatment <> Guid.Empty Then
                If (GrpMain = "P" Or GrpMain = "U") Then
                    If cboTn.Items.Count <> 0 Then
                        If IsNumeric(Strings.Left(cboTn.Text, 2)) Then
                            i = CInt(Strings.Left(cboTn.Text, 2))
                            iAntFlater = JOURNAL1.FArr(i)
                        End If
                    End If
                End If

            End If
            'Build searach criterias for the price list
            Dim priceListSearchCriteria As OPUS.BusinessLogic.DA.SearchCriteria.PriceListSearchCriteria = New OPUS.BusinessLogic.DA.SearchCriteria.PriceListSearchCriteria()
            Dim provider As OPUS.BusinessLogic.DA.ADO.PriceListAccessor = New OPUS.BusinessLogic.DA.ADO.PriceListAccessor()
            Dim [global] As Global.OPUS.Global.OpusGlobal = Global.OPUS.Global.OpusGlobal.Instance

            priceListSearchCriteria.JournalButtonCode = GrpCode
            priceListSearchCriteria.DatabaseCountry = [global].App.Country
            priceListSearchCriteria.SelectedSurfaceCount = iAntFlater
            priceListSearchCriteria.InsuranceSystem = _insuranceSystem
            ' Counts as internal only when objNet.Utg1 equals 4.
            priceListSearchCriteria.IsInternalApplication = objNet.Utg1 = 4
            priceListSearchCriteria.TreatmentDate = dtpBehDato.Value


            ' Codes from 24000 to 29998, except 29391, use the treatment id when editing an
            ' existing treatment, otherwise the treatment list; they also send the price list and
            ' the insurance list.
            If (GrpCode >= 24000) And (GrpCode < 29999) And GrpCode <> 29391 Then
                'Check for treatment guid, connection to treament for reports
                If Me.Treatment = Guid.Empty Then
                    If cboTreatmentlist.SelectedItem IsNot Nothing Then
                        Dim treatmentListGuid As Guid = cboTreatmentlist.SelectedItem.GUID
                        If treatmentListGuid <> Guid.Empty Then
                            priceListSearchCriteria.TreatementListId = treatmentListGuid
                        End If
                    End If
                Else
                    If Treatment <> Guid.Empty Then
                        priceListSearchCriteria.TreatmentId = Treatment
                    End If
                End If
                'Check for pricelist guid, the Guid should never be empty in this case because we need to know 
                'if we are binding to the reference price list or not
                If cboPricelist.SelectedValue <> Nothing Then
                    Dim priceListGuid As Guid = cboPricelist.SelectedValue
                    If priceListGuid <> Guid.Empty Then
                        priceListSearchCriteria.PriceListId = priceListGuid
                    End If
                End If
                'Selecte the current insurance list if it exist (only for some countries)
                If cboInsurancelist.SelectedValue <> Nothing Then
                    Dim insuranceListGuid As Guid = cboInsurancelist.SelectedValue
                    If insuranceListGuid <> Guid.Empty Then
                        priceListSearchCriteria.InsuranceListId = insuranceListGuid
                    End If
                Else
                    ' With no insurance list selected, Guid.Empty is set explicitly; the other
                    ' branch below never sets it.
                    priceListSearchCriteria.InsuranceListId = Guid.Empty
                End If
                _priceListData = provider.GetPriceList(priceListSearchCriteria)
            Else
                If cboTreatmentlist.SelectedItem IsNot Nothing Then
                    Dim treatmentListGuid As Guid = cboTreatmentlist.SelectedItem.GUID
                    If treatmentListGuid <> Guid.Empty Then
                        priceListSearchCriteria.TreatementListId = treatmentListGuid
                    End If
                End If
                'Check for pricelist guid, the Guid should never be empty in this case because we need to know 
                'if we are binding to the reference price list or not
                If cboPricelist.SelectedValue <> Nothing Then
                    Dim priceListGuid As Guid = cboPricelist.SelectedValue
                    If priceListGuid <> Guid.Empty Then
                        priceListSearchCriteria.PriceListId = priceListGuid
                    End If
                End If
                _priceListData = provider.GetPriceList(priceListSearchCriteria)
            End If

            ' IsLoadingNewTexts is raised while the grid is rebuilt from the new data.
            IsLoadingNewTexts = True
            SetTreatmentsDataGridView()
            ' This range stops at 29850 while the query branch above goes to 29998, so code 29900
            ' is queried as a code in that range but still has its second column hidden.
            If GrpMain = "D" Or (Not (GrpCode >= 24000 And GrpCode <= 29850)) Then 'Hvis vi ikke gjør ubspesifiserte behandlinger
                dgvTreatments.Columns(1).Visible = False
            End If
            IsLoadingNewTexts = False
            ' The displayed tariff value is cleared after each reload.
            TakstVerdiL.Text = ""
        Catch ex As System.Exception
            ErrMod.VisErr(Me, ex, "frmJrLinje.HentData")
        Finally
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try
    End Sub


End Class
