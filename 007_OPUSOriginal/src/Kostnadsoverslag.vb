' Shows and loads a patient's treatment cost estimate in a form. The constructor first sets grid
' column indexes for the active country. Load then picks one of three row sources and passes the
' SQL to ShowData or FillGrid: an explicit Journal ID list in strID, a saved CostEstimate tied to
' RecordID (or, without one, Journal rows whose SubID equals RecordID), or the rows linked to a
' quotation. Once the grid is filled, Load shows the patient's address, fills the office, county
' and insurance combo boxes for the country, and sets which controls are visible.
' _loadingLocaldata stays True for the whole load so that other handlers can tell load-time
' changes from user edits.
Imports Microsoft.VisualBasic.Compatibility
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win
Imports OPUS.UI.General

Partial Friend Class Kostnadsoverslag
	Inherits OPUS.UI.General.frmBase
    Public RecordID As Integer
	''' <summary>
	''' Filled from the CostEstimate row found for RecordID during Load, then used to select that
	''' estimate's rows in lnkCostEstimateDentalRecord.
	''' </summary>
	Public CostEstimateID As Integer
    Public PID As Integer
	''' <summary>
	''' Bracketed, comma-separated Journal IDs such as "(12,15)", appended directly after "WHERE ID
	''' IN". When a saved estimate is loaded, Load rebuilds it from the estimate's linked rows.
	''' </summary>
	Public strID As String
	Dim arrGrid As New OPUS.Rome.Service.OPUSXarrayDB
	''' <summary>
	''' Load sets this to False for the strID query and to True for the estimate-link, SubID and
	''' quotation queries, each time just before the matching query is built.
	''' </summary>
	Dim SeKostOverslag As Boolean
	''' <summary>
	''' dblCompensation and dblBidrag are reset to 0 at the start of every Load; the other totals
	''' are filled only when a saved estimate is found.
	''' </summary>
	Dim dblCompensation As Double
	Dim dblTotalAmount As Double
	Dim dblEstimatedCost As Double
	Dim dblTotalInsurance1 As Double
	Dim dblTotalInsurance2 As Double
	Dim _totalVAT As Double
	Dim dblBidrag As Double
	''' <summary>
	''' Holds the last ID passed to SettAdr, including 0 when the address was cleared.
	''' </summary>
	Dim intAdrID As Integer = 0
	''' <summary>
	''' The column indexes below are assigned by SetColumnMappings in the constructor and depend
	''' only on the country setting.
	''' </summary>
	Dim colInsurance2 As Short
	Dim colPatPayAmount As Short
	Dim colHon As Short
	Dim colKode As Short
	Dim colInsuranceSystem As Short
	Dim _colVatRate As Short
	Dim _colVatRateText As Short
	Dim _colVatAmount As Short
	Dim _colPriceIncVat As Short

	''' <summary>
	''' Becomes True once Load finds a saved CostEstimate row for RecordID.
	''' </summary>
	Dim chkATBSet As Boolean = False
	''' <summary>
	''' True from the start of Load until the end of Load, and reset on the error path too, so it
	''' cannot stay set after a failed load.
	''' </summary>
	Dim _loadingLocaldata As Boolean = False

	''' <summary>
	''' Shared base query. It joins the reference price list on diagnosis code, treatment code and
	''' price list GUID, and it ends before WHERE so that callers can append a filter. KodeSortOrder
	''' is 0 for Kode 1402 or 21000 and 1 otherwise, so ordering by it puts those rows first.
	''' </summary>
	Const SwedishCostCalculationQuery1 As String = "SELECT DISTINCT SeReferencePriceList.DiagnosisName, FKHon AS ReferencePrice, InsuranceSystem, ID,TVR99,Kode, case when (Kode= 1402 or Kode = 21000) then 0 else 1 end as KodeSortOrder, RefHon, OrgKode, CodeX, Fordeling,Debitering,FKHon,FKHon1,FKHon2,ForhojdErs,TakstID,TakstIDText,Tann,FL1,FL2,FL3,FL4,FL5,Takst,TidsDebTid,Cast(Tekst as varchar(8000)) as Tekst,UtskTekst,RefHon,Hon,Dato,SUBID, MvaSats, Status From Journal left join SeReferencePricelist on SeReferencePriceList.DiagnosisCode = Journal.DiagnosisCode AND SeReferencePriceList.TreatmentCode = Journal.TakstID AND SeReferencePriceList.PriceList_GUID = Journal.InsuranceList_GUID "

	''' <summary>
	''' Load makes the planned-treatment date controls visible and brings them to the front.
	''' </summary>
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



	Private Sub AvbrytPB_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles AvbrytPB.Click
		Me.Close()

	End Sub

	''' <summary>
	''' Shows the customer's name and address for AdrID in the labels. An Integer compared with
	''' Nothing is compared with 0, so an ID of 0 clears the labels without querying.
	''' </summary>
	Private Sub SettAdr(ByRef AdrID As Integer)
		Try
			intAdrID = AdrID
			If AdrID = Nothing Then
				lNavn.Text = ""
				lAdr1.Text = ""
				lAdr2.Text = ""
				lPostnr.Text = ""
				lPoststed.Text = ""
			Else
				Dim tmpRecordset As New ADODB.Recordset
				' Reads only the first matching Customer row, because ActorID is used as the
				' lookup key.
				tmpRecordset.Open("Select DisplayedName,Address1,Address2,PostalCode,City from Customer where ActorID = " & AdrID, UpgradeSupport.AdoCon)

				If Not tmpRecordset.EOF Then
					lNavn.Text = DataKonv.IkkeNull(tmpRecordset("DisplayedName").Value)
					lAdr1.Text = DataKonv.IkkeNull(tmpRecordset("Address1").Value)
					lAdr2.Text = DataKonv.IkkeNull(tmpRecordset("Address2").Value)
                    ' The postal code goes through settPostNr after null conversion, unlike the
                    ' other fields.
                    lPostnr.Text = DataKonv.settPostNr(DataKonv.IkkeNull(tmpRecordset("PostalCode").Value))
                    lPoststed.Text = DataKonv.IkkeNull(tmpRecordset("City").Value)
				Else
                    ' When no customer row exists the labels keep their previous text and a
                    ' resource message is shown.
                    UserMessage.ShowError(Me, UpgradeSupport.LoadResString(3881))
                End If

				tmpRecordset.Close()
				tmpRecordset = Nothing
			End If
		Catch Excep As Exception
			ErrMod.VisErr(Me, Excep, "SettAdr, Kostnadsoverslag")
		End Try
	End Sub


	''' <summary>
	''' Sets grid column indexes per country. In Sweden, Insurance2 is 10 and PatPayAmount is 9;
	''' elsewhere the two are swapped (9 and 10). Norway places VAT rate 11, rate text 12, VAT
	''' amount 13, Hon 14, price incl. VAT 15, Kode 16 and InsuranceSystem 17. Other countries use
	''' Hon 11, Kode 12 and InsuranceSystem 13, and the VAT indexes keep their default 0.
	''' </summary>
	Private Sub SetColumnMappings()
		If UpgradeSupport.OpusLang = UpgradeSupport.LANG.SWEDEN Then
			colInsurance2 = 10
			colPatPayAmount = 9
		Else
			colInsurance2 = 9
			colPatPayAmount = 10
		End If
		If UpgradeSupport.OpusLang = UpgradeSupport.LANG.NORWAY Then
			_colVatRate = 11
			_colVatRateText = 12
			_colVatAmount = 13
			colHon = 14
			_colPriceIncVat = 15
			colKode = 16
			colInsuranceSystem = 17
		Else
			colHon = 11
			colKode = 12
			colInsuranceSystem = 13
		End If
	End Sub

	''' <summary>
	''' Fills TrKontorCbo with social security offices from Customer, sorted by name, each item
	''' carrying its ActorID.
	''' </summary>
	Private Sub HentTrygdekontor()
		Try
			Dim ado_RecordsetLocal As ADODB.Recordset

			Dim SQL As String
			Dim IDX As Int32
			' -1 means no item matches, so the combo ends with nothing selected.
			Dim intSelect As Int32 = -1

			'Tømmer comboboxen
			TrKontorCbo.Items.Clear()

			'Hent trygdekontorene
            SQL = "SELECT DisplayedName, ActorID, SocialSecurityOfficeNo FROM Customer WHERE ActorType = " & OPUS.Klinobj.MainType.SocialSecurityOffice & "  ORDER BY DisplayedName"
            ado_RecordsetLocal = New ADODB.Recordset
            ado_RecordsetLocal.Open(SQL, UpgradeSupport.AdoCon)
			If Not ado_RecordsetLocal.EOF Then
				While Not ado_RecordsetLocal.EOF
					Dim strDisplayedName As String = DataKonv.IkkeNull(ado_RecordsetLocal("DisplayedName").Value)

                    IDX = TrKontorCbo.Items.Add(New VB6.ListBoxItem(strDisplayedName, ado_RecordsetLocal("ActorID").Value))
					' A row is preselected only in Norway or Ireland, and only when the patient
					' has a non-empty office number equal to the row's number. If several rows
					' match, the last one wins, because IDX overwrites intSelect each time.
					If (UpgradeSupport.OpusLang = UpgradeSupport.LANG.NORWAY Or UpgradeSupport.OpusLang = UpgradeSupport.LANG.IRELAND) And UpgradeSupport.objPas.PasFKNr <> "" And DataKonv.IkkeNull(ado_RecordsetLocal("SocialSecurityOfficeNo").Value) = UpgradeSupport.objPas.PasFKNr Then
						intSelect = IDX
					End If
					ado_RecordsetLocal.MoveNext()
				End While
			End If

			ado_RecordsetLocal.Close()
			ado_RecordsetLocal = Nothing

			' Guarding on Count avoids setting an index on an empty list.
			If TrKontorCbo.Items.Count > 0 Then
				TrKontorCbo.SelectedIndex = intSelect
			End If

		Catch Excep As Exception
			ErrMod.VisErr(Me, Excep, "Kostnadsoverslag, HentTrygdekontor")
        End Try
    End Sub

	''' <summary>
	''' Fills FSelskapCbo with insurance companies from MainActor and preselects the first one
	''' returned; the query has no ORDER BY.
	''' </summary>
	Private Sub HentForsSelskap()
		Try
			Dim ado_RecordsetLocal As ADODB.Recordset

			Dim SQL As String

			'Tømmer comboboxen
			FSelskapCbo.Items.Clear()

			'Hent forsikringsselskapene
            SQL = "SELECT DisplayedName, ActorID FROM MainActor WHERE ActorType = " & OPUS.Klinobj.MainType.InsuranceCompany
			ado_RecordsetLocal = New ADODB.Recordset
            ado_RecordsetLocal.Open(SQL, UpgradeSupport.AdoCon)
			If Not ado_RecordsetLocal.EOF Then
				While Not ado_RecordsetLocal.EOF
					FSelskapCbo.Items.Add(New VB6.ListBoxItem(DataKonv.IkkeNull(ado_RecordsetLocal("DisplayedName").Value), ado_RecordsetLocal("ActorID").Value))
					ado_RecordsetLocal.MoveNext()
				End While
			End If

			ado_RecordsetLocal.Close()
			ado_RecordsetLocal = Nothing

			If FSelskapCbo.Items.Count > 0 Then
				FSelskapCbo.SelectedIndex = 0
			End If

		Catch Excep As Exception
			ErrMod.VisErr(Me, Excep, "Kostnadsoverslag, HentForsSelskap")
        End Try
    End Sub

	''' <summary>
	''' Fills SosKontorCbo with social service actors from MainActor and preselects the first one.
	''' </summary>
	Private Sub HentSosialkontor()
		Try
			Dim ado_RecordsetLocal As New ADODB.Recordset
			Dim SQL As String

			'Tømmer comboboxen
			SosKontorCbo.Items.Clear()

			'Hent sosialkontorene
			SQL = "SELECT ActorID, DisplayedName FROM MainActor WHERE ActorType = " & OPUS.Klinobj.MainType.SocialService
			ado_RecordsetLocal.Open(SQL, UpgradeSupport.AdoCon)
			If Not ado_RecordsetLocal.EOF Then
				While Not ado_RecordsetLocal.EOF
					SosKontorCbo.Items.Add(New VB6.ListBoxItem(DataKonv.IkkeNull(ado_RecordsetLocal("DisplayedName").Value), ado_RecordsetLocal("ActorID").Value))
					ado_RecordsetLocal.MoveNext()
				End While
			End If

			ado_RecordsetLocal.Close()
			ado_RecordsetLocal = Nothing

			If SosKontorCbo.Items.Count > 0 Then
				SosKontorCbo.SelectedIndex = 0
			End If

		Catch Excep As Exception
			ErrMod.VisErr(Me, Excep, "Kostnadsoverslag, HentSosialkontor")
		End Try
	End Sub

	''' <summary>
	''' Fills cboCounty with county actors from MainActor and preselects the first one; Load calls
	''' it only for Sweden.
	''' </summary>
	Private Sub GetCounty()
		Try
			Dim ado_RecordsetLocal As New ADODB.Recordset
			Dim SQL As String

			'Tømmer comboboxen
			cboCounty.Items.Clear()

			SQL = "SELECT ActorID, DisplayedName FROM MainActor WHERE ActorType = " & OPUS.Klinobj.MainType.County
			ado_RecordsetLocal.Open(SQL, UpgradeSupport.AdoCon)
			If Not ado_RecordsetLocal.EOF Then
				While Not ado_RecordsetLocal.EOF
					cboCounty.Items.Add(New VB6.ListBoxItem(DataKonv.IkkeNull(ado_RecordsetLocal("DisplayedName").Value), ado_RecordsetLocal("ActorID").Value))
					ado_RecordsetLocal.MoveNext()
				End While
			End If

			ado_RecordsetLocal.Close()
			ado_RecordsetLocal = Nothing

			If cboCounty.Items.Count > 0 Then
				cboCounty.SelectedIndex = 0
			End If

		Catch Excep As Exception
			ErrMod.VisErr(Me, Excep, "Kostnadsoverslag, HentSosialkontor")
		End Try


	End Sub

	''' <summary>
	''' Loads the estimate data, address and lookup lists. Any exception is reported through VisErr,
	''' and the form stays open.
	''' </summary>
	Private Sub Kostnadsoverslag_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		Dim strSQL As String
		Dim tmpRecordset As New ADODB.Recordset

		_loadingLocaldata = True
        Try


            ' Cleared before any branch runs, so values from an earlier load cannot carry over.
            dblCompensation = 0
            dblBidrag = 0

            Me.Translate()

            'Calculating the estimate
            If strID <> "" Then
                'strID contains the ID numbers of the records to display in the estimation an account preview, meaning the data is already present in the Journal which is not the case for estimate/quotations. Also the selection by strID should be one not a list (when invoking from practise card)

                strSQL = SwedishCostCalculationQuery1

                SeKostOverslag = False

                ' With strID "(3,7)", the filter becomes "WHERE ID IN (3,7)", and rows are ordered
                ' with the KodeSortOrder 0 codes first, then by date and ID.
                strSQL = strSQL & " WHERE ID IN " & strID
                Dim strOrderBy As String = " ORDER BY KodeSortOrder, Dato, ID"

                'Filling the grid
                Call ShowData(strSQL & strOrderBy)

            ElseIf RecordID > 0 Then

                'fillgrid without parameter is using arrgrid for selected therapies (from register, treatment planning or estimate/quotation manager)
                'strid will hold the selected therapies or the therapies included in an account/estimate/quotation according to the data bound and access level of the user. At insertselected therapies those with no right to edit them will not be deleteable and/or modified.
                'When data bound current estimate (data already saved in database), the selected therapies is shown from lnkCostEstimateDentalRecord whicg is the corresponding table holding therapies for the specific estimate. 
                'check for existing estimate

                tmpRecordset = New ADODB.Recordset
                tmpRecordset.CursorLocation = 3 'ADODB.CursorLocationEnum.adUseClient

                ' Looks for a saved estimate that belongs to RecordID; the first row returned is
                ' the one used.
                strSQL = "Select * from CostEstimate Where DentalRecord_ID = " & RecordID
                tmpRecordset.Open(strSQL, UpgradeSupport.AdoCon)

                ' When a saved estimate exists, its texts and totals are restored from that row
                ' rather than being recalculated.
                If Not tmpRecordset.EOF Then
                    'an estimate exists
                    txtNotes.Text = DataKonv.IkkeNull(tmpRecordset("Notes").Value)
                    txtPrintOutText.Text = DataKonv.IkkeNull(tmpRecordset("PrintOutText").Value)
                    txtPrintOutHeader.Text = DataKonv.IkkeNull(tmpRecordset("PrintOutHeader").Value)
                    If UpgradeSupport.OpusLang = UpgradeSupport.LANG.SWEDEN Then
                        ' The insurance start values are read only in Sweden.
                        txtInsuranceStartValue1.Text = DataKonv.IkkeNull(tmpRecordset("Insurance1StartValue").Value)
                        txtInsuranceStartValue2.Text = DataKonv.IkkeNull(tmpRecordset("Insurance2StartValue").Value)
                    End If
                    dblTotalAmount = DataKonv.IkkeNull(tmpRecordset("TotalAmount").Value)
                    dblEstimatedCost = DataKonv.IkkeNull(tmpRecordset("EstimatedCost").Value)
                    dblTotalInsurance1 = DataKonv.IkkeNull(tmpRecordset("TotalInsurance1").Value)
                    dblTotalInsurance2 = DataKonv.IkkeNull(tmpRecordset("TotalInsurance2").Value)
                    ' TotalVAT goes through IkkeNullTall, while the other totals use IkkeNull.
                    _totalVAT = DataKonv.IkkeNullTall(tmpRecordset("TotalVAT").Value)
                    ' Read without null conversion, so a NULL CostEstimateID would throw and go to
                    ' the Catch.
                    CostEstimateID = tmpRecordset("CostEstimateID").Value

                    ' Marks that the form now reflects saved estimate data.
                    chkATBSet = True
                    Dim atbval As Short = DataKonv.IkkeNullTall(tmpRecordset("ATB").Value)

                    'preparing the strID variable for retrieving the updataed treatments
                    strSQL = "Select DISTINCT FKHon AS ReferencePrice, InsuranceSystem, Journal.Kode, Journal.ID, lnkCostEstimateDentalRecord.* from lnkCostEstimateDentalRecord left join Journal on DentalRecord_ID = Journal.ID left join sereferencepricelist on sereferencepricelist.DiagnosisCode = Journal.DiagnosisCode AND SeReferencePriceList.PriceList_GUID = Journal.InsuranceList_GUID "
                    ' This query fills the grid from the saved link rows, not from the current
                    ' Journal pricing.
                    SeKostOverslag = True
                    strSQL = strSQL & " WHERE  CostEstimate_ID = " & CostEstimateID

                    'Fillgrid with one parameter is to fill the grid with data from SQL
                    Call FillGrid(strSQL & " ORDER BY DentalRecord_ID")

                    ' The same link query is opened again here only to gather the Journal IDs of
                    ' the estimate.
                    tmpRecordset.Close()
                    tmpRecordset = New ADODB.Recordset
                    tmpRecordset.CursorLocation = 3 'ADODB.CursorLocationEnum.adUseClient
                    tmpRecordset.Open(strSQL, UpgradeSupport.AdoCon)

                    strID = "("
                    If Not tmpRecordset.EOF Then
                        'feed strID with therapy ids 
                        While Not tmpRecordset.EOF
                            ' Each ID is appended with a trailing comma. For IDs 5 and 8, strID
                            ' becomes "(5,8,".
                            strID += (tmpRecordset.Fields("ID").Value).ToString & ","
                            tmpRecordset.MoveNext()
                        End While
                    End If
                    tmpRecordset.Close()
                    ' The last comma is replaced with ")", turning "(5,8," into "(5,8)". If no
                    ' rows were found, strID is still "(", which has length 1, so it becomes ""
                    ' instead of an empty list.
                    strID = If(strID.Length > 1, strID.Remove(strID.Length - 1) & ")", "")

                    'setting strsql for retrieving therapy data
                    strSQL = SwedishCostCalculationQuery1
                    ' Leaves strSQL and SeKostOverslag set for the Journal ID query built from the
                    ' rebuilt strID.
                    SeKostOverslag = False
                    strSQL = strSQL & " WHERE ID IN " & strID

                Else

                    'no estimate consists of fetching the journal data in another manner when data bound practise card
                    strSQL = "SELECT DISTINCT sereferencepricelist.DiagnosisName, FKHon AS ReferencePrice, InsuranceSystem, ID,TVR99,Kode, case Kode when 1402 then 0 else 1 end as KodeSortOrder, RefHon, OrgKode, CodeX, Fordeling,Debitering,FKHon,FKHon1,FKHon2,ForhojdErs,TakstID,TakstIDText,Tann,FL1,FL2,FL3,FL4,FL5,Takst,TidsDebTid,Cast(Tekst as varchar(8000)) as Tekst,UtskTekst,RefHon,Hon,Dato,SUBID From Journal left join sereferencepricelist on sereferencepricelist.DiagnosisCode = Journal.DiagnosisCode AND SeReferencePriceList.PriceList_GUID = Journal.InsuranceList_GUID"
                    ' Without a saved estimate, Journal rows are taken for the current patient
                    ' where SubID equals RecordID. Only Kode 1402 sorts first in this query.
                    SeKostOverslag = True
                    strSQL = strSQL & " WHERE PID = " & UpgradeSupport.GLBPID & " AND SubID = " & RecordID

                    'Fillgrid with one parameter is to fill the grid with Data from SQL
                    Call ShowData(strSQL & " ORDER BY KodeSortOrder, Dato, ID")

                End If

                ' Reached only on the RecordID path, so edit mode is switched off for both the
                ' saved-estimate case and the SubID case.
                SetEditMode(False)

            Else 'from quotation manager
                ' Quotation query. It also returns Tann as Tooth, TakstID as PriceCode, and
                ' Surface.
                strSQL = "SELECT DISTINCT sereferencepricelist.DiagnosisName, FKHon AS ReferencePrice, InsuranceSystem, ID ,Tann as Tooth,Surface, Kode, case Kode when 1402 then 0 else 1 end as KodeSortOrder, RefHon, OrgKode, CodeX, Fordeling,Debitering,FKHon,FKHon1,FKHon2,ForhojdErs,TakstID as PriceCode,TakstIDText,Tann,FL1,FL2,FL3,FL4,FL5,Takst,TidsDebTid,Cast(Tekst as varchar(8000)) as Tekst,UtskTekst,RefHon,Hon,Dato,SUBID From Journal left join sereferencepricelist on sereferencepricelist.DiagnosisCode = Journal.DiagnosisCode AND SeReferencePriceList.PriceList_GUID = Journal.InsuranceList_GUID "

                SeKostOverslag = True

                ' Selects only the Journal rows linked to the quotation whose ID is RecordID.
                strSQL = strSQL & " Where Journal.ID in (Select DentalRecord_ID from lnkQuotationDentalRecord WHERE Quotation_ID = " & RecordID & ")"

                'Fillgrid with one parameter = fill the grid with data from SQL
                Call ShowData(strSQL & " ORDER BY KodeSortOrder, Dato, ID")
            End If
            'Filling adress.
            SettAdr(UpgradeSupport.GLBPID)

            'Henter sosialkontorene til comboboxen
            Call HentSosialkontor()

            ' Sweden hides the trygdekontor controls and the start-value panel and shows the
            ' county list instead. Iceland hides the trygdekontor controls without loading them.
            ' Every other country loads the trygdekontor list.
            Select Case UpgradeSupport.OpusLang
                Case UpgradeSupport.LANG.SWEDEN
                    TrKontOpt.Visible = False
                    TrKontorCbo.Visible = False
                    panelSweInsuranceStartValue.Visible = False
                    Call GetCounty()
                    orbCounty.Visible = True
                    cboCounty.Visible = True
                Case UpgradeSupport.LANG.ICELAND
                    TrKontOpt.Visible = False
                    TrKontorCbo.Visible = False
                Case Else
                    'Henter trygdekontorene til comboboxen
                    Call HentTrygdekontor()
            End Select

            'Henter forsikringsselskapene til comboboxen
            Call HentForsSelskap()

            ' Fixed notes height applied after the text may have been filled from a saved
            ' estimate.
            txtNotes.Height = 100

            ' These visibility settings are the same for every country and every load path.
            cmdTVR2008.Visible = True
            chkATB1.Visible = False
            chkATB2.Visible = False
            chkHighcostResetflag.Visible = False
            lblPlannedTreatmentDate.Visible = True
            dtpPlannedTreatmentDate.Visible = True

            ' Brought to front so that they are not covered by controls they overlap in the
            ' layout.
            chkHighcostResetflag.BringToFront()
            lblPlannedTreatmentDate.BringToFront()
            dtpPlannedTreatmentDate.BringToFront()

            ' Runs after every grid fill path, so the row heights match the loaded text.
            Call AutoResizeGridRows()

            _loadingLocaldata = False
        Catch Excep As Exception
            _loadingLocaldata = False
            ErrMod.VisErr(Me, Excep, "Kostnadsoverslag, Form_Load")

        End Try

	End Sub

	''' <summary>
	''' SetColumnMappings runs before InitializeComponent, so the column indexes are set before any
	''' designer-created control exists.
	''' </summary>
	Public Sub New()
		SetColumnMappings()
		InitializeComponent()
	End Sub

End Class
