' Edits a two-page trauma examination form backed by the TraumeU table. Page 1 is a row keyed by
' ID, and page 2 is a row whose RefID points back to that ID. Load fills the form from those rows,
' or, for a new form, from the patient's newest TraumeD diagnosis. OK pushes the visible page into
' the arrays, writes the arrays to disk, then logs the form and its teeth in the journal.
' WritePage, ID and the shared recordset rs tie these steps together.
Option Strict Off
Option Explicit On
Imports ADODB
Imports OPUS.UI.General
Imports OPUS.Global
Partial Friend Class frm_TraumeU
	Inherits OPUS.UI.General.frmBase


	''' <summary>
	''' Positions rs on the TraumeU row for one page, creating the row if it is missing, and fills
	''' its fields. The field assignments stay pending on rs, because WritePage does not call Update
	''' after them. Any error is shown to the user and cleared, so the caller carries on.
	''' </summary>
	Private Sub WritePage(ByRef Page As Short)
		On Error GoTo err_Renamed
		If rs.State Then rs.Close()
		If Page = 1 Then
			' A page 1 row is found by its own ID. For a new form ID is 0, which matches no row,
			' so the EOF branch creates one.
			rs.Open("Select * From TraumeU Where ID=" & ID & " And Side=" & Page, UpgradeSupport.AdoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
			If rs.EOF Then
				rs.AddNew()
				rs.Fields("BID").Value = pubWID
				rs.Fields("PID").Value = GLBPID
				rs.Fields("RID").Value = pubCID
				rs.Update()
                ' The new row's ID is taken from the recordset that added it. Page 2 rows point
                ' back to it through RefID, so page 1 must be written before page 2.
                ID = rs.Fields("ID").Value
				If rs.State Then rs.Close()
				rs.Open("Select * From TraumeU Where ID=" & ID, UpgradeSupport.AdoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
			End If
		ElseIf Page = 2 Then 
			' Page 2 is looked up through RefID, so it relies on ID having been set by an earlier
			' page 1 write or by Load.
			rs.Open("Select * From TraumeU Where RefID=" & ID & " And Side=" & Page, UpgradeSupport.AdoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
			If rs.EOF Then
				rs.AddNew()
				' A new page 2 row only needs its link to page 1 here. Owner fields and Side are
				' set further down for both pages.
				rs.Fields("RefID").Value = ID
			End If
		End If
		If Page = 1 Then
			' An empty company box leaves the stored value untouched instead of blanking it.
			If txtFSelskap.Text <> "" Then rs.Fields("FSelskap").Value = txtFSelskap.Text
			' Anything that is not a date, such as an empty picker, is stored as NULL rather than
			' failing the assignment.
			If IsDate(cboDato8.Value) Then
				rs.Fields("Dato8").Value = cboDato8.Value
			Else
                rs.Fields("Dato8").Value = System.DBNull.Value
			End If
			If IsDate(cboDato9.Value) Then
				rs.Fields("Dato9").Value = cboDato9.Value
			Else
                rs.Fields("Dato9").Value = System.DBNull.Value
			End If
			If chkYrkesSkade.CheckState = System.Windows.Forms.CheckState.Checked Then
				' Checked is stored as -1, the VB True value. An indeterminate box matches neither
				' branch and keeps its old value.
				rs.Fields("YrkesSkade").Value = - 1
			ElseIf chkYrkesSkade.CheckState = System.Windows.Forms.CheckState.Unchecked Then 
				rs.Fields("YrkesSkade").Value = 0
			End If
		End If
		' These are stamped on every write, so both pages carry the current time and the active
		' owner IDs.
		rs.Fields("Dato").Value = Now
		rs.Fields("BID").Value = pubWID
		rs.Fields("PID").Value = GLBPID
		rs.Fields("RID").Value = pubCID
		rs.Fields("Side").Value = Page
		Exit Sub
err_Renamed: 
		UserMessage.ShowError(Me, Err.Number & " " & Err.Description)
		Err.Clear()
	End Sub
	Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
		Me.Close()
	End Sub
	''' <summary>
	''' Prefills the tooth-related fields of a new form from the patient's most recent TraumeD row
	''' (ORDER BY Dato DESC). Only that first row is read.
	''' </summary>
	Private Sub HentDiagnose()
		' With Resume Next, a field that fails to convert, such as a NULL into Text, is skipped
		' and the remaining fields are still filled.
		On Error Resume Next
		Dim rsD As New ADODB.Recordset
		rsD.Open("Select * From TraumeD Where PID=" & GLBPID & " Order By Dato DESC;", UpgradeSupport.AdoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
		If Not rsD.EOF Then
			cboDato0.Value = rsD.Fields("UDato").Value
			' Each of the six tooth slots Tenner0 to Tenner5 is converted to a display name. The
			' value passes through IkkeNullTall before the Short conversion.
			Tann(0).Text = JOURNAL1.GetToothName(CShort(IkkeNullTall(rsD.Fields("Tenner0").Value)))
			Tann(1).Text = JOURNAL1.GetToothName(CShort(IkkeNullTall(rsD.Fields("Tenner1").Value)))
			Tann(2).Text = JOURNAL1.GetToothName(CShort(IkkeNullTall(rsD.Fields("Tenner2").Value)))
			Tann(3).Text = JOURNAL1.GetToothName(CShort(IkkeNullTall(rsD.Fields("Tenner3").Value)))
			Tann(4).Text = JOURNAL1.GetToothName(CShort(IkkeNullTall(rsD.Fields("Tenner4").Value)))
			Tann(5).Text = JOURNAL1.GetToothName(CShort(IkkeNullTall(rsD.Fields("Tenner5").Value)))
			Lukasjon(0).Text = rsD.Fields("Lukasjon0").Value
			Lukasjon(1).Text = rsD.Fields("Lukasjon1").Value
			Lukasjon(2).Text = rsD.Fields("Lukasjon2").Value
			Lukasjon(3).Text = rsD.Fields("Lukasjon3").Value
			Lukasjon(4).Text = rsD.Fields("Lukasjon4").Value
			Lukasjon(5).Text = rsD.Fields("Lukasjon5").Value
			Sublukasjon(0).Text = rsD.Fields("Sublukasjon0").Value
			Sublukasjon(1).Text = rsD.Fields("Sublukasjon1").Value
			Sublukasjon(2).Text = rsD.Fields("Sublukasjon2").Value
			Sublukasjon(3).Text = rsD.Fields("Sublukasjon3").Value
			Sublukasjon(4).Text = rsD.Fields("Sublukasjon4").Value
			Sublukasjon(5).Text = rsD.Fields("Sublukasjon5").Value
			Perkusjon(0).Text = rsD.Fields("Perkusjon0").Value
			Perkusjon(1).Text = rsD.Fields("Perkusjon1").Value
			Perkusjon(2).Text = rsD.Fields("Perkusjon2").Value
			Perkusjon(3).Text = rsD.Fields("Perkusjon3").Value
			Perkusjon(4).Text = rsD.Fields("Perkusjon4").Value
			Perkusjon(5).Text = rsD.Fields("Perkusjon5").Value
			Farge(0).Text = rsD.Fields("Farge0").Value
			Farge(1).Text = rsD.Fields("Farge1").Value
			Farge(2).Text = rsD.Fields("Farge2").Value
			Farge(3).Text = rsD.Fields("Farge3").Value
			Farge(4).Text = rsD.Fields("Farge4").Value
			Farge(5).Text = rsD.Fields("Farge5").Value
			Sensibilitet(0).Text = rsD.Fields("Sensibilitet0").Value
			Sensibilitet(1).Text = rsD.Fields("Sensibilitet1").Value
			Sensibilitet(2).Text = rsD.Fields("Sensibilitet2").Value
			Sensibilitet(3).Text = rsD.Fields("Sensibilitet3").Value
			Sensibilitet(4).Text = rsD.Fields("Sensibilitet4").Value
			Sensibilitet(5).Text = rsD.Fields("Sensibilitet5").Value
			txtRontgen(0).Text = rsD.Fields("Rontgen").Value
			Tann(0).Focus()
		End If
		If rsD.State Then rsD.Close()
	End Sub

	Private Sub cmdPrint_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdPrint.Click
		On Error Resume Next
		PrintSkjema()
	End Sub
	''' <summary>
	''' Normalises a colour entry to upper case and picks a background colour from it.
	''' </summary>
	Private Sub Farge_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Farge.TextChanged
		Dim Index As Short = Farge.GetIndex(eventSender)
		On Error Resume Next

		Farge(Index).ForeColor = System.Drawing.Color.Black
		Farge(Index).Text = UCase(Farge(Index).Text)
		' When the entry starts with a digit, only its last character decides the colour, matched
		' against resource strings 8551 to 8553. Otherwise the whole text is matched against 8554
		' to 8557, and anything else gives white.
		If IsNumeric(Strings.Left(Farge(Index).Text, 1)) Then
			' If the last character is not numeric, CInt fails and Resume Next moves on. The If
			' block below sets BackColor in every case anyway.
			Farge(Index).BackColor = System.Drawing.ColorTranslator.FromOle(CInt(Strings.Right(Farge(Index).Text, 1)))
			If Strings.Right(Farge(Index).Text, 1) = LoadResString(8551) Then
                Farge(Index).BackColor = System.Drawing.ColorTranslator.FromOle(RGB(0, 193, 225))
			ElseIf Strings.Right(Farge(Index).Text, 1) = LoadResString(8552) Then 
				Farge(Index).BackColor = System.Drawing.Color.Yellow
			ElseIf Strings.Right(Farge(Index).Text, 1) = LoadResString(8553) Then 
                Farge(Index).BackColor = System.Drawing.ColorTranslator.FromOle(&HFF80FF)
			Else
				Farge(Index).BackColor =  System.Drawing.Color.White
			End If
		ElseIf Farge(Index).Text = LoadResString(8554) Then 
            Farge(Index).BackColor = System.Drawing.ColorTranslator.FromOle(RGB(125, 125, 125))
			Farge(Index).ForeColor = System.Drawing.Color.White
		ElseIf Farge(Index).Text = LoadResString(8555) Then 
            Farge(Index).BackColor = System.Drawing.ColorTranslator.FromOle(RGB(125, 125, 125))
		ElseIf Farge(Index).Text = LoadResString(8556) Then 
            Farge(Index).BackColor = System.Drawing.ColorTranslator.FromOle(RGB(60, 60, 100))
		ElseIf Farge(Index).Text = LoadResString(8557) Then 
            Farge(Index).BackColor = System.Drawing.ColorTranslator.FromOle(RGB(75, 100, 75))
		Else
			Farge(Index).BackColor = System.Drawing.Color.White
		End If
		' Rewriting Text moves the caret, so END puts it back at the end for further typing.
		System.Windows.Forms.SendKeys.Send("{END}")
	End Sub
	Private Sub frm_TraumeU_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Activated
	End Sub
	''' <summary>
	''' Builds the form. Rows are opened first, the controls and page arrays are prepared next, and
	''' only then is data loaded, with Loaded held False throughout.
	''' </summary>
	Private Sub frm_TraumeU_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		On Error Resume Next
		translate()
		'Hvis rs er definert, lukk den.
		If rs.State Then rs.Close()
		Dim SQL As String
		If ID > 0 Then
			' This picks up the page 1 row, which must belong to the current patient, plus its
			' page 2 row through RefID. Ordering by Side keeps page 1 first.
			SQL = "SELECT TraumeU.* FROM TraumeU WHERE (((TraumeU.ID)=" & ID & ") AND ((TraumeU.PID)=" & GLBPID & ")) OR (((TraumeU.RefID)=" & ID & ")) ORDER BY TraumeU.Side;"
		Else
			SQL = "Select * From TraumeU Where PID=" & GLBPID
		End If
        rs.Open(SQL, UpgradeSupport.AdoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
		Call FormatMSDate(cboDato0)
		Call FormatMSDate(cboDato1)
		Call FormatMSDate(cboDato2)
		Call FormatMSDate(cboDato3)
		Call FormatMSDate(cboDato4)
		Call FormatMSDate(cboDato5)
		Call FormatMSDate(cboDato6)
		Call FormatMSDate(cboDato7)
		Call FormatMSDate(cboDato8)
		Call FormatMSDate(cboDato9)
		Call BlankFelter()
		' Upper bound 2 gives indexes 0 to 2. The page loops use 1 and 2, matching the two scroll
		' values.
		ReDim aDato0(2)
		ReDim aDato1(2)
		ReDim aDato2(2)
		ReDim aDato3(2)
		ReDim aDato4(2)
		ReDim aDato5(2)
		ReDim aDato6(2)
		ReDim aDato7(2)
		ReDim aTenner(2)
		ReDim aTennerTemp(3)
		ReDim aLukasjon(2)
		ReDim aSublukasjon(2)
		ReDim aPerkusjon(2)
		ReDim aFarge(2)
		ReDim aSensibilitet(2)
		ReDim aRontgen0(2)
		ReDim aRontgen1(2)
		ReDim aRontgen2(2)
		ReDim aRontgen3(2)
		ReDim aRontgen4(2)
		ReDim aRontgen5(2)
		ReDim aRontgen6(2)
		ReDim aRontgen7(2)
		Loaded = False
        SideScroll.Minimum = 1
        SideScroll.Maximum = 2
        SideScroll.Value = 1
		OldSide = 1
        ' An existing form (ID > 0) is read from disk into the arrays and page 1 is shown. A new
        ' form is prefilled from the latest diagnosis instead.
        If ID > 0 Then
            ArrayFromDisk()
            ShowArray(CShort(SideScroll.Value))
            System.Windows.Forms.Application.DoEvents()
        Else
            HentDiagnose()
        End If

		System.Windows.Forms.Application.DoEvents()
		Loaded = True
	End Sub

	''' <summary>
	''' Copies the eight date pickers into the slots for both pages, so pages 1 and 2 hold identical
	''' dates afterwards.
	''' </summary>
	Private Sub SetDateArray()
		Dim i As Short
		For i = 1 To 2
            aDato0(i) = cboDato0.Value
            aDato1(i) = cboDato1.Value
            aDato2(i) = cboDato2.Value
            aDato3(i) = cboDato3.Value
            aDato4(i) = cboDato4.Value
            aDato5(i) = cboDato5.Value
            aDato6(i) = cboDato6.Value
            aDato7(i) = cboDato7.Value
        Next
	End Sub
	Private Sub frm_TraumeU_Closing(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles Me.Closing
		' Cancel round-trips through a Short (True becomes -1), so closing is never blocked here.
		Dim Cancel As Short = eventArgs.Cancel
		' ID is reset so the next Load without a set ID takes the new-form path.
		ID = 0
		eventArgs.Cancel = Cancel
	End Sub
	Private Sub Sensibilitet_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Sensibilitet.Leave
		Dim Index As Short = Sensibilitet.GetIndex(eventSender)
		On Error Resume Next
		Sensibilitet(Index).Text = UCase(Sensibilitet(Index).Text)
	End Sub


	''' <summary>
	''' Saves the form and records it in the journal. The order is: page arrays, then TraumeU, then
	''' a 24401 entry, then SNOMED statistics, then the tooth rows. Each OK adds another 24401
	''' entry.
	''' </summary>
	Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
		'connect to journal
        Dim i As Short 
		On Error GoTo ErrHandler
		'... lagre dataene

        PutArray(CShort(SideScroll.Value))
        ArrayToDisk()

		MainOpus.objJr.rs.AddNew()
		MainOpus.objJr.rs.Fields("BID").Value = pubWID
		MainOpus.objJr.rs.Fields("PID").Value = GLBPID
		MainOpus.objJr.rs.Fields("RID").Value = pubCID
		MainOpus.objJr.rs.Fields("User_ID").Value = OpusGlobal.Instance.ActiveUser.UserID
		MainOpus.objJr.rs.Fields("Dato").Value = Now
		MainOpus.objJr.rs.Fields("kode").Value = CShort(24401)
		MainOpus.objJr.rs.Fields("Status").Value = "T"
		MainOpus.objJr.rs.Fields("Fakturert").Value = False
		' tmpID links the journal entry and its tooth rows, and it is also the key the delete
		' below uses.
		MainOpus.objJr.rs.Fields("RefTBID").Value = tmpID
		MainOpus.objJr.rs.Fields("Tekst").Value = LoadResString(5781)
		MainOpus.objJr.rs.Update()

		Dim objSnoStat As New SnomedCTStat(UpgradeSupport.AdoCon)
		' The ID of the entry just added is read back from the recordset right after Update.
		objSnoStat.Snomed_UpdateStatFromID(CInt(MainOpus.objJr.rs.Fields("ID").Value), False, False)

		'delete old teethrecords
		Dim intRecordsAffected As Integer
		' Tooth rows for this form are removed before being re-added. Without this, every save
		' would duplicate them. For example, saving twice with teeth 11 and 21 still leaves two
		' rows, not four.
		modODBC.sqlExecute("Delete From Journal Where Kode=" & 24400 & " And RefTBID=" & tmpID, intRecordsAffected, True)


		For i = 0 To 5
			' Only numeric entries that the journal accepts as valid teeth get a row, and each one
			' is hidden (Skjult = -1).
			If IsNumeric(Tann(i).Text) Then
				If JOURNAL1.ValidTooth(Tann(i).Text) Then
					MainOpus.objJr.rs.AddNew()
					MainOpus.objJr.rs.Fields("BID").Value = pubWID
					MainOpus.objJr.rs.Fields("PID").Value = GLBPID
					MainOpus.objJr.rs.Fields("RID").Value = pubCID
					MainOpus.objJr.rs.Fields("User_ID").Value = OpusGlobal.Instance.ActiveUser.UserID
					MainOpus.objJr.rs.Fields("Dato").Value = Now
					MainOpus.objJr.rs.Fields("Status").Value = "U"
					MainOpus.objJr.rs.Fields("Skjult").Value = -1
					MainOpus.objJr.rs.Fields("RefTBID").Value = tmpID
					MainOpus.objJr.rs.Fields("Fakturert").Value = 0
					MainOpus.objJr.rs.Fields("Tann").Value = JOURNAL1.GetToothNr(Tann(i).Text)
					MainOpus.objJr.rs.Fields("Tekst").Value = LoadResString(5785)
					MainOpus.objJr.rs.Fields("kode").Value = CShort(24400)
					MainOpus.objJr.rs.Update()
				End If
			End If
		Next

        OpusGlobal.Instance.DoRefreshDentalForms(Nothing, False, False)
		Me.Close()
		Exit Sub
' Steps completed before the error are not rolled back, and the form stays open.
ErrHandler:
		MsgBox(Err.Description, MsgBoxStyle.Exclamation)

	End Sub
End Class
