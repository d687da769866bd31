' Maintains, for the company identified by pubCID, a list of area codes (AnnouncementArea rows)
' under one AnnouncementSetting row, plus a bit mask of update types stored in that row. Loading
' builds the bit table, sets captions and the default area type, reads the stored settings, then
' ticks the matching checkboxes. Adding or deleting an area writes to the database at once and
' then reloads the list through GetSettings. The mask is written only by Save, or on closing when
' bDirty is set. The settings row is created by the first added area and removed when the last
' area is deleted.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Friend Class frmAnnouncementSettings
	Inherits OPUS.UI.General.frmBase

	'Declarations added to support funtion libriararry
	Private currentAreaType As Short
	''' <summary>
	''' Each member is a distinct power of two, so any set of types sums to a unique mask; for
	''' example Name + Address = 2 + 4 = 6.
	''' </summary>
	Public Enum UpdateType
		SSN = 1
		Name = 2
		Address = 4
		Deceased = 8
		movedIn = 16
		movedOut = 32
		Administrativ = 64
	End Enum
	
	''' <summary>
	''' Eight slots (0 to 7), of which LoadArrUpdateTypes fills 0 to 6; slot i holds the bit for
	''' checkbox i.
	''' </summary>
	Dim arrUpdateTypes(7) As Short
	''' <summary>
	''' Mask read from AnnouncementSetting.UpdateTypes by GetSettings, with 0 when the column is
	''' Null.
	''' </summary>
	Dim UpdateTypes As UpdateType
	''' <summary>
	''' Set by checkbox changes and cleared after loading and after saving; FormClosed uses it to
	''' offer a save.
	''' </summary>
	Dim bDirty As Boolean

	''' <summary>
	''' Ticking an update type is refused while no area exists, because SaveUpdateTypes can only
	''' update an existing settings row and that row exists only once an area has been added.
	''' </summary>
	Private Sub chkUpdateType_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkUpdateType.CheckStateChanged
		Dim index As Short = chkUpdateType.GetIndex(eventSender)
		
		If chkUpdateType.Item(index).CheckState = System.Windows.Forms.CheckState.Checked And lstAreas.Items.Count = 0 Then
			MsgBox("Klinikens område måste anges först", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Avisering")
			chkUpdateType.Item(index).CheckState = System.Windows.Forms.CheckState.Unchecked
			Exit Sub
		End If
		bDirty = True
	End Sub

	''' <summary>
	''' Deletes by the displayed text of the selected item; the confirmation defaults to Cancel, and
	''' nothing happens unless OK is pressed.
	''' </summary>
	Private Sub cmdDelete_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDelete.Click
		If lstAreas.SelectedItems.Count = 0 Then
			MsgBox("Kod som skall tas bort måste markeras först", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Avisering")
			Exit Sub
		End If
		Select Case MsgBox("Kod " & VB6.GetItemString(lstAreas, lstAreas.SelectedIndex) & " kommer att tas bort", MsgBoxStyle.Information + MsgBoxStyle.OkCancel + MsgBoxStyle.DefaultButton2, "Avisering")
			Case MsgBoxResult.Ok
				DeleteItem(VB6.GetItemString(lstAreas, lstAreas.SelectedIndex))
				' Reloads from the database; if the last area was removed, the settings row is
				' gone too, so GetSettings takes its empty branch and clears the list.
				GetSettings()
		End Select
		
	End Sub


	Private Sub frmAnnouncementSettings_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Activated
		' Puts the cursor in the code box every time the form is activated.
		txtArea.Focus()
	End Sub
	
	Private Sub frmAnnouncementSettings_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		
		' Order matters: the bit table must exist before GetUpdateTypes runs, InitCaptions sets
		' optLKF as the default before GetSettings may replace it with the stored type, and
		' GetSettings must fill UpdateTypes before the checkboxes are set.
		LoadArrUpdateTypes()
		'Fill form  Catption with languagesensentive strings
		InitCaptions()
		'Fill area list and set area type
		GetSettings()
		'Set checkboxes for
		SetUpdateTypesInForm(CShort(Val(CStr(UpdateTypes))))
		' Ticking boxes in SetUpdateTypesInForm raises CheckStateChanged, which sets bDirty, so it
		' is reset here to keep the loaded state from counting as a user change.
		bDirty = False
		
	End Sub
	
	Private Sub cmdAdd_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAdd.Click

		' Taken from the option buttons before validation; it is stored with the new row, so all
		' areas of a company carry the type that was selected when each was added.
		Dim AreaType As Short = GetAreaType
		
		If txtArea.Text = "" Then
			MsgBox("Kod måste anges", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Avisering")
			txtArea.Focus()
			Exit Sub
		End If
		
		' On success the new row is saved and the list rebuilt from the database; on a duplicate
		' the typed text is left in place for correction.
		If OKToAddArea(lstAreas, CStr(txtArea.Text)) Then
			SaveItem(CStr(txtArea.Text), AreaType)
			GetSettings()
			txtArea.Text = ""
			txtArea.Focus()
		Else
			MsgBox("Angiven kod finns redan i listan", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "Avisering")
		End If

	End Sub
	
	Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
		Me.Close()
	End Sub
	
	Private Sub cmdSave_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSave.Click
		
		' Only the mask is saved here; areas are already stored by the add and delete handlers.
		SaveUpdateTypes(GetUpdateTypes)
		bDirty = False
		
	End Sub
	
	''' <summary>
	''' Returns True for an empty list, False at the first item equal to NewItem, and True when no
	''' item matches.
	''' </summary>
	Public Function OKToAddArea(ByRef ListName As System.Windows.Forms.ListBox, ByRef NewItem As String) As Boolean
		
		' Kontrollerar om det inte redan finns någon identisk kod registrerad i listan
		Dim i As Object
		
		
		If ListName.Items.Count = 0 Then
			OKToAddArea = True
		Else
			For i = 0 To ListName.Items.Count - 1
				If NewItem = ListName.Items(i) Then
					OKToAddArea = False
					Exit Function
				End If
			Next i
			OKToAddArea = True
		End If
		
	End Function
	
	''' <summary>
	''' Looks up the company's settings row; if there is none, it creates one and the first area
	''' inside one transaction, otherwise it inserts just the area under the existing row's id. The
	''' area text is bound as a parameter, while the numeric ids are concatenated into the SQL.
	''' </summary>
	Public Function SaveItem(ByRef Area As String, ByRef AreaType As Short) As Boolean

		
		On Error GoTo error_Renamed
		
		Dim db As New ADODB.Connection
		Dim SQLstring As String
		Dim affected As Integer
		Dim rsAnnounceSetting As New ADODB.Recordset
		Dim bInTrans As Boolean
		
		db.ConnectionString = UpgradeSupport.AdoCon.ConnectionString
		db.Open()
		SQLstring = "Select * from AnnouncementSetting where Company_ID = " & pubCID
		rsAnnounceSetting.Open(SQLstring, db, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
		If rsAnnounceSetting.EOF Then
			' Om tabellen AnnouncementSetting inte innehåller klinikens inställningar läggs
			' en ny post till med klinikens CID. Klinikens id hämtas och
			' koden registreras i tabellen AnnouncementArea
			db.BeginTrans()
			bInTrans = True
			SQLstring = "INSERT INTO AnnouncementSetting(Company_ID) VALUES(" & pubCID & ")"
			db.Execute(SQLstring)
			' The identity value just generated on this connection is the new
			' AnnouncementSettingID that the area row must reference.
			affected = sqlGet("Select @@Identity", False, db)
			SQLstring = "INSERT INTO AnnouncementArea (AnnouncementSetting_ID,AreaType,Area) VALUES (" & affected & "," & CStr(AreaType) & ",?)"
			ExecuteWithArea(db, SQLstring, Area)
			db.CommitTrans()
			bInTrans = False
		Else
			' Om tabellen AnnouncementSetting har befintliga inställningar så registreras
			' endast en ny post i tabellen AnnouncementArea
			SQLstring = "INSERT INTO AnnouncementArea (AnnouncementSetting_ID,AreaType,Area) VALUES (" & rsAnnounceSetting.Fields("AnnouncementSettingID").Value & "," & CStr(AreaType) & ",?)"
			ExecuteWithArea(db, SQLstring, Area)
		End If
		
' Reached after normal completion and after a rollback; each close is guarded by a state check so
' it also works when open failed.
cleanup_Renamed: 
		If db.State = 1 Then db.Close()
		If rsAnnounceSetting.State = ADODB.ObjectStateEnum.adStateOpen Then rsAnnounceSetting.Close()
		
		Exit Function
		
' Inside the transaction the error rolls back both inserts and jumps to cleanup; outside it,
' Resume Next continues with the statement after the one that failed.
error_Renamed: 
		MsgBox(Err.Number & " " & Err.Description & vbNewLine & "Ett fel uppstod när koden skulle sparas", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "Avisering - error")
		If bInTrans Then
			bInTrans = False
			db.RollbackTrans()
			Resume cleanup_Renamed
		End If
		Resume Next
	End Function
	
	''' <summary>
	''' Binds Area as the single Unicode input parameter for the one "?" in SQLstring; the size is
	''' the text length but at least 1, so "A12" gives 3 and an empty string gives 1.
	''' </summary>
	Private Sub ExecuteWithArea(ByVal db As ADODB.Connection, ByVal SQLstring As String, ByVal Area As String)
		Dim cmd As New ADODB.Command
		cmd.ActiveConnection = db
		cmd.CommandText = SQLstring
		cmd.Parameters.Append(cmd.CreateParameter("Area", ADODB.DataTypeEnum.adVarWChar, ADODB.ParameterDirectionEnum.adParamInput, Math.Max(Len(Area), 1), Area))
		cmd.Execute()
	End Sub
	
	''' <summary>
	''' Updates the mask of the company's existing settings row; when no row exists yet, the UPDATE
	''' matches nothing and the mask is not stored.
	''' </summary>
	Public Function SaveUpdateTypes(ByRef CheckBoxValues As Short) As Boolean
		
		' Parametern UpdateTypes skickas med och bestämmer vilka uppdateringstyper som
		' skall vara aktiv för automatisk uppdatering i registervård
		' UpdateTypes är en numerisk datatyp som består av a summa belagda värden från tabellen
		' arrUpdateTypes som fylls av LoadArrUpdateTypes
		' T ex 1(personnr) + 8 (avled) + 32 (utflyttad)
		' För att kontrollera om en viss typ är aktiv kallas den binära funktionen IsNumInBinVal
		' T ex. IsNumInBinVal(CheckBoxValues, 4) i funktionen SetUpdateTypesInForm
		
		On Error GoTo error_Renamed
		
		Dim db As New ADODB.Connection
		Dim SQLstring As String
		
		db.ConnectionString = UpgradeSupport.AdoCon.ConnectionString
		db.Open()
		SQLstring = "Update AnnouncementSetting set UpdateTypes = " & CheckBoxValues & " where Company_ID = " & pubCID
		db.Execute(SQLstring)
		If db.State = 1 Then db.Close()
		Exit Function
		
error_Renamed: 
		MsgBox(Err.Number & " " & Err.Description & vbNewLine & "Ett fel uppstod när uppdateringstyperna skulle sparas", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "Avisering - error")
		Resume Next
	End Function
	
	''' <summary>
	''' Maps the option buttons to 1, 2 or 3; with none checked the function returns 0.
	''' </summary>
	Public Function GetAreaType() As Short
		
		If optLKF.Checked = True Then
			GetAreaType = 1
		ElseIf optKeyCode.Checked = True Then 
			GetAreaType = 2
		ElseIf optClinicCode.Checked = True Then
			GetAreaType = 3
		End If
		
	End Function
	
	''' <summary>
	''' Reads the company's mask into UpdateTypes and refills lstAreas with its areas sorted by
	''' code, then selects the option for the stored area type.
	''' </summary>
	Private Sub GetSettings()
		
		On Error GoTo error_Renamed
		
		Dim db As New ADODB.Connection
		Dim SQLstring As String
		Dim rsAnnounceSetting As New ADODB.Recordset
		Dim rsAnnouncArea As New ADODB.Recordset
		
		db.ConnectionString = UpgradeSupport.AdoCon.ConnectionString
		db.Open()
		SQLstring = "Select AnnouncementSettingID, UpdateTypes from AnnouncementSetting where Company_ID = " & pubCID
		rsAnnounceSetting.Open(SQLstring, db, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
		' No settings row means the company has no areas, so the list is emptied and nothing else
		' is read.
		If rsAnnounceSetting.EOF Then
			lstAreas.Items.Clear()
			If rsAnnounceSetting.State = ADODB.ObjectStateEnum.adStateOpen Then rsAnnounceSetting.Close()
			If db.State = 1 Then db.Close()
			Exit Sub
		Else
			If Not IsDBNull(rsAnnounceSetting.Fields("UpdateTypes").Value) Then
				UpdateTypes = CShort(rsAnnounceSetting.Fields("UpdateTypes").Value)
			Else
				UpdateTypes = CShort(0)
			End If

			SQLstring = "Select Area, AreaType from AnnouncementArea where AnnouncementSetting_ID = " & rsAnnounceSetting.Fields("AnnouncementSettingID").Value & " order by area"
			rsAnnouncArea.Open(SQLstring, db, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
			
			' Areas cannot be added under a different type once any exist (see the option
			' handlers), so the first row's AreaType stands for the whole list.
			SetAreaType(rsAnnouncArea.Fields("AreaType").Value)
			If Not rsAnnouncArea.EOF Then
				lstAreas.Items.Clear()
				Do While Not rsAnnouncArea.EOF
					lstAreas.Items.Add((rsAnnouncArea.Fields("Area").Value))
					rsAnnouncArea.MoveNext()
				Loop 
			End If
		End If
		
		If rsAnnouncArea.State = ADODB.ObjectStateEnum.adStateOpen Then rsAnnouncArea.Close()
		If rsAnnounceSetting.State = ADODB.ObjectStateEnum.adStateOpen Then rsAnnounceSetting.Close()
		If db.State = 1 Then db.Close()
		Exit Sub
		
error_Renamed: 
		MsgBox(Err.Number & " " & Err.Description & vbNewLine & "Ett fel uppstod när koderna skulle hämtas", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "Avisering - error")
		Resume Next
	End Sub
	
	''' <summary>
	''' Setting optLKF.Checked raises optLKF_CheckedChanged, which does nothing while the list is
	''' still empty during Load.
	''' </summary>
	Public Sub InitCaptions()
		With Me
			.Text = "Registervård aviseringsfunktion"
			cmdAdd.Text = "&Lägg till"
			cmdClose.Text = "S&täng"
			cmdDelete.Text = "&Ta bort"
			cmdSave.Text = "&Spara"
			frAreas.Text = "Klinikens områden"
			frAreas.Font = VB6.FontChangeBold(frAreas.Font, True)
			frOptions.Text = "Automatisk uppdatering"
			frOptions.Font = VB6.FontChangeBold(frOptions.Font, True)
			frAreaType.Text = "Områdestyp"
			frAreaType.Font = VB6.FontChangeBold(frAreaType.Font, True)
			optLKF.Text = "L-K-F"
			optLKF.Checked = True
			optKeyCode.Text = "Nyckelkod"
			optClinicCode.Text = "Klinikkod"
			
			' Checkbox index i corresponds to arrUpdateTypes(i) and to the UpdateType member with
			' the same position.
			chkUpdateType.Item(CShort(0)).Text = "Personnr"
			chkUpdateType.Item(CShort(1)).Text = "Namn"
			chkUpdateType.Item(CShort(2)).Text = "Adress"
			chkUpdateType.Item(CShort(3)).Text = "Avliden"
			chkUpdateType.Item(CShort(4)).Text = "Inflyttad"
			chkUpdateType.Item(CShort(5)).Text = "Utflyttad"
			chkUpdateType.Item(CShort(6)).Text = "Administrativ"
			
		End With
	End Sub
	
	''' <summary>
	''' Values other than 1, 2 or 3 leave both the option buttons and currentAreaType unchanged.
	''' </summary>
	Public Sub SetAreaType(ByVal AreaType As Short)
		
		Select Case AreaType
			Case 1
				optLKF.Checked = True
				currentAreaType = 1
			Case 2
				optKeyCode.Checked = True
				currentAreaType = 2
			Case 3
				optClinicCode.Checked = True
				currentAreaType = 3
		End Select
		
	End Sub
	
	''' <summary>
	''' Runs after the form has closed, so the only choice offered is to save or discard the changed
	''' update types.
	''' </summary>
	Private Sub frmAnnouncementSettings_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
		If bDirty Then
			' Begär spara-bekräftelse
			If MsgBox("Automatisk uppdatering har ändrats" & vbCrLf & vbCrLf & "Skall inställningarna sparas?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Avisering") = MsgBoxResult.Yes Then SaveUpdateTypes(CShort(GetUpdateTypes()))
		End If
	End Sub
	
	''' <summary>
	''' With areas present, choosing another type is undone by re-selecting currentAreaType; that
	''' re-selection fires the restored option's handler, which finds the types equal and does
	''' nothing. With an empty list the change is accepted, and GetAreaType reads it directly.
	''' </summary>
	Private Sub optLKF_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optLKF.CheckedChanged
		If eventSender.Checked Then
			If lstAreas.Items.Count > 0 And currentAreaType <> 1 Then
				MsgBox("Man kan inte ändra områdestyp när det redan finns klinikområden registrerade", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Avisering")
				SetAreaType(currentAreaType)
			End If
		End If
	End Sub
	
	''' <summary>
	''' Same rule as optLKF_CheckedChanged, for area type 2.
	''' </summary>
	Private Sub optKeyCode_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optKeyCode.CheckedChanged
		If eventSender.Checked Then
			If lstAreas.Items.Count > 0 And currentAreaType <> 2 Then
				MsgBox("Man kan inte ändra områdestyp när det redan finns klinikområden registreradet", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Avisering")
				SetAreaType(currentAreaType)
			End If
		End If
	End Sub
	
	''' <summary>
	''' Same rule as optLKF_CheckedChanged, for area type 3.
	''' </summary>
	Private Sub optClinicCode_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optClinicCode.CheckedChanged
		If eventSender.Checked Then
			If lstAreas.Items.Count > 0 And currentAreaType <> 3 Then
				MsgBox("Man kan inte ändra områdestyp när det redan finns klinikområden registrerade", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Avisering")
				SetAreaType(currentAreaType)
			End If
		End If
	End Sub
	
	''' <summary>
	''' In one transaction, deletes the company's area whose text equals item, counts what remains,
	''' and removes the settings row, together with its stored mask, when the count is zero.
	''' </summary>
	Public Function DeleteItem(ByRef item As String) As Boolean

		
		On Error GoTo error_Renamed
		
		Dim db As New ADODB.Connection
		Dim SQLstring As String
		Dim affected As Short
		Dim rsAnnounceSetting As New ADODB.Recordset
		Dim rsAnnouncArea As New ADODB.Recordset
		Dim bInTrans As Boolean
		
		db.ConnectionString = AdoCon.ConnectionString
		db.Open()
		SQLstring = "Select AnnouncementSettingID from AnnouncementSetting where Company_ID = " & pubCID
		rsAnnounceSetting.Open(SQLstring, db, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
		
		' --- Delete rad from AnnouncementArea
		SQLstring = "Delete from AnnouncementArea where AnnouncementSetting_ID = " & rsAnnounceSetting.Fields("AnnouncementSettingID").Value & " and Area = ?"
		db.BeginTrans()
		bInTrans = True
		ExecuteWithArea(db, SQLstring, item)
		
		SQLstring = "Select count(*) as NumAreas from AnnouncementArea where AnnouncementSetting_ID = " & rsAnnounceSetting.Fields("AnnouncementSettingID").Value
		rsAnnouncArea.Open(SQLstring, db, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
		' For example, with areas "A" and "B", deleting "A" leaves 1 and only commits; deleting
		' "B" next leaves 0 and the settings row is deleted before the commit.
		If rsAnnouncArea.Fields("NumAreas").Value = 0 Then
			' Ta bort posten i AnnouncementSetting om det inte finns någon kod registrerad
			SQLstring = "Delete from AnnouncementSetting where AnnouncementSettingID = " & rsAnnounceSetting.Fields("AnnouncementSettingID").Value
			db.Execute(SQLstring)
			db.CommitTrans()
			bInTrans = False
		Else
			' Om det fortfarande finns rader i AnnouncementArea för klinikobjektet
			' skall endast DB-raden för klinikobjektet i tabellen AnnouncementSetting sparas
			db.CommitTrans()
			bInTrans = False
		End If
		
cleanup_Renamed: 
		If rsAnnouncArea.State = ADODB.ObjectStateEnum.adStateOpen Then rsAnnouncArea.Close()
		If rsAnnounceSetting.State = ADODB.ObjectStateEnum.adStateOpen Then rsAnnounceSetting.Close()
		If db.State = 1 Then db.Close()
		Exit Function
		
' Within the transaction the delete is rolled back and control goes to cleanup; otherwise
' execution resumes after the failing statement.
error_Renamed: 
		MsgBox(Err.Number & " " & Err.Description & vbNewLine & "Ett fel uppstod när koden skulle raderas", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "Avisering - error")
		If bInTrans Then
			bInTrans = False
			db.RollbackTrans()
			Resume cleanup_Renamed
		End If
		Resume Next
	End Function
	
	''' <summary>
	''' Slot i gets 2 to the power i (1 to 64), matching the UpdateType values.
	''' </summary>
	Public Function LoadArrUpdateTypes() As Boolean
		
		arrUpdateTypes(0) = 1
		arrUpdateTypes(1) = 2
		arrUpdateTypes(2) = 4
		arrUpdateTypes(3) = 8
		arrUpdateTypes(4) = 16
		arrUpdateTypes(5) = 32
		arrUpdateTypes(6) = 64
		
	End Function
	
	''' <summary>
	''' For each bit 1 to 64 it calls IsNumInBinVal with the mask and ticks the matching box when
	''' the call returns True; boxes are never unticked, so the result depends on all boxes starting
	''' unchecked.
	''' </summary>
	Public Function SetUpdateTypesInForm(ByRef AreaTypes As Short) As Boolean
		' Checka checkboxarna i frOptions baserat på de uppdateringstyper som är aktiverade i
		' tabellen AnnouncementSetting -- med hjälp av den binära funktionen IsNumInBinVal
		Dim db As Object
		
		If IsNumInBinVal(AreaTypes, 1) Then
			chkUpdateType.Item(CShort(0)).CheckState = System.Windows.Forms.CheckState.Checked
		End If
		
		If IsNumInBinVal(AreaTypes, 2) Then
			chkUpdateType.Item(CShort(1)).CheckState = System.Windows.Forms.CheckState.Checked
		End If
		
		If IsNumInBinVal(AreaTypes, 4) Then
			chkUpdateType.Item(CShort(2)).CheckState = System.Windows.Forms.CheckState.Checked
		End If
		
		If IsNumInBinVal(AreaTypes, 8) Then
			chkUpdateType.Item(CShort(3)).CheckState = System.Windows.Forms.CheckState.Checked
		End If
		
		If IsNumInBinVal(AreaTypes, 16) Then
			chkUpdateType.Item(CShort(4)).CheckState = System.Windows.Forms.CheckState.Checked
		End If
		
		If IsNumInBinVal(AreaTypes, 32) Then
			chkUpdateType.Item(CShort(5)).CheckState = System.Windows.Forms.CheckState.Checked
		End If
		
		If IsNumInBinVal(AreaTypes, 64) Then
			chkUpdateType.Item(CShort(6)).CheckState = System.Windows.Forms.CheckState.Checked
		End If
		
		db = IsNumInBinVal(CShort(Val(CStr(UpdateTypes))), 4)
		
	End Function
	
	''' <summary>
	''' Sums the bit of every ticked box; ticking boxes 1 and 2 gives 2 + 4 = 6, and all seven give
	''' 127, which fits in a Short. The local UpdateTypes is a loop index that hides the form field
	''' of the same name.
	''' </summary>
	Private Function GetUpdateTypes() As Short
		
		Dim TotalSum As UpdateType
		Dim UpdateTypes As Short
		' Returnerar summan av alla aktiva kryssrutor i frUPdateTypes
		TotalSum = 0
		For UpdateTypes = 0 To 6
			If chkUpdateType.Item(UpdateTypes).CheckState = System.Windows.Forms.CheckState.Checked Then
				TotalSum = TotalSum + arrUpdateTypes(UpdateTypes)
			End If
		Next UpdateTypes
		
		GetUpdateTypes = Val(CStr(TotalSum))
		
	End Function
End Class
