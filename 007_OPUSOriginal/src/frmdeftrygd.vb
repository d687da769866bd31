' Edits the insurance rate rows of one price list in a shared ADO recordset, with Norwegian
' (OpusLang 0) and Icelandic (OpusLang 4) variants that use different queries, columns and
' controls. Load fills the type combo and the price-list box List2; selecting the last price list
' makes OppdaterListe reload rs and rebuild List1 as fixed-width text rows, each keyed by the
' record's AbsolutePosition. Picking a List1 row moves rs to that record, and SettData copies its
' fields into the edit controls. Edits raise Dirty, New raises NyReg, and Lagre writes the
' controls back to the current or a new record before reloading the list. Closing the form closes
' rs and offers to save while either flag is set.
Option Strict Off
Option Explicit On
Imports Microsoft.VisualBasic.Compatibility
Imports OPUS.UI.General
Imports Opus.Common
Imports Opus.Norsk
Imports OPUS.BusinessLogic.Enums.Iceland
Friend Class frmDefTrygd
    Inherits OPUS.UI.General.frmBase

	''' <summary>
	''' Nonzero (-1) while the controls hold a record started with New that is not yet saved; Lagre
	''' uses it to decide on AddNew, and Delete is refused while it is set.
	''' </summary>
	Dim NyReg As Short
	''' <summary>
	''' Set to -1 by every edit control's change event and cleared after loading or saving, so it
	''' marks unsaved edits for the close prompt.
	''' </summary>
	Dim Dirty As Short
	''' <summary>
	''' Client-side recordset shared by all handlers; its current record is the one shown in the
	''' edit controls and written by Lagre.
	''' </summary>
	Private rs As ADODB.Recordset
    Dim Gruppe As String
    ''' <summary>
    ''' Insurance system of the selected price list, read in OppdaterListe; IS2022 or later turns on
    ''' the TilDato column and controls.
    ''' </summary>
    Dim InsuranceSystem As OpusNInsuranceSystem
    ''' <summary>
    ''' Full insurance name per List1 row, kept at the same index as List1.Items so the tooltip can
    ''' show names cut to 60 characters in the row.
    ''' </summary>
    Private _rowFullText As New List(Of String)
    ''' <summary>
    ''' List1 row the tooltip was last set for; -1 means none, so the next mouse move always sets
    ''' it.
    ''' </summary>
    Private _lastTooltipIndex As Integer = -1

	''' <summary>
	''' Discards edits: reloads the current record into the controls, or blanks them when rs has no
	''' current record.
	''' </summary>
	Private Sub AvbrytPB_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles AvbrytPB.Click
		NyReg = 0
		Dirty = 0
        If Not rs.EOF Then
            SettData()
        Else
            BehandlingT.Text = ""
            TakstNrT.Text = ""
            BelT.Text = ""
            HonT.Text = ""
            If cboType.Items.Count > 0 Then
                cboType.SelectedIndex = 0
            End If
            TimeHonT.Text = ""
            HonLavT.Text = ""
            HonHoyT.Text = ""
            txtFraDato.Text = ""
        End If
	End Sub

	'UPGRADE_WARNING: Event TakstNrT.TextChanged may fire when form is initialized. Ekstra kode kan være nødvendig. Klikk for flere: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="4E0662A6-8DDD-4F96-A038-3AC44F0D58D2"'
	Private Sub TakstNrT_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TakstNrT.TextChanged
		Dirty = -1
	End Sub

	'UPGRADE_WARNING: Event BehandlingT.TextChanged may fire when form is initialized. Ekstra kode kan være nødvendig. Klikk for flere: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="4E0662A6-8DDD-4F96-A038-3AC44F0D58D2"'
	Private Sub BehandlingT_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BehandlingT.TextChanged
		Dirty = -1
	End Sub

	'UPGRADE_WARNING: Event BelT.TextChanged may fire when form is initialized. Ekstra kode kan være nødvendig. Klikk for flere: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="4E0662A6-8DDD-4F96-A038-3AC44F0D58D2"'
	Private Sub BelT_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BelT.TextChanged
		Dirty = -1
	End Sub

	'UPGRADE_WARNING: Event cboType.SelectedIndexChanged may fire when form is initialized. Ekstra kode kan være nødvendig. Klikk for flere: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="4E0662A6-8DDD-4F96-A038-3AC44F0D58D2"'
	Private Sub cboType_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboType.SelectedIndexChanged
		Dirty = -1
	End Sub

	'UPGRADE_WARNING: Event HonT.TextChanged may fire when form is initialized. Ekstra kode kan være nødvendig. Klikk for flere: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="4E0662A6-8DDD-4F96-A038-3AC44F0D58D2"'
	Private Sub HonT_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles HonT.TextChanged
		Dirty = -1
	End Sub

	'UPGRADE_WARNING: Event HonTime.TextChanged may fire when form is initialized. Ekstra kode kan være nødvendig. Klikk for flere: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="4E0662A6-8DDD-4F96-A038-3AC44F0D58D2"'
	Private Sub timeHonT_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TimeHonT.TextChanged
		Dirty = -1
	End Sub

	'UPGRADE_WARNING: Event HonLav.TextChanged may fire when form is initialized. Ekstra kode kan være nødvendig. Klikk for flere: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="4E0662A6-8DDD-4F96-A038-3AC44F0D58D2"'
	Private Sub HonlavT_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles HonLavT.TextChanged
		Dirty = -1
	End Sub

	'UPGRADE_WARNING: Event HonhoyT.TextChanged may fire when form is initialized. Ekstra kode kan være nødvendig. Klikk for flere: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="4E0662A6-8DDD-4F96-A038-3AC44F0D58D2"'
    Private Sub HonhoyT_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles HonHoyT.TextChanged
        Dirty = -1
    End Sub

    ''' <summary>
    ''' Closes the form; saving or discarding is handled by the Closing and Closed handlers.
    ''' </summary>
    Private Sub Command5_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdLukk.Click
        Close()
    End Sub

	Private Sub frmDefTrygd_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		' Client cursor so RecordCount and AbsolutePosition are available for the row lookup in
		' List1_SelectedIndexChanged.
		rs = New ADODB.Recordset
		rs.CursorLocation = ADODB.CursorLocationEnum.adUseClient
		' The date-range controls are shown only for Norwegian; OppdaterListe hides TilDato again
		' for systems before IS2022.
		If OpusLang = 0 Then
            lblFraDato.Visible = True
            txtFraDato.Visible = True
            lblTilDato.Visible = True
            txtTilDato.Visible = True
		End If
		' Icelandic has no low/high rates, so those boxes and labels are hidden and the form and
		' list are resized.
		If OpusLang = 4 Then
            Width = 1046
            List1.Width = 861
            HonLavT.Visible = False
            HonHoyT.Visible = False
            Label5.Visible = False
            Label6.Visible = False
            Label3.Text = "E.gr"
            Label4.Text = "Verð"
            Label7.Text = "Tími"
            Label8.Text = "Skrá"
		ElseIf OpusLang = 0 Then
			Width = 1140
            cmdLukk.Left = 1037
		End If

		Me.Text = LoadResString(5511)
        NyPB.Text = LoadResString(14)
        SlettPB.Text = LoadResString(15)
        cmdLukk.Text = LoadResString(4)
        LagrePB.Text = LoadResString(5518)
        AvbrytPB.Text = LoadResString(2)
        Label1.Text = LoadResString(5516)
        Label2.Text = LoadResString(5517)

		' Must run before the list is loaded, because SettData selects the combo item by its item
		' data.
		InicboType()

		' HentListe selects a price list, which chains into OppdaterListe and SettData, so the
		' whole first load runs under the wait cursor.
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
		HentListe()
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
	End Sub
	'UPGRADE_WARNING: Event frmDefTrygd.Closing may fire when form is initialized. Ekstra kode kan være nødvendig. Klikk for flere: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="4E0662A6-8DDD-4F96-A038-3AC44F0D58D2"'
	Private Sub frmDefTrygd_Closing(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles Me.Closing
		' The cancel flag is copied out and written back unchanged; the handler only closes the
		' shared recordset.
		Dim Cancel As Short = eventArgs.Cancel
		If rs.State <> ADODB.ObjectStateEnum.adStateClosed Then
			rs.Close()
		End If
		eventArgs.Cancel = Cancel
	End Sub

	'UPGRADE_WARNING: Event frmDefTrygd.Closed may fire when form is initialized. Ekstra kode kan være nødvendig. Klikk for flere: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="4E0662A6-8DDD-4F96-A038-3AC44F0D58D2"'
	Private Sub frmDefTrygd_Closed(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Closed
		' The flags are Shorts, so Or is bitwise and any nonzero result counts as True.
		If (NyReg Or Dirty) Then
			If UserMessage.ShowWarningQuestion(Me, LoadResString(5512)) = Windows.Forms.DialogResult.Yes Then
				Lagre()
			End If
		End If
	End Sub

	''' <summary>
	''' Fills cboType with one item per type, item data being the enum value i: values 0 to 15 for
	''' Norwegian, 0 to 1 for Icelandic.
	''' </summary>
	Private Sub InicboType()
		Dim i As Integer
		Select Case OpusLang
			Case 0	    ' Norsk
                For i = 0 To 15
                    cboType.Items.Add(New VB6.ListBoxItem(NoRefTypeTekst(CType(i, OpusNRefType), ""), i))
                Next
			Case 4	    ' Islandsk
                For i = 0 To 1
                    cboType.Items.Add(New VB6.ListBoxItem(IsTreatmentTypeText(CType(i, OpusIsTreatmentType), ""), i))
                Next
		End Select
		
	End Sub
	
    ''' <summary>
    ''' Saves the edit controls to rs and reloads the list; a name and code are required, and the
    ''' amount and rate must each be empty or numeric, otherwise only a warning is shown.
    ''' </summary>
    Private Sub Lagre()
        Dim gjeldende_ As Short

        If BehandlingT.Text <> "" And TakstNrT.Text <> "" And (BelT.Text = "" Or IsNumeric(BelT.Text)) And (HonT.Text = "" Or IsNumeric(HonT.Text)) Then
            ' Remembers the selected row before OppdaterListe clears List1.
            gjeldende_ = CType(List1.SelectedIndex, Integer)
            Dirty = 0

            'Hvis ny trygdetype så bruker vi addnew
            If (NyReg Or rs.EOF) Then rs.AddNew()
            NyReg = 0
            rs.Fields("Behandling").Value = BehandlingT.Text
            rs.Fields("Takstnr").Value = TakstNrT.Text
            rs.Fields("Bel").Value = TilNull(BelT.Text, "")
            rs.Fields("Hon").Value = TilNull(HonT.Text, "")
            ' Stores the item data of the selected combo item, i.e. the type enum value, not the
            ' list index.
            rs.Fields("RefType").Value = VB6.GetItemData(cboType, cboType.SelectedIndex)
            rs.Fields("HonLav").Value = TilNull(HonLavT.Text, "")
            rs.Fields("HonHoy").Value = TilNull(HonHoyT.Text, "")
            rs.Fields("HonTime").Value = TilNull(TimeHonT.Text, "")
            If OpusLang = 0 Then
                ' The from-date is written only when the picker holds a valid date that differs
                ' from the stored one, so an unchanged date leaves the field untouched.
                If IsDate(txtFraDato.Value) AndAlso rs.Fields("FraDato").Value <> txtFraDato.Value Then
                    rs.Fields("FraDato").Value = txtFraDato.Value
                End If
                ' The to-date exists only for IS2022 and later, matching the query OppdaterListe
                ' opened.
                If InsuranceSystem >= OpusNInsuranceSystem.IS2022 Then
                    If IsDate(txtTilDato.Value) AndAlso rs.Fields("TilDato").Value <> txtTilDato.Value Then
                        rs.Fields("TilDato").Value = txtTilDato.Value
                    End If
                End If
            End If
            rs.Update()
            OppdaterListe(gjeldende_)
        Else
			Call UserMessage.ShowWarning(Me, LoadResString(5513))
		End If
	End Sub
	
	'UPGRADE_WARNING: Event LagrePB.Click may fire when form is initialized. Ekstra kode kan være nødvendig. Klikk for flere: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="4E0662A6-8DDD-4F96-A038-3AC44F0D58D2"'
    Private Sub LagrePB_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles LagrePB.Click
        Lagre()
    End Sub

    ''' <summary>
    ''' Sets the tooltip only when the mouse enters a different row, so it is not reset on every
    ''' move inside a row.
    ''' </summary>
    Private Sub List1_MouseMove(sender As Object, e As MouseEventArgs) Handles List1.MouseMove
        Dim index = List1.IndexFromPoint(e.X, e.Y)
        If index <> _lastTooltipIndex Then
            _lastTooltipIndex = index
            ' IndexFromPoint gives -1 outside any item; the tooltip is shown only for names longer
            ' than the 60 characters displayed in the row.
            If index >= 0 AndAlso index < _rowFullText.Count AndAlso Len(_rowFullText(index)) > 60 Then
                ToolTip1.SetToolTip(List1, _rowFullText(index))
            Else
                ToolTip1.SetToolTip(List1, "")
            End If
        End If
    End Sub

    'UPGRADE_WARNING: Event List1.SelectedIndexChanged may fire when form is initialized. Ekstra kode kan være nødvendig. Klikk for flere: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="4E0662A6-8DDD-4F96-A038-3AC44F0D58D2"'
    Private Sub List1_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles List1.SelectedIndexChanged
        ' Each row's item data is the record's 1-based AbsolutePosition in the whole recordset,
        ' including rows of other price lists; e.g. position 5 means MoveFirst then Move(4).
        rs.MoveFirst()
        Dim account As Long = CType(List1.SelectedItem, OpusListItem).ItemData

        ' A position beyond RecordCount leaves rs on the first record and shows a warning instead
        ' of loading data.
        If account <= rs.RecordCount Then
            rs.Move(CInt(account - 1))
            SettData()
        Else
            Call UserMessage.ShowWarning(Me, LoadResString(5514))
        End If
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Blanks the text fields and marks a new record; rs keeps its current record until Lagre calls
    ''' AddNew.
    ''' </summary>
    Private Sub NyPB_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles NyPB.Click
        NyReg = -1
        BehandlingT.Text = ""
        TakstNrT.Text = ""
        BelT.Text = ""
        HonT.Text = ""
        TimeHonT.Text = ""
        HonLavT.Text = ""
        HonHoyT.Text = ""
        txtFraDato.Text = ""
        TakstNrT.Focus()
    End Sub

    ''' <summary>
    ''' Fills List2 with price lists of type 2 by name, each item carrying its PriceListGUID as item
    ''' data.
    ''' </summary>
    Private Sub HentListe()
        Dim rsLokal As ADODB.Recordset
        Dim sQuery As String
        List2.Items.Clear()

        sQuery = "SELECT Name,PriceListGUID,Active FROM PriceList WHERE Type = 2 ORDER BY Name"
        rsLokal = New ADODB.Recordset
        rsLokal.CursorLocation = ADODB.CursorLocationEnum.adUseClient

        rsLokal.Open(sQuery, AdoCon, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)

        If Not rsLokal.EOF Then
            Do While Not rsLokal.EOF
                List2.Items.Add(New OpusListItem(IkkeNull(rsLokal.Fields("Name").Value), IkkeNull(rsLokal.Fields("PriceListGUID").Value)))
                rsLokal.MoveNext()
            Loop
        Else
            UserMessage.ShowWarning(Me, "Fant ingen trygdetakster!")
        End If
        ' Selecting the last price list fires List2_SelectedIndexChanged, which loads its rows
        ' into List1.
        If List2.Items.Count > 0 Then
            List2.SelectedIndex = List2.Items.Count - 1
        End If
    End Sub

    ''' <summary>
    ''' Reopens rs over all price lists, then adds to List1 only rows of the price list selected in
    ''' List2, built as fixed-width columns for the current language.
    ''' </summary>
    Private Sub OppdaterListe(Optional ByRef SetIndex As Integer = 0)
        Dim Komb As String
        Dim Deltxt As String
        Dim sQuery As String
        Dim PriceList As String
        Try
            sQuery = ""
            System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
            List1.Items.Clear()
            _rowFullText.Clear()
            _lastTooltipIndex = -1
            ' GUID of the selected price list, compared with each record's PriceListGUID in the
            ' loop below.
            PriceList = CType(List2.SelectedItem, OpusListItem).ItemData

            Select Case OpusLang
                Case 0
                    InsuranceSystem = GetNInsuranceListInsuranceSystem(Guid.Parse(CType(List2.SelectedItem, OpusListItem).ItemData))
                    ' IS2022 and later add the TilDato column and sort by FraDato within each sort
                    ' index, so several dated rows for one rate appear in date order.
                    If InsuranceSystem >= OpusNInsuranceSystem.IS2022 Then
                        lblTilDato.Visible = True
                        txtTilDato.Visible = True
                        sQuery = "SELECT Name,PriceListGUID,InsuranceRatesNoGUID,Insurance_GUID,InsuranceCode,InsuranceName,RateLow,Rate,RateHigh,RateHour,Amount,InsuranceType, SortIndex, FraDato, TilDato "
                        sQuery &= "FROM PriceList,Insurance,InsuranceRatesNo "
                        sQuery &= "WHERE(PriceList.PriceListGUID = InsuranceRatesNo.PriceList_GUID) "
                        sQuery &= "AND InsuranceRatesNo.Insurance_GUID =Insurance.InsuranceGUID "
                        sQuery &= "ORDER BY PriceList.Name, InsuranceRatesNo.SortIndex, InsuranceRatesNo.FraDato"
                    Else
                        lblTilDato.Visible = False
                        txtTilDato.Visible = False

                        sQuery = "SELECT Name,PriceListGUID,InsuranceRatesNoGUID,Insurance_GUID,InsuranceCode,InsuranceName,RateLow,Rate,RateHigh,RateHour,Amount,InsuranceType, SortIndex, FraDato "
                        sQuery &= "FROM PriceList,Insurance,InsuranceRatesNo "
                        sQuery &= "WHERE(PriceList.PriceListGUID = InsuranceRatesNo.PriceList_GUID) "
                        sQuery &= "AND InsuranceRatesNo.Insurance_GUID =Insurance.InsuranceGUID "
                        sQuery &= "ORDER BY PriceList.Name, InsuranceRatesNo.SortIndex"
                    End If
                Case 4
                    sQuery = "SELECT Name,PriceListGUID,InsuranceRatesIsGUID,Insurance_GUID,InsuranceCode,InsuranceName,Rate1, RateHour, InsuranceType "
                    sQuery &= "FROM PriceList,Insurance,InsuranceRatesIs "
                    sQuery &= "WHERE(PriceList.PriceListGUID = InsuranceRatesIs.PriceList_GUID) "
                    sQuery &= "AND InsuranceRatesIs.Insurance_GUID =Insurance.InsuranceGUID "
                    sQuery &= "ORDER BY PriceList.Name, Insurance.InsuranceCode"
            End Select

            ' rs is reused across reloads, so any earlier query must be closed before opening the
            ' new one.
            If (rs.State <> ADODB.ObjectStateEnum.adStateClosed) Then
                rs.Close()
            End If

            rs.Open(sQuery, AdoCon, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)

            If Not rs.EOF Then
                Do While Not rs.EOF
                    If PriceList = IkkeNull(rs.Fields("PriceListGUID").Value) Then
                        Select Case OpusLang
                            Case 0
                                Komb = ""

                                Deltxt = IkkeNull(rs.Fields("InsuranceCode").Value)
                                ' Each column is padded to a fixed width so rows line up; e.g.
                                ' code "ABC" gets 4 spaces for 7 characters. A value longer than
                                ' its width gives a negative count, New String throws, and the
                                ' Catch below reports it.
                                Deltxt = Deltxt & New String(" "c, 7 - Len(Deltxt))
                                Komb = Komb & Deltxt

                                ' The name is cut to 60 characters and padded to 61, so at least
                                ' one space always follows it; the full name goes to _rowFullText
                                ' for the tooltip.
                                Deltxt = Strings.Left(IkkeNull(rs.Fields("InsuranceName").Value), 60)
                                Deltxt = Deltxt & New String(" "c, 61 - Len(Deltxt))
                                Komb = Komb & Deltxt

                                Deltxt = NoRefTypeTekst(CType(IkkeNullTall(rs.Fields("InsuranceType").Value), OpusNRefType), "")
                                Deltxt = Deltxt & New String(" "c, 6 - Len(Deltxt))
                                Komb = Komb & Deltxt

                                Deltxt = CType(IkkeNullTall(rs.Fields("RateHour").Value), String)
                                Deltxt = Deltxt & New String(" "c, 7 - Len(Deltxt))
                                Komb = Komb & Deltxt

                                Deltxt = CType(IkkeNullTall(rs.Fields("RateLow").Value), String)
                                Deltxt = Deltxt & New String(" "c, 7 - Len(Deltxt))
                                Komb = Komb & Deltxt

                                Deltxt = CType(IkkeNullTall(rs.Fields("Rate").Value), String)
                                Deltxt = Deltxt & New String(" "c, 7 - Len(Deltxt))
                                Komb = Komb & Deltxt

                                Deltxt = CType(IkkeNullTall(rs.Fields("RateHigh").Value), String)
                                Deltxt = Deltxt & New String(" "c, 6 - Len(Deltxt))
                                Komb = Komb & Deltxt

                                Deltxt = CType(IkkeNullTall(rs.Fields("Amount").Value), String)
                                Deltxt = Deltxt & New String(" "c, 8 - Len(Deltxt))
                                Komb = Komb & Deltxt

                                ' Dates are the field text padded to 14 characters; TilDato is the
                                ' last column and is not padded.
                                Deltxt = IkkeNull(rs.Fields("FraDato").Value)
                                Deltxt = Deltxt & New String(" "c, 14 - Len(Deltxt))
                                Komb = Komb & Deltxt

                                If InsuranceSystem >= OpusNInsuranceSystem.IS2022 Then
                                    Deltxt = CType(IkkeNull(rs.Fields("TilDato").Value), String)
                                    Komb = Komb & Deltxt
                                End If

                                ' AbsolutePosition is stored so a later selection can move rs back
                                ' to this exact record.
                                List1.Items.Add(New OpusListItem(Komb, rs.AbsolutePosition))
                                _rowFullText.Add(IkkeNull(rs.Fields("InsuranceName").Value))

                            Case 4
                                Komb = ""

                                Deltxt = IkkeNull(rs.Fields("InsuranceCode").Value)
                                Deltxt = Deltxt & New String(" "c, 7 - Len(Deltxt))
                                Komb = Komb & Deltxt

                                Deltxt = Strings.Left(IkkeNull(rs.Fields("InsuranceName").Value), 60)
                                Deltxt = Deltxt & New String(" "c, 61 - Len(Deltxt))
                                Komb = Komb & Deltxt

                                Deltxt = IsTreatmentTypeText(CType(IkkeNullTall(rs.Fields("InsuranceType").Value), OpusIsTreatmentType), "")
                                Deltxt = Deltxt & New String(" "c, 6 - Len(Deltxt))
                                Komb = Komb & Deltxt

                                Deltxt = CType(IkkeNullTall(rs.Fields("RateHour").Value), String)
                                Deltxt = Deltxt & New String(" "c, 7 - Len(Deltxt))
                                Komb = Komb & Deltxt

                                ' Blank low-rate column so Rate1 lines up under the Norwegian Rate
                                ' column.
                                Deltxt = ""
                                Deltxt = Deltxt & New String(" "c, 7 - Len(Deltxt))
                                Komb = Komb & Deltxt

                                Deltxt = CType(IkkeNullTall(rs.Fields("Rate1").Value), String)
                                Deltxt = Deltxt & New String(" "c, 7 - Len(Deltxt))
                                Komb = Komb & Deltxt

                                ' Blank high-rate column keeping the Icelandic row the same width
                                ' as the Norwegian one up to the rate.
                                Deltxt = ""
                                Deltxt = Deltxt & New String(" "c, 6 - Len(Deltxt))
                                Komb = Komb & Deltxt

                                Deltxt = ""
                                Komb = Komb & Deltxt

                                List1.Items.Add(New OpusListItem(Komb, rs.AbsolutePosition))
                                _rowFullText.Add(IkkeNull(rs.Fields("InsuranceName").Value))

                        End Select
                    End If
                    rs.MoveNext()
                Loop
                ' Leaves rs on its first record rather than at EOF, so Cancel and Delete find a
                ' current record.
                rs.MoveFirst()
            End If

            ' Reloading replaces what the controls refer to, so pending edits are no longer
            ' tracked.
            Dirty = 0
            System.Windows.Forms.Cursor.Current = Cursors.Default

        Catch e As Exception
            ' Any failure in the query or row building is shown through VisErr instead of being
            ' raised.
            VisErr(Me, e, "DefTrygd.OppdaterListe")
        End Try
    End Sub

    ''' <summary>
    ''' Copies the current record of rs into the edit controls; the rate comes from Rate for
    ''' Norwegian and Rate1 for Icelandic.
    ''' </summary>
    Private Sub SettData()
        BehandlingT.Text = IkkeNull(rs.Fields("InsuranceName").Value)
        TakstNrT.Text = IkkeNull(rs.Fields("InsuranceCode").Value)
        Select Case OpusLang
            Case 0
                HonT.Text = IkkeNull(rs.Fields("Rate").Value)
            Case 4
                HonT.Text = IkkeNull(rs.Fields("Rate1").Value)
        End Select

        Dim Innh As Integer
        Dim i As Integer
        Dim ix As Integer
        ' Selects the combo item whose item data equals the stored type; if none matches, the
        ' previous selection remains.
        Innh = IkkeNullTall(rs.Fields("InsuranceType").Value)
        With cboType
            ix = .Items.Count
            For i = 0 To ix
                If VB6.GetItemData(cboType, i) = Innh Then
                    .SelectedIndex = i
                    Exit For
                End If
            Next
        End With

        TimeHonT.Text = IkkeNull(rs.Fields("RateHour").Value)

        If OpusLang = 0 Then
            BelT.Text = IkkeNull(rs.Fields("Amount").Value)
            HonLavT.Text = IkkeNull(rs.Fields("RateLow").Value)
            HonHoyT.Text = IkkeNull(rs.Fields("RateHigh").Value)
            ' A null or non-date field blanks the picker text instead of assigning a value.
            If IsDate(rs.Fields("FraDato").Value) Then
                txtFraDato.Value = rs.Fields("FraDato").Value
            Else
                txtFraDato.Text = ""
            End If
            If InsuranceSystem >= OpusNInsuranceSystem.IS2022 Then
                If IsDate(rs.Fields("TilDato").Value) Then
                    txtTilDato.Value = rs.Fields("TilDato").Value
                Else
                    txtTilDato.Text = ""
                End If
            End If
        End If

        ' Filling the controls fired their change events, so Dirty is cleared last to mark the
        ' shown data as saved.
        Dirty = 0

    End Sub
    ''' <summary>
    ''' Deletes only a stored record: not for an unsaved New or when rs has no current record, and
    ''' only after confirmation.
    ''' </summary>
    Private Sub SlettPB_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles SlettPB.Click
        If Not rs.EOF And NyReg = 0 Then
            If UserMessage.ShowWarningQuestion(Me, LoadResString(5515)) = Windows.Forms.DialogResult.Yes Then
                rs.Delete()
                Dirty = 0
                Dim Index As Integer = 0
                OppdaterListe(Index)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Changing price list reloads List1 and selects its first row, which loads that record into
    ''' the controls.
    ''' </summary>
    Private Sub List2_SelectedIndexChanged(sender As Object, e As EventArgs) Handles List2.SelectedIndexChanged
        Dim Index As Integer = 0
        OppdaterListe(Index)
        If List1.Items.Count > 0 Then
            List1.SelectedIndex = 0
        End If
    End Sub

    ''' <summary>
    ''' The date pickers count as edits like the text boxes.
    ''' </summary>
    Private Sub txtFraDato_ValueChanged(sender As Object, e As EventArgs) Handles txtFraDato.ValueChanged
        Dirty = -1
    End Sub

    Private Sub txtTilDato_ValueChanged(sender As Object, e As EventArgs) Handles txtTilDato.ValueChanged
        Dirty = -1
    End Sub
End Class
