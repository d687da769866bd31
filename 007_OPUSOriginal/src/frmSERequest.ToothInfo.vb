' Builds the per-tooth status text on the request form from the patient's journal, and also
' handles the estimate grid selection, the treatment list drag start and the checks before saving.
' GetToothInfo reads the qualifying journal rows newest-first for each tooth. It records findings
' in the form's per-tooth arrays and hands surface and whole-tooth findings to SetSurface and
' SetTooth. It then calls SetToothInfo, which turns the arrays into text in the txtPrev boxes
' through SetText and SetSurfaceText. ReselectGrid rebuilds the grid selection and totals from the
' Selected flags in arrEstimate, and the grid's own SelChange is always cancelled. OKToSave runs
' its checks in a fixed order and stops at the first that fails.
Imports Microsoft.VisualBasic.Compatibility
Imports OPUS.UI.General
Partial Friend Class frmSERequest
	Inherits OPUS.UI.General.frmBase


	''' <summary>
	''' Relies on ORDER BY Tann, Dato DESC: rows for one tooth arrive together, newest first. bTooth
	''' marks that a whole-tooth finding has been met for the current tooth, and every older row for
	''' that tooth is then ignored. The whole-tooth findings are objSaknas, objPermanent, crown,
	''' bridge parts and prosthesis. Surface, objEndo and objImplantatAfter rows leave bTooth False,
	''' so they keep adding up until such a finding. Example: tooth 16 with a crown row and an older
	''' amalgam row yields only the crown; the amalgam row is skipped.
	''' </summary>
	Private Sub GetToothInfo()
		
		' Starts at zero, so the first row's tooth differs from it and bTooth is reset before that
		' row is judged.
		Dim intTooth As Short
		Dim bTooth As Boolean
		Dim strSql As String
		Dim rs1 As ADODB.Recordset
		' Any failing statement is skipped and execution goes on; only a failure of Open is
		' checked explicitly.
		On Error Resume Next
		
		' The codes in this IN list and the cases of the Select Case below match one for one, so
		' every row read is handled by some case.
		strSql = "SELECT Jaw, Kode, Tann, Fl1, Fl2, Fl3, Fl4, Fl5, Status, " & "TakstID, Dato FROM Journal WHERE PID = " & CStr(lngPid) & " AND (Status = 'U' OR Status ='D')" & "AND NOT Tann IS null AND Kode IN (" & 29600 & ", " & 20000 & ", " & 29700 & ", " & 29800 & ", " & 20200 & ", " & 24500 & ", " & 21100 & ", " & 25100 & ", " & 20400 & ", " & 26000 & ", " & 20300 & ", " & 26100 & ", " & 20500 & ", " & 26300 & ", " & 20600 & ", " & 26400 & ", " & 26500 & ", " & 20700 & ", " & 20800 & ", " & 26200 & ", " & 20900 & ", " & 29400 & ", " & 20950 & ", " & 28200 & ", " & 10300 & ", " & 28000 & ", " & 10100 & ", " & 20100 & ") " & "ORDER BY Tann, Dato DESC"
		
		
		rs1 = New ADODB.Recordset
		' Clearing first means the check below sees only an error raised by Open; on failure the
		' method returns before SetToothInfo, so the tooth text is left as it was.
		Err.Clear()
		rs1.Open(strSql, UpgradeSupport.AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
		If Err.Number <> 0 Then
			rs1 = Nothing
			Exit Sub
		End If
		If Not rs1.EOF Then
			Do While Not rs1.EOF
				
				Dim intKode As Integer
				intKode = CInt(DataKonv.IkkeNullTall(rs1.Fields("Kode").Value))
				' A new tooth number starts a new group, so the whole-tooth flag from the previous
				' tooth must not carry over.
				If intTooth <> DataKonv.IkkeNullTall(rs1.Fields("Tann").Value) Then
					bTooth = False
				End If
				
				'UPGRADE_WARNING: Couldn't resolve default property of object rs1!Tann.Value. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
				intTooth = CShort(DataKonv.IkkeNullTall(rs1.Fields("Tann").Value))
				
				' The five surface flags are read as Booleans through IkkeNullBool and converted
				' by Sett01 before being passed to SetSurface.
				Dim intFL1, intFL2, intFL3, intFL4, intFL5 As Short
				'UPGRADE_WARNING: Couldn't resolve default property of object rs1!FL1.Value. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
				intFL1 = DataKonv.Sett01(DataKonv.IkkeNullBool(rs1.Fields("FL1").Value))
				'UPGRADE_WARNING: Couldn't resolve default property of object rs1!FL2.Value. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
				intFL2 = DataKonv.Sett01(DataKonv.IkkeNullBool(rs1.Fields("FL2").Value))
				'UPGRADE_WARNING: Couldn't resolve default property of object rs1!FL3.Value. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
				intFL3 = DataKonv.Sett01(DataKonv.IkkeNullBool(rs1.Fields("FL3").Value))
				'UPGRADE_WARNING: Couldn't resolve default property of object rs1!FL4.Value. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
				intFL4 = DataKonv.Sett01(DataKonv.IkkeNullBool(rs1.Fields("FL4").Value))
				'UPGRADE_WARNING: Couldn't resolve default property of object rs1!FL5.Value. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
				intFL5 = DataKonv.Sett01(DataKonv.IkkeNullBool(rs1.Fields("FL5").Value))
				
				' *** OK to search back ***
				
				If Not bTooth Then
					Select Case intKode
						
						' Marks and bTooth stay set for the rest of this tooth's rows, so older
						' journal entries cannot add surfaces or labels to it.
						Case 10300, 28000
							objSaknas(intTooth) = 1
							bTooth = True
						Case 10100
							objPermanent(intTooth) = 1
							bTooth = True
						Case 20000, 29600
							SetSurface(intTooth, intFL1, intFL2, intFL3, intFL4, intFL5, SurfaceMeasure.Amalgam)
						Case 29800
							SetSurface(intTooth, intFL1, intFL2, intFL3, intFL4, intFL5, SurfaceMeasure.Glas)
						Case 20100, 29700
							SetSurface(intTooth, intFL1, intFL2, intFL3, intFL4, intFL5, SurfaceMeasure.Composite)
						Case 20200, 24500
							SetSurface(intTooth, intFL1, intFL2, intFL3, intFL4, intFL5, SurfaceMeasure.Fasad)
						Case 21100, 25100
							SetSurface(intTooth, intFL1, intFL2, intFL3, intFL4, intFL5, SurfaceMeasure.Fissur)
						Case 20400, 26000
							SetSurface(intTooth, intFL1, intFL2, intFL3, intFL4, intFL5, SurfaceMeasure.Guld)
						Case 20300, 26100
							SetSurface(intTooth, intFL1, intFL2, intFL3, intFL4, intFL5, SurfaceMeasure.Porslin)
						Case 20500, 26300
							SetTooth(intTooth, ToothMeasure.Krona)
							bTooth = True
							'UPGRADE_WARNING: Couldn't resolve default property of object rs1!Dato.Value. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
							strSql = "SELECT ID FROM Journal WHERE PID = " & CStr(lngPid) & " AND (Status = 'U' OR Status ='D')" & " AND Tann = " & CStr(intTooth) & " AND Kode IN (" & 20950 & ", " & 28200 & ")" & " " & " AND Dato <= " & DataKonv.sqlDato(CDate(rs1.Fields("Dato").Value), False, VB6.Format(rs1.Fields("Dato").Value, "HH:MM:SS"))
							If modODBC.sqlGet(strSql, True, Nothing) <> "" Then
								objImplantatBefore(intTooth) = 1
							End If
						Case 20600, 26400
							SetTooth(intTooth, ToothMeasure.Brostod)
							
							bTooth = True
							
						Case 20700, 26500
							SetTooth(intTooth, ToothMeasure.Broled)
							
							bTooth = True
						' Jaw 1 and Jaw 2 choose jaw-specific prosthesis values, with TakstID 71
						' to 74 giving the UJ or LJ variant and any other TakstID the HUJ or HLJ
						' variant. Any other Jaw value gives plain Protes.
						Case 20800, 26200
							'UPGRADE_WARNING: Couldn't resolve default property of object rs1!Jaw.Value. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
							Select Case DataKonv.IkkeNullTall(rs1.Fields("Jaw").Value)
								Case 1
									'UPGRADE_WARNING: Couldn't resolve default property of object rs1!TakstID.Value. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
									Select Case DataKonv.IkkeNull(rs1.Fields("TakstID").Value)
										Case 71, 72, 73, 74
											SetTooth(intTooth, ToothMeasure.ProtesUJ)
										Case Else
											SetTooth(intTooth, ToothMeasure.ProtesHUJ)
									End Select
								Case 2
									'UPGRADE_WARNING: Couldn't resolve default property of object rs1!TakstID.Value. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
									Select Case DataKonv.IkkeNull(rs1.Fields("TakstID").Value)
										Case 71, 72, 73, 74
											SetTooth(intTooth, ToothMeasure.ProtesLJ)
										Case Else
											SetTooth(intTooth, ToothMeasure.ProtesHLJ)
									End Select
								Case Else
									SetTooth(intTooth, ToothMeasure.Protes)
							End Select
							bTooth = True
						Case 20900, 29400
							' Neither of these cases sets bTooth, so older rows of the same tooth
							' are still processed after them.
							objEndo(intTooth) = 1
						Case 20950, 28200
							objImplantatAfter(intTooth) = 1
					End Select
				End If
				rs1.MoveNext()
			Loop 
		End If
		rs1.Close()
		'UPGRADE_NOTE: Object rs1 may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
		rs1 = Nothing
		' Runs once all rows are processed, also when the query returned none; then only what the
		' arrays already held is shown.
		SetToothInfo()
	End Sub
	
	'Fills in the text for each tooth
	Private Sub SetToothInfo()
		' Text for each tooth is appended in a fixed order: later-implant IMP, rf, the objTooth
		' label, earlier-implant IMP, then the surface text. The marks "-" and "/" are written
		' only if the box is still empty. Example: a tooth with objEndo set and objTooth 1 gets
		' "rf KR". The boxes are not cleared here, so text is added to whatever they already hold.
		On Error Resume Next
		
		Dim i As Short
		Dim strText As String
		Dim intTooth As Short
		i = 11
		Do While i <= 48
			If objImplantatAfter(i) = 1 Then SetText(i, "IMP", False)
			If objEndo(i) = 1 Then SetText(i, "rf", False)
			' Values 1 and 2 both give KR; any value without a case here, such as 0 or 4, adds no
			' label.
			Select Case objTooth(i)
				Case 3 : SetText(i, "BR", False)
				Case 2 : SetText(i, "KR", False)
				Case 1 : SetText(i, "KR", False)
				Case 7 : SetText(i, "PR", False)
				Case 6 : SetText(i, "PUK", False)
				Case 5 : SetText(i, "PÖK", False)
				Case 9 : SetText(i, "HPUK", False)
				Case 8 : SetText(i, "HPÖK", False)
			End Select
			If objImplantatBefore(i) = 1 Then SetText(i, "IMP", False)
			SetSurfaceText(i)
			' Passing True means these marks appear only for a tooth that got no other text.
			If objSaknas(i) = 1 Then SetText(i, "-", True)
			If objPermanent(i) = 1 Then SetText(i, "/", True)
			i = i + 1
			' After the increment, 19, 29 and 39 jump by two to 21, 31 and 41, so the loop visits
			' 11–18, 21–28, 31–38 and 41–48, 32 teeth in all.
			Select Case i
				Case 19, 29, 39
					i = i + 2
			End Select
		Loop 
	End Sub
	
	Private Sub List1_MouseDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles List1.MouseDown
		
		' Index of the pressed item, or ListBox.NoMatches when the pointer is not over an item.
		indexOfItemUnderMouseToDrag = List1.IndexFromPoint(eventArgs.X, eventArgs.Y)
		
		If indexOfItemUnderMouseToDrag <> ListBox.NoMatches Then
			Dim dragSize As Size = SystemInformation.DragSize
			' A rectangle the size of the system drag threshold, centred on the press point.
			' Example: a press at (100, 50) with a 4×4 drag size gives a rectangle at (98, 48) of
			' size 4×4.
			dragBoxFromMouseDown = New Rectangle(New Point(CInt(eventArgs.X - dragSize.Width / 2), CInt(eventArgs.Y - dragSize.Height / 2)), dragSize)
		Else
			'Reset the rectangle if the mouse is not over an item in the ListBox.
			dragBoxFromMouseDown = Rectangle.Empty
		End If
	End Sub


    Private Sub TDBGrid1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles TDBGrid1.DoubleClick
        UserMessage.ShowInformation(Me, "TODO: frmSERequest - TDBGrid1_Double_click: select and deselect rows")

        ' Toggling works only when lngID is zero. The Selected flag of the arrEstimate row at the
        ' grid bookmark is flipped, then ReselectGrid redraws the selection and totals from the
        ' array, since direct selection changes are cancelled in SelChange.
        If lngID = 0 Then
            arrEstimate(TDBGrid1.Bookmark, ColType.Selected) = Not arrEstimate(TDBGrid1.Bookmark, ColType.Selected)
            ReselectGrid()
        End If
    End Sub

    ' Reselect selected rows
    Private Sub ReselectGrid()
        Dim intRow As Short
        Dim bookmark As Integer
        Dim l, ol As Double
        Dim intFR As Integer
        Dim topIndex As Integer

        ' Set for the whole rebuild and cleared only at the end.
        _reselecting = True
        dblTotal = 0
        TDBGrid1.SelectedRows.Clear()

        ' The top visible row is remembered and the grid scrolled to the top; the remembered row
        ' is restored after reselecting.
        topIndex = CInt(DataKonv.IkkeNullTall(TDBGrid1.FirstRow))
        TDBGrid1.FirstRow = 0

        ' *** Reselect rows
        If arrEstimate.Count > 0 Then
            For intRow = 0 To arrEstimate.Count - 1
                If arrEstimate(intRow, ColType.Selected) = True Then
                    intFR = CInt(DataKonv.IkkeNullTall(TDBGrid1.FirstRow))
                    ' Offset of the row from the first visible row, falling back to the row itself
                    ' when that is zero or negative. Example: with FirstRow 0, row 3 gives
                    ' bookmark 3; with FirstRow 2, row 5 gives 3.
                    bookmark = (intRow - intFR)

                    If bookmark <= 0 Then bookmark = intRow

                    TDBGrid1.Row = bookmark
                    TDBGrid1.SelectedRows.Add(bookmark)
                    ' Only rows flagged Selected add their Sum column, so the total always
                    ' reflects the array, not what the grid previously showed.
                    dblTotal = dblTotal + arrEstimate(intRow, ColType.Sum)
                End If
            Next
        End If

        ' The second label shows the total minus the fixed 7700. Example: a total of 10000 gives
        ' 2300 with no message. A total of 5000 gives -2700 and a warning that the amount becomes
        ' negative. A total of 0 shows 0 and says no estimate will be created.
        If (TDBGrid1.Splits(0).Rows.Count) > 0 Then
            If dblTotal = 0 Then
                l = dblTotal
                ol = dblTotal
                UserMessage.ShowInformation(Me, "Ingen kostnadsberäkning kommer att skapas")
            ElseIf dblTotal < 7700 Then
                l = dblTotal
                ol = dblTotal - 7700
                UserMessage.ShowInformation(Me, "Tandvårdsersättningen i kostnadsberäkningen blir ett minusbelopp")
            Else
                l = dblTotal
                ol = dblTotal - 7700
            End If
        End If
        ' "Fixed" prints at least one digit before the decimal point and two after. If the grid
        ' has no rows, l and ol keep their initial zero.
        lblSum.Item(1).Text = VB6.Format(l, "Fixed")
        lblSum.Item(5).Text = VB6.Format(ol, "Fixed")
        TDBGrid1.FirstRow = topIndex
        TDBGrid1.Refresh()

        _reselecting = False
    End Sub

    Private Sub TDBGrid1_SelChange1(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.CancelEventArgs) Handles TDBGrid1.SelChange
        ' Every selection change from the grid is cancelled, so the selection comes only from
        ' ReselectGrid adding rows to SelectedRows.
        e.Cancel = True

    End Sub

    ' Check that the user doesn't violate specified rules etc
    Private Function OKToSave(ByRef Index As Short) As Boolean
        Dim i As Short
        Dim bIntention As Boolean
        ' Each failed check shows one warning and leaves through Exit Function, which returns the
        ' default False; only passing every check reaches Return True.
        On Error Resume Next

        ' Holding Ctrl skips all checks. With the Win32 GetAsyncKeyState, -32767 means the key is
        ' down and was pressed since the previous query. A key held since an earlier query returns
        ' -32768 and does not bypass.
        If WINApi.GetAsyncKeyState(System.Windows.Forms.Keys.ControlKey) = -32767 Then Return True

        If List1.Items.Count > 0 Then
            UserMessage.ShowWarning(Me, "På fliken 'Planerade behandlingsåtgärder' finns åtgärder som ej gick att placera ut." & vbNewLine & "Placera först ut dessa innan du sparar.")
            Exit Function
        End If
        ' And binds tighter than Or, so a box fails only when it is non-empty and not numeric;
        ' empty boxes pass.
        If (Not IsNumeric(txtNo.Item(0).Text)) And txtNo.Item(0).Text <> "" Or (Not IsNumeric(txtNo.Item(1).Text)) And txtNo.Item(1).Text <> "" Or (Not IsNumeric(txtNo.Item(2).Text)) And txtNo.Item(2).Text <> "" Or (Not IsNumeric(txtNo.Item(3).Text)) And txtNo.Item(3).Text <> "" Or (Not IsNumeric(txtNo.Item(4).Text)) And txtNo.Item(4).Text <> "" Then
            UserMessage.ShowWarning(Me, "På flik 'Allmänna uppgifter' ska antal anges med siffror, ej text.")
            Exit Function
        End If
        If Len(txtSent.Text) > 20 Then
            UserMessage.ShowWarning(Me, "Texten på 'Insänt via' är för lång")
            Exit Function
        End If
        If Len(txt81.Text) > 50 Or Len(txtDentalTechnic.Text) > 50 Then
            UserMessage.ShowWarning(Me, "Texten på 'Beräknad tidsåtgång' är för lång")
            Exit Function
        End If
        If Len(txtTreatUJ.Text) > 50 Or Len(txtTreatLJ.Text) > 50 Then
            UserMessage.ShowWarning(Me, "Under fliken 'Planerade behandlingsåtgärder' finns det för många åtgärdskoder utplacerade på ÖK eller UK.")
            Exit Function
        End If

        ' *** Check field that vill print on bottom of page (indented conditional text)
        i = 0
        ' At least one of the ten chkIntention boxes or, failing that, one of the three chkInfo
        ' boxes must be checked.
        Do While i <= 9
            If chkIntention(i).CheckState = System.Windows.Forms.CheckState.Checked Then
                bIntention = True
                Exit Do
            End If
            i = i + 1
        Loop

        If Not bIntention Then
            i = 0

            Do While i <= 2
                If chkInfo(i).CheckState = System.Windows.Forms.CheckState.Checked Then
                    bIntention = True
                    Exit Do
                End If
                i = i + 1
            Loop
        End If

        If Not bIntention Then
            chkIntention(0).Focus()
            UserMessage.ShowWarning(Me, "Du måste fylla i vad prövningen avser under flik 'Allmänna uppgifter'")
            Exit Function
        End If

        If lblProvName.Text = "" Then
            UserMessage.ShowWarning(Me, "Namn i vårdgivaruppgifter måste finnas")
            Exit Function
        End If

        If lblProvAddress.Text = "" Then
            UserMessage.ShowWarning(Me, "Adress i vårdgivaruppgifter måste finnas")
            Exit Function
        End If

        If lblProvZipCode.Text = "" Then
            UserMessage.ShowWarning(Me, "Postnummer i vårdgivaruppgifter måste finnas")
            Exit Function
        End If

        If lblProvCity.Text = "" Then
            UserMessage.ShowWarning(Me, "Ort i vårdgivaruppgifter måste finnas")
            Exit Function
        End If

        If lblProvOrgData.Text = "" Then
            UserMessage.ShowWarning(Me, "Organisationsnummer i vårdgivaruppgifter måste finnas")
            Exit Function
        End If

        If lblLevNoData.Text = "" Then
            UserMessage.ShowWarning(Me, "Leverantörsnummer i vårdgivaruppgifter måste finnas")
            Exit Function
        End If

        ' The company phone comes from UpgradeSupport.WkrPrint rather than from a label on this
        ' form.
        If UpgradeSupport.WkrPrint.Tel1 = "" Then
            UserMessage.ShowWarning(Me, "Telefonnummer till firman måste finnas")
            Exit Function
        End If

        If lblPatSSN.Text = "" Then
            UserMessage.ShowWarning(Me, "Personnummer i patientuppgifter måste finnas")
            Exit Function
        End If

        If lblPatName.Text = "" Then
            UserMessage.ShowWarning(Me, "Namn i patientuppgifter måste finnas")
            Exit Function
        End If

        Return True
    End Function

    Private Sub SetText(ByRef intTooth As Short, ByRef strSymbol As String, ByRef bOnlyIfEmpty As Boolean)
        ' A symbol fills an empty box, or else is appended after a space unless bOnlyIfEmpty is
        ' set. Example: "IMP" then "rf" gives "IMP rf".
        Dim intIndex As Short = GetIndex(intTooth)

        If txtPrev(intIndex).Text = "" Then
            txtPrev(intIndex).Text = strSymbol
        Else
            If Not bOnlyIfEmpty Then txtPrev(intIndex).Text = txtPrev(intIndex).Text & " " & strSymbol
        End If
    End Sub

    'Creates the string that represents the surfaces of a tooth
    Private Sub SetSurfaceText(ByRef intTooth As Short)
        Dim intSurface As Short
        Dim strAmalgam As String
        Dim strComposite As String
        Dim strFissure As String
        Dim strGold As String
        Dim strFacet As String
        Dim strIndex As String
        Dim strGlass As String
        Dim strTextResult As String
        Dim i As Short
        Dim intIndex As Short

        strAmalgam = ""
        strComposite = ""
        strFissure = ""
        strGold = ""
        strFacet = ""
        strIndex = ""
        strGlass = ""
        strTextResult = ""

        intIndex = GetIndex(intTooth)

        ' Maps display position i to a stored surface index. Right halves (11–18, 41–48) read
        ' surfaces 4 and 2 for the first two positions, and left halves read 2 and 4. The upper
        ' jaw reads 1 then 5 for the last two positions, and the lower jaw reads 5 then 1.
        ' Example: for tooth 16, position 1 reads surface 4; for tooth 36, position 5 reads
        ' surface 1.
        For i = 1 To 5
            'Flexable square
            'Default version
            Select Case intTooth
                'Upper jaw, right half
                Case 11 To 18
                    Select Case i
                        Case 1
                            intSurface = 4
                        Case 2
                            intSurface = 2
                        Case 3
                            intSurface = 3
                        Case 4
                            intSurface = 1
                        Case 5
                            intSurface = 5
                    End Select
                    'Lower jaw, right half
                Case 41 To 48
                    Select Case i
                        Case 1
                            intSurface = 4
                        Case 2
                            intSurface = 2
                        Case 3
                            intSurface = 3
                        Case 4
                            intSurface = 5
                        Case 5
                            intSurface = 1
                    End Select
                    'Lower jaw, left half
                Case 31 To 38
                    Select Case i
                        Case 1
                            intSurface = 2
                        Case 2
                            intSurface = 4
                        Case 3
                            intSurface = 3
                        Case 4
                            intSurface = 5
                        Case 5
                            intSurface = 1
                    End Select
                    'Left side
                Case Else
                    Select Case i
                        Case 1
                            intSurface = 2
                        Case 2
                            intSurface = 4
                        Case 3
                            intSurface = 3
                        Case 4
                            intSurface = 1
                        Case 5
                            intSurface = 5
                    End Select
            End Select
            ' Each material code collects the positions that carry it, and the groups are joined
            ' in a fixed order. Value 1 ends with "/a", 2 with "/c", 4 with "/F", 5 with "/Fi", 3
            ' with "/gj", 6 with "/GI" and 7 with "/PI". Codes without a case add nothing.
            Select Case objSurface(intTooth, intSurface)
                Case 1
                    strAmalgam = ConcatenateSurfaces(strAmalgam, i, intTooth)
                Case 2
                    strComposite = ConcatenateSurfaces(strComposite, i, intTooth)
                Case 4
                    strGold = ConcatenateSurfaces(strGold, i, intTooth)
                Case 5
                    strFissure = ConcatenateSurfaces(strFissure, i, intTooth)
                Case 3
                    strIndex = ConcatenateSurfaces(strIndex, i, intTooth)
                Case 6
                    strGlass = ConcatenateSurfaces(strGlass, i, intTooth)
                Case 7
                    strFacet = ConcatenateSurfaces(strFacet, i, intTooth)
            End Select
        Next
        'U-grafi i, a-amalgam, c-komposit, F-fasad, Fi-fissur, gj-gjutinlgQ, GI-glasjonomerfyllning, PI-pinne i
        strTextResult = ConcatenateString(strTextResult, strAmalgam, "/a")
        strTextResult = ConcatenateString(strTextResult, strComposite, "/c")
        strTextResult = ConcatenateString(strTextResult, strGold, "/F")
        strTextResult = ConcatenateString(strTextResult, strFissure, "/Fi")
        strTextResult = ConcatenateString(strTextResult, strIndex, "/gj")
        strTextResult = ConcatenateString(strTextResult, strGlass, "/GI")
        strTextResult = ConcatenateString(strTextResult, strFacet, "/PI")
        ' The surface text is appended after a space when the box already holds tooth labels.
        If txtPrev(intIndex).Text = "" Then
            txtPrev(intIndex).Text = strTextResult
        Else
            txtPrev(intIndex).Text = txtPrev(intIndex).Text & " " & strTextResult
        End If
    End Sub

End Class
