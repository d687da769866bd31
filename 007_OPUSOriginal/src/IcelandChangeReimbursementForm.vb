' Lets the user change the reimbursement details of one Icelandic journal row held in a Jr and
' writes them back to that row's recordset. On load the form reads the row's prices, looks up a
' reference amount in the database, and fills the patient-class list and the rate options. It then
' selects the row's stored class, rate and fee. Choosing a class, typing a rate or amount, or
' picking a price option updates the shared fields _chargedFee and _compensationPercentage, and
' UpdateSjukraCompensation uses them with _referenceAmount to refresh the shown compensation. OK
' copies the chosen values into the row and calls Update.
Imports OPUS.BusinessLogic.Migrated.OPUS.General
Imports OPUS.Original.Modules

Friend Class IcelandChangeReimbursementForm

	Inherits OPUS.UI.General.frmBase

#Region "Definitions"
	''' <summary>
	''' Row being edited. It is set only by the parameterized constructor, read during load and
	''' written by OKPB_Click.
	''' </summary>
	Private ReadOnly _journalRow As Jr
	Private _journalRowID As Integer

	''' <summary>
	''' Field names in the journal row's recordset.
	''' </summary>
	Private Const IdColumn As String = "ID"
	Private Const TextColumn As String = "Tekst"
	Private Const RegisteredDateColumn As String = "Dato"
	Private Const PatientClassColumn As String = "Refusjon"
	Private Const SelectedRateColumn As String = "Takst"
	Private Const CodeColumn As String = "Kode"


	''' <summary>
	''' Refund percentage as a whole number, so 80 means 80 percent. It comes from the chosen
	''' patient class or from the typed rate.
	''' </summary>
	Private _compensationPercentage As Integer
	''' <summary>
	''' Fee the compensation is computed from. It follows txtAmount, which a price option also sets.
	''' </summary>
	Private _chargedFee As Double
	Private _selectedPricelistId As Guid
	Private _currentInsuranceList As Guid
	''' <summary>
	''' Comes from GetReferenceAmount, or 0 when no rate is found. It feeds the refund calculation
	''' and is stored in FkHon2.
	''' </summary>
	Private _referenceAmount As Double
	Private _treatmentInsuranceData As ADODB.Recordset

	Private WithEvents _priceData As ADODB.Recordset


#End Region

	Public Sub New()
		MyBase.New()

		InitializeComponent()
	End Sub

	Public Sub New(ByVal journalRow As Jr)
		MyBase.New()

		_journalRow = journalRow
		InitializeComponent()

		_journalRowID = GetFieldValue(journalRow, IdColumn)
	End Sub

	''' <summary>
	''' Order matters here. The reference amount and fee must be set before LoadJournalRowData
	''' selects the patient class, because that selection already calculates the compensation.
	''' SetPredefinedValues must fill the class list and option tags before the stored values are
	''' selected.
	''' </summary>
	Private Sub FormLoad(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		Try
			_priceData = GetPrices(_journalRow.rs)
			_referenceAmount = GetReferenceAmount(_journalRow)
			_chargedFee = GetFieldValue(_journalRow, "Hon")
			txtInsuranceCode.Text = GetFieldValue(_journalRow, "TakstId")

			SetPredefinedValues(_journalRow, _priceData)

			LoadJournalRowData(_journalRow)

		Catch eX As Exception
			OPUS.UI.General.UserMessage.ShowError(Me, "An error occured where it was not supposed to be able to. Please copy this error (ctrl+c) and include it in your error report." + vbCrLf + vbCrLf + " " + eX.ToString)
		End Try
	End Sub

	''' <summary>
	''' Returns the first Rate1 in InsuranceRatesIs for the row's insurance code and price list. It
	''' returns 0 when there is no row or the value is null.
	''' </summary>
	Private Function GetReferenceAmount(ByVal journalRow As Jr) As Double
		Dim ds As DataSet
		Dim parameters As New List(Of System.Data.SqlClient.SqlParameter)

		parameters.Add(New System.Data.SqlClient.SqlParameter("@InsuranceCode", Convert.ToString(GetFieldValue(journalRow, "TakstID"))))
		parameters.Add(New System.Data.SqlClient.SqlParameter("@PriceListGuid", Convert.ToString(GetFieldValue(journalRow, "InsuranceList_GUID"))))

		' The insurance code and price list are passed as SQL parameters. The timeout is 30
		' seconds.
		ds = BusinessLogic.DA.DatabaseFactory.ExecuteDataSet("select TOP 1 Rate1 from InsuranceRatesIs where Insurance_GUID =" & _
																												 vbNewLine & _
																												 "(SELECT InsuranceGUID FROM Insurance WHERE Insurance.InsuranceCode = @InsuranceCode) AND PriceList_GUID = @PriceListGuid", Nothing, parameters, Nothing, 30, CommandType.Text)
		If ds.Tables.Count > 0 AndAlso ds.Tables(0).Rows.Count > 0 Then
			If ds.Tables(0).Rows(0).Item(0) Is System.DBNull.Value Then
				Return 0
			Else
				Return ds.Tables(0).Rows(0).Item(0)
			End If
		Else
			Return 0
		End If


	End Function


	''' <summary>
	''' Setting the combo index and the rate option here fires their change handlers. Those handlers
	''' recalculate the compensation as the values load.
	''' </summary>
	Private Sub LoadJournalRowData(ByVal journalRow As Jr)
		lblJournalRowText.Text = GetFieldValue(journalRow, TextColumn)
		lblRegisteredDate.Text = GetFieldValue(journalRow, RegisteredDateColumn)

		Dim patientClass As BusinessLogic.Migrated.OPUS.General.PatientClassIs
		patientClass = GetFieldValue(journalRow, "Refusjon")
		' If no list item's ItemData matches the stored class, the selection stays as it was.
		For i As Integer = 0 To cboPatientClass.Items.Count - 1
			If patientClass = CType(cboPatientClass.Items.Item(i), Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem).ItemData Then
				cboPatientClass.SelectedIndex = i
				Exit For
			End If
		Next

		Dim selectedRate As String
		selectedRate = GetFieldValue(journalRow, "Takst")
		SetRate(selectedRate)

		' Runs after SetRate, so the stored fee replaces the option price that the CheckedChanged
		' handler may have just put in txtAmount.
		txtAmount.Text = CDbl(GetFieldValue(_journalRow, "Hon")).ToString("F2")

	End Sub

	Private Sub SetPredefinedValues(ByVal journalRow As Jr, ByVal priceData As ADODB.Recordset)
		modIslandsk.FillcboIsRef(cboPatientClass)

		SetPrices(priceData)

		_currentInsuranceList = GetCurrentInsuranceList()
	End Sub

	''' <summary>
	''' Gets the refund percentage for the chosen class and shows it. Setting txtCompensationRate
	''' also fires its TextChanged handler, which recalculates.
	''' </summary>
	Private Sub cboPatientClass_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboPatientClass.SelectedIndexChanged
		Try
			If cboPatientClass.SelectedItem IsNot Nothing Then
				Dim selectedClass As BusinessLogic.Migrated.OPUS.General.PatientClassIs
				selectedClass = CType(cboPatientClass.SelectedItem, Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem).ItemData
				_compensationPercentage = modIslandsk.SetRefundRateIs(selectedClass)
				txtCompensationRate.Text = _compensationPercentage.ToString(System.Globalization.CultureInfo.InvariantCulture)

				UpdateSjukraCompensation()
			End If

		Catch eX As Exception
			OPUS.UI.General.UserMessage.ShowError(Me, eX.ToString)
			Return
		End Try
	End Sub
	''' <summary>
	''' The shown amount is whatever modIslandsk.SettRefundIs returns for the current fee, reference
	''' amount and percentage.
	''' </summary>
	Private Sub UpdateSjukraCompensation()
		Dim ratePercentage As Double
		Dim compensationAmount As Double

		ratePercentage = _compensationPercentage / 100
		compensationAmount = Math.Min(_referenceAmount, _chargedFee)

		txtSjukraCompensationAmount.Text = modIslandsk.SettRefundIs(_chargedFee, _referenceAmount, _compensationPercentage)
	End Sub
#Region "Rates"

	''' <summary>
	''' Maps the checked option to its rate code. When no option is checked it falls back to "M".
	''' </summary>
	Private Function SelectedRate() As String
		If optPriceType0.Checked = True Then Return "T"
		If optPriceType1.Checked = True Then Return "H"
		If optPriceType2.Checked = True Then Return "M"
		If optPriceType3.Checked = True Then Return "L"
		If optPriceType4.Checked = True Then Return "E"

		Return "M"
	End Function

	''' <summary>
	''' Rate3 goes to option 1 (H), Rate2 to option 2 (M), Rate1 to option 3 (L) and Rate4 to option
	''' 4 (E). Option 0 (T) never gets a price tag.
	''' </summary>
	Private Sub SetPrices(ByVal priceData As ADODB.Recordset)
		Dim ratePrice As Double

		If Not (priceData.EOF) Then
			_selectedPricelistId = New Guid(priceData.Fields("PriceList_GUID").Value.ToString)
			lblPriceType1.Text = ""
			lblPriceType2.Text = ""
			lblPriceType3.Text = ""
			lblPriceType4.Text = ""

			' A null rate leaves the option's Tag as Nothing, so choosing that option does not
			' change the fee.
			If Not (IsDBNull(priceData.Fields("Rate3").Value)) Then
				ratePrice = priceData.Fields("Rate3").Value
				lblPriceType1.Text = ratePrice
				optPriceType1.Tag = ratePrice
			Else
				optPriceType1.Tag = Nothing
			End If

			If Not (IsDBNull(priceData.Fields("Rate2").Value)) Then
				ratePrice = priceData.Fields("Rate2").Value
				lblPriceType2.Text = ratePrice
				optPriceType2.Tag = ratePrice
			Else
				optPriceType2.Tag = Nothing
			End If

			If Not (IsDBNull(priceData.Fields("Rate1").Value)) Then
				ratePrice = priceData.Fields("Rate1").Value
				lblPriceType3.Text = ratePrice
				optPriceType3.Tag = ratePrice
			Else
				optPriceType3.Tag = Nothing
			End If

			If Not (IsDBNull(priceData.Fields("Rate4").Value)) Then
				txtAmount.Text = lblPriceType4.Text
				ratePrice = priceData.Fields("Rate4").Value
				lblPriceType4.Text = ratePrice
				optPriceType4.Tag = ratePrice
			Else
				optPriceType4.Tag = Nothing
			End If
		Else
			optPriceType1.Tag = Nothing
			optPriceType2.Tag = Nothing
			optPriceType3.Tag = Nothing
			optPriceType4.Tag = Nothing
		End If

		optPriceType0.Visible = True
	End Sub

	Private Sub optPriceType_CheckedChanged(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles optPriceType0.CheckedChanged, optPriceType1.CheckedChanged, optPriceType2.CheckedChanged, optPriceType3.CheckedChanged, optPriceType4.CheckedChanged
		' Options without a price, such as T, leave the current fee and amount untouched. For a
		' tagged option, txtAmount gets the price with two decimals, for example 4500 becomes
		' "4500.00".
		If eventSender.Checked AndAlso eventSender.Tag IsNot Nothing Then
			Dim ratePrice As Double
			ratePrice = eventSender.Tag
			_chargedFee = ratePrice
			txtAmount.Text = ratePrice.ToString("F2")
		End If
	End Sub

	''' <summary>
	''' A code not listed here leaves every option as it was.
	''' </summary>
	Private Sub SetRate(ByVal rate As String)
		Select Case rate
			Case "H"
				optPriceType1.Checked = True
			Case "M"
				optPriceType2.Checked = True
			Case "L"
				optPriceType3.Checked = True
			Case "T"
				optPriceType0.Checked = True
			Case "E"
				optPriceType4.Checked = True
		End Select
	End Sub

#End Region

	''' <summary>
	''' Non-numeric text counts as a fee of 0, so the compensation is recomputed as if nothing were
	''' charged.
	''' </summary>
	Private Sub txtAmount_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAmount.TextChanged
		If IsNumeric(txtAmount.Text) Then
			_chargedFee = txtAmount.Text
		Else
			_chargedFee = 0
		End If

		UpdateSjukraCompensation()
	End Sub


	''' <summary>
	''' Stores the rate code, the fee, the compensation (in both FkHon and FkHon1), the reference
	''' amount and the class as an integer, then saves the row with Update. CDbl throws if either
	''' text box does not hold a number.
	''' </summary>
	Private Sub OKPB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OKPB.Click
		_journalRow.rs.Fields(SelectedRateColumn).Value = SelectedRate()
		_journalRow.rs.Fields("Hon").Value = CDbl(txtAmount.Text)
		_journalRow.rs.Fields("FkHon").Value = CDbl(txtSjukraCompensationAmount.Text)
		_journalRow.rs.Fields("FkHon1").Value = CDbl(txtSjukraCompensationAmount.Text)
		_journalRow.rs.Fields("FkHon2").Value = _referenceAmount
		Dim selectedClass As BusinessLogic.Migrated.OPUS.General.PatientClassIs
		selectedClass = CType(cboPatientClass.SelectedItem, Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem).ItemData
		_journalRow.rs.Fields(PatientClassColumn).Value = CInt(selectedClass)
		_journalRow.rs.Update()
	End Sub


	''' <summary>
	''' The field is an Integer, so a typed "12.6" is rounded to 13 on assignment.
	''' </summary>
	Private Sub txtCompensationRate_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCompensationRate.TextChanged
		If IsNumeric(txtCompensationRate.Text) Then
			_compensationPercentage = CDbl(txtCompensationRate.Text)
		Else
			_compensationPercentage = 0
		End If
		UpdateSjukraCompensation()
	End Sub
End Class
