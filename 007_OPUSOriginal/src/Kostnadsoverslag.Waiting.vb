' Left out: members moved unchanged out of Kostnadsoverslag.vb, .2.vb, .3.vb and .4.vb; they wait for what stands nowhere (ShowData, FillGrid, SaveData, AutoResizeGridRows: the estimate grid's filling and saving; UpgradeSupport.LANG; OPUS.Klinobj.MainType), for rptTrueDBGrid (reports, issue 15) and for a settable Style.Padding in the C1 grid stand-in.
Imports Microsoft.VisualBasic.Compatibility
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win
Imports OPUS.UI.General

Partial Class Kostnadsoverslag
	''' <summary>
	''' Sets grid column indexes by country. Sweden swaps Insurance2 and PatPayAmount (10/9 instead
	''' of 9/10). Norway adds VAT columns at 11–13 and 15, which moves Hon from 11 to 14, Kode from
	''' 12 to 16 and InsuranceSystem from 13 to 17. Outside Norway the VAT column indexes stay 0.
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
	''' Loads social security offices and preselects the one whose number matches the patient's
	''' PasFKNr. This is done only for Norway or Ireland and only when PasFKNr is not empty.
	''' </summary>
	Private Sub HentTrygdekontor()
		Try
			Dim ado_RecordsetLocal As ADODB.Recordset

			Dim SQL As String
			Dim IDX As Int32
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
					' When several offices share the number, the last match is the one selected.
					If (UpgradeSupport.OpusLang = UpgradeSupport.LANG.NORWAY Or UpgradeSupport.OpusLang = UpgradeSupport.LANG.IRELAND) And UpgradeSupport.objPas.PasFKNr <> "" And DataKonv.IkkeNull(ado_RecordsetLocal("SocialSecurityOfficeNo").Value) = UpgradeSupport.objPas.PasFKNr Then
						intSelect = IDX
					End If
					ado_RecordsetLocal.MoveNext()
				End While
			End If

			ado_RecordsetLocal.Close()
			ado_RecordsetLocal = Nothing

			If TrKontorCbo.Items.Count > 0 Then
				' intSelect stays -1 when nothing matched, so the combo is left with no selection.
				TrKontorCbo.SelectedIndex = intSelect
			End If

		Catch Excep As Exception
			ErrMod.VisErr(Me, Excep, "Kostnadsoverslag, HentTrygdekontor")
        End Try
    End Sub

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
				' The first insurer in the list becomes the default.
				FSelskapCbo.SelectedIndex = 0
			End If

		Catch Excep As Exception
			ErrMod.VisErr(Me, Excep, "Kostnadsoverslag, HentForsSelskap")
        End Try
    End Sub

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
				' The first social office in the list becomes the default.
				SosKontorCbo.SelectedIndex = 0
			End If

		Catch Excep As Exception
			ErrMod.VisErr(Me, Excep, "Kostnadsoverslag, HentSosialkontor")
		End Try
	End Sub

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
				' The first county in the list becomes the default.
				cboCounty.SelectedIndex = 0
			End If

		Catch Excep As Exception
			ErrMod.VisErr(Me, Excep, "Kostnadsoverslag, HentSosialkontor")
		End Try


	End Sub

	Private Sub Kostnadsoverslag_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		Dim strSQL As String
		Dim tmpRecordset As New ADODB.Recordset

		' Set before the Try so it covers the whole load. Each exit path below resets it.
		_loadingLocaldata = True
        Try


            dblCompensation = 0
            dblBidrag = 0

            Me.Translate()

            'Calculating the estimate
            If strID <> "" Then
                'strID contains the ID numbers of the records to display in the estimation an account preview, meaning the data is already present in the Journal which is not the case for estimate/quotations. Also the selection by strID should be one not a list (when invoking from practise card)

                strSQL = SwedishCostCalculationQuery1

                SeKostOverslag = False

                ' strID must already include its parentheses.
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
                ' Opens the recordset with a client-side cursor.
                tmpRecordset.CursorLocation = 3 'ADODB.CursorLocationEnum.adUseClient

                strSQL = "Select * from CostEstimate Where DentalRecord_ID = " & RecordID
                tmpRecordset.Open(strSQL, UpgradeSupport.AdoCon)

                ' A saved estimate exists, so its notes, print texts and totals replace whatever
                ' the form computed.
                If Not tmpRecordset.EOF Then
                    'an estimate exists
                    txtNotes.Text = DataKonv.IkkeNull(tmpRecordset("Notes").Value)
                    txtPrintOutText.Text = DataKonv.IkkeNull(tmpRecordset("PrintOutText").Value)
                    txtPrintOutHeader.Text = DataKonv.IkkeNull(tmpRecordset("PrintOutHeader").Value)
                    If UpgradeSupport.OpusLang = UpgradeSupport.LANG.SWEDEN Then
                        ' The start values are read only for Sweden, but the Swedish branch
                        ' further down hides their panel.
                        txtInsuranceStartValue1.Text = DataKonv.IkkeNull(tmpRecordset("Insurance1StartValue").Value)
                        txtInsuranceStartValue2.Text = DataKonv.IkkeNull(tmpRecordset("Insurance2StartValue").Value)
                    End If
                    dblTotalAmount = DataKonv.IkkeNull(tmpRecordset("TotalAmount").Value)
                    dblEstimatedCost = DataKonv.IkkeNull(tmpRecordset("EstimatedCost").Value)
                    dblTotalInsurance1 = DataKonv.IkkeNull(tmpRecordset("TotalInsurance1").Value)
                    dblTotalInsurance2 = DataKonv.IkkeNull(tmpRecordset("TotalInsurance2").Value)
                    _totalVAT = DataKonv.IkkeNullTall(tmpRecordset("TotalVAT").Value)
                    ' Read without a null conversion, so the CostEstimateID column must hold a
                    ' value.
                    CostEstimateID = tmpRecordset("CostEstimateID").Value

                    chkATBSet = True
                    Dim atbval As Short = DataKonv.IkkeNullTall(tmpRecordset("ATB").Value)

                    'preparing the strID variable for retrieving the updataed treatments
                    strSQL = "Select DISTINCT FKHon AS ReferencePrice, InsuranceSystem, Journal.Kode, Journal.ID, lnkCostEstimateDentalRecord.* from lnkCostEstimateDentalRecord left join Journal on DentalRecord_ID = Journal.ID left join sereferencepricelist on sereferencepricelist.DiagnosisCode = Journal.DiagnosisCode AND SeReferencePriceList.PriceList_GUID = Journal.InsuranceList_GUID "
                    SeKostOverslag = True
                    strSQL = strSQL & " WHERE  CostEstimate_ID = " & CostEstimateID

                    'Fillgrid with one parameter is to fill the grid with data from SQL
                    Call FillGrid(strSQL & " ORDER BY DentalRecord_ID")

                    tmpRecordset = New ADODB.Recordset
                    tmpRecordset.CursorLocation = 3 'ADODB.CursorLocationEnum.adUseClient
                    tmpRecordset.Open(strSQL, UpgradeSupport.AdoCon)

                    strID = "("
                    If Not tmpRecordset.EOF Then
                        'feed strID with therapy ids 
                        While Not tmpRecordset.EOF
                            ' Each ID is followed by a comma, for example "(12,15,".
                            strID += (tmpRecordset.Fields("ID").Value).ToString & ","
                            tmpRecordset.MoveNext()
                        End While
                    End If
                    ' Removes the trailing comma and closes the list, so "(12,15," becomes
                    ' "(12,15)".
                    strID = strID.Remove(strID.Length - 1) & ")"

                    'setting strsql for retrieving therapy data
                    strSQL = SwedishCostCalculationQuery1
                    SeKostOverslag = False
                    strSQL = strSQL & " WHERE ID IN " & strID

                Else

                    'no estimate consists of fetching the journal data in another manner when data bound practise card
                    strSQL = "SELECT DISTINCT sereferencepricelist.DiagnosisName, FKHon AS ReferencePrice, InsuranceSystem, ID,TVR99,Kode, case Kode when 1402 then 0 else 1 end as KodeSortOrder, RefHon, OrgKode, CodeX, Fordeling,Debitering,FKHon,FKHon1,FKHon2,ForhojdErs,TakstID,TakstIDText,Tann,FL1,FL2,FL3,FL4,FL5,Takst,TidsDebTid,Cast(Tekst as varchar(8000)) as Tekst,UtskTekst,RefHon,Hon,Dato,SUBID From Journal left join sereferencepricelist on sereferencepricelist.DiagnosisCode = Journal.DiagnosisCode AND SeReferencePriceList.PriceList_GUID = Journal.InsuranceList_GUID"
                    SeKostOverslag = True
                    ' No saved estimate exists. The rows are taken from the current patient
                    ' (GLBPID) whose SubID equals RecordID.
                    strSQL = strSQL & " WHERE PID = " & UpgradeSupport.GLBPID & " AND SubID = " & RecordID

                    'Fillgrid with one parameter is to fill the grid with Data from SQL
                    Call ShowData(strSQL & " ORDER BY KodeSortOrder, Dato, ID")

                End If

                ' Both RecordID paths open the form read-only. The strID path and the quotation
                ' path leave the edit mode unchanged.
                SetEditMode(False)

            Else 'from quotation manager
                strSQL = "SELECT DISTINCT sereferencepricelist.DiagnosisName, FKHon AS ReferencePrice, InsuranceSystem, ID ,Tann as Tooth,Surface, Kode, case Kode when 1402 then 0 else 1 end as KodeSortOrder, RefHon, OrgKode, CodeX, Fordeling,Debitering,FKHon,FKHon1,FKHon2,ForhojdErs,TakstID as PriceCode,TakstIDText,Tann,FL1,FL2,FL3,FL4,FL5,Takst,TidsDebTid,Cast(Tekst as varchar(8000)) as Tekst,UtskTekst,RefHon,Hon,Dato,SUBID From Journal left join sereferencepricelist on sereferencepricelist.DiagnosisCode = Journal.DiagnosisCode AND SeReferencePriceList.PriceList_GUID = Journal.InsuranceList_GUID "

                SeKostOverslag = True

                strSQL = strSQL & " Where Journal.ID in (Select DentalRecord_ID from lnkQuotationDentalRecord WHERE Quotation_ID = " & RecordID & ")"

                'Fillgrid with one parameter = fill the grid with data from SQL
                Call ShowData(strSQL & " ORDER BY KodeSortOrder, Dato, ID")
            End If
            'Filling adress.
            SettAdr(UpgradeSupport.GLBPID)

            'Henter sosialkontorene til comboboxen
            Call HentSosialkontor()

            ' Sweden hides the social security office controls and shows counties instead. Iceland
            ' hides those controls without loading them. All other countries load social security
            ' offices.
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

            txtNotes.Height = 100

            cmdTVR2008.Visible = True
            chkATB1.Visible = False
            chkATB2.Visible = False
            chkHighcostResetflag.Visible = False
            lblPlannedTreatmentDate.Visible = True
            dtpPlannedTreatmentDate.Visible = True

            ' Keeps these controls on top of any overlapping controls after their visibility
            ' changes.
            chkHighcostResetflag.BringToFront()
            lblPlannedTreatmentDate.BringToFront()
            dtpPlannedTreatmentDate.BringToFront()

            Call AutoResizeGridRows()

            _loadingLocaldata = False
        Catch Excep As Exception
            _loadingLocaldata = False
            ErrMod.VisErr(Me, Excep, "Kostnadsoverslag, Form_Load")

        End Try

	End Sub

    Private Sub Kostnadsoverslag_Reload()
        Dim SQL As String
        Dim rsfk As New ADODB.Recordset

        Try
            ' These running values are cleared on every reload so that amounts from a previous
            ' load do not carry over.
            Tot = 0
            dblCompensation = 0
            dblBidrag = 0
            If strID <> "" Then
                'sortering på kode
                SQL = "SELECT DISTINCT SeReferencePriceList.DiagnosisName, FKHon AS ReferencePrice, InsuranceSystem, " & _
                        "ID,TVR99,Kode, case when (Kode= 1402 or Kode = 21000) then 0 else 1 end as KodeSortOrder, " & _
                        "RefHon, OrgKode, CodeX, Fordeling,Debitering,FKHon,FKHon1,FKHon2,ForhojdErs,TakstID,TakstIDText,Tann,FL1," & _
                        "FL2,FL3,FL4,FL5,Takst,TidsDebTid,Cast(Tekst as varchar(8000)) as Tekst,UtskTekst,RefHon,Hon,Dato,SUBID, MvaSats, Status " & _
                        "From Journal left join SeReferencePricelist on SeReferencePriceList.DiagnosisCode = Journal.DiagnosisCode AND SeReferencePriceList.PriceList_GUID = Journal.InsuranceList_GUID"

                ' Only this branch leaves SeKostOverslag False. OKPB_Click then treats the
                ' estimate as new: it builds the recipient text and logs PrintPaymentPlan instead
                ' of the copy event.
                SeKostOverslag = False
                ' strID is appended straight after IN, so it must already carry its own
                ' parentheses and comma list, e.g. "(12,15,20)". An empty string skips this branch
                ' entirely.
                SQL = SQL & " WHERE ID IN " & strID
                'sortering på kode
                ShowData(SQL & " ORDER BY KodeSortOrder, Dato, ID")
            Else
                If RecordID > 0 Then

                    rsfk = New ADODB.Recordset
                    rsfk.CursorLocation = ADODB.CursorLocationEnum.adUseClient
                    ' An existing CostEstimate for this record takes precedence. Only when none is
                    ' found are the journal rows with SubID = RecordID loaded instead.
                    SQL = "Select * from CostEstimate Where DentalRecord_ID = " & RecordID
                    rsfk.Open(SQL, AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)

                    If rsfk.EOF = False Then
                        txtNotes.Text = IkkeNull(rsfk.Fields("Notes").Value())
                        txtPrintOutText.Text = IkkeNull(rsfk.Fields("PrintOutText").Value())
                        txtPrintOutHeader.Text = IkkeNull(rsfk.Fields("PrintOutHeader").Value())
                        ' The insurance start values are loaded only when OpusLang is 1. In every
                        ' other case both boxes keep their current text.
                        If OpusLang = 1 Then
                            txtInsuranceStartValue1.Text = IkkeNull(rsfk.Fields("Insurance1StartValue").Value())
                            txtInsuranceStartValue2.Text = IkkeNull(rsfk.Fields("Insurance2StartValue").Value())
                        End If
                        dblTotalAmount = IkkeNull(rsfk.Fields("TotalAmount").Value())
                        dblEstimatedCost = IkkeNull(rsfk.Fields("EstimatedCost").Value())
                        dblTotalInsurance1 = IkkeNull(rsfk.Fields("TotalInsurance1").Value())
                        dblTotalInsurance2 = IkkeNull(rsfk.Fields("TotalInsurance2").Value())
                        _totalVAT = DataKonv.IkkeNullTall(rsfk.Fields("TotalVAT").Value())
                        CostEstimateID = rsfk.Fields("CostEstimateID").Value()

                        Dim fkATBUsed As Short
                        'UPGRADE_WARNING: Couldn't resolve default property of object rsFK.Fields(ATB).Value. Klikk HER for å få flere opplysninger.
                        fkATBUsed = IkkeNullTall(rsfk.Fields("ATB").Value)

                        SQL = "Select DISTINCT sereferencepricelist.DiagnosisName, FKHon AS ReferencePrice, InsuranceSystem, Journal.Kode, Journal.ID, lnkCostEstimateDentalRecord.* from lnkCostEstimateDentalRecord left join Journal on DentalRecord_ID = Journal.ID left join sereferencepricelist on sereferencepricelist.DiagnosisCode = Journal.DiagnosisCode AND SeReferencePriceList.PriceList_GUID = Journal.InsuranceList_GUID "
                        SeKostOverslag = True
                        SQL = SQL & " WHERE  CostEstimate_ID = " & CostEstimateID
                        ' A saved estimate is rebuilt from its own link rows by CostEstimateID,
                        ' not from the current journal. Later journal changes therefore do not
                        ' alter it.
                        FillGrid(SQL & " ORDER BY DentalRecord_ID")
                    Else
                        'sortering på kode
                        SQL = "SELECT DISTINCT sereferencepricelist.DiagnosisName, FKHon AS ReferencePrice, InsuranceSystem, " & _
                                "ID,TVR99,Kode, case Kode when 1402 then 0 else 1 end as KodeSortOrder, " & _
                                "RefHon, OrgKode, CodeX, Fordeling,Debitering,FKHon,FKHon1,FKHon2,ForhojdErs,TakstID,TakstIDText,Tann," & _
                                "FL1,FL2,FL3,FL4,FL5,Takst,TidsDebTid,Cast(Tekst as varchar(8000)) as Tekst,UtskTekst,RefHon,Hon,Dato,SUBID " & _
                                "From Journal left join sereferencepricelist on sereferencepricelist.DiagnosisCode = Journal.DiagnosisCode AND SeReferencePriceList.PriceList_GUID = Journal.InsuranceList_GUID"
                        SeKostOverslag = True
                        SQL = SQL & " WHERE PID = " & GLBPID & " AND SubID = " & RecordID
                        'sortering på kode
                        ShowData(SQL & " ORDER BY KodeSortOrder, Dato, ID")

                    End If
                Else
                    'sortering på kode
                    SQL = "SELECT DISTINCT sereferencepricelist.DiagnosisName, FKHon AS ReferencePrice, InsuranceSystem, " & _
                            "ID ,Tann as Tooth,Surface, Kode, case when (Kode= 1402 or Kode = 21000) then 0 else 1 end as KodeSortOrder, " & _
                            "RefHon, OrgKode, CodeX, Fordeling,Debitering,FKHon,FKHon1,FKHon2,ForhojdErs,TakstID as PriceCode," & _
                            "TakstIDText,Tann,FL1,FL2,FL3,FL4,FL5,Takst,TidsDebTid,Cast(Tekst as varchar(8000)) as Tekst,UtskTekst,RefHon,Hon,Dato,SUBID " & _
                            "From Journal left join sereferencepricelist on sereferencepricelist.DiagnosisCode = Journal.DiagnosisCode AND SeReferencePriceList.PriceList_GUID = Journal.InsuranceList_GUID "
                    SeKostOverslag = True
                    ' Reached when RecordID is zero or less. The rows come from the quotation link
                    ' table, using RecordID as the Quotation_ID.
                    SQL = SQL & " Where Journal.ID in (Select DentalRecord_ID from lnkQuotationDentalRecord WHERE Quotation_ID = " & RecordID & ")"
                    'sortering på kode
                    ShowData(SQL & " ORDER BY KodeSortOrder, Dato, ID")

                End If
            End If
        Catch ex As Exception
            VisErr(Me, ex, "Kostnadsoverslag, Form_Load")
        End Try
    End Sub

    Private Sub PrintGrid()
        Try
            Dim tmpRecordset As ADODB.Recordset
            Dim tmpRptForm As rptTrueDBGrid
            tmpRecordset = New ADODB.Recordset

            ' A client-side static cursor returns a real RecordCount, which the loop below depends
            ' on. A forward-only server cursor would report -1.
            tmpRecordset.CursorLocation = ADODB.CursorLocationEnum.adUseClient
            tmpRecordset.Open("Select ID, Tekst,UtskTekst From Journal Where PID = " & GLBPID & " AND SubID= " & Me.CostEstimateID.ToString & " ORDER BY Dato, ID", AdoCon, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)

            Dim i As Integer

            If Not tmpRecordset.EOF Then
                ' Grid row i is matched to a journal record by the ID in arrGrid(i, 0). The grid
                ' therefore needs at least as many rows as the query returns.
                For i = 0 To tmpRecordset.RecordCount - 1
                    If tmpRecordset.Supports(ADODB.CursorOptionEnum.adSeek) Then
                        tmpRecordset.Seek(arrGrid(i, 0), ADODB.SeekEnum.adSeekFirstEQ)
                    ElseIf Not (tmpRecordset.EOF And tmpRecordset.BOF) Then
                        ' Find searches forward from the current position, so it restarts at the
                        ' first row to make each lookup independent of the previous one.
                        tmpRecordset.MoveFirst()
                        tmpRecordset.Find("ID=" & arrGrid(i, 0), 0, ADODB.SearchDirectionEnum.adSearchForward, System.Reflection.Missing.Value)
                    End If

                    ' When no record matches, EOF is true and the grid row keeps its existing
                    ' text.
                    If Not tmpRecordset.EOF Then
                        ' The print text UtskTekst wins when it is non-null and not blank.
                        ' Otherwise the plain journal text is printed.
                        If IsDBNull(tmpRecordset.Fields("UtskTekst").Value) Then
                            arrGrid(i, 7) = DataKonv.IkkeNull(tmpRecordset.Fields("Tekst").Value)
                        Else
                            If Trim(tmpRecordset.Fields("UtskTekst").Value) = "" Then
                                arrGrid(i, 7) = DataKonv.IkkeNull(tmpRecordset.Fields("Tekst").Value)
                            Else
                                arrGrid(i, 7) = CStr(tmpRecordset.Fields("UtskTekst").Value)
                            End If
                        End If

                    End If
                Next
            End If

            tmpRecordset.Close()
            tmpRecordset = Nothing

            TDBGrid.DataSource = arrGrid.DataTable
            TDBGrid.Splits(0).DisplayColumns(0).Width = 0
            TDBGrid.Splits(0).DisplayColumns(0).Visible = False
            If OpusLang = 2 Then
                ' Hidden columns get width 0 as well as Visible False, because the width sum that
                ' sizes the text column still subtracts them.
                TDBGrid.Splits(0).DisplayColumns(4).Width = 0
                TDBGrid.Splits(0).DisplayColumns(4).Visible = False
            End If
            If OpusLang = 0 Then
                Me.TDBGrid.Width = 705
            Else
                Me.TDBGrid.Width = 900
            End If
            ' These columns are widened only for printing. After the report has been sent, the
            ' patient share column is narrowed by the same 6.
            TDBGrid.Splits(0).DisplayColumns(colPatPayAmount).Width = TDBGrid.Splits(0).DisplayColumns(colPatPayAmount).Width + 6
            TDBGrid.Splits(0).DisplayColumns(colHon).Width = TDBGrid.Splits(0).DisplayColumns(colHon).Width + 4
            ' Column 7, the treatment text, takes whatever width the other listed columns leave.
            ' For example, with OpusLang 1 at width 900, columns 1–5 are 30+40+45+25+40 and column
            ' 6 is 0. Fee is 74, column 8 is 70, insurance is 70 and patient share is 76, which
            ' sums to 470 and leaves 430 for the text.
            TDBGrid.Splits(0).DisplayColumns(7).Width = TDBGrid.Width - TDBGrid.Splits(0).DisplayColumns(1).Width - TDBGrid.Splits(0).DisplayColumns(2).Width - TDBGrid.Splits(0).DisplayColumns(3).Width - TDBGrid.Splits(0).DisplayColumns(4).Width - TDBGrid.Splits(0).DisplayColumns(5).Width - TDBGrid.Splits(0).DisplayColumns(colHon).Width - TDBGrid.Splits(0).DisplayColumns(8).Width - TDBGrid.Splits(0).DisplayColumns(colInsurance2).Width - TDBGrid.Splits(0).DisplayColumns(colPatPayAmount).Width - TDBGrid.Splits(0).DisplayColumns(6).Width
            TDBGrid.EmptyRows = False
            TDBGrid.MoveFirst()

            PerformanceLogger.Instance.LogPerformance("Prepare report", "Start", "PrintGrid")
            tmpRptForm = New rptTrueDBGrid
            tmpRptForm.bDontShowGrid = True
            With tmpRptForm
                .lblSignVisible = True
                .lineSignVisible = True
                If OpusLang = 3 Then
                    .lblSign2Visible = True
                    .lineSign2Visible = True
                    .ReportFooter.Height = 2.0729167!
                End If
                ' The spaced caption is in place only while the grid is handed to the report. The
                ' next caption line then sets "Patientavg" for every country, replacing whatever
                ' IniGrid gave that column.
                TDBGrid.Columns(colPatPayAmount).Caption = "Patient avg"
                .Grid = TDBGrid

                TDBGrid.Columns(colPatPayAmount).Caption = "Patientavg"

                If OpusLang = 0 Then
                    .PageSettings.Margins.Top = 0.3!
                    .PageSettings.Margins.Bottom = 0.4!
                    .PageSettings.Margins.Left = 0.3!
                    .PageSettings.Margins.Right = 0.3!
                Else
                    .PageSettings.Margins.Top = 0.2!
                    .PageSettings.Margins.Bottom = 0.5!
                    .PageSettings.Margins.Left = 0.5!
                    .PageSettings.Margins.Right = 0.1!
                End If
            End With

            Dim rs As ADODB.Recordset = New ADODB.Recordset
            rs.Open("SELECT BID, RID FROM Journal WHERE ID = " & Me.RecordID, AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)

            ' When the estimate's journal record exists, its BID and RID pick the worker, and a
            ' provider line is shown above the address. The four address lines each move up one
            ' slot to make room. P1 moves up by its own height.
            If Not rs.EOF Then
                WkrPrint.IniWorker(CInt(DataKonv.IkkeNullTall(rs.Fields("BID").Value)), CInt(DataKonv.IkkeNullTall(rs.Fields("RID").Value)))
                tmpRptForm.lblProvider2.Visible = True
                tmpRptForm.lblProvider2.Text = WkrPrint.WkrFullName
                tmpRptForm.P4.Top = tmpRptForm.P3.Top
                tmpRptForm.P3.Top = tmpRptForm.P2.Top
                tmpRptForm.P2.Top = tmpRptForm.P1.Top
                tmpRptForm.P1.Top = tmpRptForm.P1.Top - tmpRptForm.P1.Height
            Else
                ' Without a journal record the worker comes from pubWID and pubCID, and the
                ' address lines stay in place.
                WkrPrint.IniWorker(pubWID, pubCID)
            End If

            rs.Close()
            rs = Nothing

            With tmpRptForm
                .C1.Text = WkrPrint.PrintLine_Renamed(1)
                .C2.Text = WkrPrint.PrintLine_Renamed(2)
                .C3.Text = WkrPrint.PrintLine_Renamed(3)
                .C4.Text = WkrPrint.PrintLine_Renamed(4)
                .C5.Text = WkrPrint.PrintLine_Renamed(5)
                .C6.Text = WkrPrint.PrintLine_Renamed(6)
                .C7.Text = WkrPrint.PrintLine_Renamed(7)
                .C8.Text = WkrPrint.PrintLine_Renamed(8)
                .Logo.Image = WkrPrint.LogoType

                .lblHeader.Text = LoadResString(3888)
                ' With PasOpt checked, the patient is the addressee and D1 repeats the patient
                ' name. Otherwise lNavn is the addressee and D1 carries the patient name.
                If PasOpt.Checked Then
                    .P1.Text = objPas.PasFNavn & " " & objPas.PasENavn
                    .P2.Text = lAdr1.Text
                    .P3.Text = lAdr2.Text
                    .P4.Text = lPostnr.Text & " " & lPoststed.Text
                    .D1.Text = .P1.Text
                Else
                    .P1.Text = lNavn.Text
                    .P2.Text = lAdr1.Text
                    .P3.Text = lAdr2.Text
                    .P4.Text = lPostnr.Text & " " & lPoststed.Text
                    .D1.Text = objPas.PasFNavn & " " & objPas.PasENavn
                End If

                ' An empty second address line is closed up by moving postcode and city into its
                ' slot.
                If .P3.Text = "" Then
                    .P3.Text = .P4.Text
                    .P4.Text = ""
                End If

                .A1.Text = LoadResString(9) & " " & CStr(Today)
                .D2.Text = LoadResString(11) & " " & objPas.Code1
                ' #12/30/1899# is the zero Date value, and is treated here as "no birth date", so
                ' that line is left empty.
                If objPas.PasFDato <> #12/30/1899# Then
                    .D3.Text = LoadResString(16) & " " & VB6.Format(objPas.PasFDato, "Short Date")
                    If OpusGlobal.Instance.App.MinorType = MinorApplicationType.Tandlakarnas Then
                        ' Builds a Swedish personal number as YYMMDDNNNN with a dash before the
                        ' last part. For example, a birth date of 1985-03-07 and PasPersNr 1234
                        ' give "850307-1234". Substring(2, 2) needs a four-digit year.
                        Dim pNr As String = objPas.PasFDato.Year.ToString.Substring(2, 2)
                        pNr = pNr & objPas.PasFDato.Month.ToString.PadLeft(2, "0"c)
                        pNr = pNr & objPas.PasFDato.Day.ToString.PadLeft(2, "0"c)
                        pNr = pNr & "-" & objPas.PasPersNr
                        .D3.Text = "Personnummer " & pNr
                    End If
                End If

                .lblPageFooter.Font = New Drawing.Font(.lblPageFooter.Font.Name, 9)
                Dim ds As DataSet
                ' Business-specific report texts are fetched when the business asks for them, or
                ' for Tandlakarnas with OpusLang 0. Otherwise id 0 is passed to get the shared
                ' texts.
                If (CType(OpusGlobal.Instance.ActiveBusiness, BusinessBase).UseCompanySpecificReportTexts) OrElse (OpusGlobal.Instance.App.MinorType = MinorApplicationType.Tandlakarnas AndAlso OpusLang = 0) Then
                    ds = OpusGlobal.Instance.MainWebService.GetReportTexts(CType(OpusGlobal.Instance.ActiveBusiness, BusinessBase).BLID, 110)
                Else
                    ds = OpusGlobal.Instance.MainWebService.GetReportTexts(0, 110)
                End If
                ' Only the first returned text row is used. With no rows the resource text 3889 is
                ' the footer.
                If ds.Tables("rptTekster").Rows.Count > 0 Then
                    .lblPageFooter.Text = ds.Tables("rptTekster").Rows(0).Item("Tekst").ToString
                    If .lblPageFooter.Text.Length > 120 Then
                        ' About 120 characters fit on one footer line of height 0.2. For example,
                        ' 250 characters gives floor(250/120)+1 = 3 lines, so the footer is 0.6
                        ' high. The second footer label starts at 0.6 and the report footer
                        ' becomes 0.8, with one line spare for that label.
                        .lblPageFooter.Height = (Math.Floor(Convert.ToDouble(.lblPageFooter.Text.Length) / 120) + 1) * 0.2
                        .lblPageFooter2.Location = New Drawing.PointF(0.118, .lblPageFooter.Height)
                        ' This replaces the report footer height set earlier for OpusLang 3
                        ' whenever the footer text is longer than 120 characters.
                        .ReportFooter.Height = (Math.Floor(Convert.ToDouble(.lblPageFooter.Text.Length) / 120) + 2) * 0.2
                    End If
                Else
                    .lblPageFooter.Text = LoadResString(3889)
                End If

                .txtReportFooter1.Font = New Drawing.Font(.lblPageFooter.Font, FontStyle.Bold)
                .txtReportFooter1.Text = txtPrintOutHeader.Text
                .txtReportFooter2.Text = Me.txtPrintOutText.Text & vbNewLine

                ' OpusLang 2 prints no second footer line.
                If OpusLang <> 2 Then
                    .lblPageFooter2.Text = LoadResString(1158) & " " & LoadResString(1159) & " " & LoadResString(1163) & " " & LoadResString(1161)
                    .lblPageFooter2.Font = New Drawing.Font(.lblPageFooter2.Font.Name, 6, CType(FontStyle.Bold Or FontStyle.Italic, FontStyle), GraphicsUnit.Point, CType(0, Byte))
                End If

                PerformanceLogger.Instance.LogPerformance("Print", "Start", "PrintGrid")
                PrintUI.PrintReport(tmpRptForm, PrintType.Standard)
                PerformanceLogger.Instance.LogPerformance("Print", "End", "PrintGrid")

            End With
            tmpRptForm = Nothing

            ' Undoes the +6 applied before printing so the on-screen grid keeps its IniGrid width.
            TDBGrid.Splits(0).DisplayColumns(colPatPayAmount).Width = TDBGrid.Splits(0).DisplayColumns(colPatPayAmount).Width - 6

            Cursor.Current = System.Windows.Forms.Cursors.Default

        Catch er As Exception
            HandleError(er, "Kostnadsoverslag, PrintGrid")
        End Try

    End Sub

    Private Sub IniGrid()
        Dim i As Integer
        ' Columns 0–13 are always appended. OpusLang 0 gets four more, up to 17, and only its
        ' branch below touches the _colVat* indices.
        Dim iMax As Integer = 13
        If OpusLang = 0 Then iMax = 17
        For i = 0 To iMax
            arrGrid.AppendColumn()
        Next

        TDBGrid.DataSource = arrGrid.DataTable
        ' The rightmost visible column is stretched to fill any width the grid has left over.
        TDBGrid.ExtendRightColumn = True
        With TDBGrid.Splits(0)
            .Style.Padding.Left = 3
            .Style.Padding.Right = 3
            With .DisplayColumns
                ' Column 0 carries the journal ID that PrintGrid uses to match print texts, so it
                ' is kept in the data but never shown.
                .Item(0).Visible = False

                If OpusLang = 3 Then
                    .Item(1).Width = 55
                Else
                    .Item(1).Width = 30
                End If
                TDBGrid.Columns(1).Caption = LoadResString(4013)
                .Item(2).Width = 40
                TDBGrid.Columns(2).Caption = LoadResString(4014)
                If OpusLang = 3 Then
                    .Item(3).Width = 60
                Else
                    .Item(3).Width = 45
                End If
                TDBGrid.Columns(3).Caption = LoadResString(4015)
                If OpusLang = 3 Then
                    .Item(4).Width = 50
                Else
                    .Item(4).Width = 25
                End If
                TDBGrid.Columns(4).Caption = LoadResString(4016)
                .Item(5).Width = 40
                TDBGrid.Columns(5).Caption = LoadResString(4017)

                If OpusLang = 2 Then
                    TDBGrid.Columns(8).Caption = LoadResString(7002)
                    TDBGrid.Columns(8).NumberFormat = "Fixed"
                    .Item(8).Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Far
                    .Item(8).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Near
                    .Item(colInsurance2).Width = 70
                    TDBGrid.Columns(colInsurance2).Caption = LoadResString(7003)
                    TDBGrid.Columns(colInsurance2).NumberFormat = "Fixed"
                    .Item(colInsurance2).Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Far
                    .Item(colInsurance2).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Near
                    .Item(colPatPayAmount).Width = 70
                    TDBGrid.Columns(colPatPayAmount).Caption = LoadResString(3978)
                    TDBGrid.Columns(colPatPayAmount).NumberFormat = "Fixed"
                    .Item(colPatPayAmount).Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Far
                    .Item(colPatPayAmount).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Near

                ElseIf OpusLang = 0 Then
                    ' Column 8 is shown only for OpusLang 1 and 2. Elsewhere its width is set to 0
                    ' so that PrintGrid's width sum does not count it.
                    .Item(8).Width = 0
                    .Item(8).Visible = False
                    .Item(colInsurance2).Width = 80
                    TDBGrid.Columns(colInsurance2).Caption = ProjectResources.KOSTOV_SocialInsuranceShare
                    TDBGrid.Columns(colInsurance2).NumberFormat = "Fixed"
                    .Item(colInsurance2).Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Far
                    .Item(colInsurance2).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Near
                    .Item(colPatPayAmount).Width = 75
                    TDBGrid.Columns(colPatPayAmount).Caption = ProjectResources.KOSTOV_PatientShare
                    TDBGrid.Columns(colPatPayAmount).NumberFormat = "Fixed"
                    .Item(colPatPayAmount).Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Far
                    .Item(colPatPayAmount).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Near

                    ' The numeric VAT rate stays in the data hidden, and the text column beside it
                    ' is what the user sees.
                    .Item(_colVatRate).Width = 0
                    .Item(_colVatRate).Visible = False
                    TDBGrid.Columns(_colVatRateText).Caption = ProjectResources.KOSTOV_VatRate
                    .Item(_colVatRateText).Width = 60
                    .Item(_colVatRateText).Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Far
                    .Item(_colVatRateText).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Far
                    TDBGrid.Columns(_colVatAmount).Caption = ProjectResources.KOSTOV_Vat
                    TDBGrid.Columns(_colVatAmount).NumberFormat = "Fixed"
                    .Item(_colVatAmount).Width = 50
                    .Item(_colVatAmount).Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Far
                    .Item(_colVatAmount).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Far
                    TDBGrid.Columns(_colPriceIncVat).NumberFormat = "Fixed"
                    TDBGrid.Columns(_colPriceIncVat).Caption = ProjectResources.KOSTOV_FeeInclVat
                    TDBGrid.Columns(_colPriceIncVat).NumberFormat = "Fixed"
                    .Item(_colPriceIncVat).Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Far
                    .Item(_colPriceIncVat).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Far

                ElseIf OpusLang = 4 Then ' Island
                    .Item(8).Width = 0
                    .Item(8).Visible = False
                    .Item(colInsurance2).Width = 70
                    TDBGrid.Columns(colInsurance2).Caption = "E.gr. TR"
                    TDBGrid.Columns(colInsurance2).NumberFormat = "Fixed"
                    .Item(colInsurance2).Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Far
                    .Item(colInsurance2).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Near
                    .Item(colPatPayAmount).Width = 70
                    TDBGrid.Columns(colPatPayAmount).Caption = "Sjúkl."
                    TDBGrid.Columns(colPatPayAmount).NumberFormat = "Fixed"
                    .Item(colPatPayAmount).Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Far
                    .Item(colPatPayAmount).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Near

                ElseIf OpusLang = 1 Then
                    .Item(8).Width = 70
                    TDBGrid.Columns(8).Caption = "Ref pris"
                    TDBGrid.Columns(8).NumberFormat = "Fixed"
                    .Item(8).Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Far
                    .Item(8).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Far
                    .Item(colInsurance2).Width = 70
                    TDBGrid.Columns(colInsurance2).Caption = "Tandv stöd"
                    TDBGrid.Columns(colInsurance2).NumberFormat = "Fixed"
                    .Item(colInsurance2).Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Far
                    .Item(colInsurance2).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Far
                    .Item(colPatPayAmount).Width = 70
                    TDBGrid.Columns(colPatPayAmount).Caption = "Patientavg"
                    TDBGrid.Columns(colPatPayAmount).NumberFormat = "Fixed"
                    .Item(colPatPayAmount).Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Far
                    .Item(colPatPayAmount).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Far
                Else
                    ' Countries without a branch of their own show neither insurance nor patient
                    ' share columns.
                    .Item(8).Width = 0
                    .Item(8).Visible = False
                    .Item(colInsurance2).Width = 0
                    .Item(colInsurance2).Visible = False
                    .Item(colPatPayAmount).Width = 0
                    .Item(colPatPayAmount).Visible = False
                End If
                .Item(colHon).Width = 70
                TDBGrid.Columns(colHon).Caption = "Behandl pris"
                TDBGrid.Columns(colHon).NumberFormat = "Fixed"
                .Item(colHon).Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Far
                .Item(colHon).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Far
                ' Column 6 is visible only for OpusLang 2.
                If OpusLang = 2 Then
                    .Item(6).Width = 35
                Else
                    .Item(6).Width = 0
                    .Item(6).Visible = False
                End If
                TDBGrid.Columns(6).Caption = LoadResString(2038)
                .Item(6).Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
                TDBGrid.Columns(7).Caption = LoadResString(4018) & " inkl tillstånd"
                .Item(7).Style.WrapText = True
                .Item(7).Width = 415
                ' The code and insurance system columns are data-only and never shown.
                .Item(colKode).Width = 0
                .Item(colKode).Visible = False
                .Item(colInsuranceSystem).Width = 0
                .Item(colInsuranceSystem).Visible = False
            End With
        End With
        TDBGrid.RecordSelectors = False
    End Sub

	''' <summary>
	''' Each recipient option needs an entry in its list; the check exits before the performance log
	''' starts and before the wait cursor is set, so nothing is left open.
	''' </summary>
	Private Sub OKPB_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OKPB.Click
		
		Try
			
			If TrKontOpt.Checked = True Then
				If TrKontorCbo.SelectedIndex = -1 Then
					UserMessage.ShowInformation(Me, LoadResString(3886))
					Exit Sub
				End If
			End If
			If SosKontOpt.Checked = True Then
				If SosKontorCbo.SelectedIndex = -1 Then
					UserMessage.ShowInformation(Me, LoadResString(3887))
					Exit Sub
				End If
			End If
			If FSelskapOpt.Checked = True Then
				If FSelskapCbo.SelectedIndex = -1 Then
					UserMessage.ShowInformation(Me, LoadResString(3894))
					Exit Sub
				End If
			End If
			
			PerformanceLogger.Instance.FeatureStarted("Print cost estimate", "OKPB_Click")
			
			Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
			
			' The first print saves the recipient name plus a currency string; later prints save
			' an empty recipient. For the patient a fixed resource text is used instead of the
			' name label.
			If SeKostOverslag = False Then
				Dim SendTo As String
				If PasOpt.Checked = True Then
					SendTo = LoadResString(3890) & ", " & GetCurrencyString(Utils.TypeOfCoin.OpusCurrencyPound) & " "
				Else
					SendTo = lNavn.Text & ", " & GetCurrencyString(Utils.TypeOfCoin.OpusCurrencyPound) & " "
				End If
				SaveData(SendTo, CostEstimateID, RecordID)
			Else
				SaveData("", CostEstimateID, RecordID)
			End If
			
			' Clears the running total before PrintGrid so a value from an earlier run does not
			' carry into this print.
			Tot = 0
			
			PrintGrid()
			
			' The audit event follows the flag as it was before this print: a first print logs
			' PrintPaymentPlan, a repeat logs PrintPaymentPlanCopy.
			If SeKostOverslag Then
				Audit.AddRecord(pubWID, pubCID, GLBPID, clsAudit.AuditTable.Record, CostEstimateID, 0, clsAudit.AuditType.PrintOut, clsAudit.AuditEvent.PrintPaymentPlanCopy, clsAudit.AuditSeverity.Low, "Print PaymentPlanCopy PatientID " & CStr(GLBPID), False)
			Else
				Audit.AddRecord(pubWID, pubCID, GLBPID, clsAudit.AuditTable.Record, CostEstimateID, 0, clsAudit.AuditType.PrintOut, clsAudit.AuditEvent.PrintPaymentPlan, clsAudit.AuditSeverity.Low, "Print PaymentPlan PatientID " & CStr(GLBPID), False)
			End If
			
			' From here on, a print in this form instance is saved without a recipient and audited
			' as a copy.
			SeKostOverslag = True
			
			Cursor.Current = System.Windows.Forms.Cursors.Default
			
			PerformanceLogger.Instance.FeatureEnded("OKPB_Click")
			
			Me.Close()
			
		Catch ex As Exception
            ErrMod.VisErr(Me, ex, "Kostnadsoverslag: OKPB_Click")
        End Try
	End Sub

	Public Sub New()
		' Runs before InitializeComponent so the column indexes are already set when the designer
		' code runs.
		SetColumnMappings()
		InitializeComponent()
	End Sub

End Class
