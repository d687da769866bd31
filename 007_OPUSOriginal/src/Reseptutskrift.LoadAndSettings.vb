' Runs the prescription printing form's startup and settings. It decides whether the form may be
' used, shows only the panels for the country in _opusDbCountry, and handles clearing, focus,
' permissions and the unsaved-changes prompt. The shared flags tie these steps together.
' _updatingData stops handlers from reacting while fields are cleared in code. _dirty and
' SetModified record edits, and OkToLeave reads them back through cmdSave.Enabled before closing
' or starting a new entry. On load the order is: reset the modified state, read settings, check
' access, then Initialize, HentData, SetModified(False) and SetFocus.
Option Strict Off
Option Explicit On

Imports System.ComponentModel
Imports ADODB
Imports OPUS.UI.General
Imports OPUS.Main
Imports OPUS.Global
Imports OPUS.Data
Imports OPUS.pkg
Imports OPUS.Repository


Partial Friend Class Reseptutskrift
	Inherits OPUS.UI.General.frmBase

#Region "Reseptutskrift form events"


#End Region

	Private Sub frmLogin_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

	End Sub

	''' <summary>
	''' When CallUpgrade is set, Upgrade carries values over from the previous application version's
	''' settings. Clearing the flag and saving at once means the migration happens once per new
	''' version, not on every load.
	''' </summary>
	Private Sub LoadSettings()

		If My.MySettings.Default.CallUpgrade Then
			My.MySettings.Default.Upgrade()
			My.MySettings.Default.CallUpgrade = False
			My.MySettings.Default.Save()
		End If

		' Restores the checkbox from the stored user setting. SaveSettings writes the same value
		' back.
		chkCompanyInfo.Checked = My.MySettings.Default.Reseptutskrift_chkCompanyInfo

	End Sub

	' Saves current settings for the form instance in the settings file.
	Shadows Private Sub SaveSettings()

		' Only this one checkbox is persisted, mirroring the read in LoadSettings. Save then
		' writes it to the user settings file.
		My.MySettings.Default.Reseptutskrift_chkCompanyInfo = chkCompanyInfo.Checked

		My.MySettings.Default.Save()

	End Sub

	''' <summary>
	''' Puts the cursor in the first input of the active country's layout. Denmark starts at index 4
	''' of its array. Norway, Iceland, Estonia and any other country share _txtDefault_0. Errors are
	''' reported with VisErr instead of being thrown.
	''' </summary>
	Private Sub SetFocus()
		Try
			' only set focus if form is visible
			If Visible = False Then
				Exit Sub
			End If
			Select Case _opusDbCountry
				Case OpusCountry.Norway
					_txtDefault_0.Select()
				Case OpusCountry.Sweden
					txtArraySweden(0).Select()
				Case OpusCountry.Denmark
					txtArrayDenmark(4).Select()
				Case OpusCountry.Finland
					txtArrayFinland(0).Select()
				Case OpusCountry.Iceland
					_txtDefault_0.Select()
				Case OpusCountry.Estonia
					_txtDefault_0.Select()
				Case Else
					_txtDefault_0.Select()
			End Select
		Catch ex As Exception
			VisErr(Me, ex, "SetFocus")
		End Try
	End Sub

#Region "Methods Reseptutskrift"

	''' <summary>
	''' The check only runs while the form is visible. The hidden, zero-size form that Load closes
	''' after a warning therefore skips the unsaved-changes prompt. Setting Cancel keeps the form
	''' open when OkToLeave returns False.
	''' </summary>
	Private Sub Reseptutskrift_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing

		If Visible Then
			If OkToLeave(True) = False Then
				e.Cancel = True
			End If
		End If

	End Sub


	''' <summary>
	''' Toggles every country's panel together, whichever one is visible. For Sweden the medicament
	''' scroll bar stays disabled even when the fields are enabled.
	''' </summary>
	Private Sub EnableFields(ByVal enabled As Boolean)
		pnlSweden.Enabled = enabled
		pnlSwedishSpecial.Enabled = enabled
		pnlDenmark.Enabled = enabled
		grpFinland.Enabled = enabled
		chkSwedish.Enabled = enabled
		lblMedicament.Enabled = enabled
		scrollMedicament.Enabled = enabled
		chkCompanyInfo.Enabled = enabled
		If _opusDbCountry = OpusCountry.Sweden Then
			scrollMedicament.Enabled = False
		End If
	End Sub

	''' <summary>
	''' Starts as True, so only Sweden and Finland can block leaving, and only while cmdSave is
	''' enabled (SetModified drives that state). showCancel picks a prompt with or without a Cancel
	''' button. Yes saves, No undoes, and any other answer returns False. An exception goes to
	''' HandleError and leaves the result True.
	''' </summary>
	Private Function OkToLeave(ByVal showCancel As Boolean) As Boolean
		OkToLeave = True
		Try
			Select Case _opusDbCountry
				Case OpusCountry.Sweden, OpusCountry.Finland
					If cmdSave.Enabled = True Then
						Dim question = LoadResString(5416)
						Dim response As DialogResult = DialogResult.None
						If showCancel = True Then
							response = UserMessage.ShowWarningQuestionCancel(Me, question)
						Else
							response = UserMessage.ShowWarningQuestion(Me, question)
						End If
						' Repaints the form after the dialog closes and before the save or undo
						' starts.
						Refresh()
						If response = DialogResult.Yes Then
							Save()
						ElseIf response = DialogResult.No Then
							Undo()
						Else
							OkToLeave = False
						End If
					End If
			End Select
		Catch ex As Exception
			HandleError(ex)
		End Try
	End Function

	''' <summary>
	''' The save button's state follows the modified flag. ApplyPermissions is then called, as after
	''' every SetState here, so the change reaches the controls.
	''' </summary>
	Private Sub SetModified(ByVal modified As Boolean)
		PermissionProvider.SetState(cmdSave, modified)
		PermissionProvider.ApplyPermissions()
	End Sub

	''' <summary>
	''' Registers each control with the entity, the permission it needs and its state. Edit commands
	''' need Write on Resept, and the lists and combos need Read. The print button needs Print on
	''' Setting.
	''' </summary>
	Private Sub SetPermissions()
		PermissionProvider.SetEntity(cmdNew, Entity.Resept)
		PermissionProvider.SetPermission(cmdNew, Permission.Write)
		PermissionProvider.SetState(cmdNew, True)

		PermissionProvider.SetEntity(cmdNewSpec, Entity.Resept)
		PermissionProvider.SetPermission(cmdNewSpec, Permission.Write)
		PermissionProvider.SetState(cmdNewSpec, True)

		PermissionProvider.SetEntity(cmdEdit, Entity.Resept)
		PermissionProvider.SetPermission(cmdEdit, Permission.Write)
		PermissionProvider.SetState(cmdEdit, True)

		PermissionProvider.SetEntity(cmdSave, Entity.Resept)
		PermissionProvider.SetPermission(cmdSave, Permission.Write)
		PermissionProvider.SetState(cmdSave, True)

		PermissionProvider.SetEntity(cmdDelete, Entity.Resept)
		PermissionProvider.SetPermission(cmdDelete, Permission.Write)
		PermissionProvider.SetState(cmdDelete, True)

		PermissionProvider.SetEntity(cmdPriority, Entity.Resept)
		PermissionProvider.SetPermission(cmdPriority, Permission.Write)
		PermissionProvider.SetState(cmdPriority, True)

		PermissionProvider.SetEntity(cboPrescriptionLists, Entity.Resept)
		PermissionProvider.SetPermission(cboPrescriptionLists, Permission.Read)
		PermissionProvider.SetState(cboPrescriptionLists, True)

		PermissionProvider.SetEntity(cboReceipt, Entity.Resept)
		PermissionProvider.SetPermission(cboReceipt, Permission.Read)
		PermissionProvider.SetState(cboReceipt, True)

		PermissionProvider.SetEntity(lstReceipt, Entity.Resept)
		PermissionProvider.SetPermission(lstReceipt, Permission.Read)
		PermissionProvider.SetState(lstReceipt, True)

		PermissionProvider.SetEntity(cmdPrint, Entity.Setting)
		PermissionProvider.SetPermission(cmdPrint, Permission.Print)
		PermissionProvider.SetState(cmdPrint, True)

		PermissionProvider.SetEntity(lblName, Entity.Resept)
		PermissionProvider.SetPermission(lblName, Permission.Write)
		PermissionProvider.SetState(lblName, True)

		' This Sweden field and _txtDefault_6 get Write on Resept individually. The loops below
		' skip Sweden index 7 and default index 6 so those entries keep this registration.
		PermissionProvider.SetEntity(txtArraySweden(7), Entity.Resept)
		PermissionProvider.SetPermission(txtArraySweden(7), Permission.Write)
		PermissionProvider.SetState(txtArraySweden(7), True)

		PermissionProvider.SetEntity(lblMedicineName, Entity.Resept)
		PermissionProvider.SetPermission(lblMedicineName, Permission.Write)
		PermissionProvider.SetState(lblMedicineName, True)

		PermissionProvider.SetEntity(Label5, Entity.Resept)
		PermissionProvider.SetPermission(Label5, Permission.Write)
		PermissionProvider.SetState(Label5, True)

		PermissionProvider.SetEntity(_txtDefault_6, Entity.Resept)
		PermissionProvider.SetPermission(_txtDefault_6, Permission.Write)
		PermissionProvider.SetState(_txtDefault_6, True)

		PermissionProvider.SetEntity(cmdNorwayAdd, Entity.Resept)
		PermissionProvider.SetPermission(cmdNorwayAdd, Permission.Read)
		PermissionProvider.SetState(cmdNorwayAdd, True)

		PermissionProvider.SetEntity(cmdNorwayRemove, Entity.Resept)
		PermissionProvider.SetPermission(cmdNorwayRemove, Permission.Read)
		PermissionProvider.SetState(cmdNorwayRemove, True)

		PermissionProvider.SetEntity(lblSpecSaveAs, Entity.Resept)
		PermissionProvider.SetPermission(lblSpecSaveAs, Permission.Write)
		PermissionProvider.SetState(lblSpecSaveAs, True)

		PermissionProvider.SetEntity(txtSpecSaveAs, Entity.Resept)
		PermissionProvider.SetPermission(txtSpecSaveAs, Permission.Write)
		PermissionProvider.SetState(txtSpecSaveAs, True)

		' The remaining text inputs are gathered here. They get the same Print on Setting
		' registration as cmdPrint.
		Dim controlList As List(Of Component) = New List(Of Component)()

		controlList.Add(txtSpecName)
		controlList.Add(txtSpecStrength1)
		controlList.Add(txtSpecStrength2)
		controlList.Add(txtSpecQuantity1)
		controlList.Add(txtSpecQuantity2)
		controlList.Add(txtSpecDesc)
		controlList.Add(txtSpecType)
		controlList.Add(txtSpecInterval)
		controlList.Add(txtSpecTimes)

		Dim i As Integer = 0
		For i = 0 To txtArraySweden.Count() - 1
			If i = 7 Then
				Continue For
			End If

			controlList.Add(txtArraySweden(i))
		Next

		For i = 0 To txtArrayDenmark.Count() - 1
			controlList.Add(txtArrayDenmark(i))
		Next

		For i = 0 To txtArrayFinland.Count() - 1
			controlList.Add(txtArrayFinland(i))
		Next

		For i = 0 To txtArrayDefault.Count() - 1
			If i = 6 Then
				Continue For
			End If

			controlList.Add(txtArrayDefault(i))
		Next

		For Each control As Component In controlList
			PermissionProvider.SetEntity(control, Entity.Setting)
			PermissionProvider.SetPermission(control, Permission.Print)
			PermissionProvider.SetState(control, True)
		Next

		' A single ApplyPermissions call covers all the registrations above.
		PermissionProvider.ApplyPermissions()

	End Sub

	''' <summary>
	''' Only the active country's controls are cleared. _updatingData is raised first so that
	''' handlers checking it, such as chkInsurance_CheckStateChanged, ignore these changes. _dirty
	''' is reset at the end, so a cleared form counts as unmodified. Finland also resets its reason
	''' and usage checkboxes. Iceland also empties both prescription records.
	''' </summary>
	Private Sub ClearFields()
		Dim i As Short
		_updatingData = True
		Select Case _opusDbCountry
			Case OpusCountry.Norway
				For i = 0 To txtArrayDefault.Count() - 1
					txtArrayDefault(i).Text = ""
				Next
			Case OpusCountry.Sweden
				For i = 0 To txtArraySweden.Count() - 1
					txtArraySweden(i).Text = ""
				Next

				txtSpecName.Text = ""
				txtSpecSaveAs.Text = ""
				txtSpecStrength1.Text = ""
				txtSpecStrength2.Text = ""
				txtSpecQuantity1.Text = ""
				txtSpecQuantity2.Text = ""
				txtSpecDesc.Text = ""
				txtSpecType.Text = ""
				txtSpecTimes.Text = ""
				txtSpecInterval.Text = ""

			Case OpusCountry.Denmark
				For i = 0 To txtArrayDenmark.Count() - 1
					txtArrayDenmark(i).Text = ""
				Next
			Case OpusCountry.Finland
				For i = 0 To txtArrayFinland.Count() - 1
					txtArrayFinland(i).Text = String.Empty
				Next
				chkInsurance.Checked = False
				chkFiReasonTechnicalDisturbance.Checked = False
				chkFiReasonUrgentTreatment.Checked = False
				chkFiReasonSpecialPermit.Checked = False
				chkFiReasonOtherCause.Checked = False
				txtFiReasonOtherCause.Text = String.Empty
				chkFiAboutStartUsing.Checked = False
				chkFiAboutBanOnReplacement.Checked = False
				chkFiAboutNoteSIC.Checked = False
				chkFiAboutContinuousMedication.Checked = False
				chkFiAboutDoseDispensing.Checked = False
				chkFiAboutProhibitionOfRenewal.Checked = False
				txtFiAboutProhibitionOfRenewal.Text = String.Empty
			Case OpusCountry.Iceland
				txtNameOfMedicine1.Text = ""
				txtFormOfMedicine1.Text = ""
				txtStrength1.Text = ""
				txtQuantity1.Text = ""
				txtInstructions1.Text = ""
				txtNameOfMedicine.Text = ""
				txtFormOfMedicine2.Text = ""
				txtStrength2.Text = ""
				txtQuantity2.Text = ""
				txtInstructions2.Text = ""
				txtServeroption2.Text = ""
				txtServeoption3.Text = ""
				chkServeoption1.Checked = False
				chkServeoption4.Checked = False
				ClearPrescrStructs()
			Case OpusCountry.Estonia
				For i = 0 To txtArrayDefault.Count() - 1
					txtArrayDefault(i).Text = ""
				Next
			Case Else
				For i = 0 To txtArrayDefault.Count - 1
					txtArrayDefault(i).Text = ""
				Next
		End Select

		_dirty = False
		_updatingData = False
	End Sub

	''' <summary>
	''' Sets both prescription records back to ID 0 and empty text fields. TypeOfUse and SF are not
	''' touched here.
	''' </summary>
	Private Sub ClearPrescrStructs()
		_prescr1.ID = 0
		_prescr1.SavedName = ""
		_prescr1.Name_Renamed = ""
		_prescr1.Type = ""
		_prescr1.Strength = ""
		_prescr1.Amount = ""
		_prescr1.Description = ""
		_prescr1.SpecStrengthNumbers = ""
		_prescr1.SpecStrengthText = ""
		_prescr1.SpecQuantityNumbers = ""
		_prescr1.SpecQuantityText = ""
		_prescr2.ID = 0
		_prescr2.SavedName = ""
		_prescr2.Name_Renamed = ""
		_prescr2.Type = ""
		_prescr2.Strength = ""
		_prescr2.Amount = ""
		_prescr2.Description = ""
		_prescr2.SpecStrengthNumbers = ""
		_prescr2.SpecStrengthText = ""
		_prescr2.SpecQuantityNumbers = ""
		_prescr2.SpecQuantityText = ""

	End Sub
#End Region

	''' <summary>
	''' Ignored while fields are being filled in code. Checked becomes 1 and unchecked becomes 0,
	''' stored only on _prescr1.
	''' </summary>
	Private Sub chkInsurance_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkInsurance.CheckStateChanged
		Try
			Dim SF As Short = 0
			If _updatingData Then Exit Sub
			If chkInsurance.Checked Then
				SF = 1
			Else
				SF = 0
			End If
			_prescr1.SF = SF
		Catch ex As Exception
			VisErr(Me, ex, "Reseptutskrift.chkInsurance_CheckStateChanged")
		End Try
	End Sub

	''' <summary>
	''' The two checkboxes act as a pair: checking one unchecks the other. That uncheck raises this
	''' handler again for the other box, which then changes nothing because that box is unchecked.
	''' TypeOfUse is 0 only when box 0 is checked, and 1 otherwise, including when both are clear.
	''' Example: checking box 1 with the scroll at 2 clears box 0, stores TypeOfUse 1 on _prescr2
	''' and marks the form modified. A scroll value other than 1 or 2 stores nothing.
	''' </summary>
	Private Sub chkUse_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkArrayUse.CheckStateChanged
		Try
			Dim Index As Short = chkArrayUse.GetIndex(eventSender)
			Dim TypeOfUse As Short = 0

			Select Case Index
				Case 0
					If chkArrayUse.Item(0).Checked Then
						chkArrayUse.Item(1).CheckState = System.Windows.Forms.CheckState.Unchecked
					End If
				Case 1
					If chkArrayUse.Item(1).Checked Then
						chkArrayUse.Item(0).CheckState = System.Windows.Forms.CheckState.Unchecked
					End If
			End Select

			If chkArrayUse.Item(0).CheckState = System.Windows.Forms.CheckState.Checked Then
				TypeOfUse = 0
			Else
				TypeOfUse = 1
			End If

			Select Case scrollMedicament.Value
				Case 1
					_prescr1.TypeOfUse = TypeOfUse
					_dirty = True
					SetModified(True)
				Case 2
					_prescr2.TypeOfUse = TypeOfUse
					_dirty = True
					SetModified(True)
			End Select
		Catch ex As Exception
			VisErr(Me, ex, "Reseptutskrift.chkUse_CheckStateChanged")
		End Try
	End Sub



	Private Sub Reseptutskrift_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

		' NOResept is reset to a single-element array before any other work.
		ReDim NOResept(0)

		Try

			lstReceipt.CheckOnClick = True
			' Without GLBPID above zero, the else branch hides the form, shows resource message
			' 404 and closes.
			If GLBPID > 0 Then

				SetModified(False)
				' The validity date defaults to six months from today.
				dtmValidDate.Value = System.DateTime.Today.AddMonths(6)
				LoadSettings()

				Dim glob As OpusGlobal = OpusGlobal.Instance()
				Dim activeEmployeeConnectedToActiveCustomer As Boolean = OPUSPermission.IsActiveEmployeeConnectedToActiveCustomer()
				Dim showFormAndFields As Boolean = False
				Dim employeeHasAccess As Boolean = OpusGlobal.Instance().Permission.HasAccess(Entity.Setting, Permission.Print)
				Dim ownerHasAccess As Boolean = OpusGlobal.Instance().Permission.HasAccess(Entity.Setting, Permission.Owner)

				If activeEmployeeConnectedToActiveCustomer Then
					' Employee is active and connected to the active customer. Normal access for employee.
					showFormAndFields = If(employeeHasAccess, True, ownerHasAccess)
				Else
					' Employee is either inactive or the employee is not connected to active customer
					' or the permission is owner in which case company is a member of a group.
					'
					' Company owner can see a group members data but he can't change or add data.
					' However, the employee has no access at all
					showFormAndFields = ownerHasAccess
					' This message is filled in only when the employee has Print access but not
					' Owner access. It is later formatted with the employee's name as {0} and a
					' line break as {1}.
					If showFormAndFields = False AndAlso employeeHasAccess Then
						_resNotConnectedToActiveEmployee = LoadResString("strNotConnectedToActiveEmployeeOnlyOwnAccess")
					End If
				End If

				' The order matters. Initialize builds the layout, HentData loads the data,
				' SetModified(False) turns off the save state the load may have raised, and
				' SetFocus runs last, once the fields exist.
				If showFormAndFields Then
					Initialize()
					HentData()
					SetModified(False)
					SetFocus()
				Else
					' The form is made invisible and zero-sized before the warning is shown. The
					' refused form then never appears, and FormClosing skips its prompt.
					Visible = False
					FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
					Location = New Point(0, 0)
					Width = 0
					Height = 0
					Dim employeeName As String = glob.ActiveEmployee.DisplayedFirstNameLastName
					Dim message As String = String.Format(_resNotConnectedToActiveEmployee, employeeName, vbNewLine)
					UserMessage.ShowWarning(Me, message)
					Close()
				End If

			Else
				Visible = False
				FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
				Location = New Point(0, 0)
				Width = 0
				Height = 0
				Dim message As String = LoadResString(404)
				UserMessage.ShowWarning(Me, message)
				Close()
			End If

		Catch ex As Exception
			' Any failure during load is reported and the form closes.
			VisErr(Me, ex, "Reseptutskrift_Load")
			Close()
		End Try

	End Sub

	''' <summary>
	''' Resets the data state: items cleared, _dirty off, an empty Recordset, and fields disabled
	''' until a new entry starts. Every country group is hidden first, then only the active
	''' country's group is shown and brought to the front above overlapping groups.
	''' </summary>
	Private Sub Initialize()

		ACCESS.UpdatePrescription()

		ClearItems(True, True)
		_dirty = False
		_receiptDS = New Recordset

		EnableFields(False)

		grpNorwayReceipts.Visible = False
		pnlSweden.Visible = False
		pnlSwedishSpecial.Visible = False
		pnlDenmark.Visible = False
		grpFinland.Visible = False
		grpDefaultCountry.Visible = False
		grpIceland.Visible = False
		chkSwedish.Visible = False
		lblMedicament.Visible = False
		scrollMedicament.Visible = False
		chkCompanyInfo.Visible = False
		cmdNorwayAdd.Visible = False
		cmdNorwayRemove.Visible = False

		Select Case _opusDbCountry
			Case OpusCountry.Norway
				grpDefaultCountry.Visible = True
				grpNorwayReceipts.Visible = True
				grpDefaultCountry.BringToFront()
				grpNorwayReceipts.BringToFront()

				cmdNorwayAdd.Visible = True
				cmdNorwayRemove.Visible = True

				' For Norway, entries 0 and 6 of the default array are read-only.
				txtArrayDefault(0).ReadOnly = True
				txtArrayDefault(6).ReadOnly = True
			Case OpusCountry.Sweden
				pnlSweden.Visible = True
				lblMedicament.Visible = True
				scrollMedicament.Visible = True
				scrollMedicament.Enabled = False
				chkCompanyInfo.Visible = True
				pnlSweden.BringToFront()
			Case OpusCountry.Denmark
				pnlDenmark.Visible = True
				pnlDenmark.BringToFront()
			Case OpusCountry.Finland
				grpFinland.Visible = True
				lblMedicament.Visible = False
				scrollMedicament.Visible = False
				chkSwedish.Visible = True
				grpFinland.BringToFront()
			Case OpusCountry.Iceland
				grpIceland.Visible = True
				grpIceland.BringToFront()
			Case OpusCountry.Estonia
				grpDefaultCountry.Visible = True
				grpDefaultCountry.BringToFront()
			Case Else
				grpDefaultCountry.Visible = True
				grpDefaultCountry.BringToFront()
		End Select

		LoadFrameMedicament()

		If scrollMedicament.Visible Then
			scrollMedicament.Minimum = 1
			' A scroll bar only lets the user reach Maximum - LargeChange + 1. Setting Maximum
			' this way makes the reachable range exactly 1 to 2, one value per prescription.
			' Example: with LargeChange 10, Maximum is 11 and the highest reachable value is 2.
			scrollMedicament.Maximum = 2 + scrollMedicament.LargeChange - 1
		End If

	End Sub

	Private Sub cmdNew_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdNew.Click
		NewNormal()
	End Sub

	''' <summary>
	''' Continues only if OkToLeave allows it. It then clears and enables the fields, turns on
	''' printing and sets _newReg before the country-specific setup. For Norway, the Resept2
	''' dialog's ID is added to the current list only on OK, followed by a reload. For Iceland, both
	''' record IDs are zeroed after SetValues. SetModified(True) at the end enables saving for every
	''' country.
	''' </summary>
	Private Sub NewNormal()
		Dim R2 As Resept2
		Dim loadTxt As Boolean
		Dim snartXx As Boolean
		Try
			If OkToLeave(True) Then
				ClearFields()
				EnableFields(True)
				PermissionProvider.SetState(cmdPrint, True)
				PermissionProvider.ApplyPermissions()
				_newReg = True
				Select Case _opusDbCountry
					Case OpusCountry.Norway
						R2 = New Resept2
						If R2.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
							AddNewPrescriptionToCurrentList(R2.ID)
							HentData()
						End If
					Case OpusCountry.Sweden
						pnlSweden.Visible = True
						pnlSwedishSpecial.Visible = False
						Select Case scrollMedicament.Value
							Case 1
								loadTxt = True
								snartXx = False
								ClearItems(loadTxt, snartXx)
							Case 2
								snartXx = False
								loadTxt = True
								ClearItems(snartXx, loadTxt)
						End Select
						txtArraySweden(0).Focus()
					Case OpusCountry.Denmark
						txtArrayDenmark(4).Focus()
					Case OpusCountry.Finland
						loadTxt = True
						snartXx = False
						ClearItems(loadTxt, snartXx)
						txtArrayFinland(0).Focus()
					Case OpusCountry.Iceland
						SetValues()
						_prescr1.ID = 0
						_prescr2.ID = 0
					Case OpusCountry.Estonia
						_txtDefault_0.Focus()
					Case Else
						_txtDefault_0.Focus()
				End Select
				SetModified(True)
			End If
		Catch ex As Exception
			VisErr(Me, ex, "Reseptutskrift.cmdNew_Click")
		End Try
	End Sub

	''' <summary>
	''' Routes the special-entry button to NewSpecial, just as cmdNew routes to NewNormal.
	''' </summary>
	Private Sub cmdNewSpec_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdNewSpec.Click
		NewSpecial()
	End Sub

End Class
