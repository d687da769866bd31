' Shows a patient's bill to the insurance office and lets the user create, change and print it.
' Load resets the form's state fields and shows the patient from objPas. For an existing bill
' (RegnID > 0), HentType enables the option buttons that match the journal rows and checks the
' first one. For a new bill, VisTyper(SoknID) fills the choices. Checking an option sets
' m_DeknType and m_RegnType, then calls VisType and VisData, and cmdOK either creates the bill and
' prints it, or updates it. The lookup buttons exchange their result with other dialogs through
' the shared MainOpus.GLBLong and GLBString globals.
Option Strict Off
Option Explicit On

Imports ADODB
Imports OPUS.UI.General
Imports OPUS.Rome.Service
Imports log4net
Imports OPUS.BusinessLogic
Imports OPUS.BusinessLogic.Enums.Iceland
Imports C1.Win.C1TrueDBGrid
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Friend Class frmIsTrygdRegning
	Inherits OPUS.UI.General.frmBase


    ''' <summary>
    ''' Together with the handler below, this keeps a rule: the extra-secretary box can be checked
    ''' only while the one-secretary box is checked. Setting the other box here fires its handler,
    ''' but that handler acts only on Unchecked, so the two do not loop.
    ''' </summary>
    Private Sub chkTimeMedEkstraSekretær_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkTimeMedEkstraSekretær.CheckStateChanged
        If chkTimeMedEkstraSekretær.CheckState = System.Windows.Forms.CheckState.Checked Then
            chkTimeMedEnSekretær.CheckState = System.Windows.Forms.CheckState.Checked
        End If
    End Sub

    Private Sub chkTimeMedEnSekretær_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkTimeMedEnSekretær.CheckStateChanged
        ' CheckState 0 is Unchecked. Clearing the one-secretary box also clears the
        ' extra-secretary box.
        If chkTimeMedEnSekretær.CheckState = 0 Then
            chkTimeMedEkstraSekretær.CheckState = System.Windows.Forms.CheckState.Unchecked
        End If
    End Sub

    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' The search window returns its pick in the global MainOpus.GLBLong. The old value is kept,
    ''' and only a changed value counts as a pick. For example, with 0 before and 57 after,
    ''' HentTL(57) runs; if the value stays at 0 (cancel), nothing is looked up. The global is then
    ''' put back so later users of it see the old value.
    ''' </summary>
    Private Sub cmdForrigeTannlege_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdForrigeTannlege.Click
        Dim SelID As Integer
        SelID = MainOpus.GLBLong
        Call OpenSearchWindow(eventSender, OPUS.Data.Main.ActorType.Tannlege, False, False, OPUS.Global.SearchType.Normal)
        If SelID <> MainOpus.GLBLong Then
            Call HentTL(MainOpus.GLBLong)
        End If
        MainOpus.GLBLong = SelID
    End Sub

    ''' <summary>
    ''' Works like the previous-dentist lookup, but searches social insurance offices and fills
    ''' txtEgenandelTK through HentTK.
    ''' </summary>
    Private Sub cmdGetEgenandelTK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdGetEgenandelTK.Click
        Dim SelID As Integer
        SelID = MainOpus.GLBLong
        OpenSearchWindow(eventSender, OPUS.Data.Main.ActorType.SocialInsuranceOffice, False, False, OPUS.Global.SearchType.Normal)
        If SelID <> MainOpus.GLBLong Then
            Call HentTK(MainOpus.GLBLong)
        End If
        MainOpus.GLBLong = SelID
    End Sub

    Private Sub cmdGetICD10_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdGetICD10.Click
        Dim frmVelgDiag As New frm_VelgDiagnose()
        ' Both globals are cleared first, so values left over from an earlier dialog cannot be
        ' taken for a selection.
        MainOpus.GLBString = ""
        MainOpus.GLBString2 = ""
        frmVelgDiag.ShowDialog()

        ' Fields are filled only when the dialog set both the diagnosis text and the code. The
        ' globals are then cleared again.
        If MainOpus.GLBString <> "" And MainOpus.GLBString2 <> "" Then
            txtDiagnose.Text = MainOpus.GLBString
            txtICD10.Text = MainOpus.GLBString2
        End If

        MainOpus.GLBString = ""
        MainOpus.GLBString2 = ""
    End Sub


    ''' <summary>
    ''' The select dialog returns a numeric ID. It is formatted with the 0000 pattern (301 becomes
    ''' 0301) and matched against Kommunekode. The name the dialog returned is replaced by the name
    ''' stored in Postadresseregister. An ID of 0 or less leaves the field as it was.
    ''' </summary>
    Private Sub cmdTidlKommune_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdTidlKommune.Click
        Dim i As Integer
        Dim strKommunekode As String
        Dim strKommunenavn As String

        Dim frmKommune As New frmSelect
        frmKommune.Text = "Hent kommune"
        frmKommune.ShowDialog()
        i = frmKommune.SelectedID
        strKommunenavn = frmKommune.SelectedName

        If i > 0 Then
            strKommunekode = VB6.Format(CStr(i), "0000")
            strKommunenavn = IkkeNull(sqlGet("SELECT DISTINCT Kommunenavn FROM Postadresseregister WHERE Kommunekode LIKE '" & strKommunekode & "'", True, Nothing))
            txtTidlKommune.Text = strKommunenavn
        End If
    End Sub

    ''' <summary>
    ''' On any error, control jumps to ErrorHandler. That handler resets the wait cursor and reports
    ''' through VisErr, so the cursor is never left spinning.
    ''' </summary>
    Private Sub frmIsTrygdRegning_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        On Error GoTo ErrorHandler

        Windows.Forms.Cursor.Current = Cursors.WaitCursor

        ' Per-bill state is reset on every load. m_Dato starts at OLE date 0 until the new-bill
        ' branch sets it to today.
        m_IkkeTaMed = New Collection
        m_DeknType = 0
        m_RegnType = 0
        m_KanEndre = False
        m_Dato = Date.FromOADate(0)
        m_Tekniker = 0
        m_Tid = 0
        m_Ref = 0
        m_Egen = 0
        m_Hon = 0
        m_Dekning = 0
        m_Tillegg = 0
        ' Setting Value to Nothing after the range leaves each date picker with no preset date.
        ' The self-payment date may reach the end of the current year; the other dates stop at
        ' today.
        cboDatoForrigeDeloppgjør.MinDate = MakeDate("1990", "01", "01")
        cboDatoForrigeDeloppgjør.MaxDate = Today
        cboDatoForrigeDeloppgjør.Value = Nothing
        cboDatoVedtakTilsagn.MinDate = MakeDate("1900", "01", "01")
        cboDatoVedtakTilsagn.MaxDate = Today
        cboDatoVedtakTilsagn.Value = Nothing
        cboDatoVedtakTilleggssøknad.MinDate = MakeDate("1900", "01", "01")
        cboDatoVedtakTilleggssøknad.MaxDate = Today
        cboDatoVedtakTilleggssøknad.Value = Nothing
        cboEgenandelDato.MinDate = MakeDate("1990", "01", "01")
        cboEgenandelDato.MaxDate = MakeDate(Year(Today), "12", "31")
        cboEgenandelDato.Value = Nothing

        lblPasNavnTxt.Text = (objPas.PasENavn & ", " & objPas.PasFNavn)
        lblPasPersNrTxt.Text = (VB6.Format(objPas.PasFDato, "ddmmyy") & " " & objPas.PasPersNr)
        lblPasAdresseTxt.Text = (objPas.PasAdr1 & " " & objPas.PasPostNr & " " & objPas.PasPostSted)
        ' The municipality name comes from the stored municipality number when the patient has
        ' one. Otherwise it is derived from the postcode.
        If objPas.Kommune <> "" Then
            lblPasKommuneTxt.Text = KommNavnAvKommnr(objPas.Kommune)
        Else
            lblPasKommuneTxt.Text = KommNavnAvPostnr(objPas.PasPostNr)
        End If


        m_FrikortDato = objPas.PasFKDato
        WkrPrint.IniWorker((pubWID), pubCID)

        If Not DirekteOppgjor Then
            Me.Text = "Reikning TR"
        Else
            Me.Text = "Beint uppgjör TR"
        End If

        ' With an existing bill, HentType checks an option button, which fires its CheckedChanged
        ' handler and fills the grid. A new bill starts editable, dated today.
        If RegnID > 0 Then
            '--- endre / visning
            HentType(RegnID)
            cmdPrint.Visible = True
            cmdOK.Text = "&Lagre"
        Else
            '--- ny
            m_Dato = Today
            m_KanEndre = True
            VisTyper(SoknID)
        End If

        ' Set only after the branch above. While loading, HentType therefore does not close the
        ' form even when it finds no journal rows.
        bLoaded = True

        Windows.Forms.Cursor.Current = Cursors.Default
        Exit Sub
ErrorHandler:
        Windows.Forms.Cursor.Current = Cursors.Default

        Call VisErr("frmTrygdRegning.Load")
    End Sub

    ''' <summary>
    ''' The columns are cleared and recreated so that repeated calls do not add to them. The ortho
    ''' layout gets 14 columns (indexes 0 to 13) and any other type gets 12 (0 to 11).
    ''' ResizeGridCols indexes up to 13 or 11, so it must be called with the same type as the latest
    ''' call here.
    ''' </summary>
    Private Sub IniGridCols(ByVal BehType As OpusIsTreatmentType)
        'oppretter disse kolonnene nå, slik at de kommer i riktig rekkefølge
        'de vil bli fylt etter hvert

        Dim i As Integer
        Dim intMax As Integer

        With TDBGrid

            .RecordSelectors = False

            .Splits(0).ExtendRightColumn = True
            'kolonnene fylles etter hvert og formateres av Resize

            If BehType = OpusIsTreatmentType.Ortho Then
                ' The loop bound below is inclusive, so 13 gives 14 columns.
                intMax = 13
            Else
                intMax = 11
            End If
            .Columns.Clear()
            For i = 0 To intMax
                .Columns.Add(New C1.Win.C1TrueDBGrid.C1DataColumn)
            Next i

        End With
    End Sub

    ''' <summary>
    ''' Columns 0 to 2 are set the same way for both layouts. Column 0 holds an ID and is hidden
    ''' (width 0, not visible); columns 1 and 2 are narrow. Captions, alignment and widths from
    ''' column 3 on depend on the treatment type.
    ''' </summary>
    Private Sub ResizeGridCols(ByVal RefType As OpusIsTreatmentType)
        Dim i As Integer
        With TDBGrid

            .Columns(0).Caption = "ID" 'NB filter i prøveskjema
            .Splits(0).DisplayColumns(0).DataColumn.Caption = "ID" 'NB filter i prøveskjema
            .Splits(0).DisplayColumns(0).Width = 0
            .Splits(0).DisplayColumns(0).Visible = False

            .Columns(1).Caption = "" 'NB filter i prøveskjema
            .Splits(0).DisplayColumns(1).DataColumn.Caption = ""
            .Splits(0).DisplayColumns(1).Width = 10


            .Columns(2).Caption = "#" 'NB filter i prøveskjema
            .Splits(0).DisplayColumns(2).DataColumn.Caption = "#"
            .Splits(0).DisplayColumns(2).Width = 10

            ' The ortho layout fills columns 3 to 13 and puts the text column at 5. The other
            ' layout stops at 11 and puts the wide text column at 8.
            If RefType = OpusIsTreatmentType.Ortho Then
                For i = 3 To 13
                    With .Splits(0).DisplayColumns(i)
                        Select Case i
                            Case 3
                                .DataColumn.Caption = "ID"
                                .Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Far
                                .Width = 28
                            Case 4
                                .DataColumn.Caption = "Dags."
                                .Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Near
                                .Width = 62
                            Case 5
                                .DataColumn.Caption = "Texti"
                                .Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Near
                                .Width = 190
                            Case 6
                                .DataColumn.Caption = "Taxti"
                                .Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Far
                                .Width = 50
                            Case 7
                                .DataColumn.Caption = "Timagjald"
                                .Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Far
                                .Width = 56
                            Case 8
                                .DataColumn.Caption = "Timalengd"
                                .Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Far
                                .Width = 68
                            Case 9
                                .DataColumn.Caption = "Verð TR"
                                .Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Far
                                .Width = 56
                            Case 10
                                .DataColumn.Caption = "Fjöldi"
                                .Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Far
                                .Width = 36
                            Case 11
                                .DataColumn.Caption = "Efni"
                                .Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Far
                                .Width = 56
                            Case 12
                                .DataColumn.Caption = "Smiða"
                                .Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Far
                                .Width = 56
                            Case 13
                                .DataColumn.Caption = "Verð"
                                .Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Far
                                .Width = 56
                        End Select
                    End With
                Next i

            Else
                For i = 3 To 11
                    With .Splits(0).DisplayColumns(i)
                        Select Case i
                            Case 3
                                .DataColumn.Caption = "ID"
                                .Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Far
                                .Width = 28
                            Case 4
                                .DataColumn.Caption = "Dags."
                                .Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Near
                                .Width = 62
                            Case 5
                                .DataColumn.Caption = "Tn"
                                .Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Far
                                .Width = 34
                            Case 6
                                .DataColumn.Caption = "Timalengd"
                                .Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Far
                                .Width = 68
                            Case 7
                                .DataColumn.Caption = "Taxti"
                                .Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Far
                                .Width = 50
                            Case 8
                                .DataColumn.Caption = "Texti"
                                .Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Near
                                .Width = 270
                            Case 9
                                .DataColumn.Caption = "Verð TR"
                                .Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Far
                                .Width = 76
                            Case 10
                                .DataColumn.Caption = "E.gr. TR"
                                .Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Far
                                .Width = 60
                            Case 11
                                .DataColumn.Caption = "Hlúti sjúk."
                                .Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Far
                                .Width = 60
                        End Select
                    End With
                Next i

            End If


        End With
    End Sub

    Private Function Stopp() As Boolean
    End Function

	''' <summary>
	''' Joins the items of m_IkkeTaMed after the prefix. The flag n is false only before the first
	''' item, so no leading comma appears. Items 4 and 9 give "Stop IDs: 4, 9"; an empty collection
	''' gives just the prefix.
	''' </summary>
	Private Function StoppListe() As String
        Dim str As Object
		Dim strGrep As String
		
		strGrep = "Stop IDs: "
		Dim n As Boolean
		
		For	Each str In m_IkkeTaMed
			If n Then
				strGrep = strGrep & ", " & str
			Else
				strGrep = strGrep & str
				n = True
			End If
		Next str
		
		StoppListe = strGrep
		
	End Function

    ''' <summary>
    ''' Reads one Pasient row and shows title, first name and surname joined by spaces. A missing
    ''' row gives a warning. IDs of 0 or less do nothing.
    ''' </summary>
    Private Sub HentTL(ByVal ID As Integer)
        Dim matt As New ADODB.Recordset()

        If ID > 0 Then
            Dim strSQL As String
            strSQL = "SELECT Title, Navn, Fornavn FROM Pasient WHERE ID=" & ID
            matt.Open(strSQL, AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, -1)
            If Not matt.EOF Then
                txtForrigeTannlege.Text = IkkeNull(matt.Fields("Title").Value) & " " & IkkeNull(matt.Fields("Fornavn").Value) & " " & IkkeNull(matt.Fields("Navn").Value)
            Else
                UserMessage.ShowWarning(Me, "Fant ikke tannlege. Kan være slettet")
            End If
            matt.Close()
        End If
        matt = Nothing
    End Sub
	
    ''' <summary>
    ''' Unlike HentTL, only Navn is used, and a missing row leaves the field unchanged without a
    ''' warning.
    ''' </summary>
    Private Sub HentTK(ByVal ID As Integer)
        Dim matt As New ADODB.Recordset()

        If ID > 0 Then
            Dim strSQL As String
            strSQL = "SELECT Navn,Adr1,Adr2,Postnr, FKNr FROM Pasient WHERE ID=" & ID
            matt.Open(strSQL, AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, -1)
            If Not matt.EOF Then
                txtEgenandelTK.Text = IkkeNull(matt.Fields("Navn").Value)
            End If
            matt.Close()
        End If
        matt = Nothing
    End Sub
	
    Private Sub optType_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optType.CheckedChanged

        ' CheckedChanged fires for the button being unchecked as well as the one being checked.
        ' Acting only when Checked is true keeps the handler to one run per choice. The
        ' control-array index becomes the bill type.
        If eventSender.Checked Then
            Dim Index As Short = optType.GetIndex(eventSender)
            ' The dental options set m_DeknType to 0; the ortho options set it to 1. VisType later
            ' casts this value to OpusIsTreatmentType.
            m_DeknType = 0
            m_RegnType = Index
            VisType(m_RegnType)
            VisData(m_DeknType, m_RegnType)
        End If
    End Sub

    Private Sub optTypeOrtho_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optTypeOrtho.CheckedChanged

        If eventSender.Checked Then
            Dim Index As Short = optTypeOrtho.GetIndex(eventSender)
            ' Same flow as the dental handler, but this one marks the ortho coverage type.
            m_DeknType = 1
            m_RegnType = Index
            VisType(m_RegnType)
            VisData(m_DeknType, m_RegnType)
        End If
    End Sub

	''' <summary>
	''' Replaces arrGrid and rebuilds the grid columns for m_DeknType. It then sets a fixed layout:
	''' the previous-dentist fields are moved, the self-payment, diagnosis and recommended-amount
	''' controls are hidden, and the sum boxes 2 and 3 are shown with their captions.
	''' </summary>
	Private Sub VisType(ByVal RegnType As Integer)
		'viser innholdet i en type regning

        arrGrid = New OPUSXarrayDB
		
		'ny funk:
        IniGridCols(CType(m_DeknType, OpusIsTreatmentType))
		
		' CheckState 1 is Checked. The former-municipality label is only ever shown here, never
		' hidden.
		If chkNyPasient.CheckState = 1 Then
			'make visible
			lblTidlKommune.Visible = True
		End If
		
		'spesifiserer posisjon tilgiveligheten
		lblForrigeTannlege.Left = VB6.TwipsToPixelsX(3300)
		' Positions are given in twips and converted to pixels for the current screen.
		txtForrigeTannlege.Left = VB6.TwipsToPixelsX(3240)
		txtForrigeTannlege.Width = VB6.TwipsToPixelsX(3795)
		
		lblEgenandelDato.Visible = False
		cboEgenandelDato.Visible = False
		Line15.Visible = False
		lblEgenandelTK.Visible = False
		txtEgenandelTK.Visible = False
		cmdGetEgenandelTK.Visible = False
		
		lblDiagnose.Visible = False
		txtDiagnose.Visible = False
		lblICD10.Visible = False
		txtICD10.Visible = False
		cmdGetICD10.Visible = False
		
		
		Frame1.Height = VB6.TwipsToPixelsY(795)
		
		
		Line10.Visible = False
		Line11.Visible = False
        Line13.Visible = False
		Label3.Visible = False
		Label4.Visible = False
		
		txtAnbefaltBeløpTilsagn.Visible = False
		txtAnbefaltBeløpTilleggssøknad.Visible = False
		
		lblSum2.Visible = True
        lblSum2.Text = "E.gr TR"
        txtSum2.Visible = True

        lblSum3.Visible = True
        lblSum3.Text = "Hlúti sjúk."
		txtSum3.Visible = True
		
		
        lblSum4.Text = "Samtals"
		
		
		
		
		' Lets pending window messages run so the changed layout paints before control returns to
		' the caller.
		System.Windows.Forms.Application.DoEvents()
		
	End Sub
	''' <summary>
	''' Takes the TVRID of the given Journal row and reads every Journal row with that TVRID,
	''' leaving out codes 32000, 32001 and 22400. Each row with a numeric Refusjon enables the
	''' option whose index equals that value: in optType when Fordeling is Dental, otherwise in
	''' optTypeOrtho. For example, rows (3, Dental) and (5, ortho) enable optType(3) and
	''' optTypeOrtho(5); optType(3) is then checked, which sets m_RegnType to 3.
	''' </summary>
	Private Sub HentType(ByVal RegningID As Integer)
        'NB RegningID er ID i Journal-tabell
        Dim i As Integer

        Windows.Forms.Cursor.Current = Cursors.WaitCursor
		
		' Clears the checkboxes and text fields first so no values remain from a bill shown
		' earlier.
		chkVedtakTilsagn.CheckState = System.Windows.Forms.CheckState.Unchecked
        chkTilleggssøknad.CheckState = System.Windows.Forms.CheckState.Unchecked
		txtAnbefaltBeløpTilsagn.Text = ""
        txtAnbefaltBeløpTilleggssøknad.Text = ""
		
		chkTimeMedEnSekretær.CheckState = System.Windows.Forms.CheckState.Unchecked
		chkTimeMedEkstraSekretær.CheckState = System.Windows.Forms.CheckState.Unchecked
		chkDeloppgjør.CheckState = System.Windows.Forms.CheckState.Unchecked
		txtDeloppgjørNummer.Text = ""
        txtBeløpTidligereFakturert.Text = ""
	
        Dim cnn As ADODB.Connection
        Dim rstTreat As ADODB.Recordset
        Dim strSQL As String
        Dim intRef As Integer
        Dim intDeknType As OpusIsTreatmentType
        Dim intRefDekn As OpusIsTreatmentType
        Dim intTVRID As Integer = 0
        ' Among optType, only the indexes found in the rows below end up enabled.
        For i = 1 To 12
            optType(i).Checked = False
            optType(i).Enabled = False
        Next i
        ' A separate connection is opened with AdoCon's connection string and closed once the rows
        ' are read.
        cnn = New ADODB.Connection
        cnn.ConnectionString = AdoCon.ConnectionString
        cnn.Open()
        intTVRID = sqlGet("SELECT TVRID FROM Journal WHERE ID = " & RegningID, False, cnn)
        strSQL = "SELECT * FROM Journal WHERE Journal.TVRID = " & intTVRID & " AND Kode NOT IN (32000,32001,22400)"
        rstTreat = New ADODB.Recordset
        rstTreat.Open(strSQL, cnn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, -1)
        While Not rstTreat.EOF
            ' A null Fordeling becomes 0 through IkkeNullTall.
            intDeknType = IkkeNullTall(rstTreat.Fields("Fordeling").Value)
            If IsNumeric(rstTreat.Fields("Refusjon").Value) Then
                ' Refusjon is used directly as a control-array index, so it must lie within the
                ' arrays' index range.
                i = rstTreat.Fields("Refusjon").Value
                ' Only the first row with a numeric Refusjon picks the type that is checked at the
                ' end.
                If intRef = 0 Then
                    intRef = i
                    intRefDekn = intDeknType
                End If
                If intDeknType = OpusIsTreatmentType.Dental Then
                    optType(i).Enabled = True
                Else
                    optTypeOrtho(i).Enabled = True
                End If
            End If
            rstTreat.MoveNext()
        End While
        rstTreat = Nothing
        cnn.Close()
        cnn = Nothing
        Windows.Forms.Cursor.Current = Cursors.Default
        ' Checking the option fires its CheckedChanged handler, which runs VisType and VisData.
        ' With no matching rows the form closes, but only after Load has finished.
        If intRef > 0 Then
            If intRefDekn = OpusIsTreatmentType.Dental Then
                optType(intRef).Checked = True
            Else
                optTypeOrtho(intRef).Checked = True
            End If
        Else
            If bLoaded Then
                Me.Close()
            End If
        End If
        System.Windows.Forms.Application.DoEvents()
	End Sub
	


    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
        ' A partial settlement must have a numeric number before anything is saved.
        If chkDeloppgjør.CheckState = CheckState.Checked And Not IsNumeric(txtDeloppgjørNummer.Text) Then
            UserMessage.ShowWarning(Me, "Du må angi et tall i feltet for deloppgjørsnummer")
            Exit Sub
        End If

        ' A new bill is created from the current coverage type and bill type, and it is printed if
        ' the returned ID is positive. RegnID is then set back to 0 and VisTyper runs again, so
        ' the form stays ready for another new bill. An existing bill is updated in place.
        If RegnID = 0 Then
            If Not Stopp() Then
                RegnID = NyTrygdRegning(m_DeknType, m_RegnType)
                If RegnID > 0 Then
                    SkrivIsTrygdRegning(RegnID, True)
                End If
                RegnID = 0
                VisTyper(SoknID)
            End If
        Else
            If Not Stopp() Then
                OppdaterTrygdRegning(m_DeknType, m_RegnType, RegnID)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Only a saved bill (RegnID &gt; 0) can be printed. Load shows this button only in edit mode.
    ''' </summary>
    Private Sub cmdPrint_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdPrint.Click
        If RegnID > 0 Then
            SkrivIsTrygdRegning(RegnID, True)
        Else
            UserMessage.ShowWarning(Me, "Intet å skrive ut")
        End If
    End Sub
End Class
