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
