Imports Microsoft.VisualBasic.Compatibility
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win
Imports OPUS.UI.General

Partial Friend Class Kostnadsoverslag
	Inherits OPUS.UI.General.frmBase
    ''' <summary>
    ''' A nonzero value loads the saved estimate for that dental record. When strID is empty, zero
    ''' or less takes the quotation path in the form's Load handler.
    ''' </summary>
    Public RecordID As Integer
	Public CostEstimateID As Integer
    Public PID As Integer
	''' <summary>
	''' Holds a parenthesised, comma-separated list of Journal IDs such as "(12,15)", because it is
	''' appended directly after "WHERE ID IN".
	''' </summary>
	Public strID As String
	Dim arrGrid As New OPUS.Rome.Service.OPUSXarrayDB
	Dim SeKostOverslag As Boolean
	Dim dblCompensation As Double
	Dim dblTotalAmount As Double
	Dim dblEstimatedCost As Double
	Dim dblTotalInsurance1 As Double
	Dim dblTotalInsurance2 As Double
	Dim _totalVAT As Double
	Dim dblBidrag As Double
	''' <summary>
	''' Set by SettAdr to the ID it was given, even when no matching Customer row is found.
	''' </summary>
	Dim intAdrID As Integer = 0
	Dim colInsurance2 As Short
	Dim colPatPayAmount As Short
	Dim colHon As Short
	Dim colKode As Short
	Dim colInsuranceSystem As Short
	Dim _colVatRate As Short
	Dim _colVatRateText As Short
	Dim _colVatAmount As Short
	Dim _colPriceIncVat As Short

	Dim chkATBSet As Boolean = False
	''' <summary>
	''' True while the form's Load handler fills the controls. It is cleared on both the success
	''' path and the error path.
	''' </summary>
	Dim _loadingLocaldata As Boolean = False

	''' <summary>
	''' KodeSortOrder puts codes 1402 and 21000 first, and the ORDER BY then sorts by date and ID.
	''' The other queries in this form give sort order 0 only to 1402.
	''' </summary>
	Const SwedishCostCalculationQuery1 As String = "SELECT DISTINCT SeReferencePriceList.DiagnosisName, FKHon AS ReferencePrice, InsuranceSystem, ID,TVR99,Kode, case when (Kode= 1402 or Kode = 21000) then 0 else 1 end as KodeSortOrder, RefHon, OrgKode, CodeX, Fordeling,Debitering,FKHon,FKHon1,FKHon2,ForhojdErs,TakstID,TakstIDText,Tann,FL1,FL2,FL3,FL4,FL5,Takst,TidsDebTid,Cast(Tekst as varchar(8000)) as Tekst,UtskTekst,RefHon,Hon,Dato,SUBID, MvaSats, Status From Journal left join SeReferencePricelist on SeReferencePriceList.DiagnosisCode = Journal.DiagnosisCode AND SeReferencePriceList.TreatmentCode = Journal.TakstID AND SeReferencePriceList.PriceList_GUID = Journal.InsuranceList_GUID "

	Public WithEvents dtpPlannedTreatmentDate As OPUS.UI.General.OpusDateTimePicker
	Public WithEvents lblPlannedTreatmentDate As OPUS.UI.General.OpusLabel
	Public WithEvents chkATB1 As OPUS.UI.General.OpusCheckBox
	Public WithEvents chkATB2 As OPUS.UI.General.OpusCheckBox
	Public WithEvents chkHighcostResetflag As OPUS.UI.General.OpusCheckBox
	Public WithEvents TrKontOpt As OPUS.UI.General.OpusRadioButton
	Public WithEvents SosKontorCbo As OPUS.UI.General.OpusComboBox
	Public WithEvents TrKontorCbo As OPUS.UI.General.OpusComboBox
	Public WithEvents FSelskapCbo As OPUS.UI.General.OpusComboBox
	Public WithEvents lNavn As OPUS.UI.General.OpusLabel
	Public WithEvents lAdr1 As OPUS.UI.General.OpusLabel
	Public WithEvents lAdr2 As OPUS.UI.General.OpusLabel
	Public WithEvents lPostnr As OPUS.UI.General.OpusLabel
	Public WithEvents lPoststed As OPUS.UI.General.OpusLabel
	Friend WithEvents txtPrintOutHeader As OPUS.UI.General.OpusTextBox
	Friend WithEvents txtPrintOutText As OPUS.UI.General.OpusTextBox
	Friend WithEvents txtNotes As OPUS.UI.General.OpusTextBox
	Friend WithEvents panelSweInsuranceStartValue As OPUS.UI.General.OpusPanel
	Friend WithEvents txtInsuranceStartValue1 As OPUS.UI.General.OpusTextBox
	Friend WithEvents txtInsuranceStartValue2 As OPUS.UI.General.OpusTextBox
	Public WithEvents cmdTVR2008 As OPUS.UI.General.OpusButton
	Public WithEvents cboCounty As OPUS.UI.General.OpusComboBox
	Public WithEvents orbCounty As OPUS.UI.General.OpusRadioButton



	Private Sub AvbrytPB_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
		Me.Close()

	End Sub

	Private Sub SettAdr(ByRef AdrID As Integer)
		Try
			intAdrID = AdrID
			' For an Integer, Nothing equals 0, so an ID of 0 clears all the address labels.
			If AdrID = Nothing Then
				lNavn.Text = ""
				lAdr1.Text = ""
				lAdr2.Text = ""
				lPostnr.Text = ""
				lPoststed.Text = ""
			Else
				Dim tmpRecordset As New ADODB.Recordset
				tmpRecordset.Open("Select DisplayedName,Address1,Address2,PostalCode,City from Customer where ActorID = " & AdrID, UpgradeSupport.AdoCon)

				If Not tmpRecordset.EOF Then
					lNavn.Text = DataKonv.IkkeNull(tmpRecordset("DisplayedName").Value)
					lAdr1.Text = DataKonv.IkkeNull(tmpRecordset("Address1").Value)
					lAdr2.Text = DataKonv.IkkeNull(tmpRecordset("Address2").Value)
                    lPostnr.Text = DataKonv.settPostNr(DataKonv.IkkeNull(tmpRecordset("PostalCode").Value))
                    lPoststed.Text = DataKonv.IkkeNull(tmpRecordset("City").Value)
				Else
                    ' If no Customer row is found, the labels keep their previous text and only an
                    ' error message is shown.
                    UserMessage.ShowError(Me, UpgradeSupport.LoadResString(3881))
                End If

				tmpRecordset.Close()
				tmpRecordset = Nothing
			End If
		Catch Excep As Exception
			ErrMod.VisErr(Me, Excep, "SettAdr, Kostnadsoverslag")
		End Try
	End Sub


End Class
