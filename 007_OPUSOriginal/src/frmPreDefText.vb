' Lets the user browse, add, edit, delete and reorder predefined texts for the category and
' employee held in objUOPreDef, which the caller must set before the form loads. Checking an owner
' option button sets an owner value and reloads the list through BPreDefTexts, and picking a list
' entry copies its text and ID into the editor. Every handler shares bDirty and bNew: CheckDirty
' offers to save pending edits before the editor text is replaced, and SaveData uses bNew and the
' list selection to choose between update and insert. In the parodont area the chosen owner button
' is stored between sessions, and cmdGet passes the text back to the caller.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Friend Class frmPreDefText
	Inherits System.Windows.Forms.Form
	Private WithEvents objPreDefs As BPreDefTexts
	''' <summary>
	''' Supplied by the caller; Load reads its connection and area, and FormClosing releases it.
	''' </summary>
	Public WithEvents objUOPreDef As clsUOPreDefText
	
	''' <summary>
	''' Owner filter used by GetData and SaveData, set only in optSelection_CheckedChanged.
	''' </summary>
	Private opEnumOwner As clsUOPreDefText.EnumOwner
	''' <summary>
	''' ID of the entry last picked in lstText; SaveData looks this ID up to update that entry.
	''' </summary>
	Private lngTextID As Integer
	''' <summary>
	''' Set by every change to txtText, including changes made in code, so code that fills the
	''' editor must clear it afterwards.
	''' </summary>
	Private bDirty As Boolean
	''' <summary>
	''' True only between cmdNew and the next save or CheckDirty, and it forces SaveData to insert.
	''' </summary>
	Private bNew As Boolean
	
	
	Private Sub frmPreDefText_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		
		' *************************************************************************************************
		' Set up the controls with captions from the resource file
		' and data from the database
		' *************************************************************************************************
		On Error GoTo ErrLabel
		
		Translate()
		
		objPreDefs = New BPreDefTexts
		' objPreDefs shares the caller's connection, and FormClosing releases it again.
		objPreDefs.IniConnection2(objUOPreDef.Con)
		
		Select Case objUOPreDef.ParentArea
			Case clsUOPreDefText.EnumParentArea.opParod
				' The stored integer is used directly as an option index, so it must be 0 to 2.
				' Checking the button raises CheckedChanged, which sets the owner and loads the
				' list.
				optSelection(objPreDefs.GetRegInteger(clsUOPreDefText.EnumParentArea.opParod)).Checked = True
				cmdGet.Visible = True
			Case Else
				' Outside the parodont area the form always opens on index 1, the mix owner.
				optSelection(1).Checked = True
		End Select
		
		Exit Sub
ErrLabel: 
		Call MsgBox(Err.Number & " " & Err.Description & " " & Me.Name & ": Form_Load()")
		
	End Sub
	
	Private Sub frmPreDefText_FormClosing(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
		' Keeps the incoming Cancel value so the error path can put it back.
		Dim Cancel As Boolean = eventArgs.Cancel
		Dim UnloadMode As System.Windows.Forms.CloseReason = eventArgs.CloseReason
		' *************************************************************************************************
		' asks for save if the text is dirty
		' *************************************************************************************************
		Dim intOWner As Short
		On Error GoTo ErrLabel
		
		' Runs a second time after cmdClose, but CheckDirty clears bDirty, so the user is asked
		' only once.
		Call CheckDirty()
		
		Select Case objUOPreDef.ParentArea
			Case clsUOPreDefText.EnumParentArea.opParod
				intOWner = GetOwner()
				' Stores the owner index (0, 1 or 2) under the parodont key so the next Load
				' checks the same button.
				objPreDefs.SaveRegInteger(clsUOPreDefText.EnumParentArea.opParod, intOWner)
		End Select
		
		Call objPreDefs.EraseConnection()
		objPreDefs = Nothing
		
		bDirty = False
		bNew = False
		
		objUOPreDef = Nothing
		
		Exit Sub
ErrLabel: 
		Call MsgBox(Err.Number & " " & Err.Description & " " & Me.Name & ": Form_QueryUnload()")
		eventArgs.Cancel = Cancel
	End Sub
	
	Private Sub optSelection_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optSelection.CheckedChanged
		' CheckedChanged fires on both the button that clears and the one that is set, so only the
		' newly checked button is handled.
		If eventSender.Checked Then
			Dim Index As Short = optSelection.GetIndex(eventSender)
			' *************************************************************************************************
			On Error GoTo ErrLabel
			Cursor.Current = Cursors.WaitCursor
			
			' Check if dirty
			' *************************************************************************************************
			Call CheckDirty()
			
			' Indices 0, 1 and 2 match the values GetOwner returns for the same buttons.
			Select Case Index
				Case 0
					opEnumOwner = clsUOPreDefText.EnumOwner.opCommon
				Case 1
					opEnumOwner = clsUOPreDefText.EnumOwner.opMix
				Case 2
					opEnumOwner = clsUOPreDefText.EnumOwner.opPrivate
			End Select
			
			Call GetData()
			Cursor.Current = Cursors.Arrow
			Exit Sub
			
ErrLabel: 
			Cursor.Current = Cursors.Arrow
			Call MsgBox(Err.Number & " " & Err.Description & " " & Me.Name & ": optSelection_Click()")
		End If
	End Sub
	
	Private Sub cmdNew_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdNew.Click
		' *************************************************************************************************
		' Press the new command button
		' *************************************************************************************************
		
		' Check if dirty before making new entry
		' *************************************************************************************************
		Call CheckDirty()
		
		' State change for txtText
		' *************************************************************************************************
		bNew = True
		txtText.Text = ""
		txtText.Focus()
		' Clearing txtText raised TextChanged and set bDirty, so bDirty is reset after that step.
		bDirty = False
	End Sub
	
	Private Sub cmdSave_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSave.Click
		Call SaveData()
	End Sub
	
	Private Sub txtText_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtText.TextChanged
		bDirty = True
	End Sub
	
	Private Sub cmdGet_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdGet.Click
		' *************************************************************************************************
		On Error GoTo ErrLabel
		
		' Get a text selection from common or mix to PARODONT
		' *************************************************************************************************
		If txtText.Text <> "" Then
			' Only hands the text to objUOPreDef; the form stays open.
			objUOPreDef.SelectedText = txtText.Text
		Else
			Call MsgBox(LoadResString("parod_384"), MsgBoxStyle.Exclamation)
		End If
		
		Exit Sub
ErrLabel: 
		Call MsgBox(Err.Number & " " & Err.Description & " " & Me.Name & ": cmdGet_Click()")
	End Sub
	
	Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
		' *************************************************************************************************
		' Close the form
		' *************************************************************************************************
		Call CheckDirty()
		' FormClosing runs next and, for the parodont area, stores the owner choice.
		Me.Close()
	End Sub
	
	Private Sub lstText_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lstText.SelectedIndexChanged
		' *************************************************************************************************
		' Make selection in list
		' *************************************************************************************************
		On Error GoTo ErrLabel
		
		' Check if dirty
		' *************************************************************************************************
		
		If Not CheckDirty() Then
			lngTextID = Compatibility.VB6.GetItemData(lstText, lstText.SelectedIndex)
			txtText.Text = Compatibility.VB6.GetItemString(lstText, lstText.SelectedIndex)
			cmdRemove.Enabled = True
		End If
		
		' Filling txtText set bDirty, so the freshly loaded text is marked clean.
		bDirty = False
		Exit Sub
ErrLabel: 
		Call MsgBox(Err.Number & " " & Err.Description & " " & Me.Name & ": lstText_Click()")
	End Sub
	
	Private Sub cmdRemove_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdRemove.Click
		' *************************************************************************************************
		' Delete a text
		' *************************************************************************************************
		On Error GoTo ErrLabel
		
		' Check if dirty
		' *************************************************************************************************
		If CheckDirty() Then Exit Sub
		
		If lstText.SelectedIndex < 0 Then Exit Sub
		If MsgBox(LoadResString("parod_385") & ": '" & lstText.Text & "'?", MsgBoxStyle.OkCancel) <> MsgBoxResult.Ok Then Exit Sub
		
		Me.Cursor = Cursors.WaitCursor
		' The item data holds the PreDefTextID that GetData stored for each entry.
		Call objPreDefs.Delete(Compatibility.VB6.GetItemData(lstText, lstText.SelectedIndex))
		
		Call GetData()
		bDirty = False
		Me.Cursor = Cursors.Arrow
		
		Exit Sub
ErrLabel: 
		Me.Cursor = Cursors.Arrow
		Call MsgBox(Err.Number & " " & Err.Description & " " & Me.Name & ": cmdRemove_Click()")
	End Sub
	
	Private Sub cmdPriority_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdPriority.Click
		' *************************************************************************************************
		' Change priority of text
		' *************************************************************************************************
		Dim intOwner As Short
		On Error GoTo ErrLabel
		
		Me.Cursor = Cursors.WaitCursor

		' Check if dirty
		' *************************************************************************************************
		If Not CheckDirty() Then
			' Owner
			intOwner = GetOwner()
			
			Dim Dialog As New frmPerioPriority
			' GetOwner gives the option index, so the dialog sees the same owner the list was
			' loaded with.
			Dialog.opEnumOwner = intOwner
			Dialog.objUOPreDef = objUOPreDef
			Dialog.ShowDialog()
			Dialog.Dispose()
			
			' The dialog may have changed priorities, so the list is reloaded to match.
			Call GetData()
			bDirty = False
		End If
		
		Me.Cursor = Cursors.Arrow
		Exit Sub
		
ErrLabel: 
		Me.Cursor = Cursors.Arrow
		Call MsgBox(Err.Number & " " & Err.Description & " " & Me.Name & ": cmdPriority_Click()")
	End Sub
	
	Private Sub GetData()
		' *************************************************************************************************
		' *************************************************************************************************
		Dim objPreDef As BPreDefText
		On Error GoTo ErrLabel
		
		' Clearing the list and editor drops the current selection, so a later save without a new
		' selection inserts.
		lstText.Items.Clear()
		txtText.Text = ""
		
		Call objPreDefs.GetData(CType(objUOPreDef.DBType, clsUOPreDefText.EnumDBType), CType(objUOPreDef.PreDefCategory, Integer), CType(objUOPreDef.EmployeeID, Integer), opEnumOwner)
		
		
		If objPreDefs.Count > 0 Then
			For Each objPreDef In objPreDefs
				' Each row keeps the text ID as item data, which lstText_SelectedIndexChanged and
				' cmdRemove read back.
				lstText.Items.Add(New Compatibility.VB6.ListBoxItem(objPreDef.TextValue, objPreDef.PreDefTextID))
			Next objPreDef

			cmdPriority.Enabled = True
			cmdRemove.Enabled = True
		Else
			cmdPriority.Enabled = False
			cmdRemove.Enabled = False
		End If
		
		bDirty = False
		Exit Sub
ErrLabel: 
		Call MsgBox(Err.Number & " " & Err.Description & " " & Me.Name & ": GetData")
	End Sub
	
	''' <summary>
	''' Returns True only when there were unsaved edits and the user chose Yes, which saves them. On
	''' No or no edits it returns False. Either way the edits and any pending new entry are dropped.
	''' </summary>
	Private Function CheckDirty() As Boolean
		' *************************************************************************************************
		On Error GoTo ErrLabel
		
		If bDirty Then
			' The MsgBox result goes through CStr and Val to become a number before it is compared
			' with Yes.
			If Val(CStr(MsgBox(LoadResString("parod_386") & " " & txtText.Text & "?", MsgBoxStyle.YesNo))) = MsgBoxResult.Yes Then
				' Save afterall
				Call SaveData()
				CheckDirty = True
			End If
		End If
		
		bNew = False
		bDirty = False
		Exit Function
ErrLabel: 
		Call MsgBox(Err.Number & " " & Err.Description & " " & Me.Name & ": CheckDirty")
		
	End Function
	
	Private Sub SaveData()
		' *************************************************************************************************
		' *************************************************************************************************
		' Save or do
		' *************************************************************************************************
		Dim objPredefText As BPreDefText
		On Error GoTo ErrLabel
		
		' An empty editor is never saved; the user gets a warning instead.
		If txtText.Text <> "" Then
			Me.Cursor = Cursors.WaitCursor
			
			' Update needs a list selection as well as bNew being False; with no selection the
			' text is inserted.
			If Not bNew And lstText.SelectedIndex >= 0 Then
				' Update
				objPredefText = objPreDefs.Item(CStr(lngTextID))
				objPredefText.TextValue = txtText.Text
			Else
				' New
				objPredefText = New BPreDefText
				With objPredefText
					.Category = objUOPreDef.PreDefCategory
					' An owner value of 0 saves the text with Owner_ID 0. Any other owner ties it
					' to the employee.
					If opEnumOwner = 0 Then
						objPredefText.Owner_ID = 0
					Else
						objPredefText.Owner_ID = objUOPreDef.EmployeeID
					End If
					' The new entry gets one more than the highest current priority for this
					' category, employee and owner. For example, if the highest is 4, it gets 5.
					.Prio = 1 + objPreDefs.GetMaxPrio(.Category, objUOPreDef.EmployeeID, opEnumOwner)
					.TextValue = txtText.Text
				End With
				
				objPreDefs.Add(objPredefText)
			End If
			
			' Writes to the database both the updated object and the one just added to the
			' collection.
			objPreDefs.SaveOneRecord(objPredefText)
			objPredefText = Nothing
			
			' Reloading clears the selection, so the next save inserts unless another entry is
			' picked.
			Call GetData()
			bNew = False
			Me.Cursor = Cursors.Arrow
		Else
			Call MsgBox(LoadResString("parod_383"), MsgBoxStyle.Exclamation)
		End If
		
		bDirty = False
		Exit Sub
ErrLabel: 
		Me.Cursor = Cursors.Arrow
		Call MsgBox(Err.Number & " " & Err.Description & " " & Me.Name & ": SaveData")
	End Sub
	
	Private Function GetOwner() As Short
		' Reads the buttons directly. If neither button 0 nor button 1 is checked, the result is
		' 2.
		If True = optSelection(0).Checked Then
			GetOwner = 0
		ElseIf True = optSelection(1).Checked Then 
			GetOwner = 1
		Else
			GetOwner = 2
		End If
	End Function
	
	Private Sub Translate()
		' *************************************************************************************************
		' *************************************************************************************************
		On Error Resume Next
		
		Me.Text = LoadResString("parod_376")
		fraShow.Text = LoadResString("parod_377")
		optSelection(0).Text = LoadResString("parod_379")
		optSelection(1).Text = LoadResString("parod_378")
		optSelection(2).Text = LoadResString("parod_380")
		cmdNew.Text = LoadResString("parod_116")
		cmdSave.Text = LoadResString("parod_105")
		cmdGet.Text = LoadResString("parod_382")
		cmdPriority.Text = LoadResString("parod_381")
		cmdRemove.Text = LoadResString("parod_114")
		cmdClose.Text = LoadResString("parod_115")
	End Sub
End Class
