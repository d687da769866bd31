' Maintains the account register of the active business: a read-only grid of Account rows above
' edit boxes for number, name and type. The customer code gsKund chooses the flow. Under "NO",
' save and delete go through InsertKonto, UpdateKonto and DeleteKonto, which write Account by
' ExternNo. Other codes use cmdInsert_Click, cmdUpdate_Click and a delete keyed on the selected
' grid row. A grid click stores the row's number in _txtKontoNrOriginal, which the "NO" update and
' delete use to find the row, and bNyPost tells save whether to insert or update. After each write
' LaddaKonton rebinds the grid, and Init or FyllKontoFält resets the boxes and buttons.
Option Strict Off
Option Explicit On

Imports ADODB
Imports System.Data.OleDb
Imports OPUS.[Global]
Imports OPUS.General.Functions
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Namespace OPUS.Kassa
''' <summary>
''' Overrides Translate from frmBase, and Load calls it before any other setup.
''' </summary>
Friend Class frmRegistervård
	Inherits OPUS.UI.General.frmBase
    ''' <summary>
    ''' True while the boxes hold a new, unsaved record, so cmdSave_Click inserts; when false it
    ''' updates. cmdNy_Click sets it. Load, FyllKontoFält, dgvKonto_CellClick and InsertKonto clear
    ''' it.
    ''' </summary>
    Private bNyPost As Boolean

	''' <summary>
	''' Resized together with nKontoID in LaddaKonton, and its upper bound is the growth test for
	''' both arrays.
	''' </summary>
	Private nEgen() As Integer
	Private sArtikeltyp() As String
	Private nMomsID() As Integer
	Private nKontoIDArt() As Integer
	''' <summary>
	''' ExternNo of each loaded grid row, stored from index 1 upward by LaddaKonton and rebuilt on
	''' every reload.
	''' </summary>
	Private nKontoID() As Integer

	Dim bNew As Boolean
    Private OngoingTransaction As Boolean
    ''' <summary>
    ''' ExternNo text of the last clicked grid row, captured before the user edits the number box.
    ''' The "NO" update, delete and in-use check locate the stored row by this value, even after the
    ''' box has been changed.
    ''' </summary>
    Private _txtKontoNrOriginal As String

	''' <summary>
	''' Copies the selection into txtEgen: position 0 gives 1, position 1 gives 2, and any other
	''' position leaves txtEgen as it was.
	''' </summary>
	Private Sub cboKontoTyp_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)

		If cboKontoTyp.SelectedIndex = 0 Then
			txtEgen.Text = CStr(1)
		End If
		If cboKontoTyp.SelectedIndex = 1 Then
			txtEgen.Text = CStr(2)
		End If

	End Sub
	
	Private Sub cboKontoTyp_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs)
		Dim KeyCode As Short = eventArgs.KeyCode
		' The integer division shifts the modifier bits of KeyData down: Shift (&H10000) gives 1,
		' Control (&H20000) gives 2 and Alt (&H40000) gives 4.
		Dim Shift As Short = eventArgs.KeyData \ &H10000
		
	End Sub
	
	Private Sub cboKontoTyp_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs)
		Dim KeyCode As Short = eventArgs.KeyCode
		Dim Shift As Short = eventArgs.KeyData \ &H10000
		
		' Every key release empties the text, so typed text does not stay in the box.
		cboKontoTyp.Text = ""
		
	End Sub
	
	''' <summary>
	''' Under "NO" this returns the form to browse state with only New enabled. For every code it
	''' then blanks number, name and type. cmdDelete_Click also calls it directly to reset after a
	''' refused delete.
	''' </summary>
	Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click

		Select Case gsKund

            Case "NO"
                bNew = False
                txtKontoNr.Enabled = False
                txtKontoBenämning.Enabled = False
                cboKontoTyp.Enabled = False
                cmdSave.Enabled = False
                cmdDelete.Enabled = False
                cmdNy.Enabled = True

            Case Else

		End Select

		txtKontoNr.Text = ""
		txtKontoBenämning.Text = ""
		cboKontoTyp.Text = ""
		
	End Sub
	
	''' <summary>
	''' Asks for confirmation first. Under "NO" it hands over to DeleteKonto unless KontoUsed finds
	''' transactions. Other codes delete the selected grid row, but only when its InternNo reads as
	''' 0.
	''' </summary>
	Private Sub cmdDelete_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDelete.Click
		Dim sSQL As String

        If MsgBox(LoadResString(1101), MsgBoxStyle.YesNo Or MsgBoxStyle.Question, LoadResString(1102)) = MsgBoxResult.No Then
            Exit Sub
        End If

        Select Case gsKund

            Case "NO"
                ' Deletion is refused once any TransReg row of the business refers to this number.
                ' Val reads the leading digits, and an empty number gives 0.
                If KontoUsed(CInt(Val(Me._txtKontoNrOriginal))) Then
                    MsgBox(LoadResString(1953) & vbCrLf & LoadResString(1954), MsgBoxStyle.Information, LoadResString(1102))
                    ' Resets boxes and buttons so the refused account no longer stays open for
                    ' editing.
                    cmdCancel_Click(cmdCancel, New System.EventArgs())
                    Exit Sub
                End If
                DeleteKonto()
                Exit Sub

            Case Else

        End Select

        ' The handler covers only the non-"NO" path from here on, because the "NO" branch has
        ' already returned.
        On Error GoTo ERRHand
        ' A nonzero InternNo marks an account that came with the register, and the message refuses
        ' its removal. Rows added through this form have NULL there.
        If NotDBNullInt(dgvKonto.SelectedRows(0).Cells("InternNo").Value) <> 0 Then
            MsgBox("Du kan ej ta bort ett ursprungligt konto", MsgBoxStyle.Information, LoadResString(1102))
            Exit Sub
        End If
        ' ExternNo is concatenated unquoted as a number. Every Account row of this business with
        ' that number is removed, not only the selected one.
        sSQL = "DELETE from Account " & "where Accounting_ID = '" & OpusGlobal.Instance.ActiveBusiness.BLID & "' AND " & "ExternNo = " & dgvKonto.SelectedRows(0).Cells("ExternNo").Value
        ConnOpus.Execute(sSQL)

        ' Rebinds the grid and then refills the boxes from the first row, because the deleted row
        ' is gone.
        LaddaKonton()
        FyllKontoFält()
	Exit Sub
' Error 94 is the runtime's invalid use of Null. Two more numbers map to resource messages, and
' any other error shows its number and description.
ERRHand: 
		Select Case Err.Number
			Case 94
				MsgBox(LoadResString(1108), MsgBoxStyle.Exclamation, LoadResString(1121))
			Case 40002
				MsgBox(LoadResString(1122), MsgBoxStyle.Exclamation, LoadResString(1121))
			Case 40060
				MsgBox(LoadResString(1124), MsgBoxStyle.Exclamation, LoadResString(1121))
			Case Else
				MsgBox(Str(Err.Number) & " " & Err.Description, 10, LoadResString(1121))
		End Select
	End Sub
	
	''' <summary>
	''' Insert path for codes other than "NO", reached from cmdSave_Click when bNyPost is set. It
	''' requires number and name and rejects values above the Integer range. Under "HLL" it also
	''' refuses a number that already exists, then runs the INSERT, reloads and refills.
	''' </summary>
	Private Sub cmdInsert_Click()
		Dim rs As ADODB.Recordset
        Dim bDefaults(2) As Integer
        Dim sSQL As String
        Dim MinID As Single
		
		On Error GoTo InsertErr
		
		If Trim(txtKontoNr.Text) = "" Then
			MsgBox(LoadResString(1149), MsgBoxStyle.Exclamation, LoadResString(1121))
			txtKontoNr.Focus()
			Exit Sub
		End If
		
		If Trim(txtKontoBenämning.Text) = "" Then
			MsgBox(LoadResString(1147), MsgBoxStyle.Exclamation, LoadResString(1121))
			txtKontoBenämning.Focus()
			Exit Sub
		End If
		
		' Val returns a Double, so a value beyond Integer is still caught. For example
		' "3000000000" gives 3E9, which is above 2147483647.
		If Val(Trim(txtKontoNr.Text)) > 2147483647 Then
			MsgBox(LoadResString(1151), MsgBoxStyle.Exclamation, LoadResString(1152))
			txtKontoNr.Focus()
			Exit Sub
		End If
		
		If Val(Trim(txtMotpart.Text)) > 2147483647 Then
			MsgBox(LoadResString(1153), MsgBoxStyle.Exclamation, LoadResString(1121))
			txtMotpart.Focus()
			Exit Sub
		End If
		
		If Val(Trim(txtProjekt.Text)) > 2147483647 Then
			MsgBox(LoadResString(1155), MsgBoxStyle.Exclamation, LoadResString(1121))
			txtProjekt.Focus()
			Exit Sub
		End If
		
        ' Only "HLL" looks for an existing ExternNo in this business. A match stops the insert
        ' with message 1122 and returns focus to the number box.
        If gsKund = "HLL" Then
            sSQL = "SELECT AccountName FROM Account where Accounting_ID = '" & OpusGlobal.Instance.ActiveBusiness.BLID & "' AND ExternNo="
			sSQL = sSQL & Val(Trim(txtKontoNr.Text))
			rs = New ADODB.Recordset
			rs.Open(sSQL, ConnOpus, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockReadOnly)
			If Not rs.EOF Then
				rs.Close()
				rs = Nothing
				MsgBox(LoadResString(1122), MsgBoxStyle.Exclamation, LoadResString(1121))
				txtKontoNr.Focus()
				Exit Sub
			End If
			rs.Close()
			rs = Nothing
		End If
		
		rs = New ADODB.Recordset
		' Reads the highest KontoID over the whole table, not only the active business.
		sSQL = "SELECT Max(KontoID) FROM Account"
		rs.Open(sSQL, ConnOpus, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockReadOnly)
        MinID = rs.Fields(0).Value + 1
        rs.Close()
        rs = Nothing

        ' New rows get AccountType 3 and AccountOwner 2, and bit 2 lets LaddaKonton show them.
        ' InternNo NULL keeps them visible under LaddaKonton's "InternNo IS NULL" clause and lets
        ' cmdDelete_Click delete them. Quotes in the name are doubled.
        sSQL = "INSERT INTO dbo.Account([Accounting_ID],[InternNo],[ExternNo],[AccountName],[AccountType],[AccountOwner]) VALUES(" + OpusGlobal.Instance.ActiveBusiness.BLID + ",NULL," & Val(Trim(txtKontoNr.Text)) & ", '" & Replace(Trim(txtKontoBenämning.Text), "'", "''") & "',3,2) "

		If Trim(txtMotpart.Text) <> "" Then
			sSQL = sSQL & Val(Trim(txtMotpart.Text)) & ", "
		Else
			sSQL = sSQL & "Null" & ", "
		End If
		
		If Trim(txtProjekt.Text) <> "" Then
			sSQL = sSQL & Val(Trim(txtProjekt.Text)) & ", "
		Else
			sSQL = sSQL & "Null" & ", "
		End If
		
		If cboSort.Text <> "" Then
			sSQL = sSQL & cboSort.Text & ")"
		Else
			sSQL = sSQL & "Null" & ")"
		End If
        ConnOpus.Execute(sSQL)
		
		LaddaKonton()
		FyllKontoFält()
		cmdNy.Enabled = True
		cmdDelete.Enabled = True
		
		Exit Sub
		
InsertErr: 
		Select Case Err.Number
			Case 94
				MsgBox(LoadResString(1108), MsgBoxStyle.Exclamation, LoadResString(1121))
			Case 40002
				MsgBox(LoadResString(1122), MsgBoxStyle.Exclamation, LoadResString(1121))
			Case 40060
				MsgBox(LoadResString(1124), MsgBoxStyle.Exclamation, LoadResString(1121))
			Case Else
				MsgBox(Str(Err.Number) & " " & Err.Description, 10, LoadResString(1121))
		End Select
	End Sub
	
	''' <summary>
	''' Clears every box for a new account and sets bNyPost, so the next save inserts.
	''' </summary>
	Private Sub cmdNy_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdNy.Click
		txtKontoBenämning.Text = ""
		txtKontoNr.Text = ""
        ' Set after the number is cleared: clearing a non-empty box fires txtKontoNr_TextChanged,
        ' which sets Tag to "1". The order therefore leaves Tag empty until the user really types.
        txtKontoNr.Tag = ""
		txtMotpart.Text = ""
		txtProjekt.Text = ""
		txtKontoBenämning.Enabled = True
		txtKontoNr.Enabled = True

		If gsKund = "HLL" Then
			txtMotpart.Enabled = True
			txtProjekt.Enabled = True
		End If
		
		' The sort code defaults to the first item, "1".
		cboSort.SelectedIndex = 0
		
		txtKontoNr.Focus()
		
		cmdNy.Enabled = False
		cmdDelete.Enabled = False
		cmdSave.Enabled = True
		
		cboKontoTyp.Enabled = True
		
		bNyPost = True
		
	End Sub
	
	''' <summary>
	''' Chooses insert or update from bNyPost. The "NO" routines reset and reload the form
	''' themselves and return here at once. The other two paths are followed by Init, which leaves
	''' only New enabled.
	''' </summary>
	Private Sub cmdSave_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSave.Click

		Select Case gsKund

            Case "NO"
                If bNyPost Then
                    InsertKonto()
                Else
                    UpdateKonto()
                End If
                Exit Sub

            Case Else

        End Select

        If bNyPost Then
            cmdInsert_Click()
        Else
            cmdUpdate_Click()
        End If

        Init()

	End Sub
	
	''' <summary>
	''' Under "NO", Save stays enabled while a record is open for editing, and closing is refused
	''' with message 1952 until it is saved or cancelled.
	''' </summary>
	Private Sub cmdStäng_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdStäng.Click

		Select Case gsKund

            Case "NO"
                If cmdSave.Enabled = True Then
                    MsgBox(LoadResString(1952), MsgBoxStyle.Information, LoadResString(969))
                    Exit Sub
                End If

            Case Else

        End Select

        ' Every path that gets this far closes the form with a Cancel result.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
		Close()
	End Sub
	
	''' <summary>
	''' Update path for codes other than "NO". It writes number, name, counterpart, project and sort
	''' code to Konto for the selected grid row.
	''' </summary>
	Private Sub cmdUpdate_Click()
		Dim rs As ADODB.Recordset
		Dim sSQL As String

		On Error GoTo UpdateErr

		If Trim(txtKontoBenämning.Text) = "" Then
			MsgBox(LoadResString(1147), MsgBoxStyle.Exclamation, LoadResString(1121))
			txtKontoNr.Focus()
			Exit Sub
		End If

		If Trim(txtKontoNr.Text) = "" And dgvKonto.SelectedRows(0).Cells("Egen").Value = 1 Then
			MsgBox(LoadResString(1149), MsgBoxStyle.Exclamation, LoadResString(1121))
			txtKontoNr.Focus()
			Exit Sub
		End If

		' The duplicate check runs only under "HLL", only when the number box was edited (Tag "1")
		' and only for a nonzero number. Re-saving an unchanged number therefore does not collide
		' with its own row.
		If gsKund = "HLL" And txtKontoNr.Tag = "1" And Val(txtKontoNr.Text) <> 0 Then
			sSQL = "SELECT AccountName FROM Account where Accounting_ID = '" & OpusGlobal.Instance.ActiveBusiness.BLID & "' AND ExternNo="
			sSQL = sSQL & Val(Trim(txtKontoNr.Text))
			rs = New ADODB.Recordset
			rs.Open(sSQL, ConnOpus, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockReadOnly)
			If Not rs.EOF Then
				rs.Close()
				rs = Nothing
				MsgBox(LoadResString(1122), MsgBoxStyle.Exclamation, LoadResString(1121))
				txtKontoNr.Focus()
				Exit Sub
			End If
			rs.Close()
			rs = Nothing
		End If

        sSQL = "UPDATE Konto set Kontonr="

		' A number of 0, or text whose Val is 0 such as "abc", is written as NULL instead.
		If Val(txtKontoNr.Text) <> 0 Then
			sSQL = sSQL & Val(txtKontoNr.Text)
		Else
			sSQL = sSQL & "Null"
		End If
        sSQL = sSQL & ", Benamning='" & Replace(Trim(txtKontoBenämning.Text), "'", "''")

            sSQL = sSQL & "', Egen=" & dgvKonto.SelectedRows(0).Cells("Egen").Value

		If Trim(txtMotpart.Text) <> "" Then
			sSQL = sSQL & ", Motpart=" & Val(Trim(txtMotpart.Text))
		Else
			sSQL = sSQL & ", Motpart=Null"
		End If

		If Trim(txtProjekt.Text) <> "" Then
			sSQL = sSQL & ", Projekt=" & Val(Trim(txtProjekt.Text))
		Else
			sSQL = sSQL & ", Projekt=Null"
		End If

		If cboSort.Text <> "" Then
			sSQL = sSQL & ", Sortkod=" & cboSort.Text
		Else
			sSQL = sSQL & ", Sortkod=Null"
		End If

		sSQL = sSQL & " where KontoID=" & dgvKonto.SelectedRows(0).Cells("KontoID").Value

		ConnOpus.Execute(sSQL)

		LaddaKonton()
		FyllKontoFält()
		Exit Sub

UpdateErr:
		Select Case Err.Number
			Case 94
				MsgBox(LoadResString(1108), MsgBoxStyle.Exclamation, LoadResString(1121))
			Case 40002
				MsgBox(LoadResString(1122), MsgBoxStyle.Exclamation, LoadResString(1121))
			Case 40060
				MsgBox(LoadResString(1124), MsgBoxStyle.Exclamation, LoadResString(1121))
			Case Else
				MsgBox(Str(Err.Number) & " " & Err.Description, 10, LoadResString(1121))
		End Select
	End Sub
	
    ''' <summary>
    ''' Translate runs first, and the grid columns are created before any binding. The layout then
    ''' follows the customer code, the sort list is filled, and the accounts are loaded and shown in
    ''' the boxes.
    ''' </summary>
    Private Sub frmRegistervård_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

		Translate()

		InitGridKonton()

		Me.Text = LoadResString(1915)

		Select Case gsKund

            Case "NO"
                ' "NO" hides sort, project and counterpart, shows the account-type list and starts
                ' with editing disabled until New or a row click.
                tabRegistervard.TabPages(0).Text = LoadResString(1916)
                cboSort.Visible = False
                Label6.Visible = False
                lblProjekt.Visible = False
                txtProjekt.Visible = False
                lblMotpart.Visible = False
                txtMotpart.Visible = False

                txtKontoNr.Text = ""
                txtKontoBenämning.Text = ""
                txtKontoNr.Enabled = False
                txtKontoBenämning.Enabled = False
                cmdDelete.Enabled = False
                cmdSave.Enabled = False

                lblKontotyp.Visible = True
		' Asset is always the first item and Expense the last. Debt and Revenue come between them
		' only for a CompanyOwner economy, so the list has two or four items. dgvKonto_CellClick
		' relies on this order through index 0 and Count - 1.
		With cboKontoTyp
					.Items.Add(LoadResString("AccountType_Asset"))

                    If OpusGlobal.Instance.App.EconomyType = OPUS.Main.EconomyType.CompanyOwner Then
                        .Items.Add(LoadResString("AccountType_Debt"))
                        .Items.Add(LoadResString("AccountType_Revenue"))
                    End If
                    .Items.Add(LoadResString("AccountType_Expense"))
					.Visible = True
					.Enabled = False
				End With
				cmdCancel.Enabled = True


            ' "HLL" keeps every field visible.
            Case "HLL"

            Case "PTJC"
                lblProjekt.Visible = False
                lblMotpart.Visible = False
                txtProjekt.Visible = False
                txtMotpart.Visible = False

            Case "PTJL"
                ' "PTJL" disables the first tab, so its fields cannot be edited.
                tabRegistervard.TabPages(0).Enabled = False
                lblProjekt.Visible = False
                lblMotpart.Visible = False
                txtProjekt.Visible = False
                txtMotpart.Visible = False
		End Select

		' Sort codes 1 to 5 are added for every customer code, including "NO", where the box is
		' hidden.
		With cboSort
			.Items.Add("1")
			.Items.Add("2")
			.Items.Add("3")
			.Items.Add("4")
			.Items.Add("5")
			.SelectedIndex = 0
		End With

		' New and Delete are enabled here, but FyllKontoFält, which runs next, decides the final
		' button state from the grid.
		bNyPost = False

		cmdNy.Enabled = True
		cmdDelete.Enabled = True
		LaddaKonton()
		FyllKontoFält()

	End Sub
	
	Private Sub frmRegistervård_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
	End Sub
	
	''' <summary>
	''' Switches to editing an existing row with a fixed number. Under "NO" the account named
	''' exactly "Bank" (case-sensitive) gets a read-only name and cannot be deleted.
	''' </summary>
	Private Sub grdKonton_ClickEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)

		txtKontoNr.Enabled = False
		txtKontoBenämning.Enabled = True
		cmdDelete.Enabled = True
		cmdSave.Enabled = True
		cmdNy.Enabled = False

		Select Case gsKund

            Case "NO"
                cboKontoTyp.Enabled = True
                If txtKontoBenämning.Text = "Bank" Then
                    cmdDelete.Enabled = False
                    txtKontoBenämning.ReadOnly = True
                Else
                    cmdDelete.Enabled = True
                    txtKontoBenämning.ReadOnly = False
                End If

            Case Else

        End Select
	End Sub
	
	Private Sub txtArtID_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) 
        ' pEndastSiffror receives the key code and may change it. A result of 0 marks the key as
        ' rejected, and Handled stops it from reaching the box.
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
		
		Call pEndastSiffror(KeyAscii)
        eventArgs.KeyChar = Chr(KeyAscii)
		If KeyAscii = 0 Then
			eventArgs.Handled = True
		End If
	End Sub
	
	Private Sub txtFordranPat_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) 
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
		
		' Same pattern as the digit filter, but pEndastPris decides which keys pass.
		Call pEndastPris(KeyAscii)
        eventArgs.KeyChar = Chr(KeyAscii)
		If KeyAscii = 0 Then
			eventArgs.Handled = True
		End If
		
	End Sub
	
	Private Sub txtFordranPat_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) 
		
	End Sub
	
	Private Sub txtKonto_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) 
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
		
		Call pEndastSiffror(KeyAscii)
        eventArgs.KeyChar = Chr(KeyAscii)
		If KeyAscii = 0 Then
			eventArgs.Handled = True
		End If
	End Sub

	Private Sub txtKontoID_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) 
	End Sub
	
	''' <summary>
	''' Digit filter for the account number, using the same code-0 rejection as the other KeyPress
	''' handlers.
	''' </summary>
	Private Sub txtKontoNr_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtKontoNr.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
		
		Call pEndastSiffror(KeyAscii)
        eventArgs.KeyChar = Chr(KeyAscii)
		If KeyAscii = 0 Then
			eventArgs.Handled = True
		End If
		
	End Sub
	
	''' <summary>
	''' Same digit filter as the number box.
	''' </summary>
	Private Sub txtMotpart_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtMotpart.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
		
		Call pEndastSiffror(KeyAscii)
        eventArgs.KeyChar = Chr(KeyAscii)
		If KeyAscii = 0 Then
			eventArgs.Handled = True
		End If
		
	End Sub
	
	Private Sub txtPris_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) 
		
	End Sub
	
	Private Sub txtPris_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) 
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
		
		Call pEndastPris(KeyAscii)
        eventArgs.KeyChar = Chr(KeyAscii)
		If KeyAscii = 0 Then
			eventArgs.Handled = True
		End If
		
	End Sub
	
	''' <summary>
	''' Same digit filter as the number box.
	''' </summary>
	Private Sub txtProjekt_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtProjekt.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
		
		Call pEndastSiffror(KeyAscii)
        eventArgs.KeyChar = Chr(KeyAscii)
		If KeyAscii = 0 Then
			eventArgs.Handled = True
		End If
		
	End Sub


	''' <summary>
	''' Called after each reload to set box and button state from the grid. If no row is selected,
	''' it selects the first row. A grid with fewer than two rows is treated as empty. Otherwise the
	''' AccountType of the selected row decides whether the name can be edited and the row deleted.
	''' </summary>
	Public Sub FyllKontoFält()

        If dgvKonto.SelectedRows.Count <= 0 Then
            If dgvKonto.Rows.Count > 0 Then
                dgvKonto.Rows(0).Selected = True
            End If
        End If

        ' Fewer than two rows counts as empty, so a grid with a single account also disables
        ' Delete and clears the boxes.
        If dgvKonto.Rows.Count < 2 Then
            cmdDelete.Enabled = False

            Select Case gsKund

                Case "NO"
                    ' Under "NO" the boxes stay open so a first account can be typed straight
                    ' away.
                    txtKontoBenämning.Enabled = True
                    txtKontoNr.Enabled = True
                Case Else
                    txtKontoBenämning.Enabled = False
                    txtKontoNr.Enabled = False
            End Select
            txtMotpart.Enabled = False
            txtProjekt.Enabled = False
            txtKontoBenämning.Text = ""
            txtKontoNr.Text = ""
            txtMotpart.Text = ""
            txtProjekt.Text = ""
            txtKontoNr.Focus()
            Exit Sub
        End If

        cmdNy.Enabled = True

        If NotDBNullInt(dgvKonto.SelectedRows(0).Cells("AccountType").Value) = 0 Then
            cmdDelete.Enabled = False
        Else
            cmdDelete.Enabled = True
        End If

        bNyPost = False
        ' Cleared so that txtKontoNr.Tag turns "1" only after the user edits the number.
        txtKontoNr.Tag = ""

        If gsKund = "HLL" Then
        End If

        ' Only AccountType 1 gets an editable name and an enabled Delete. Because this test runs
        ' last, it overrides the type-0 result set above.
        If NotDBNullInt(dgvKonto.SelectedRows(0).Cells("AccountType").Value) <> 1 Then

            txtKontoBenämning.Enabled = False
            cmdDelete.Enabled = False
        Else
            txtKontoBenämning.Enabled = True
            cmdDelete.Enabled = True
        End If

    End Sub


    ''' <summary>
    ''' Rebinds dgvKonto to the active accounts of the current business and records their ExternNo
    ''' values in nKontoID. The Bellaren branch differs only in which InternNo values it excludes.
    ''' </summary>
    Private Sub LaddaKonton()
		Dim I As Integer
		Dim N As Integer
		Dim rs As ADODB.Recordset
		Dim sSQL As String

        ' Both arrays start again with 11 slots, indexes 0 to 10, on every call. Index 0 is never
        ' written because filling starts at 1.
        ReDim nKontoID(10)
        ReDim nEgen(10)

        I = 1
        N = 1

        N = N + 1

        If IsBellaren() Then
            ' Shows active accounts owned through bit 2 or bit 8 that belong to this business. "OR
            ' InternNo IS NULL" is needed because NOT IN evaluates to unknown for NULL in SQL, and
            ' user-added accounts would otherwise disappear. Bellaren also shows InternNo 100,
            ' 101 and 310.
            sSQL = "SELECT * FROM Account WHERE ((AccountOwner & 2 > 0) OR (AccountOwner & 8 > 0)) AND Active = 1 AND Accounting_ID = '" & OpusGlobal.Instance.ActiveBusiness.BLID & "'"
            sSQL = sSQL & " AND (InternNo NOT IN (106, 306, 320, 321) OR InternNo IS NULL) ORDER BY ExternNo"
        Else
            sSQL = "SELECT * FROM Account WHERE ((AccountOwner & 2 > 0) OR (AccountOwner & 8 > 0)) AND Active = 1 AND Accounting_ID = '" & OpusGlobal.Instance.ActiveBusiness.BLID & "'"
            sSQL = sSQL & " AND (InternNo NOT IN (100, 101, 106, 306, 310, 320, 321) OR InternNo IS NULL) ORDER BY ExternNo"
        End If

        rs = New ADODB.Recordset
        rs.Open(sSQL, ConnOpus, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockReadOnly)

        ' Binding is replaced with a fresh DataTable on each call, and the rows show in ExternNo
        ' order.
        Dim objTable As DataTable = GetDataTable(rs)
        dgvKonto.DataSource = objTable
        ' MoveFirst rewinds the recordset for the loop after the fill. It is skipped when BOF and
        ' EOF are both true, because that means the recordset is empty and MoveFirst would raise
        ' an error.
        If Not (rs.BOF And rs.EOF) Then
            rs.MoveFirst()
        End If

		Do While Not rs.EOF
			' The arrays grow by ten when needed: the 11th row gives I = 11 > 10, and both are
			' resized to 21 slots, keeping their contents.
			If I > UBound(nEgen) Then
                ReDim Preserve nKontoID(I + 10), nEgen(I + 10)
			End If
            nKontoID(I) = rs.Fields("ExternNo").Value
			I = I + 1
			
			rs.MoveNext()
			N = N + 1
		Loop 

        rs.Close()
        rs = Nothing
	End Sub
	
	Private Sub InitSaldo()
		Dim rs As ADODB.Recordset
		Dim sSQL As String
		Dim ContKontoOneTwo As Double
		Dim ContKontoTwo As Double
		Dim ContKontoThree As Double
		Dim ContKontoFive As Double
		Dim CashKontoFour As Double
		
		sSQL = "SELECT SUM(Belopp) FROM TransReg WHERE (Status = 'A' or Status = 'I') AND "
        sSQL = sSQL & "Business_ID=" & gsBusiness_ID & " AND "
        ' Str puts a leading space before a positive number, for example " 10001", which SQL reads
        ' as the same number.
        sSQL = sSQL & "(Kod = " & Str(10001) & " OR Kod = " & Str(3001) & ")"
		rs = New ADODB.Recordset
		rs.Open(sSQL, ConnOpus, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockReadOnly)
		If rs.Fields(0).Value <> 0 Then
			ContKontoOneTwo = rs.Fields(0).Value
		End If
		rs.Close()
		rs = Nothing
		
		sSQL = "SELECT SUM(Belopp) FROM TransReg WHERE (Status = 'A' or Status = 'I') AND "
        sSQL = sSQL & "Business_ID=" & gsBusiness_ID & " AND "
        sSQL = sSQL & "(Kod = " & Str(10002) & " OR Kod = " & Str(3002) & ")"
		rs = New ADODB.Recordset
		rs.Open(sSQL, ConnOpus, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockReadOnly)
		If rs.Fields(0).Value <> 0 Then
			ContKontoTwo = rs.Fields(0).Value
		End If
		rs.Close()
		rs = Nothing
		
		sSQL = "SELECT SUM(Belopp) FROM TransReg WHERE (Status = 'A' or Status = 'I') AND "
        sSQL = sSQL & "Business_ID=" & gsBusiness_ID & " AND "
        sSQL = sSQL & "(Kod = " & Str(10003) & " OR Kod = " & Str(3003) & ")"
		rs = New ADODB.Recordset
		rs.Open(sSQL, ConnOpus, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockReadOnly)
		If rs.Fields(0).Value <> 0 Then
			ContKontoThree = rs.Fields(0).Value
		End If
		rs.Close()
		rs = Nothing

		sSQL = "SELECT SUM(Belopp) FROM TransReg WHERE (Status = 'A' or Status = 'I') AND "
        sSQL = sSQL & "Business_ID=" & gsBusiness_ID & " AND "
        sSQL = sSQL & "(Kod = " & Str(10005) & " OR Kod = " & Str(3005) & ")"
		rs = New ADODB.Recordset
		rs.Open(sSQL, ConnOpus, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockReadOnly)
		If rs.Fields(0).Value <> 0 Then
			ContKontoFive = rs.Fields(0).Value
		End If
		rs.Close()
		rs = Nothing
		
		sSQL = "SELECT SUM(Belopp) FROM TransReg WHERE (Status = 'A' or Status = 'I') AND "
        sSQL = sSQL & "Business_ID=" & gsBusiness_ID & " AND "
        sSQL = sSQL & "(Kod = " & Str(10004) & " OR Kod = " & Str(3004) & ")"
		
		rs = New ADODB.Recordset
		rs.Open(sSQL, ConnOpus, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockReadOnly)
		If rs.Fields(0).Value <> 0 Then
			CashKontoFour = rs.Fields(0).Value
		End If
		rs.Close()
		rs = Nothing
		
		' Column order decides which total goes where. Kontant gets 10001/3001, Betalkort
		' 10002/3002, Cashkort 10003/3003, Postgiro 10005/3005 and Bankgiro 10004/3004, because
		' the last two are swapped.
		sSQL = "INSERT INTO Saldo ([Business_ID] ,[Datum],[Kontant] ,[Betalkort] ,[Cashkort] ,[Postgiro] ,[Bankgiro]) ValueS ("
        sSQL = sSQL & Val(gsBusiness_ID) & ", "

		' Today's date is written as eight quoted digits: year, month, day.
		sSQL = sSQL & "'" & VB6.Format(Now, "yyyymmdd") & "',"

		Dim sCont As String
		' CStr follows the current culture, so a comma decimal, as in "12,5", is changed to "12.5"
		' for SQL. The Mid statement overwrites one character in place.
		sCont = CStr(ContKontoOneTwo)
		Dim DecimalPos As Short
		DecimalPos = InStr(sCont, ",")
		If DecimalPos Then
			Mid(sCont, DecimalPos) = "."
		End If
		sSQL = sSQL & sCont & ", "

		sCont = CStr(ContKontoTwo)
		DecimalPos = InStr(sCont, ",")
		If DecimalPos Then
			Mid(sCont, DecimalPos) = "."
		End If
		sSQL = sSQL & sCont & ", "

		sCont = CStr(ContKontoThree)
		DecimalPos = InStr(sCont, ",")
		If DecimalPos Then
			Mid(sCont, DecimalPos) = "."
		End If
		sSQL = sSQL & sCont & ", "

		sCont = CStr(ContKontoFive)
		DecimalPos = InStr(sCont, ",")
		If DecimalPos Then
			Mid(sCont, DecimalPos) = "."
		End If
		sSQL = sSQL & sCont & ", "

		sCont = CStr(CashKontoFour)
		DecimalPos = InStr(sCont, ",")
		If DecimalPos Then
			Mid(sCont, DecimalPos) = "."
		End If
		sSQL = sSQL & sCont & ")"
		
		ConnOpus.Execute(sSQL)
		
	End Sub
	
	''' <summary>
	''' Sets the captions of buttons and labels from resource strings. The type label uses a named
	''' resource.
	''' </summary>
	Public Overrides Sub Translate()
		
		cmdSave.Text = LoadResString(2)

        cmdDelete.Text = LoadResString(14)
        cmdNy.Text = LoadResString(15)
		Label6.Text = LoadResString(1279)
		lblProjekt.Text = LoadResString(1288)
		lblMotpart.Text = LoadResString(1289)
		lblKontoText.Text = LoadResString(1923)
		lblKontoNr.Text = LoadResString(1291)
		lblKontotyp.Text = LoadResString("Registervård_AccountType")

		cmdStäng.Text = LoadResString(4)
        cmdCancel.Text = LoadResString(957)
	End Sub

	''' <summary>
	''' AutoGenerateColumns is off, so only the columns added here appear. Each one is bound by
	''' DataPropertyName to an Account field. Other code reads cells by these names (ExternNo,
	''' InternNo, AccountType), so this must run before the first binding in LaddaKonton.
	''' </summary>
	Private Sub InitGridKonton()
        dgvKonto.AutoGenerateColumns = False
        dgvKonto.AllowUserToAddRows = False
        dgvKonto.AllowUserToDeleteRows = False
        dgvKonto.AllowUserToResizeRows = False

        dgvKonto.ReadOnly = True
        dgvKonto.Columns.Add("AccountID", "KontoID")
        dgvKonto.Columns.Add("ExternNo", LoadResString(1931))
        dgvKonto.Columns.Add("AccountName", LoadResString(1923))
        dgvKonto.Columns.Add("InternNo", "Egen")
        dgvKonto.Columns.Add("AccountType", LoadResString(93))
        dgvKonto.Columns.Add("AccountOwner", LoadResString(1921))
        dgvKonto.Columns.Add("Accounting_ID", LoadResString("Registervård_AccountType"))
        ' TypeString has no data binding. dgvKonto_CellFormatting fills it from AccountType.
        dgvKonto.Columns.Add("TypeString", LoadResString("Registervård_AccountType"))
        dgvKonto.Columns("AccountID").DataPropertyName = "AccountID"
        dgvKonto.Columns("ExternNo").DataPropertyName = "ExternNo"
        dgvKonto.Columns("AccountName").DataPropertyName = "AccountName"
        dgvKonto.Columns("AccountType").DataPropertyName = "AccountType"
        dgvKonto.Columns("InternNo").DataPropertyName = "InternNo"
        dgvKonto.Columns("AccountOwner").DataPropertyName = "AccountOwner"
        dgvKonto.Columns("Accounting_ID").DataPropertyName = "Accounting_ID"
        dgvKonto.RowHeadersVisible = False

        dgvKonto.Columns("TypeString").Visible = True
        dgvKonto.Columns("AccountID").Visible = False
        dgvKonto.Columns("AccountType").Visible = False
        dgvKonto.Columns("InternNo").Visible = False
        dgvKonto.Columns("AccountOwner").Visible = False
        dgvKonto.Columns("Accounting_ID").Visible = False

        ' ExternNo is shown first and AccountName second, whatever order the columns were added
        ' in.
        dgvKonto.Columns("AccountName").DisplayIndex = 1
        dgvKonto.Columns("ExternNo").DisplayIndex = 0

        dgvKonto.Columns("AccountName").Width = 200
        dgvKonto.Columns("ExternNo").Width = 100
        dgvKonto.Columns("TypeString").Width = 130

        Select Case gsKund

            Case "NO"

            Case Else
        End Select

        Select Case gsKund

            Case "NO"


            Case Else

        End Select

        Select Case gsKund

            Case "NO"


            Case Else
        End Select

        Select Case gsKund

            Case "NO"

            Case Else

        End Select
    End Sub
    ''' <summary>
    ''' The "NO" insert. A new row is written only when every box is filled and KontoExists rejects
    ''' the number and name. The form is then reset and the grid reloaded.
    ''' </summary>
    Private Function InsertKonto() As Boolean
        On Error GoTo InsertErr

        If Trim(txtKontoNr.Text) = "" Then
            MsgBox(LoadResString(1149), MsgBoxStyle.Exclamation, LoadResString(1121))
            txtKontoNr.Focus()
            ' In a Boolean function, Nothing is returned as False.
            Return Nothing
        End If

        If Val(Trim(txtKontoNr.Text)) > 2147483647 Then
            MsgBox(LoadResString(1151), MsgBoxStyle.Exclamation, LoadResString(1121))
            txtKontoNr.Focus()
            Return Nothing
        End If

        If Trim(txtKontoBenämning.Text) = "" Then
            MsgBox(LoadResString(1147), MsgBoxStyle.Exclamation, LoadResString(1121))
            txtKontoBenämning.Focus()
            Return Nothing
        End If

        If cboKontoTyp.Text = "" Then
            MsgBox(LoadResString(1152), MsgBoxStyle.Exclamation, LoadResString(1121))
            cboKontoTyp.Focus()
            Return Nothing
        End If

        Dim rs As ADODB.Recordset
        Dim sSQL As String

        ' Val turns the text into a number, and the assignment converts it to Integer, so "1930"
        ' becomes 1930.
        Dim iIntNo As Integer = Val(txtKontoNr.Text)
        Dim sName As String = txtKontoBenämning.Text

        If Not KontoExists(iIntNo, sName) Then

            ' AccountOwner 8 lets LaddaKonton's bit-8 filter show the row, and InternNo is left
            ' unset, so the row can be deleted. The business id is quoted in this statement.
            sSQL = "INSERT INTO Account ([ExternNo], [AccountName], [AccountOwner], [Accounting_ID], [AccountType]) VALUES("
            sSQL = sSQL & iIntNo & ",'"
            sSQL = sSQL & Replace(txtKontoBenämning.Text, "'", "''") & "', 8, '" & OpusGlobal.Instance.ActiveBusiness.BLID & "',"

            ' The type is found by matching the list text against the same resource strings that
            ' filled the list. Text that matches none of them is stored as None.
            Select Case cboKontoTyp.Text
                Case LoadResString("AccountType_Expense")
                    sSQL = sSQL & AccountTypeEnum.Expense
                Case LoadResString("AccountType_Asset")
                    sSQL = sSQL & AccountTypeEnum.Asset
                Case LoadResString("AccountType_Revenue")
                    sSQL = sSQL & AccountTypeEnum.Revenue
                Case LoadResString("AccountType_Debt")
                    sSQL = sSQL & AccountTypeEnum.Debt
                Case Else
                    sSQL = sSQL & AccountTypeEnum.None
            End Select


            sSQL = sSQL & ")"

            ConnOpus.Execute(sSQL)
        Else
            MsgBox(LoadResString(1961), MsgBoxStyle.Exclamation, LoadResString(1121))
            txtKontoNr.Focus()
            Return False
        End If

' Both the success path and the error handler (through Resume) end here. Init clears the form and
' LaddaKonton reloads the grid.
InsertOut:
        Me.bNyPost = False
        Init()
        LaddaKonton()
        rs = Nothing
        Return True
InsertErr:
        Me.bNyPost = False
        MsgBox(Err.Number & " " & ErrorToString(), MsgBoxStyle.OkOnly)
        InsertKonto = False
        Resume InsertOut
    End Function


    ''' <summary>
    ''' The "NO" delete. It runs one DELETE keyed on _txtKontoNrOriginal, then resets and reloads
    ''' whether or not the statement succeeded.
    ''' </summary>
    Private Function DeleteKonto() As Boolean
        Dim sSQL As String

        On Error GoTo DeleteErr


        ' Removes every row of this business with the ExternNo of the clicked row. KontoUsed must
        ' be checked before calling this.
        sSQL = "DELETE FROM Account " _
            & "WHERE Accounting_ID = '" & OpusGlobal.Instance.ActiveBusiness.BLID & "' AND " _
            & "ExternNo = " & Val(Me._txtKontoNrOriginal)

        ConnOpus.Execute(sSQL)

' The error handler resumes here, so the form is reset after a failure as well.
DeleteOut: 
        Init()
        LaddaKonton()
        Return True

DeleteErr: 
        MsgBox(Err.Number & " " & ErrorToString(), MsgBoxStyle.OkOnly)
        DeleteKonto = False
        Resume DeleteOut
    End Function

    ''' <summary>
    ''' The "NO" update. It needs the same four filled boxes as InsertKonto and finds the row by the
    ''' number it had when clicked.
    ''' </summary>
    Private Function UpdateKonto() As Boolean
        Dim sSQL As String
        Dim ShortName As String

        On Error GoTo UpdateErr

        If Trim(txtKontoNr.Text) = "" Then
            MsgBox(LoadResString(1149), MsgBoxStyle.Exclamation, LoadResString(1121))
            txtKontoNr.Focus()
            Return Nothing
        End If

        If Val(Trim(txtKontoNr.Text)) > 2147483647 Then
            MsgBox(LoadResString(1151), MsgBoxStyle.Exclamation, LoadResString(1121))
            txtKontoNr.Focus()
            Return Nothing
        End If

        If Trim(txtKontoBenämning.Text) = "" Then
            MsgBox(LoadResString(1147), MsgBoxStyle.Exclamation, LoadResString(1121))
            txtKontoBenämning.Focus()
            Return Nothing
        End If

        If cboKontoTyp.Text = "" Then
            MsgBox(LoadResString(1152), MsgBoxStyle.Exclamation, LoadResString(1121))
            cboKontoTyp.Focus()
            Return Nothing
        End If

        ' The "NO" update. AccountName and AccountType are always written. ExternNo changes only
        ' under Bellaren, which is also the only case where dgvKonto_CellClick enables the
        ' number box.
        sSQL = "UPDATE Account SET AccountName = '" & Replace(txtKontoBenämning.Text, "'", "''") & "',"
        Dim bBellaren As Boolean = IsBellaren()

        If bBellaren Then
            ' ExternNo is written as a quoted string of the Val result. For example "01930"
            ' becomes '1930'.
            sSQL = sSQL & " ExternNo = '" & Val(txtKontoNr.Text).ToString() & "',"
        End If

        Select Case cboKontoTyp.Text
            Case LoadResString("AccountType_Expense")
                sSQL = sSQL & "AccountType = " & AccountTypeEnum.Expense
            Case LoadResString("AccountType_Asset")
                sSQL = sSQL & "AccountType = " & AccountTypeEnum.Asset
            Case LoadResString("AccountType_Revenue")
                sSQL = sSQL & "AccountType = " & AccountTypeEnum.Revenue
            Case LoadResString("AccountType_Debt")
                sSQL = sSQL & "AccountType = " & AccountTypeEnum.Debt
            Case Else
                sSQL = sSQL & "AccountType = " & AccountTypeEnum.None
        End Select

        ' The row is matched on the original number, so a renumbered account still finds its row.
        ' The business id is unquoted here, unlike the quoted form in InsertKonto.
        sSQL = sSQL & " where ExternNo = " & Val(Me._txtKontoNrOriginal)
        sSQL = sSQL & " AND Accounting_ID = " & OpusGlobal.Instance.ActiveBusiness.BLID & "; "

        ' Under Bellaren the TransReg rows of this business that carry the old number get the new
        ' number and name, so transactions follow the renumbered account. The name is cut to 50
        ' characters: a 60-character name keeps its first 50. Both statements go to the database
        ' in one Execute, separated by ";".
        If bBellaren Then
            ShortName = Me.txtKontoBenämning.Text
            If Len(ShortName) > 50 Then ShortName = ShortName.Substring(0, 50)

            sSQL = sSQL & "UPDATE TransReg SET KontoID = " & Val(Me.txtKontoNr.Text).ToString() _
             & ", KontoBenamning = '" & Replace(ShortName, "'", "''") & "' " _
             & "WHERE KontoID = " & Val(Me._txtKontoNrOriginal) _
             & " AND Business_ID = " & OpusGlobal.Instance.ActiveBusiness.ActorID & "; "
        End If

        ConnOpus.Execute(sSQL)

        ' Moves the list back to the first item before Init clears its text.
        cboKontoTyp.SelectedIndex = 0

UpdateOut:
        Init()
        LaddaKonton()
        Return True

UpdateErr:
        MsgBox(Err.Number & " " & ErrorToString(), MsgBoxStyle.OkOnly)
        UpdateKonto = False
        Resume UpdateOut
    End Function
    ''' <summary>
    ''' Browse state: only New is enabled, the boxes are disabled and emptied, and nothing is
    ''' selected for saving.
    ''' </summary>
    Private Sub Init()
        cmdNy.Enabled = True
        cmdDelete.Enabled = False
        cmdSave.Enabled = False

        txtKontoNr.Enabled = False
        txtKontoBenämning.Enabled = False
        cboKontoTyp.Enabled = False

        txtKontoNr.Text = ""
        txtKontoBenämning.Text = ""
        cboKontoTyp.Text = ""
    End Sub
	
	
	
	'Undersöker huruvida kontot är använt
	Private Function KontoUsed(ByRef kontoNr As Integer) As Boolean
        Dim sSQL As String = "SELECT TOP 1 TransID FROM TransReg WHERE KontoID = " & kontoNr & " AND Business_ID = " & OpusGlobal.Instance.ActiveBusiness.ActorID
		' Execute returns an open recordset, which is empty (EOF) when no transaction uses the
		' number.
		Dim rs As ADODB.Recordset = ConnOpus.Execute(sSQL)

        If rs.EOF Then
            KontoUsed = False
        Else
            KontoUsed = True
        End If
		rs.Close()
    rs = Nothing
	End Function
	
	
	''' <summary>
	''' Copies an ADO recordset into a new DataTable named "Table1" through the OleDbDataAdapter
	''' Fill overload that accepts ADO objects. The grid binds to the result.
	''' </summary>
	Private Function GetDataTable(ByRef rs As ADODB.Recordset) As DataTable


        Dim SQLadapterA As New OleDb.OleDbDataAdapter
        Dim objTable As New DataTable("Table1")

        SQLadapterA.Fill(objTable, rs)

        GetDataTable = objTable
    End Function

	''' <summary>
	''' Any change, including text set by code, marks the number as edited. Filling the box in
	''' dgvKonto_CellClick therefore sets Tag to "1" as well. cmdNy_Click and FyllKontoFält clear it
	''' again.
	''' </summary>
	Private Sub txtKontoNr_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtKontoNr.TextChanged
        txtKontoNr.Tag = "1"
    End Sub

    ''' <summary>
    ''' Clicks on headers have an index of -1 and are ignored. Any other cell loads its row into the
    ''' boxes for editing, keeps the original number and allows a save as an update.
    ''' </summary>
    Private Sub dgvKonto_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvKonto.CellClick

        Dim sTemp As String


        If (e.RowIndex > -1 And e.ColumnIndex > -1) Then
            dgvKonto.Rows(e.RowIndex).Selected = True
            ' The number can be changed only under Bellaren, because only UpdateKonto's Bellaren
            ' branch writes a new ExternNo.
            txtKontoNr.Enabled = IsBellaren()
            txtKontoBenämning.Enabled = True

            _txtKontoNrOriginal = NotDBNullString(dgvKonto.Rows(e.RowIndex).Cells("ExternNo").Value)

            txtKontoNr.Text = _txtKontoNrOriginal
            txtKontoBenämning.Text = NotDBNullString(dgvKonto.Rows(e.RowIndex).Cells("Accountname").Value)
            ' The type is reset before it is chosen again, so nothing carries over from the
            ' previous row.
            cboKontoTyp.SelectedIndex = -1

            sTemp = NotDBNullString(dgvKonto.Rows(e.RowIndex).Cells("AccountType").Value)
            ' Asset maps to item 0 and Expense to the last item. Any other type leaves the box empty but
            ' enabled, and UpdateKonto will not save until a type is chosen.
            Select Case sTemp
                Case AccountTypeEnum.Asset
                    cboKontoTyp.SelectedIndex = 0
                Case AccountTypeEnum.Expense
                    cboKontoTyp.SelectedIndex = cboKontoTyp.Items.Count - 1
                Case Else
                    cboKontoTyp.SelectedIndex = -1
                    cboKontoTyp.Text = ""
                    cboKontoTyp.Enabled = True
            End Select

            ' Only rows whose InternNo reads as 0 can be deleted, the same rule cmdDelete_Click
            ' applies on its non-"NO" path.
            If NotDBNullInt(dgvKonto.SelectedRows(0).Cells("InternNo").Value) <> 0 Then
                cmdDelete.Enabled = False
            Else
                cmdDelete.Enabled = True
            End If

            cmdSave.Enabled = True
            cmdNy.Enabled = False
            bNyPost = False

        End If

    End Sub

    ''' <summary>
    ''' Sets the TypeString text from the row's AccountType for each formatted cell. A type other
    ''' than the four named ones leaves the cell unchanged.
    ''' </summary>
    Private Sub dgvKonto_CellFormatting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellFormattingEventArgs) Handles dgvKonto.CellFormatting
        If NotDBNullInt(dgvKonto.Rows(e.RowIndex).Cells("AccountType").Value) = AccountTypeEnum.Asset Then
            dgvKonto.Rows(e.RowIndex).Cells("TypeString").Value = LoadResString("AccountType_Asset")
        End If
        If NotDBNullInt(dgvKonto.Rows(e.RowIndex).Cells("AccountType").Value) = AccountTypeEnum.Debt Then
            dgvKonto.Rows(e.RowIndex).Cells("TypeString").Value = LoadResString("AccountType_Debt")
        End If
        If NotDBNullInt(dgvKonto.Rows(e.RowIndex).Cells("AccountType").Value) = AccountTypeEnum.Revenue Then
            dgvKonto.Rows(e.RowIndex).Cells("TypeString").Value = LoadResString("AccountType_Revenue")
        End If
        If NotDBNullInt(dgvKonto.Rows(e.RowIndex).Cells("AccountType").Value) = AccountTypeEnum.Expense Then
            dgvKonto.Rows(e.RowIndex).Cells("TypeString").Value = LoadResString("AccountType_Expense")
        End If
    End Sub
End Class
End Namespace
