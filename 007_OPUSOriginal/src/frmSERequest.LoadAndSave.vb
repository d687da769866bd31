' Drives the load, copy, save and close paths of the frmSERequest dialog. Load first checks that
' there is a request id or a patient. It then fixes the grid column numbering in ColType, locks
' every grid column, fetches data through getData and, when objNet.CTakt is set, shows the one
' cmdSave button that fits the case. The per-tooth text boxes and the two OPUSXarrayDB arrays are
' shared state: PrepareDataForSaving turns the boxes into tagged strings and carries deselections
' from arrEstimate over to arrGenView, and Closing clears both arrays. cmdSave_Click branches on
' the index of the pressed cmdSave button to save, print, or pass the request on through the CTakt
' helpers.
Option Strict Off
Option Explicit On
Imports C1.Win.C1TrueDBGrid
Imports Microsoft.VisualBasic.Compatibility
Imports OPUS.UI.General
Partial Friend Class frmSERequest
	Inherits frmBase
	
#Region "Windows Form Designer generated code "
#End Region 
	
	''' <summary>
	''' Row sets indexed by row and a ColType column number; PrepareDataForSaving matches their rows
	''' on JournalID, and Closing clears and releases both.
	''' </summary>
	Private arrGenView As Rome.Service.OPUSXarrayDB = New Rome.Service.OPUSXarrayDB
	Private arrEstimate As Rome.Service.OPUSXarrayDB = New Rome.Service.OPUSXarrayDB
	
	''' <summary>
	''' Per-tooth arrays with upper bound 48, so indexes 0 to 48 are valid; objSurface adds a second
	''' dimension with indexes 0 to 5.
	''' </summary>
	Private objTooth(48) As Short
	Private objSurface(48, 5) As Short
	Private objEndo(48) As Short
	Private objImplantatBefore(48) As Short
	Private objImplantatAfter(48) As Short
	Private objPermanent(48) As Short
	Private objSaknas(48) As Short
	
	Public Sub New()
		InitializeComponent()
	End Sub
	
	Private Sub cmdAvbryt_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAvbryt.Click
		Try

			' A Cancel DialogResult marks this exit for the caller; the CTakt branches of
			' cmdSave_Click also leave the form through this handler, so they return Cancel as
			' well.
			Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
			Me.Close()

		Catch ex As Exception
			ErrMod.VisErr(Me, ex, "frmSERequest.cmdAvbryt_Click")
		End Try
	End Sub
	
	Private Sub cmdCopy_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCopy.Click
        Try

            Dim message As String
            Dim submessage As String
            Dim message2 As String
            message = "All data i detta fönster kommer att raderas" & vbCrLf & "och ersättas med data från föregående FHP!"
            submessage = "(Tand- och käkuppgifter under fliken 'Planerade behandlingsåtgärder'" & vbCrLf & "tar ej hänsyn till tidigare FHP. Istället görs en omberäkning utifrån de rader" & vbCrLf & "som faktiskt ingår i denna nya FHP)"
            message2 = "Vill du fortsätta?"

            ' Nothing is changed unless the user answers Yes to the combined warning, which says
            ' the current data will be replaced by data from the previous FHP.
            If OPUS.UI.General.UserMessage.ShowWarningQuestion(message & vbCrLf + vbCrLf + submessage & vbCrLf + vbCrLf + message2) = System.Windows.Forms.DialogResult.Yes Then
                ' The button is disabled first so the replacement cannot be started twice. Then
                ' the controls are cleared, the previous request is copied in, and only after that
                ' is the grid selection reapplied.
                cmdCopy.Enabled = False
                Call ClearControls()
                Call CopyPreRequest()
                ReselectGrid()
            End If

        Catch ex As Exception
            ErrMod.VisErr(Me, ex, "frmSERequest.cmdCopy_Click")
        End Try
    End Sub
	
	
	Private Sub frmSERequest_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Activated
		Try

			' Skipped while _reselecting is set, so a reselect already under way is not started
			' again. Also skipped after a cancelled load, when the form has been hidden.
			If _reselecting = False And CancelLoad = False Then ReselectGrid()

		Catch ex As Exception
            ErrMod.VisErr(Me, ex, "frmSERequest_Activated")
		End Try
	End Sub
	
	Private Sub frmSERequest_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		Try
			Dim tmpAttrib As Boolean
			' With neither a request id nor a patient there is nothing to show. CancelLoad is set
			' so that Activated and Closing do no further work, and the form is hidden after the
			' error.
			If lngID = 0 And glbPID <= 0 Then
				CancelLoad = True
                OPUS.UI.General.UserMessage.ShowError(Me, LoadResString(404))
				Me.Hide()
			Else
				bSaved = False

				' DontShowSave swaps cmdSave(0), which saves, for cmdSave(1), which only prints.
				' It also hides the print check box that cmdSave(0) reads.
				If DontShowSave = True Then
					cmdSave(0).Visible = False
					cmdSave(1).Visible = True
                    chkPrint.Visible = False
				End If

				
				' Column numbers used to index the grids' display columns and the rows of
				' arrGenView and arrEstimate. They are set before IniTDBGrid1 and IniTDBGrid2 run.
				With ColType
					.RegDate = 0
					.Text_Renamed = 1
					.RateNo = 2
					.NoOf = 3
					.Amount = 4
					.Sum = 5
					.JournalID = 6
					.InternalCode = 7
					.Tooth = 8
					.Debit = 9
					.IncrComp = 10
					.Selected = 11
				End With
				
				IniTDBGrid1()
				IniTDBGrid2()
				
				' All twelve columns are locked and cannot take focus, so no cell can be edited.
				' Extended multiselect still lets the user pick several rows.
				With TDBGrid1
					.AllowColSelect = False
					.MultiSelect = MultiSelectEnum.Extended
					With .Splits(0)
						With .DisplayColumns(ColType.Amount)
							.Locked = True
							.AllowFocus = False
						End With
						With .DisplayColumns(ColType.Debit)
							.Locked = True
							.AllowFocus = False
						End With
						With .DisplayColumns(ColType.IncrComp)
							.Locked = True
							.AllowFocus = False
						End With
						With .DisplayColumns(ColType.InternalCode)
							.Locked = True
							.AllowFocus = False
						End With
						With .DisplayColumns(ColType.JournalID)
							.Locked = True
							.AllowFocus = False
						End With
						With .DisplayColumns(ColType.NoOf)
							.Locked = True
							.AllowFocus = False
						End With
						With .DisplayColumns(ColType.RateNo)
							.Locked = True
							.AllowFocus = False
						End With
						With .DisplayColumns(ColType.RegDate)
							.Locked = True
							.AllowFocus = False
						End With
						With .DisplayColumns(ColType.Selected)
							.Locked = True
							.AllowFocus = False
						End With
						With .DisplayColumns(ColType.Sum)
							.Locked = True
							.AllowFocus = False
						End With
						With .DisplayColumns(ColType.Text_Renamed)
							.Locked = True
							.AllowFocus = False
						End With
						With .DisplayColumns(ColType.Tooth)
							.Locked = True
							.AllowFocus = False
						End With
					End With
				End With
				
				Call getData()
				
				'Ladda formuläret för att kunna göra CTakt
				If objNet.CTakt = True Then
					' Exactly one of cmdSave(2) to cmdSave(5) is left visible, chosen from
					' FHPExists(lngID) and DontShowSave: new and savable gives 2, existing and
					' savable gives 3, new and not savable gives 4, existing and not savable gives
					' 5. In cmdSave_Click, buttons 2 and 3 save before going on, while 4 and 5 do
					' not.
					tmpAttrib = FHPExists(lngID)
					If tmpAttrib = True And DontShowSave = True Then
						cmdSave(2).Visible = False
						cmdSave(3).Visible = False
						cmdSave(4).Visible = False
						cmdSave(5).Visible = True
					End If
					If tmpAttrib = False And DontShowSave = True Then
						cmdSave(2).Visible = False
						cmdSave(3).Visible = False
						cmdSave(4).Visible = True
						cmdSave(5).Visible = False
					End If
					If tmpAttrib = True And DontShowSave = False Then
						cmdSave(2).Visible = False
						cmdSave(3).Visible = True
						cmdSave(4).Visible = False
						cmdSave(5).Visible = False
					End If
					If tmpAttrib = False And DontShowSave = False Then
						cmdSave(2).Visible = True
						cmdSave(3).Visible = False
						cmdSave(4).Visible = False
						cmdSave(5).Visible = False
					End If
				End If
			End If
			
		Catch ex As Exception
            ErrMod.VisErr(Me, ex, "frmSERequest_Load")
		End Try
	End Sub
	
	Private Sub frmSERequest_Closing(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
		' The incoming Cancel value is captured here and written back at the end, so this handler
		' never changes whether the close goes ahead.
		Dim Cancel As Short = CShort(eventArgs.Cancel)
		
		' A form whose load was cancelled skips the cleanup below.
		If CancelLoad = True Then Exit Sub

        ' Errors during cleanup are ignored so that they cannot stop the form from closing.
        On Error Resume Next

        strID = ""
        lngID = 0

        arrGenView.Clear()
        arrEstimate.Clear()

        arrGenView = Nothing
		arrEstimate = Nothing
		
		eventArgs.Cancel = Cancel
	End Sub
	
	''' <summary>
	''' Maps an FDI tooth number to a slot from 0 to 31. Numbers above 48 have 40 subtracted first,
	''' so 55 is treated as 15 and gives 3. Teeth 18 down to 11 give 0 to 7, 21 to 28 give 8 to 15,
	''' 48 down to 41 give 16 to 23, and 31 to 38 give 24 to 31. For example, 36 gives (36 - 38) +
	''' 31 = 29. Any other number returns 0, the same slot as tooth 18.
	''' </summary>
	Private Function GetIndex(ByVal intTooth As Short) As Short
		'Returnerar index utifrån intTooth - som är FDI
		
		If intTooth > 48 Then intTooth = intTooth - 40
		Select Case intTooth
			Case 11 To 18
				GetIndex = 18 - intTooth
			Case 21 To 28
				GetIndex = (intTooth - 28) + 15
			Case 31 To 38
				GetIndex = (intTooth - 38) + 31
			Case 41 To 48
				GetIndex = (48 - intTooth) + 16
		End Select
		
	End Function
	
	''' <summary>
	''' Fills the five ByRef text values from the 32 per-tooth boxes, carries deselections from
	''' arrEstimate over to arrGenView, and returns the next case number for a new request. The
	''' strings are appended to, so callers should pass them empty. Errors are shown and swallowed,
	''' which can leave the outputs only partly built.
	''' </summary>
	Private Sub PrepareDataForSaving(ByRef lngCaseNo As Integer, ByRef strPrevDentalCare As String, ByRef strCaries As String, ByRef strPerio As String, ByRef strPlanTreatm As String, ByRef strApikal As String)
		Try
			
			Dim Y As Short
			Dim X As Short
			
			'Create string for dentalstates
			For Y = 0 To 31 Step 1
				' Each non-empty box becomes a tag named by its tooth label, so label 11 with text
				' X adds <11>X</11>. Empty boxes add nothing, so a column of empty boxes leaves
				' its string as passed in.
				If txtPrev(Y).Text <> "" Then strPrevDentalCare = strPrevDentalCare & "<" & lblTooth(Y).Text & ">" & txtPrev(Y).Text & "</" & lblTooth(Y).Text & ">"
			Next Y
			
			For Y = 0 To 31 Step 1
				If txtCaries(Y).Text <> "" Then strCaries = strCaries & "<" & lblTooth(Y).Text & ">" & txtCaries(Y).Text & "</" & lblTooth(Y).Text & ">"
			Next Y
			
			For Y = 0 To 31 Step 1
				If txtPerio(Y).Text <> "" Then strPerio = strPerio & "<" & lblTooth(Y).Text & ">" & txtPerio(Y).Text & "</" & lblTooth(Y).Text & ">"
			Next Y
			
			For Y = 0 To 31 Step 1
				If txtApikal(Y).Text <> "" Then strApikal = strApikal & "<" & lblTooth(Y).Text & ">" & txtApikal(Y).Text & "</" & lblTooth(Y).Text & ">"
			Next Y
			
			For Y = 0 To 31 Step 1
				If txtPlan(Y).Text <> "" Then strPlanTreatm = strPlanTreatm & "<" & lblTooth(Y).Text & ">" & txtPlan(Y).Text & "</" & lblTooth(Y).Text & ">"
			Next Y
			
			' For every estimate row that is not selected, each arrGenView row with the same
			' JournalID is also marked unselected. Selected estimate rows leave arrGenView as it
			' is, so this step only ever clears flags.
			If arrEstimate.Count > 0 Then
				For Y = 0 To arrEstimate.Count - 1
					If arrEstimate(Y, ColType.Selected) = False Then
						For X = 0 To arrGenView.Count - 1
							If arrGenView(X, ColType.JournalID) = arrEstimate(Y, ColType.JournalID) Then
								arrGenView(X, ColType.Selected) = False
							End If
						Next X
					End If
				Next Y
			End If
			
			' Only a new request (lngID 0) gets a case number, one above the highest CaseNo in
			' SEPrerequest; otherwise lngCaseNo is left as passed.
			If lngID = 0 Then
				lngCaseNo = IkkeNullTall(sqlGet("SELECT MAX(CaseNo) FROM SEPrerequest", True)) + 1
			End If
			
		Catch ex As Exception
            ErrMod.VisErr(Me, ex, "frmSERequest.PrepareDataForSaving")
		End Try
	End Sub

	Private Sub cmdSave_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSave.Click
        Try

            ' cmdSave is a control array; the index of the button that raised the event picks the
            ' branch below.
            Dim intIndex As Short = cmdSave.GetIndex(eventSender)

            Dim tmpOK As Short
            Dim tmpCase As Integer
            Dim returnMSG As String = ""
            Dim tmpVerifyEnabled As Short

            Select Case intIndex
                Case 0
                    ' The form closes only if SaveData set bSaved. When the print box is checked,
                    ' lngID is printed before closing.
                    If OKToSave(intIndex) = True Then
                        SaveData()

                        If bSaved = True Then
                            If CType(chkPrint, CheckBox).CheckState = System.Windows.Forms.CheckState.Checked Then Svensk.PrintSEPreRequest(lngID)
                            Me.Close()
                        End If
                    End If
                Case 1
                    ' Print-only path, the button Load shows when DontShowSave is set; nothing is
                    ' saved.
                    Call Svensk.PrintSEPreRequest(lngID)
                    Me.Close()
                ' Saves and then sends a new FHP through OpenCTaktWithNewFHP. Before that, the
                ' patient record is reloaded if the cached one belongs to another patient.
                Case 2
                    'Kontroll av personnr om pasient = Sverige
                    If objPasRS.ActorID <> lngPid Then Call PasVelgRS(lngPid)
                    ' For a loaded patient whose country is blank or SE, both the birth date and
                    ' PasPersNr must be present, and gfnPnrkoll must return 0 when given the date
                    ' as YYMMDD followed by PasPersNr. Otherwise the transfer stops with an error.
                    ' Other countries, and an ActorID of 0 or less, skip the check.
                    If objPasRS.ActorID > 0 Then
                        If objPasRS.Country = "" Or objPasRS.Country = "SE" Then
                            If objPasRS.PasFDato <> Nothing And objPasRS.PasPersNr <> "" Then
                                tmpOK = Svensk.gfnPnrkoll(VB6.Format(objPasRS.PasFDato, "YYMMDD") & objPasRS.PasPersNr, 0)
                                If tmpOK <> 0 Then
                                    OPUS.UI.General.UserMessage.ShowError(Me, "Vid överföring till C-takt Link måste patienten ha ett giltigt personnummer")
                                    Exit Sub
                                End If
                            Else
                                OPUS.UI.General.UserMessage.ShowError(Me, "Vid överföring till C-takt Link måste patienten ha ett giltigt personnummer")
                                Exit Sub
                            End If
                        End If
                    End If

                    If OKToSave(intIndex) = True Then
                        SaveData()
                        If bSaved Then
                            ' When OKToSendToCtakt refuses, its returnMSG is shown as a question
                            ' and the user may still send. Answering No leaves the form open with
                            ' the data already saved.
                            If OKToSendToCtakt(lngID, tmpVerifyEnabled, returnMSG) Then
                                OpenCTaktWithNewFHP(lngPid, pubWID, pubCID, lngID)
                                cmdAvbryt_Click(cmdAvbryt, New System.EventArgs())
                            Else
                                If OPUS.UI.General.UserMessage.ShowWarningQuestion(returnMSG) = System.Windows.Forms.DialogResult.Yes Then
                                    OpenCTaktWithNewFHP(lngPid, pubWID, pubCID, lngID)
                                    cmdAvbryt_Click(cmdAvbryt, New System.EventArgs())
                                Else
                                    Exit Sub
                                End If
                            End If
                        End If
                    End If
                ' Existing FHP: saves, then opens the case by lngID and closes the form.
                Case 3
                    If OKToSave(intIndex) = True Then
                        SaveData()
                        If bSaved Then
                            tmpCase = lngID
                            Call OpenCTaktWithFHPCase(tmpCase)
                            cmdAvbryt_Click(cmdAvbryt, New System.EventArgs())
                        End If
                    End If
                ' Same personal-number check and send as case 2, but without calling SaveData
                ' first.
                Case 4
                    'Kontroll av personnr om pasient = Sverige
                    If objPasRS.ActorID <> lngPid Then Call PasVelgRS(lngPid)
                    If objPasRS.ActorID > 0 Then
                        If objPasRS.Country = "" Or objPasRS.Country = "SE" Then
                            If objPasRS.PasFDato <> Nothing And objPasRS.PasPersNr <> "" Then
                                tmpOK = Svensk.gfnPnrkoll(VB6.Format(objPasRS.PasFDato, "YYMMDD") & objPasRS.PasPersNr, 0)
                                If tmpOK <> 0 Then
                                    OPUS.UI.General.UserMessage.ShowError(Me, "Vid överföring till C-takt Link måste patienten ha ett giltigt personnummer")
                                    Exit Sub
                                End If
                            Else
                                OPUS.UI.General.UserMessage.ShowError(Me, "Vid överföring till C-takt Link måste patienten ha ett giltigt personnummer")
                                Exit Sub
                            End If
                        End If
                    End If


                    If OKToSendToCtakt(lngID, tmpVerifyEnabled, returnMSG) Then
                        OpenCTaktWithNewFHP(lngPid, pubWID, pubCID, lngID)
                        cmdAvbryt_Click(cmdAvbryt, New System.EventArgs())
                    Else
                        If OPUS.UI.General.UserMessage.ShowWarningQuestion(returnMSG) = System.Windows.Forms.DialogResult.Yes Then
                            OpenCTaktWithNewFHP(lngPid, pubWID, pubCID, lngID)
                            cmdAvbryt_Click(cmdAvbryt, New System.EventArgs())
                        Else
                            Exit Sub
                        End If
                    End If
                ' Opens the existing case by lngID without saving, then closes the form.
                Case 5
                    tmpCase = lngID
                    Call OpenCTaktWithFHPCase(tmpCase)
                    cmdAvbryt_Click(cmdAvbryt, New System.EventArgs())

            End Select

        Catch ex As Exception
            ErrMod.VisErr(Me, ex, "frmSERequest.cmdSave_Click")
        End Try
    End Sub
End Class
