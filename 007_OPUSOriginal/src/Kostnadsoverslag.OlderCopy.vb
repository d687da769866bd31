' Builds a cost-estimate form that loads journal (treatment) rows into a grid and fills the
' patient address and lookup combo boxes for offices, insurers and counties. The rows come from
' one of three sources, chosen in order: an explicit ID list in strID, a saved CostEstimate or
' patient journal rows found through RecordID, or quotation links when RecordID is not positive.
' Load and Reload share that branch logic. Reload leaves the combos, address and layout alone.
' Tot, dblCompensation and dblBidrag are reset before rows load, and SeKostOverslag is set before
' each ShowData or FillGrid call.
Option Strict Off
Option Explicit On

Imports OPUS.Rome.Service
Imports Rallavik.ERecept.Service
Imports OPUS.UI.General

Partial Friend Class Kostnadsoverslag
	Inherits OPUS.UI.General.frmBase
	' Endring 27.11.02 - Sum på eget kostnadsoverslag, men ikke med i kostnadsoverslag fra romskjema
	
	Dim arrGrid As OPUSXarrayDB = New OPUSXarrayDB

    ''' <summary>
    ''' The column index fields are assigned before InitializeComponent runs, so they already hold
    ''' the language-specific values while the form's components are set up.
    ''' </summary>
    Public Sub New()
        SetColumnMappings()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' The column layout depends on the language. Sweden puts colInsurance2 at 10 and
    ''' colPatPayAmount at 9, and every other language swaps them to 9 and 10. Norway inserts the
    ''' VAT rate, VAT text and VAT amount columns at 11 to 13 and the price-including-VAT column at
    ''' 15. That moves colHon from 11 to 14, colKode from 12 to 16 and colInsuranceSystem from 13 to
    ''' 17, compared with the other languages.
    ''' </summary>
    Private Sub SetColumnMappings()
        If OpusLang = Language.sverige Then
            colInsurance2 = 10
            colPatPayAmount = 9
        Else
            colInsurance2 = 9
            colPatPayAmount = 10
        End If
        If OpusLang = Language.Norge Then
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

	
	Private Sub AvbrytPB_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles AvbrytPB.Click
		Close()
    End Sub
	
	''' <summary>
	''' Fills TrKontorCbo with Customer rows of ActorType -3, sorted by name, and each item carries
	''' its ActorID as item data. The default selection is -1, meaning nothing is selected, unless a
	''' row matches the patient's office number.
	''' </summary>
	Private Sub HentTrygdekontor()
		Try
			Dim SQLStr As String
			Dim rs As ADODB.Recordset

			Dim i As Integer

            Dim defaultIndex As Integer = -1

			TrKontorCbo.Items.Clear()

            SQLStr = "SELECT DisplayedName, ActorID, SocialSecurityOfficeNo FROM Customer WHERE ActorType = " & -3 & "  ORDER BY DisplayedName"
			
			rs = New ADODB.Recordset
			rs.Open(SQLStr, AdoCon, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)
			
            If Not rs.EOF Then
                While Not rs.EOF
                    Dim displayName As String = IkkeNull(rs.Fields("DisplayedName").Value)
                    i = TrKontorCbo.Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem(displayName, CInt(rs.Fields("ActorID").Value)))
                    ' Only for Norway or Denmark, and only when the patient has a non-empty
                    ' PasFKNr, does a row whose SocialSecurityOfficeNo equals it become the
                    ' default. If several rows match, the last one read wins, because defaultIndex
                    ' is overwritten.
                    If (UpgradeSupport.OpusLang = Language.Norge Or UpgradeSupport.OpusLang = Language.Danmark) And objPas.PasFKNr <> "" And IkkeNull(rs.Fields("SocialSecurityOfficeNo").Value) = objPas.PasFKNr Then
                        defaultIndex = i
                    End If
                    rs.MoveNext()
                End While
            End If

			rs.Close()
			rs = Nothing
            ' Setting SelectedIndex to -1 leaves the combo with no selection when no office
            ' matched.
            If TrKontorCbo.Items.Count > 0 Then TrKontorCbo.SelectedIndex = defaultIndex
		Catch ex As Exception
			VisErr(Me, ex, "Kostnadsoverslag, HentTrygdekontor")
		End Try
	End Sub
	''' <summary>
	''' Fills FSelskapCbo with MainActor rows of ActorType -6, storing ActorID as item data. There
	''' is no ORDER BY, so the order, and therefore the preselected first item, is whatever the
	''' database returns.
	''' </summary>
	Private Sub HentForsSelskap()
		Try
			Dim SQLStr As String
			Dim rs As ADODB.Recordset
			
			FSelskapCbo.Items.Clear()
			
            SQLStr = "SELECT DisplayedName, ActorID FROM MainActor WHERE ActorType = " & -6
			
			rs = New ADODB.Recordset
			rs.Open(SQLStr, AdoCon, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)
			
			If Not rs.EOF Then
				Do Until rs.EOF
					FSelskapCbo.Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem(IkkeNull(rs.Fields("DisplayedName").Value), CInt(rs.Fields("ActorID").Value)))
					rs.MoveNext()
				Loop 
			End If
			rs.Close()
			rs = Nothing
            If FSelskapCbo.Items.Count > 0 Then FSelskapCbo.SelectedIndex = 0
		Catch ex As Exception
			VisErr(Me, ex, "Kostnadsoverslag, HentForsSelskap")
		End Try
	End Sub

	''' <summary>
	''' Fills SosKontorCbo from MainActor rows of ActorType -4 with ActorID as item data, and
	''' selects the first row returned when there is one.
	''' </summary>
	Private Sub HentSosialkontor()
		Try
			Dim SQLStr As String
			Dim rs As ADODB.Recordset
			
			rs = New ADODB.Recordset
			SosKontorCbo.Items.Clear()
			
            SQLStr = "SELECT ActorID, DisplayedName FROM MainActor WHERE ActorType = " & -4

			rs.Open(SQLStr, AdoCon, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)
			
			If Not rs.EOF Then
                Do While Not rs.EOF
                    SosKontorCbo.Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem(IkkeNull(rs.Fields("DisplayedName").Value), CInt(rs.Fields("ActorID").Value)))
                    rs.MoveNext()
                Loop
            End If
            rs.Close()
            rs = Nothing

            If SosKontorCbo.Items.Count > 0 Then SosKontorCbo.SelectedIndex = 0
            'Sosialkontoret ligger i Mainactor fra nå av. Man kan ikke velge persontype for kontoret.
        Catch ex As Exception
            VisErr(Me, ex, "Kostnadsoverslag, HentSosialkontor")
        End Try
    End Sub

    ''' <summary>
    ''' Fills cboCounty from MainActor rows of ActorType -7 with ActorID as item data. Form load
    ''' calls this only for the Swedish language, where the county option replaces the social
    ''' security office.
    ''' </summary>
    Private Sub GetCounty()
        Try
            Dim SQLStr As String
            Dim rs As ADODB.Recordset

            rs = New ADODB.Recordset
            cboCounty.Items.Clear()

            SQLStr = "SELECT ActorID, DisplayedName FROM MainActor WHERE ActorType = " & -7

            rs.Open(SQLStr, AdoCon, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)

            If Not rs.EOF Then
                Do While Not rs.EOF
                    cboCounty.Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem(IkkeNull(rs.Fields("DisplayedName").Value), CInt(rs.Fields("ActorID").Value)))
                    rs.MoveNext()
                Loop
            End If
            rs.Close()
            rs = Nothing

            If cboCounty.Items.Count > 0 Then cboCounty.SelectedIndex = 0
        Catch ex As Exception
            VisErr(Me, ex, "Kostnadsoverslag, HentSosialkontor")
        End Try
    End Sub
	
	''' <summary>
	''' Shows the name and address of a Customer in the address labels. intAdrID is stored first, so
	''' it holds the requested ID even if the lookup fails or finds nothing.
	''' </summary>
	Private Sub SettAdr(ByRef AdrID As Integer)
		Try
			Dim rs As ADODB.Recordset
			
			intAdrID = AdrID
            'Setter pasientnavn og adresse
            If AdrID = 0 Then
                ' An ID of 0 means there is no address, so the labels are blanked without querying
                ' the database.
                lNavn.Text = ""
                lAdr1.Text = ""
                lAdr2.Text = ""
                lPostnr.Text = ""
                lPoststed.Text = ""
            Else
                rs = New ADODB.Recordset
                rs.Open("Select DisplayedName,Address1,Address2,PostalCode,City from Customer where ActorID = " & AdrID, AdoCon, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)
                If Not rs.EOF Then
                    lNavn.Text = IkkeNull(rs.Fields("DisplayedName").Value)
                    lAdr1.Text = IkkeNull(rs.Fields("Address1").Value)
                    lAdr2.Text = IkkeNull(rs.Fields("Address2").Value)
                    ' The postal code is passed through settPostNr before display, while the other
                    ' fields are shown as read.
                    lPostnr.Text = settPostNr(IkkeNull(rs.Fields("PostalCode").Value))
                    lPoststed.Text = IkkeNull(rs.Fields("City").Value)
                Else
                    ' When the ID is not found, resource message 3881 is shown and the labels keep
                    ' whatever they showed before.
                    UserMessage.ShowError(Me, LoadResString(3881))

                End If
                rs.Close()
                rs = Nothing
            End If
        Catch ex As Exception
            VisErr(Me, ex, "SettAdr, Kostnadsoverslag")
        End Try
    End Sub
	
	''' <summary>
	''' _loadingLocaldata stays True for the whole load, so other handlers can tell that controls
	''' are being filled by code. The totals are zeroed before any rows are read, and Translate runs
	''' before the data branches.
	''' </summary>
	Private Sub Kostnadsoverslag_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		Dim rs As ADODB.Recordset
		rs = New ADODB.Recordset
		Dim SQLstr As String
		_loadingLocaldata = True
		Try
			Tot = 0
			dblCompensation = 0
			dblBidrag = 0
			Translate()
			' strID must already be a parenthesised ID list such as "(12,15)", because it is
			' appended directly after IN. These rows load with SeKostOverslag False and include
			' MvaSats and Status.
			If strID <> "" Then
                SQLstr = "SELECT ID,TVR99,InsuranceSystem, Kode, OrgKode, CodeX, Fordeling,Debitering,FKHon,FKHon1,FKHon2,ForhojdErs,TakstID,TakstIDText,Tann,FL1,FL2,FL3,FL4,FL5,Takst,TidsDebTid,Tekst,UtskTekst,RefHon,Hon,Dato,SUBID, MvaSats, Status From Journal "
				SeKostOverslag = False
				SQLstr = SQLstr & " WHERE ID IN " & strID
				SQLstr = SQLstr & " ORDER BY Dato, ID"
				ShowData(SQLstr)
            ElseIf RecordID > 0 Then
                'Dette blokket kjøres når man åpner et eksisterende kostnadsoverslag
                rs = New ADODB.Recordset
                ' An existing estimate is looked up through DentalRecord_ID = RecordID, using a
                ' client-side cursor.
                rs.CursorLocation = ADODB.CursorLocationEnum.adUseClient

                SQLstr = "Select * from CostEstimate Where DentalRecord_ID = " & RecordID
                rs.Open(SQLstr, AdoCon, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)
                If Not rs.EOF Then
                    txtNotes.Text = IkkeNull(rs.Fields("Notes").Value)
                    txtPrintOutText.Text = IkkeNull(rs.Fields("PrintOutText").Value)
                    txtPrintOutHeader.Text = IkkeNull(rs.Fields("PrintOutHeader").Value)
                    If UpgradeSupport.OpusLang = Language.sverige Then
                        txtInsuranceStartValue1.Text = IkkeNull(rs.Fields("Insurance1StartValue").Value)
                        txtInsuranceStartValue2.Text = IkkeNull(rs.Fields("Insurance2StartValue").Value)
                    End If
                    ' The stored totals and TotalVAT are read into form fields here instead of
                    ' being recalculated from the rows.
                    dblTotalAmount = IkkeNull(rs.Fields("TotalAmount").Value)
                    dblEstimatedCost = IkkeNull(rs.Fields("EstimatedCost").Value)
                    dblTotalInsurance1 = IkkeNull(rs.Fields("TotalInsurance1").Value)
                    dblTotalInsurance2 = IkkeNull(rs.Fields("TotalInsurance2").Value)
                    _totalVAT = IkkeNullTall(rs.Fields("TotalVAT").Value)
                    CostEstimateID = rs.Fields("CostEstimateID").Value
                    Dim aTmp As Short = CType(IkkeNullTall(rs.Fields("ATB").Value), Short)

                    ' The grid is filled from the link table joined to Journal through FillGrid,
                    ' with SeKostOverslag True, instead of through ShowData.
                    SQLstr = "Select Journal.Kode, Journal.ID, lnkCostEstimateDentalRecord.* from lnkCostEstimateDentalRecord left join Journal on DentalRecord_ID = Journal.ID "
                    SeKostOverslag = True
                    SQLstr = SQLstr & " WHERE  CostEstimate_ID = " & CostEstimateID
                    SQLstr = SQLstr & " ORDER BY DentalRecord_ID"

                    FillGrid(SQLstr)

                    ' The same link query is run again only to collect the Journal IDs into strID.
                    ' For linked IDs 12 and 15 the loop builds "(12,15," and the trailing comma is
                    ' replaced to give "(12,15)". With no rows the string is just "(", of length
                    ' 1, and becomes "". Because strID is then non-empty, a later Reload takes its
                    ' first branch, which uses the ID list.
                    rs.Close()
                    rs = New ADODB.Recordset
                    rs.CursorLocation = ADODB.CursorLocationEnum.adUseClient
                    rs.Open(SQLstr, AdoCon, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)
                    strID = "("
                    If Not rs.EOF Then
                        Do While Not rs.EOF
                            strID &= rs.Fields("ID").Value.ToString & ","
                            rs.MoveNext()
                        Loop
                    End If
                    rs.Close()
                    strID = If(strID.Length > 1, strID.Remove(strID.Length - 1) & ")", "")
                    SQLstr = "SELECT ID,TVR99,InsuranceSystem, Kode, OrgKode, CodeX, Fordeling,Debitering,FKHon,FKHon1,FKHon2,ForhojdErs,TakstID,TakstIDText,Tann,FL1,FL2,FL3,FL4,FL5,Takst,TidsDebTid,Tekst,UtskTekst,RefHon,Hon,Dato,SUBID From Journal "
                    SeKostOverslag = False
                    SQLstr = SQLstr & " WHERE ID IN " & strID
                Else
                    ' If no CostEstimate row exists, the journal rows shown are those of the
                    ' current patient GLBPID whose SubID equals RecordID.
                    SQLstr = "SELECT ID,TVR99,Kode, InsuranceSystem, OrgKode, CodeX, Fordeling,Debitering,FKHon,FKHon1,FKHon2,ForhojdErs,TakstID,TakstIDText,Tann,FL1,FL2,FL3,FL4,FL5,Takst,TidsDebTid,Tekst,UtskTekst,RefHon,Hon,Dato,SUBID From Journal "
                    SeKostOverslag = True
                    SQLstr = SQLstr & " WHERE PID = " & GLBPID & " AND SubID = " & RecordID
                    SQLstr = SQLstr & " ORDER BY Dato, ID"
                    ShowData(SQLstr)
                End If
                ' Edit mode is switched off for both outcomes of the RecordID branch, but not for
                ' the ID-list or quotation branches.
                SetEditMode(False)
            Else
                ' When RecordID is not positive, it is treated as a Quotation_ID, and the rows
                ' come through lnkQuotationDentalRecord. Tann is also returned as Tooth, and
                ' TakstID as PriceCode.
                SQLstr = "SELECT ID ,InsuranceSystem, Tann as Tooth,Surface, Kode, OrgKode, CodeX, Fordeling,Debitering,FKHon,FKHon1,FKHon2,ForhojdErs,TakstID as PriceCode,TakstIDText,Tann,FL1,FL2,FL3,FL4,FL5,Takst,TidsDebTid,Tekst,UtskTekst,RefHon,Hon,Dato,SUBID From Journal "
                SeKostOverslag = True
                SQLstr = SQLstr & " Where Journal.ID in (Select DentalRecord_ID from lnkQuotationDentalRecord WHERE Quotation_ID = " & RecordID & ")"
                SQLstr = SQLstr & " ORDER BY Dato, ID"
                ShowData(SQLstr)
            End If

            ' The patient ID GLBPID serves as the Customer ActorID for the address labels.
            SettAdr(GLBPID)
            HentSosialkontor()

            'Hent trygdekontor
            If UpgradeSupport.OpusLang = Language.sverige Then
                ' Sweden hides the social security office option and its start-value panel and
                ' shows the county choice instead. Finland hides the office option with no
                ' replacement, and every other language loads the offices.
                TrKontOpt.Visible = False
                Me.TrKontorCbo.Visible = False
                Me.panelSweInsuranceStartValue.Visible = False
                GetCounty()
                orbCounty.Visible = True
                cboCounty.Visible = True
            ElseIf UpgradeSupport.OpusLang = Language.finland Then
                TrKontOpt.Visible = False
                Me.TrKontorCbo.Visible = False
            Else
                Call HentTrygdekontor()
            End If

            'Hent forsikringsselskap
            HentForsSelskap()

            ' This layout step runs for every data source, hiding the same set of controls and
            ' fixing the notes height.
            txtNotes.Height = 160
            cmdTVR2008.Visible = False
            chkATB1.Visible = False
            chkATB2.Visible = False
            chkHighcostResetflag.Visible = False
            lblPlannedTreatmentDate.Visible = False
            dtpPlannedTreatmentDate.Visible = False

            ' The rows are resized only after the grid has been filled by one of the branches
            ' above.
            AutoResizeGridRows()
        Catch ex As Exception
            ' The flag is cleared before the error is shown and again after the Try block, so it
            ' ends False whether or not loading fails.
            _loadingLocaldata = False
            VisErr(Me, ex, "Kostnadsoverslag, Form_Load")

        End Try

        _loadingLocaldata = False

    End Sub

    ''' <summary>
    ''' Repeats the three data-source branches of form load after zeroing the totals. It does not
    ''' translate, set the flag, refill the combos or address, change the layout or rebuild strID.
    ''' After a load that built strID from linked rows, the first branch runs here.
    ''' </summary>
    Private Sub Kostnadsoverslag_Reload()
        Dim rs As ADODB.Recordset
        rs = New ADODB.Recordset
        Dim SQLstr As String
        Try

            Tot = 0
            dblCompensation = 0
            dblBidrag = 0

            If strID <> "" Then
                SQLstr = "SELECT ID,TVR99,InsuranceSystem, Kode, OrgKode, CodeX, Fordeling,Debitering,FKHon,FKHon1,FKHon2,ForhojdErs,TakstID,TakstIDText,Tann,FL1,FL2,FL3,FL4,FL5,Takst,TidsDebTid,Tekst,UtskTekst,RefHon,Hon,Dato,SUBID, MvaSats, Status From Journal "
                SeKostOverslag = False
                SQLstr = SQLstr & " WHERE ID IN " & strID
                SQLstr = SQLstr & " ORDER BY Dato, ID"
                ShowData(SQLstr)
            ElseIf RecordID > 0 Then
                'Dette blokket kjøres når man åpner et eksisterende kostnadsoverslag
                rs = New ADODB.Recordset
                rs.CursorLocation = ADODB.CursorLocationEnum.adUseClient

                SQLstr = "Select * from CostEstimate Where DentalRecord_ID = " & RecordID
                rs.Open(SQLstr, AdoCon, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)
                If Not rs.EOF Then
                    txtNotes.Text = IkkeNull(rs.Fields("Notes").Value)
                    txtPrintOutText.Text = IkkeNull(rs.Fields("PrintOutText").Value)
                    txtPrintOutHeader.Text = IkkeNull(rs.Fields("PrintOutHeader").Value)
                    If UpgradeSupport.OpusLang = Language.sverige Then
                        txtInsuranceStartValue1.Text = IkkeNull(rs.Fields("Insurance1StartValue").Value)
                        txtInsuranceStartValue2.Text = IkkeNull(rs.Fields("Insurance2StartValue").Value)
                    End If
                    dblTotalAmount = IkkeNull(rs.Fields("TotalAmount").Value)
                    dblEstimatedCost = IkkeNull(rs.Fields("EstimatedCost").Value)
                    dblTotalInsurance1 = IkkeNull(rs.Fields("TotalInsurance1").Value)
                    dblTotalInsurance2 = IkkeNull(rs.Fields("TotalInsurance2").Value)
                    _totalVAT = IkkeNullTall(rs.Fields("TotalVAT").Value)
                    CostEstimateID = rs.Fields("CostEstimateID").Value
                    Dim aTmp As Short = CType(IkkeNullTall(rs.Fields("ATB").Value), Short)

                    SQLstr = "Select Journal.Kode, Journal.ID, lnkCostEstimateDentalRecord.* from lnkCostEstimateDentalRecord left join Journal on DentalRecord_ID = Journal.ID "
                    SeKostOverslag = True
                    SQLstr = SQLstr & " WHERE  CostEstimate_ID = " & CostEstimateID
                    SQLstr = SQLstr & " ORDER BY DentalRecord_ID"

                    ' This branch ends with FillGrid from the link table and does not rebuild
                    ' strID or change edit mode.
                    FillGrid(SQLstr)

                Else
                    SQLstr = "SELECT ID,TVR99,Kode, InsuranceSystem, OrgKode, CodeX, Fordeling,Debitering,FKHon,FKHon1,FKHon2,ForhojdErs,TakstID,TakstIDText,Tann,FL1,FL2,FL3,FL4,FL5,Takst,TidsDebTid,Tekst,UtskTekst,RefHon,Hon,Dato,SUBID From Journal "
                    SeKostOverslag = True
                    SQLstr = SQLstr & " WHERE PID = " & GLBPID & " AND SubID = " & RecordID
                    SQLstr = SQLstr & " ORDER BY Dato, ID"
                    ShowData(SQLstr)
                End If
                ' This closes the CostEstimate recordset opened above, whether or not a
                ' CostEstimate row was found.
                rs.Close()
            Else
                SQLstr = "SELECT ID ,InsuranceSystem, Tann as Tooth,Surface, Kode, OrgKode, CodeX, Fordeling,Debitering,FKHon,FKHon1,FKHon2,ForhojdErs,TakstID as PriceCode,TakstIDText,Tann,FL1,FL2,FL3,FL4,FL5,Takst,TidsDebTid,Tekst,UtskTekst,RefHon,Hon,Dato,SUBID From Journal "
                SeKostOverslag = True
                SQLstr = SQLstr & " Where Journal.ID in (Select DentalRecord_ID from lnkQuotationDentalRecord WHERE Quotation_ID = " & RecordID & ")"
                SQLstr = SQLstr & " ORDER BY Dato, ID"
                ShowData(SQLstr)
            End If
        Catch ex As Exception
            VisErr(Me, ex, "Kostnadsoverslag, Form_Load")

        End Try
    End Sub

End Class
