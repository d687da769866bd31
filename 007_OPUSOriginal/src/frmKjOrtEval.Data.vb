' Form that edits one scoring record in the kjoEval table: fourteen score combos valued 0 to 3,
' three answer combos, four numeric text boxes and two computed sums. On load it fills the combos,
' opens the form's recordset rs filtered by PID and BID, then finds the row by ID and copies it
' into the controls through LesData. Calc recomputes ASum and RSum whenever a score changes. OK
' adds a row when needed, writes the controls back through LagreData, saves, journals new rows and
' closes. The closing handler releases rs.
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Friend Class frmKjOrtEval
	Inherits OPUS.UI.General.frmBase
	
#Region "Upgrade Support "
	''' <summary>
	''' Returns one shared form, building a new one when none exists or the last was disposed;
	''' m_InitializingDefInstance is true only while that constructor runs.
	''' </summary>
	Public Shared Property DefInstance() As frmKjOrtEval
		Get
			If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
				m_InitializingDefInstance = True
				m_vb6FormDefInstance = New frmKjOrtEval()
				m_InitializingDefInstance = False
			End If
			DefInstance = m_vb6FormDefInstance
		End Get
		Set
			m_vb6FormDefInstance = Value
		End Set
	End Property
#End Region
	
	''' <summary>
	''' ASum is the mean of the nonzero scores in groups 0 to 7; RSum is ASum plus the nonzero
	''' scores of groups 8 to 13. Example: groups 0 to 7 at 2, 3 and zeros gives n=2, G=5, ASum
	''' "2.50"; groups 8 to 13 at 1 and 3 gives T=4, RSum "6.50".
	''' </summary>
	Private Sub Calc()
		On Error Resume Next
		Dim I As Short
		Dim n As Short
		Dim G As Single
		Dim T As Single
		I = 0
		Do While I <= 7
			' Index 0 means unscored and a cleared combo reports -1, so neither counts toward n or
			' G.
			If cboGruppeValg(I).SelectedIndex > 0 Then
				n = n + 1
				G = G + cboGruppeValg(I).SelectedIndex
			End If
			I = I + 1
		Loop 
		' When no group from 0 to 7 is scored, n is 0 and ASum keeps its old text. On Error
		' Resume Next skips any line that fails, so a label keeps its old text instead of raising.
		If n > 0 Then ASum.Text = VB6.Format(G / n, "Fixed")
		n = 0
		I = 8
		Do While I <= 13
			If cboGruppeValg(I).SelectedIndex > 0 Then
				T = T + cboGruppeValg(I).SelectedIndex
			End If
			I = I + 1
		Loop 
		' RSum is built from the displayed ASum text, so an ASum left unchanged by the n=0 case
		' carries into RSum.
		RSum.Text = VB6.Format(CDbl(ASum.Text) + T, "Fixed")
	End Sub
	
	''' <summary>
	''' Copies the controls into the current row of rs; the caller must have positioned rs on a row
	''' or called AddNew, and must call Update afterwards. Text is a String, so each IsDbNull test
	''' passes and every field is written.
	''' </summary>
	Private Sub LagreData()
		If Not IsDbNull(cboGruppeValg(0).Text) Then
			' Scores are stored as the selected index, which matches the shown value because load
			' adds "0" to "3" in order.
			rs.Fields("GruppeInndeling0").Value = cboGruppeValg(0).SelectedIndex
		End If
		If Not IsDbNull(cboGruppeValg(1).Text) Then
			rs.Fields("GruppeInndeling1").Value = cboGruppeValg(1).SelectedIndex
		End If
		If Not IsDbNull(cboGruppeValg(2).Text) Then
			rs.Fields("GruppeInndeling2").Value = cboGruppeValg(2).SelectedIndex
		End If
		If Not IsDbNull(cboGruppeValg(3).Text) Then
			rs.Fields("GruppeInndeling3").Value = cboGruppeValg(3).SelectedIndex
		End If
		If Not IsDbNull(cboGruppeValg(4).Text) Then
			rs.Fields("GruppeInndeling4").Value = cboGruppeValg(4).SelectedIndex
		End If
		If Not IsDbNull(cboGruppeValg(5).Text) Then
			rs.Fields("GruppeInndeling5").Value = cboGruppeValg(5).SelectedIndex
		End If
		If Not IsDbNull(cboGruppeValg(6).Text) Then
			rs.Fields("GruppeInndeling6").Value = cboGruppeValg(6).SelectedIndex
		End If
		If Not IsDbNull(cboGruppeValg(7).Text) Then
			rs.Fields("GruppeInndeling7").Value = cboGruppeValg(7).SelectedIndex
		End If
		If Not IsDbNull(cboGruppeValg(8).Text) Then
			rs.Fields("GruppeInndeling8").Value = cboGruppeValg(8).SelectedIndex
		End If
		If Not IsDbNull(cboGruppeValg(9).Text) Then
			rs.Fields("GruppeInndeling9").Value = cboGruppeValg(9).SelectedIndex
		End If
		If Not IsDbNull(cboGruppeValg(10).Text) Then
			rs.Fields("GruppeInndeling10").Value = cboGruppeValg(10).SelectedIndex
		End If
		If Not IsDbNull(cboGruppeValg(11).Text) Then
			rs.Fields("GruppeInndeling11").Value = cboGruppeValg(11).SelectedIndex
		End If
		If Not IsDbNull(cboGruppeValg(12).Text) Then
			rs.Fields("GruppeInndeling12").Value = cboGruppeValg(12).SelectedIndex
		End If
		If Not IsDbNull(cboGruppeValg(13).Text) Then
			rs.Fields("GruppeInndeling13").Value = cboGruppeValg(13).SelectedIndex
		End If
		If Not IsDbNull(Me.cboGruppeSvar(0).Text) Then
			rs.Fields("AGruppe0").Value = cboGruppeSvar(0).SelectedIndex
		End If
		If Not IsDbNull(Me.cboGruppeSvar(1).Text) Then
			rs.Fields("aGruppe1").Value = cboGruppeSvar(1).SelectedIndex
		End If
		If Not IsDbNull(Me.cboGruppeSvar(2).Text) Then
			rs.Fields("aGruppe2").Value = cboGruppeSvar(2).SelectedIndex
		End If
		If Not IsDbNull(Mhs.Text) Then
			' Val reads leading digits, so "12abc" is stored as 12 and "abc" as 0.
			rs.Fields("mhs").Value = Val(Mhs.Text)
		End If
		If Not IsDbNull(Mvs.Text) Then
			rs.Fields("mvs").Value = Val(Mvs.Text)
		End If
		If Not IsDbNull(Hhs.Text) Then
			rs.Fields("hhs").Value = Val(Hhs.Text)
		End If
		If Not IsDbNull(Hvs.Text) Then
			rs.Fields("hvs").Value = Val(Hvs.Text)
		End If
		If Not IsDbNull(Me.ASum.Text) Then
			' The sums are stored as their formatted text, not as numbers.
			rs.Fields("ASum").Value = Me.ASum.Text
		End If
		If Not IsDbNull(Me.RSum.Text) Then
			rs.Fields("RSum").Value = Me.RSum.Text
		End If
	End Sub
	
	''' <summary>
	''' Copies the current row of rs into the controls; NULL fields leave the defaults set at load.
	''' Stored indices must lie in 0 to 3, the range of items added at load.
	''' </summary>
	Private Sub LesData()
		If Not IsDbNull(rs.Fields("GruppeInndeling0").Value) Then
			cboGruppeValg(0).SelectedIndex = rs.Fields("GruppeInndeling0").Value
		End If
		If Not IsDbNull(rs.Fields("GruppeInndeling1").Value) Then
			cboGruppeValg(1).SelectedIndex = rs.Fields("GruppeInndeling1").Value
		End If
		If Not IsDbNull(rs.Fields("GruppeInndeling2").Value) Then
			cboGruppeValg(2).SelectedIndex = rs.Fields("GruppeInndeling2").Value
		End If
		If Not IsDbNull(rs.Fields("GruppeInndeling3").Value) Then
			cboGruppeValg(3).SelectedIndex = rs.Fields("GruppeInndeling3").Value
		End If
		If Not IsDbNull(rs.Fields("GruppeInndeling4").Value) Then
			cboGruppeValg(4).SelectedIndex = rs.Fields("GruppeInndeling4").Value
		End If
		If Not IsDbNull(rs.Fields("GruppeInndeling5").Value) Then
			cboGruppeValg(5).SelectedIndex = rs.Fields("GruppeInndeling5").Value
		End If
		If Not IsDbNull(rs.Fields("GruppeInndeling6").Value) Then
			cboGruppeValg(6).SelectedIndex = rs.Fields("GruppeInndeling6").Value
		End If
		If Not IsDbNull(rs.Fields("GruppeInndeling7").Value) Then
			cboGruppeValg(7).SelectedIndex = rs.Fields("GruppeInndeling7").Value
		End If
		If Not IsDbNull(rs.Fields("GruppeInndeling8").Value) Then
			cboGruppeValg(8).SelectedIndex = rs.Fields("GruppeInndeling8").Value
		End If
		If Not IsDbNull(rs.Fields("GruppeInndeling9").Value) Then
			cboGruppeValg(9).SelectedIndex = rs.Fields("GruppeInndeling9").Value
		End If
		If Not IsDbNull(rs.Fields("GruppeInndeling10").Value) Then
			cboGruppeValg(10).SelectedIndex = rs.Fields("GruppeInndeling10").Value
		End If
		If Not IsDbNull(rs.Fields("GruppeInndeling11").Value) Then
			cboGruppeValg(11).SelectedIndex = rs.Fields("GruppeInndeling11").Value
		End If
		If Not IsDbNull(rs.Fields("GruppeInndeling12").Value) Then
			cboGruppeValg(12).SelectedIndex = rs.Fields("GruppeInndeling12").Value
		End If
		If Not IsDbNull(rs.Fields("GruppeInndeling13").Value) Then
			cboGruppeValg(13).SelectedIndex = rs.Fields("GruppeInndeling13").Value
		End If
		If Not IsDbNull(rs.Fields("AGruppe0").Value) Then
			cboGruppeSvar(0).SelectedIndex = rs.Fields("AGruppe0").Value
		End If
		If Not IsDbNull(rs.Fields("aGruppe1").Value) Then
			cboGruppeSvar(1).SelectedIndex = rs.Fields("aGruppe1").Value
		End If
		If Not IsDbNull(rs.Fields("aGruppe2").Value) Then
			cboGruppeSvar(2).SelectedIndex = rs.Fields("aGruppe2").Value
		End If
		If Not IsDbNull(rs.Fields("mhs").Value) Then
			Mhs.Text = rs.Fields("mhs").Value
		End If
		If Not IsDbNull(rs.Fields("mvs").Value) Then
			Mvs.Text = rs.Fields("mvs").Value
		End If
		If Not IsDbNull(rs.Fields("hhs").Value) Then
			Hhs.Text = rs.Fields("hhs").Value
		End If
		If Not IsDbNull(rs.Fields("hvs").Value) Then
			Hvs.Text = rs.Fields("hvs").Value
		End If
		If Not IsDbNull(rs.Fields("ASum").Value) Then
			ASum.Text = rs.Fields("ASum").Value
		End If
		If Not IsDbNull(rs.Fields("RSum").Value) Then
			RSum.Text = rs.Fields("RSum").Value
		End If
		' Each SelectedIndex assignment already fires Calc, but this final call makes the sums
		' match the loaded scores, replacing the stored ASum and RSum.
		Calc()
	End Sub
	
	Private Sub PrintEval()
		UI.General.UserMessage.ShowInformation(Me, "TODO: frmKjOrtEval.PrintEval")
	End Sub
	
	''' <summary>
	''' A change in any of the fourteen score combos recalculates both sums in full.
	''' </summary>
	Private Sub cboGruppeValg_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboGruppeValg.SelectedIndexChanged
		Dim Index As Short = cboGruppeValg.GetIndex(eventSender)
		Calc()
	End Sub
	
	
	Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
		' ID is reset so the next opening of the shared form starts a new record; nothing is
		' saved.
		ID = 0
		Me.Close()
	End Sub
	
	Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
		Dim lDate As Date
		Dim JournalNotat As String
		lDate = Now
		
		' A row is appended when the form opened without an ID or the Find at load ran past the
		' last row.
		If ID <= 0 OrElse rs.EOF Then
			rs.AddNew()
			rs.Fields("PID").Value = UpgradeSupport.GLBPID
			rs.Fields("BID").Value = pubWID
			rs.Fields("RID").Value = pubCID
			' Now is read once into lDate, so this row's Dato is fixed before any save.
			rs.Fields("Dato").Value = lDate
			NyReg = True
		End If
		LagreData()
		rs.Update()
		
		' ID is read back from the saved row and passed to the journal as its reference.
		ID = rs.Fields("ID").Value
		' NyReg is set when the form loaded without an ID or its ID was not found, so only new
		' evaluations get a journal entry.
		If NyReg Then
			SkrivJournal(rs.Fields("ID").Value)
			NyReg = False
		End If
		PrintEval()
		' ID is cleared before closing so the shared form does not reopen this record.
		ID = 0
		Me.Close()
	End Sub
	
	Private Sub frmKjOrtEval_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		Dim I As Short
		Dim SQL As String
		
		' Translate runs before the combos are filled, so the items added below are not changed by
		' it.
		Translate()
		For I = 0 To 13
			cboGruppeValg(I).Items.Add("0")
			cboGruppeValg(I).Items.Add("1")
			cboGruppeValg(I).Items.Add("2")
			cboGruppeValg(I).Items.Add("3")
		Next 
		
		For I = 0 To 13
			cboGruppeValg(I).SelectedIndex = 0
		Next 
		For I = 0 To 2
			' The blank first item makes index 0 mean no answer, matching the 0 stored for it.
			cboGruppeSvar(I).Items.Add("")
			cboGruppeSvar(I).Items.Add((LoadResString(49)))
			cboGruppeSvar(I).Items.Add((LoadResString(6120)))
			cboGruppeSvar(I).Items.Add((LoadResString(50)))
		Next 
		For I = 0 To 2
			cboGruppeSvar(I).SelectedIndex = 0
		Next 
		' CursorLocation must be set before Open; it gives a client-side static set that Find can
		' search.
		rs.CursorLocation = ADODB.CursorLocationEnum.adUseClient
		If ID > 0 Then
			SQL = "Select * From kjoEval Where PID=" & GLBPID & " and BID=" & pubWID
			rs.Open(SQL, AdoCon, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
			' Find searches from the current row; if no row matches, rs sits at EOF, the controls
			' keep their defaults and OK appends a new row.
			rs.Find("ID=" & ID)
			If Not rs.EOF Then
				LesData()
			End If
		Else
			' The same filtered set is opened for a new record so OK has an open recordset to
			' append to.
			NyReg = True
			SQL = "Select * From kjoEval Where PID=" & GLBPID & " and BID=" & pubWID
			rs.Open(SQL, AdoCon, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
		End If
	End Sub
	
	''' <summary>
	''' Appends one row to the journal recordset held by MainOpus.objJr, stamped with BID, PID, RID,
	''' the current time, status "U", Fakturert true and code 29380. The text joins two resource
	''' strings and the evaluation ID, and RefTBID stores the same ID.
	''' </summary>
	Private Sub SkrivJournal(ByRef ID As Integer)
		Dim s As String
		
		Dim SQL As String
		
		MainOpus.objJr.rs.AddNew()
		MainOpus.objJr.rs.Fields("BID").Value = pubWID
		MainOpus.objJr.rs.Fields("PID").Value = GLBPID
		MainOpus.objJr.rs.Fields("RID").Value = pubCID
		MainOpus.objJr.rs.Fields("Dato").Value = Now
		MainOpus.objJr.rs.Fields("Status").Value = "U"
		MainOpus.objJr.rs.Fields("Fakturert").Value = True
		MainOpus.objJr.rs.Fields("Kode").Value = CShort(29380)
		MainOpus.objJr.rs.Fields("Tekst").Value = LoadResString(6071) & ", " & LoadResString(36) & ": " & ID
		MainOpus.objJr.rs.Fields("RefTBID").Value = ID
		MainOpus.objJr.rs.Update()
	End Sub
	
	Private Sub frmKjOrtEval_Closing(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles Me.Closing
		' Cancel is read and written back unchanged, so closing always proceeds once rs is
		' released.
		Dim Cancel As Short = eventArgs.Cancel
		' Close is called only on an open recordset, then rs is released.
		If rs.State <> ADODB.ObjectStateEnum.adStateClosed Then
			rs.Close()
		End If
		rs = Nothing
		eventArgs.Cancel = Cancel
	End Sub
End Class
