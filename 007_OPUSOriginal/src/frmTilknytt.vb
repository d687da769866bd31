' Lets the user pick, add, rename and delete entries of a lookup table whose table name, linked
' table and display column are set through the public fields before the form loads. Load opens one
' shared recordset, and HentDta fills the list with each row's display text and ID. Every change
' goes through that recordset and then calls HentDta again to refresh the list. Typing in the
' search box reopens the same recordset as a filtered query, so the edit and delete handlers check
' its state first. Choosing an entry stores its ID and text in GLBLong and GLBString and hides the
' form, so the caller can read them afterwards.
Option Strict Off
Option Explicit On

Imports ADODB
Imports OPUS.UI.General
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Friend Class frmTilknytt
	Inherits OPUS.UI.General.frmBase

#Region "Upgrade Support "
	Private Shared m_vb6FormDefInstance As frmTilknytt
	Private Shared m_InitializingDefInstance As Boolean
	''' <summary>
	''' Returns one shared instance, creating a new form when none exists or the last one was
	''' disposed; the flag is true only while the constructor runs.
	''' </summary>
	Public Shared Property DefInstance() As frmTilknytt
		Get
			If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
				m_InitializingDefInstance = True
				m_vb6FormDefInstance = New frmTilknytt()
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
	''' Used both as the source for rs.Open and after FROM in the search query, so it must work as a
	''' bare table name.
	''' </summary>
	Public Tabell As String
	Public TabellLnk As String
	''' <summary>
	''' Column that is shown, searched and sorted on; each row also needs an ID column, whose value
	''' becomes the list item's data.
	''' </summary>
	Public FeltNavn As String
	Public Company As Boolean
	Dim searchCriteria As String
	Dim SQL As String
	''' <summary>
	''' Shared by every handler; it holds either the whole table or the latest search result.
	''' </summary>
	Dim rs As Recordset
	
	Private Sub frmTilknytt_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Activated
		txtSearchText.Focus()
	End Sub
	
	
	Private Sub frmTilknytt_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		Me.Text = LoadResString(5691)
		pbClose.Text = LoadResString(2)
		pbEdit.Text = LoadResString(65)
		pbNew.Text = LoadResString(14)
		pbDelete.Text = LoadResString(15)
		pbTilknytt.Text = LoadResString(3)
		lblSearch.Text = LoadResString(1248)
		
		' Created before HentDta runs, because HentDta and Closing both read its State.
		rs = New ADODB.Recordset
		
		HentDta()
	End Sub
	Private Sub HentDta()
		On Error GoTo Feil
		lst.Items.Clear()
		
		' A nonzero State means the recordset is open; Option Strict Off lets it be tested as a
		' Boolean.
		If rs.State Then rs.Close()
		rs = Nothing
		rs = New ADODB.Recordset
		rs.Open(Tabell, AdoCon, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
		
		If rs.EOF = False Then
			Do While Not rs.EOF
				lst.Items.Add(New VB6.ListBoxItem(DataKonv.IkkeNull(rs.Fields(FeltNavn)), rs.Fields("ID").Value))
				rs.MoveNext()
			Loop 
			' Selecting the first row gives Edit, Delete and Tilknytt a selection to act on.
			lst.SelectedIndex = 0
			pbEdit.Enabled = True
			pbDelete.Enabled = True
			pbTilknytt.Enabled = True
		Else
			pbEdit.Enabled = False
			pbDelete.Enabled = False
			pbTilknytt.Enabled = False
			' For an empty table with objNet.Utg2 equal to 1, seven fixed entries are written and
			' HentDta calls itself once to list them; that call finds rows, so it does not recurse
			' again.
			If objNet.Utg2 = 1 Then
				rs.AddNew()
				rs.Fields(FeltNavn).Value = "A - Vernepliktig"
				rs.Update()
				
				rs.AddNew()
				rs.Fields(FeltNavn).Value = "B - FN/Nato personell"
				rs.Update()
				
				rs.AddNew()
				rs.Fields(FeltNavn).Value = "C - Skoleelev"
				rs.Update()
				
				rs.AddNew()
				rs.Fields(FeltNavn).Value = "D - Flybesetning"
				rs.Update()
				
				rs.AddNew()
				rs.Fields(FeltNavn).Value = "E - Dykker/ubåt personell"
				rs.Update()
				
				rs.AddNew()
				rs.Fields(FeltNavn).Value = "F - Grenader"
				rs.Update()
				
				rs.AddNew()
				rs.Fields(FeltNavn).Value = "G - Annet"
				rs.Update()
				
				HentDta()
			End If
		End If
		
		Exit Sub
' Errors are reported with the method name and cleared, so the form stays open.
Feil: 
		ErrMod.VisErr("HentDta, frmTilknytt")
		Err.Clear()
	End Sub
	
	
	Private Sub frmTilknytt_Closing(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
		' Cancel is copied out and back unchanged, so closing is never blocked here.
		Dim Cancel As Boolean = eventArgs.Cancel
		If rs.State Then rs.Close()
		rs = Nothing
		eventArgs.Cancel = Cancel
	End Sub
	
	Private Sub pbClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles pbClose.Click
		Me.Close()
	End Sub
	
	Private Sub pbDelete_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles pbDelete.Click
		On Error GoTo Feil
		If VB6.GetItemData(lst, lst.SelectedIndex) < 0 Then
			UserMessage.ShowWarning(Me, LoadResString(5692))
			Exit Sub
		End If
		
		If UserMessage.ShowWarningQuestion(Me, LoadResString(5693) & vbCrLf & vbCrLf & LoadResString(5694)) <> DialogResult.Yes Then Exit Sub
		
		If rs.State = False Then
			HentDta()
		End If
		' A read-only recordset, such as the one a search opens, is reopened on the table so the
		' entry can be deleted through it.
		If Not rs.Supports(ADODB.CursorOptionEnum.adDelete) Then
			rs.Close()
			rs.Open(Tabell, AdoCon, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
		End If
		' Find searches forward from the current row, so the cursor is moved to the start first;
		' when nothing matches, Find leaves EOF true, which the next test relies on.
		rs.MoveFirst()
		
		If rs.EOF = False Then
			rs.Find("ID=" & VB6.GetItemData(lst, lst.SelectedIndex))
		End If
		
		If rs.EOF = False Then
			Dim sqlstring As String
			' Linked rows go first, then the entry itself, then the list reloads unfiltered. For
			' example, ID 12 gives "DELETE FROM <TabellLnk> WHERE ID2 = 12".
			sqlstring = "DELETE FROM " & TabellLnk & " WHERE ID2 = " & VB6.GetItemData(lst, lst.SelectedIndex)
			Call sqlExecute(sqlstring)
			rs.Delete()
			HentDta()
		Else
			UserMessage.ShowError(LoadResString(5695))
			Exit Sub
		End If

		Exit Sub
Feil: 
		ErrMod.VisErr("pbDelete_Click, frmTilknytt")
		Err.Clear()
	End Sub
	
	Private Sub pbEdit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles pbEdit.Click
		On Error GoTo Feil
		
		If VB6.GetItemData(lst, lst.SelectedIndex) < 0 Then
			UserMessage.ShowWarning(Me, LoadResString(5692))
			Exit Sub
		End If
		
		If rs.State = False Then
			HentDta()
		End If
		rs.MoveFirst()
		
		If rs.EOF = False Then
			rs.Find("ID=" & VB6.GetItemData(lst, lst.SelectedIndex))
		End If
		
		If rs.EOF = False Then
			Dim opt1a As String
			
			opt1a = rs.Fields(FeltNavn).Value
			Dim Endre As String
			Endre = InputBox(LoadResString(5696), "", opt1a)
			
			' Cancel returns an empty string, so both cancelling and keeping the old text leave
			' the record untouched.
			If Endre = "" Or Endre = opt1a Then Exit Sub
			rs.Fields(FeltNavn).Value = Endre
			rs.Update()
			HentDta()
		Else
			UserMessage.ShowError(Me, LoadResString(5695))
			Exit Sub
		End If
		
		Exit Sub
Feil: 
		ErrMod.VisErr("pbEdit_Click, frmTilknytt")
		Err.Clear()
	End Sub
	
	Private Sub pbNew_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles pbNew.Click
		Dim Poststed As String
		On Error GoTo Feil
		Poststed = InputBox(LoadResString(5697), "", "")
		' Input longer than 30 characters gets one retry, prefilled with its first 30; a second
		' over-long answer aborts. For example, 35 characters are cut to 30 in the new prompt.
		If Len(Poststed) > 30 Then
			UserMessage.ShowWarning(Me, LoadResString(5701) & " " & LoadResString(8656) & " 30 " & LoadResString(8657))
			Poststed = InputBox(LoadResString(5697), "", Strings.Left(Poststed, 30))
			If Len(Poststed) > 30 Then
				UserMessage.ShowWarning(Me, LoadResString(5701) & " " & LoadResString(8656) & " 30 " & LoadResString(8657))
				Exit Sub
			End If
		End If
		If Poststed = "" Then Exit Sub
		If rs.State = False Then
			HentDta()
		End If
		rs.AddNew()
		rs.Fields(FeltNavn).Value = Poststed
		rs.Update()
		HentDta()
		Exit Sub
Feil: 
		' Error 3163 shows its own warning; any other error goes to the general handler.
		If Err.Number = 3163 Then
			UserMessage.ShowWarning(LoadResString(5698))
		Else
			ErrMod.VisErr("")
		End If
		Err.Clear()
	End Sub
	
	Private Sub pbTilknytt_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles pbTilknytt.Click
        On Error GoTo Feil

        If lst.SelectedIndex > -1 Then
            ' The ID and the display text go into globals before Hide, so the caller can read them
            ' once the form is hidden.
            GLBLong = VB6.GetItemData(lst, lst.SelectedIndex)
            GLBString = VB6.GetItemString(lst, lst.SelectedIndex)
            Hide()
        Else
            ' An empty list and a list with nothing selected get different warnings.
            If lst.Items.Count = 0 Then
                UserMessage.ShowWarning(Me, LoadResString(5699))
            Else
                UserMessage.ShowWarning(Me, LoadResString(5700))
            End If
        End If

        Exit Sub
Feil:
        ErrMod.VisErr("pbTilknytt_Click, frmTilknytt")
        Err.Clear()
    End Sub
	
	Private Sub txtSearchText_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtSearchText.TextChanged
		GetSelection()
	End Sub
	
	Private Sub GetSelection()
		On Error GoTo Feil
		lst.Items.Clear()
		
		If txtSearchText.Text <> "" Then
			' Prefix match: the text goes through SQLFix and is followed by wc. For example,
			' column Navn and text "Ab" give Navn LIKE 'Ab' with wc before the closing quote.
			searchCriteria = FeltNavn & " LIKE '" & SQLFix(txtSearchText.Text) & wc & "'"
		Else
			' An empty box drops the filter by reloading the whole table.
			txtSearchText.Text = ""
			HentDta()
			Exit Sub
		End If
		SQL = "SELECT DISTINCT ID, " & FeltNavn & "  FROM " & Tabell & " WHERE (" & searchCriteria & ")  ORDER BY " & FeltNavn
		If rs.State Then rs.Close()
		' These settings apply to the reused object; HentDta later replaces rs with a new one, so
		' they don't carry over.
		rs.LockType = ADODB.LockTypeEnum.adLockOptimistic
		rs.CursorLocation = ADODB.CursorLocationEnum.adUseClient
		rs.Open(SQL, AdoCon, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
		
		' With no match the list stays empty, and the buttons keep their previous state.
		If rs.EOF = True Then Exit Sub
		Do While Not rs.EOF
			lst.Items.Add(New VB6.ListBoxItem(DataKonv.IkkeNull(rs.Fields(FeltNavn)), rs.Fields("ID").Value))
			rs.MoveNext()
		Loop 
		pbEdit.Enabled = True
		pbDelete.Enabled = True
		pbTilknytt.Enabled = True
		
		Exit Sub
Feil: 
		ErrMod.VisErr("Search, frmTilknytt")
		Err.Clear()
	End Sub
End Class
