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

	Private _priceListData As System.Data.DataSet
    Private _sioValdationResponse As OPUS.UI.Dental.Services.SioValidationHttpClient.ValidationResponse
    Private _isCompensation67 As Boolean
    Private _savingRows As Boolean
    Public GrpMain As String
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

    Private Sub UpdateSio10T()
        ' Validation runs only after loading, only for Swedish databases, only in compensation 67
        ' mode, and never while rows are being saved.
        If Not bLoaded Then Exit Sub
        If OPUS.Global.OpusGlobal.Instance.App.Country <> OPUS.Main.OpusCountry.Sverige Then Exit Sub
        If Not _isCompensation67 Then Exit Sub
        If _savingRows Then Exit Sub

        ' The old tooltip and colour are cleared first, so a stale result is not left showing when
        ' prevalidation stops the check.
        ToolTip1.SetToolTip(lbl2, "")
        lbl2.BackColor = System.Drawing.Color.Transparent
        ' The label is repainted now because the service call below blocks the UI thread.
        lbl2.Refresh()

        Dim procedureCode = DataKonv.IkkeNullInteger(cboTreatment.SelectedValue)
        Dim conditionCode = DataKonv.IkkeNullInteger(cboDiagnose.SelectedValue)
        Dim fee = DataKonv.IkkeNullTall(tBel.Text)

        If Not OPUS.BusinessLogic.Helpers.SioValidatorHelper.Prevalidation(procedureCode, conditionCode, fee, optTVR2008Compensation67.Checked, Me.tBel.Focused) Then Exit Sub

        Dim treatmentList As List(Of OPUS.UI.Dental.Services.SioValidationHttpClient.TreatmentDto) = New List(Of OPUS.UI.Dental.Services.SioValidationHttpClient.TreatmentDto)

        Dim _priceType As Integer = 0
        ' A hidden checkbox is ignored even if it is checked, so PriceType is 1 only when the box
        ' is both visible and checked.
        If cbUseHighRefPrice.Visible AndAlso cbUseHighRefPrice.Checked Then
            _priceType = 1
        End If
        ' Without tooth rows, one entry with ToothPosition 0 is sent. Otherwise there is one entry
        ' per row, numbered from 1 in row order, each carrying the full fee.
        If _dtTVR2008ToothPostition.Rows.Count = 0 Then
            Dim treatment As OPUS.UI.Dental.Services.SioValidationHttpClient.TreatmentDto = New OPUS.UI.Dental.Services.SioValidationHttpClient.TreatmentDto _
                            With {.Id = 1,
                                  .ProcedureCode = procedureCode.ToString(),
                                  .ConditionCode = conditionCode.ToString(),
                                  .PriceType = _priceType,
                                  .Fee = fee,
                                  .ToothPosition = 0,
                                  .TreatmentDate = System.DateTime.Now.ToString("yyyy-MM-dd")}
            treatmentList.Add(treatment)
        Else
            Dim Id As Integer = 0
            For Each row As DataRow In _dtTVR2008ToothPostition.Rows
                Id = Id + 1
                Dim _tooth As Integer = row("Tooth")
                Dim _possition As Integer = row("Position")
                ' Position always wins over Tooth, so the service gets the Position value even
                ' when the two differ.
                If (_tooth <> _possition) Then _tooth = _possition

                Dim treatment As OPUS.UI.Dental.Services.SioValidationHttpClient.TreatmentDto = New OPUS.UI.Dental.Services.SioValidationHttpClient.TreatmentDto _
                                With {.Id = Id,
                                      .ProcedureCode = procedureCode.ToString(),
                                      .ConditionCode = conditionCode.ToString(),
                                      .PriceType = _priceType,
                                      .Fee = fee,
                                      .ToothPosition = _tooth,
                                       .TreatmentDate = System.DateTime.Now.ToString("yyyy-MM-dd")}
                treatmentList.Add(treatment)
            Next
        End If

        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        ' The fee box and label stay disabled during the blocking call and are enabled again after
        ' it, whether it succeeds or fails.
        tBel.Enabled = False
        lbl2.Enabled = False
        Dim _patientHandler As PatientHandler = OPUS.Global.OpusGlobal.Instance.ActiveCustomerHandler
        ' Age is the difference of calendar years only, so someone born 2010-12-31 counts as 14 on
        ' 2024-01-01.
        Dim patientAge As Integer = System.DateTime.Now.Year - _patientHandler.Data.BirthDate.Year
        Try
            _sioValdationResponse = New OPUS.UI.Dental.Services.SioValidationHttpClient().ValidateTreatmentsForSte(patientAge, _patientHandler.Data.BirthDate, treatmentList)
        Catch ex As Exception
            Dim _isEnterRefPrice As Boolean
            Dim _refPrice As Double = DataKonv.IkkeNullTall(txtReferencePrice.Text)
            OPUS.UI.General.UserMessage.ShowWarning(OPUS.BusinessLogic.Helpers.SioValidatorHelper.HandleValidationException(fee, _refPrice, _isEnterRefPrice))
            ' When the helper sets the flag, the reference price replaces the fee, formatted with
            ' two decimals.
            If (_isEnterRefPrice) Then tBel.Text = _refPrice.ToString("F2") ' Han hete 347,30kr = 347,3 kr
        End Try
        tBel.Enabled = True
        lbl2.Enabled = True
        System.Windows.Forms.Cursor.Current = Cursors.Default
        If (_sioValdationResponse IsNot Nothing) Then
            SetValidationTooltip(_sioValdationResponse.ValidationResults)
        End If
    End Sub

    Private Sub SetValidationTooltip(validationResults As List(Of OPUS.UI.Dental.Services.SioValidationHttpClient.ValidationResult))
        Dim isNotApproved As Boolean
        Dim _ToolTipText As String = OPUS.BusinessLogic.Helpers.SioValidatorHelper.GetValidationText(validationResults, tBel.Text, txtReferencePrice.Text, isNotApproved)

        ToolTip1.SetToolTip(lbl2, _ToolTipText)
        ' An approved result resets the colour, so an earlier not-approved colour does not linger.
        If (isNotApproved) Then
            lbl2.BackColor = OPUS.BusinessLogic.Helpers.SioValidatorHelper.ColorNotApproved
        Else
            lbl2.BackColor = System.Drawing.Color.Transparent
        End If
    End Sub

    Private Sub tBel_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Leaving the fee box revalidates with the current fee.
        UpdateSio10T()
    End Sub

    Public Function GetCurrentInsuranceList() As Guid
        Dim NyLista As Guid
        Dim rs As ADODB.Recordset
        rs = New ADODB.Recordset
        ' Picks the active type 2 list whose start date is latest while still strictly before now.
        rs.Open("Select Top 1 PriceListGUID from Pricelist where Type = 2 AND ACTIVE = 1 and StartDate < GetDate() order by StartDate desc", UpgradeSupport.AdoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
        If rs.EOF = False Then
            NyLista = New Guid(CStr(rs.Fields("PriceListGUID").Value))
        End If
        ' Returns Guid.Empty when no list matches.
        Return NyLista

    End Function


End Class
