' Builds an export of one order form. Export asks LagDatabase for a newly created .mdb file and
' opens it through Jet. It writes the business's contact row from the OPUS Business table, then
' copies the chosen TSkjema row and its TJournal rows, column by column, into the file's tables of
' the same names. List1 serves as a scratch list of the column names being copied: it is filled
' first for TSkjema and then refilled for TJournal. Reads go through the shared AdoCon connection,
' while the new file gets its own connection, which LukkEksport closes on both the success and the
' error path. The other members look up a technician's name, reload the tooth control, and reset
' the form and its per-tooth state arrays.
Imports OPUS.UI.General
Imports OPUS.BusinessLogic.Messages
Imports OPUS.BusinessLogic.Domain
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Partial Friend Class frm_Tekniker
    Inherits OPUS.UI.General.frmBase

    Public WithEvents txtPasTel As OPUS.UI.General.OpusTextBox
    Public WithEvents lblPasTel As OPUS.UI.General.OpusLabel
    Public WithEvents txtPasTelMobile As OPUS.UI.General.OpusTextBox
    Public WithEvents lblPasMobile As OPUS.UI.General.OpusLabel

    Public FormInitialized As Boolean = False 'Det er mulig at denne flagg ikke er nødvendig
	''' <summary>
	''' Each array has 49 slots (0 to 48), so it can be indexed directly by the two-digit numbers
	''' 11–18, 21–28, 31–38 and 41–48 that BlankSkjema works through; BlankSkjema never touches the
	''' slots below 11.
	''' </summary>
	Dim TannValgt(48) As Boolean
	Dim TannKode(48) As Integer
	Dim TannImp(48) As Boolean
	Dim TannKlamme(48) As Boolean
	Dim TannFeste(48) As Boolean
	Dim Tann1Valgt(3) As Boolean
	Dim Tann2Valgt(3) As Boolean

    ''' <summary>
    ''' FormInitialized becomes True only when InitializeComponent finishes. If InitializeComponent
    ''' throws, the exception is swallowed, the tooth control is disposed and the flag stays False,
    ''' so callers can check it before using the form.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Try
            InitializeComponent()
            FormInitialized = True
        Catch ex As Exception
            ctl_Tenner.Dispose()
        End Try
    End Sub
	
	''' <summary>
	''' Reads Lastname for the given ActorID from MainActor over AdoCon and returns it through BStr,
	''' or returns an empty string when no row matches; the recordset is closed before returning.
	''' </summary>
	Private Function FinnTeknikerNavn(ByRef ID As Integer) As String
		Dim RsTeknikerNavn As New ADODB.Recordset
        RsTeknikerNavn.Open("Select Lastname From MainActor Where ActorID = " & ID, AdoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
        If Not RsTeknikerNavn.EOF Then
            FinnTeknikerNavn = BStr(RsTeknikerNavn("Lastname").Value)
        Else
            FinnTeknikerNavn = ""
        End If
        RsTeknikerNavn.Close()
	End Function
	
	
	
	Private Sub HentOpusData()
        ' The ID has to be set before ReLoad so the control loads data for this form's record.
        ctl_Tenner.ID = Me.ID

        ctl_Tenner.ReLoad() 'info fra OPC merkede tenner blir hentet av denne rutinen

	End Sub
	
	''' <summary>
	''' The file name is "OT", then a 14-digit day-month-year-hour-minute-second stamp, then the
	''' cleaned text from GlbPrnLn(1), then pubCID zero-padded to 8 digits. For example, text "Tann
	''' Lab A/S" with pubCID 1234 gives OT&lt;stamp&gt;TannLabAS00001234.mdb. The file goes in the
	''' folder VB6.GetPath returns, CreateDB creates it, and the full path is returned.
	''' </summary>
	Public Function LagDatabase(ByRef KID As Integer) As String 'Create a new database
		Dim Filnavn As String
		Filnavn = MainOpus.GlbPrnLn(1)
		' Strips spaces and / \ : " | & @ ? * # so the text can sit inside a file name. / \ : " | ?
		' and * are not allowed in Windows file names.
		Filnavn = Replace(Filnavn, " ", "", 1, -1, CompareMethod.Text)
		Filnavn = Replace(Filnavn, "/", "", 1, -1, CompareMethod.Text)
		Filnavn = Replace(Filnavn, "&", "", 1, -1, CompareMethod.Text)
		Filnavn = Replace(Filnavn, "@", "", 1, -1, CompareMethod.Text)
		Filnavn = Replace(Filnavn, "?", "", 1, -1, CompareMethod.Text)
		Filnavn = Replace(Filnavn, "*", "", 1, -1, CompareMethod.Text)
		Filnavn = Replace(Filnavn, "#", "", 1, -1, CompareMethod.Text)
		Filnavn = Replace(Filnavn, "\", "", 1, -1, CompareMethod.Text)
		Filnavn = Replace(Filnavn, ":", "", 1, -1, CompareMethod.Text)
		Filnavn = Replace(Filnavn, """", "", 1, -1, CompareMethod.Text)
		Filnavn = Replace(Filnavn, "|", "", 1, -1, CompareMethod.Text)
        Filnavn = "OT" & VB6.Format(Now, "ddmmyyyyhhnnss") & Filnavn & VB6.Format(pubCID, "00000000") & ".mdb"
		Filnavn = VB6.GetPath() & "\" & Filnavn
		
		CreateDB(Filnavn)
		LagDatabase = Filnavn
	End Function
	
	'Info som gjelder alle journalnotater
	Public Sub Export(ByRef KID As Integer, ByRef TSkjemaID As Integer)
		'Denne rutinen eksporterer: Kunde/Pasient og Tskjema og disse journalnoter
		'Skjema = tskjema
		'Kunde
		'adr1 = Adr1
		'adr2 = Adr2
		'post= postnr
		'E-mail = E-mail1
		'Tlf1 = TlfArbei
		'tlf2 = Fax
		'Mobil = Mobil
		
        On Error GoTo ErrHandler

		Dim i As Short
		Dim Rstopus As New ADODB.Recordset
		Dim RstSkjema As New ADODB.Recordset
		Dim rsTann As New ADODB.Recordset
		Dim rsKildeSkjema As New ADODB.Recordset
		Dim rsTannSkjema As New ADODB.Recordset
        Dim cnParadox As New ADODB.Connection

        Dim Filnavn As String
        Filnavn = LagDatabase(KID)
        ' The Jet provider is wrapped by MSDataShape, and the client-side cursor set here applies
        ' to every recordset later opened on cnParadox.
        cnParadox.ConnectionString = "Provider=MSDataShape;Data Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Filnavn & ";Persist Security Info=False"
        cnParadox.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        cnParadox.Open()


        ' The aliases rename the Business columns to the names read below. Only the first matching
        ' row is written, as a single Kontakt row with RID set to pubCID and KundeNr set to 0. If
        ' no row matches, Kontakt stays empty and RstSkjema remains closed.
        Rstopus.Open("SELECT BusinessLicenseID as ID, LastName as Navn, FirstName as Fornavn,  Address1 as Adr1, Address2 as Adr2, PostalCode as Postnr,City , Mobile Mobil, Work TlfArbeid, Fax, Email as EMail1 FROM Business WHERE(BusinessLicenseID = " & pubCID & ")", AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
		If Not Rstopus.EOF Then
            RstSkjema.Open("Select * From Kontakt", cnParadox, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
			RstSkjema.AddNew()
			RstSkjema.Fields("RID").Value = pubCID
			RstSkjema.Fields("KundeNr").Value = 0
			RstSkjema.Fields("Firma").Value = Rstopus.Fields("Navn").Value
            RstSkjema.Fields("Adr1").Value = BStr(Rstopus.Fields("Adr1").Value)
            RstSkjema.Fields("Adr2").Value = BStr(Rstopus.Fields("Adr2").Value)
            RstSkjema.Fields("POST").Value = BStr(Rstopus.Fields("Postnr").Value)
            RstSkjema.Fields("Email").Value = BStr(Rstopus.Fields("EMail1").Value)
            RstSkjema.Fields("Tlf1").Value = BStr(Rstopus.Fields("TlfArbeid").Value)
            RstSkjema.Fields("Tlf2").Value = BStr(Rstopus.Fields("Fax").Value)
            RstSkjema.Fields("Mobil").Value = BStr(Rstopus.Fields("Mobil").Value)
            RstSkjema.Update()
		End If
		
        ' Only the form with the requested ID is read. If it does not exist, only the Kontakt row
        ' is exported, and the success message is still shown.
        rsKildeSkjema.Open("Select * From TSkjema Where ID=" & TSkjemaID, AdoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
		If Not rsKildeSkjema.EOF Then
            rsTannSkjema.Open("Select * From TSkjema", cnParadox, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)


            ' Fyll inn mappeliste fra tabellen
            With List1
                .Items.Clear()
                ' Every column except ID is listed, so the export file assigns its own ID to the
                ' copied row; the copy loop below reads the names back from this list.
                For i = 0 To rsKildeSkjema.Fields.Count - 1
                    If rsKildeSkjema.Fields(i).Name <> "ID" Then .Items.Add(rsKildeSkjema.Fields(i).Name)
                Next i
                .SelectedIndex = 0
            End With

			Do While rsKildeSkjema.EOF = False
				rsTannSkjema.AddNew()
				' The export file's TSkjema holds fewer columns than OPUS's (no PID, PKlokke, Kjonn, chkI*,
				' chkP*), so a field it cannot take is skipped and the rest of the order is still copied.
				On Error Resume Next
				For i = 0 To List1.Items.Count - 1
                    ' Conversion depends on the source type. Unicode text columns are written
                    ' through BStr only when their length is nonzero. Date columns get CDate when
                    ' IsDate accepts the value and DBNull otherwise. Every other type goes through
                    ' BNum.
                    If rsKildeSkjema.Fields(VB6.GetItemString(List1, i)).Type = ADODB.DataTypeEnum.adVarWChar Or rsKildeSkjema.Fields(VB6.GetItemString(List1, i)).Type = ADODB.DataTypeEnum.adLongVarWChar Then
                        If Len(rsKildeSkjema.Fields(VB6.GetItemString(List1, i)).Value) Then
                            rsTannSkjema.Fields(VB6.GetItemString(List1, i)).Value = BStr(rsKildeSkjema.Fields(VB6.GetItemString(List1, i)).Value)
                        End If
                    ElseIf rsKildeSkjema.Fields(VB6.GetItemString(List1, i)).Type = ADODB.DataTypeEnum.adDate Then
                        If IsDate(rsKildeSkjema.Fields(VB6.GetItemString(List1, i)).Value) Then
                            rsTannSkjema.Fields(VB6.GetItemString(List1, i)).Value = CDate(rsKildeSkjema.Fields(VB6.GetItemString(List1, i)).Value)
                        Else
                            rsTannSkjema.Fields(VB6.GetItemString(List1, i)).Value = System.DBNull.Value
                        End If
                    Else
                        rsTannSkjema.Fields(VB6.GetItemString(List1, i)).Value = BNum(rsKildeSkjema.Fields(VB6.GetItemString(List1, i)).Value)
                    End If
                Next i
                ' The normal handler is restored before Update, so a failing Update ends the
                ' export instead of being skipped.
                On Error GoTo ErrHandler
                ' JobbNr is forced to 0 after the copy, whatever the source held.
                rsTannSkjema.Fields("JobbNr").Value = 0
				rsTannSkjema.Update()

                rsTann.Open("Select * From TJournal Where SkjemaID=" & TSkjemaID, AdoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
				If Not rsTann.EOF Then
                    ' RstSkjema may still be open on Kontakt, and it has to be closed before it
                    ' can be reopened on the export's TJournal.
                    If RstSkjema.State <> ADODB.ObjectStateEnum.adStateClosed Then RstSkjema.Close()


                    ' Fyll inn mappeliste fra tabellen
                    RstSkjema.Open("Select * From TJournal Where SkjemaID=" & rsKildeSkjema.Fields("ID").Value, cnParadox, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
                    With List1
                        .Items.Clear()
                        ' List1 is refilled with TJournal's column names, replacing the TSkjema
                        ' list used above.
                        For i = 0 To rsTann.Fields.Count - 1
                            If rsTann.Fields(i).Name <> "ID" Then .Items.Add(rsTann.Fields(i).Name)
                        Next i
                        .SelectedIndex = 0
                    End With

					Do While rsTann.EOF = False
                        RstSkjema.AddNew()
						' As above, a field the export file's table cannot take is skipped.
						On Error Resume Next
						For i = 0 To List1.Items.Count - 1
                            ' SkjemaID is not copied. Each journal row is instead linked to the ID
                            ' that the export's TSkjema row holds after its Update, not to the
                            ' OPUS form ID.
                            If rsTann.Fields(VB6.GetItemString(List1, i)).Name = "SkjemaID" Then
                                RstSkjema.Fields(VB6.GetItemString(List1, i)).Value = rsTannSkjema.Fields("ID").Value
                            ElseIf rsTann.Fields(VB6.GetItemString(List1, i)).Type = ADODB.DataTypeEnum.adVarWChar Or rsTann.Fields(VB6.GetItemString(List1, i)).Type = ADODB.DataTypeEnum.adLongVarWChar Then
                                If Len(rsTann.Fields(VB6.GetItemString(List1, i)).Value) Then
                                    ' Unlike the form copy, text here goes through CStr rather
                                    ' than BStr; text of zero length is still left unwritten.
                                    RstSkjema.Fields(VB6.GetItemString(List1, i)).Value = CStr(rsTann.Fields(VB6.GetItemString(List1, i)).Value)
                                End If
                            ElseIf rsTann.Fields(VB6.GetItemString(List1, i)).Type = ADODB.DataTypeEnum.adDate Then
                                If IsDate(rsTann.Fields(VB6.GetItemString(List1, i)).Value) Then
                                    RstSkjema.Fields(VB6.GetItemString(List1, i)).Value = CDate(rsTann.Fields(VB6.GetItemString(List1, i)).Value)
                                Else
                                    RstSkjema.Fields(VB6.GetItemString(List1, i)).Value = System.DBNull.Value
                                End If
                            Else
                                RstSkjema.Fields(VB6.GetItemString(List1, i)).Value = BNum(rsTann.Fields(VB6.GetItemString(List1, i)).Value)
                            End If
                        Next i
                        On Error GoTo ErrHandler
                        RstSkjema.Update()

                        rsTann.MoveNext()
                    Loop
                End If

                rsKildeSkjema.MoveNext()
				' DoEvents lets the form repaint and handle input between copied forms.
				System.Windows.Forms.Application.DoEvents()
			Loop
		End If
        LukkEksport(cnParadox, Rstopus, RstSkjema, rsTann, rsKildeSkjema, rsTannSkjema)
        ' Resource strings 7232 and 7233 are shown together with the full path of the new file.
        UserMessage.ShowInformation(Me, LoadResString(7232) & vbCrLf & vbCrLf & LoadResString(7233) & vbCrLf & Filnavn)
		Exit Sub
' Any other error stops the export: the error is shown and the export database and recordsets are
' closed.
ErrHandler:
        MsgBox(Err.Description, MsgBoxStyle.Critical)
        ' Before closing, LukkEksport also cancels any row that AddNew left half-filled when the
        ' error struck.
        LukkEksport(cnParadox, Rstopus, RstSkjema, rsTann, rsKildeSkjema, rsTannSkjema)
	End Sub

	''' <summary>
	''' Closes each recordset passed in, cancelling any pending AddNew or edit first because ADO
	''' refuses to close a recordset in edit mode, and then closes the connection. Each step has its
	''' own empty Catch, so a failure on one object does not stop the rest from being closed.
	''' Recordsets that are already closed, such as RstSkjema when no business row was found, are
	''' passed over.
	''' </summary>
	Private Sub LukkEksport(ByVal cn As ADODB.Connection, ByVal ParamArray rs() As ADODB.Recordset)
		For Each r As ADODB.Recordset In rs
			Try
				If r.State <> ADODB.ObjectStateEnum.adStateClosed Then
					If r.EditMode <> ADODB.EditModeEnum.adEditNone Then r.CancelUpdate()
					r.Close()
				End If
			Catch
			End Try
		Next
		Try
			If cn.State <> ADODB.ObjectStateEnum.adStateClosed Then cn.Close()
		Catch
		End Try
	End Sub
	
	
	''' <summary>
	''' Restores the empty form. Every tooth in 11–18, 21–28, 31–38 and 41–48 gets resource bitmap
	''' 10110 with no background image, and its Impl, Klamme and Feste controls are moved to Top
	''' 500.
	''' </summary>
	Private Sub BlankSkjema()
		Dim i As Short
		
		For i = 11 To 18
			Tann(i).Image = LoadResPicture(10110, VB6.LoadResConstants.ResBitmap)
			Tann(i).BackgroundImage = Nothing
			Impl(i).Top = 500
			Klamme(i).Top = 500
			Feste(i).Top = 500
		Next 
		
		For i = 21 To 28
			Tann(i).Image = LoadResPicture(10110, VB6.LoadResConstants.ResBitmap)
			Tann(i).BackgroundImage = Nothing
			Impl(i).Top = 500
			Klamme(i).Top = 500
			Feste(i).Top = 500
		Next 
		
		For i = 31 To 38
			Tann(i).Image = LoadResPicture(10110, VB6.LoadResConstants.ResBitmap)
			Tann(i).BackgroundImage = Nothing
			Impl(i).Top = 500
			Klamme(i).Top = 500
			Feste(i).Top = 500
		Next 
		
		For i = 41 To 48
			Tann(i).Image = LoadResPicture(10110, VB6.LoadResConstants.ResBitmap)
			Tann(i).BackgroundImage = Nothing
			Impl(i).Top = 500
			Klamme(i).Top = 500
			Feste(i).Top = 500
		Next 'Blank skjemaet
		
		
		' This loop covers all of 11 to 48, so it also clears slots such as 19, 20, 29 and 30,
		' which have no tooth control above.
		For i = 11 To 48
			TannKode(i) = 0
			TannValgt(i) = False
			TannImp(i) = False
			TannKlamme(i) = False
			TannFeste(i) = False
		Next i
        txtPasNavn.Text = ""
        txtFDato.Text = ""
        txtPasNr.Text = ""
        ' Both date pickers are reset to today, and the time field to the current hour and minute
        ' in 24-hour format.
        cboFerdig.Value = Today
        cboProvet.Value = Today
        txtKlokke.Text = VB6.Format(Now, "HH:mm")
        txtArbeid.Text = ""
        txtFarge.Text = ""
        txtKommentar.Text = ""
        txtVedlegg.Text = ""
        chkBitt.CheckState = System.Windows.Forms.CheckState.Unchecked
        ' The count fields restart at "0" rather than empty.
        txtModeller.Text = "0"
        chkFoto.CheckState = System.Windows.Forms.CheckState.Unchecked
        txtRontgen.Text = "0"
        txtAvtrykk.Text = "0"
		optKjonn(0).Checked = False
		optKjonn(1).Checked = False
        ' IsDirty is cleared after every field has been reset, so the blank form starts out not
        ' marked as changed.
        IsDirty = False
    End Sub

End Class
