' Fills this form from eight database tables for the patient given by GLBPID. HentData lists each
' table's rows for that patient, newest date first, in the matching cboDato combo, with each row's
' ID stored as item data. It then passes the newest ID to a loader for that table, such as
' Hent_Rontgen or Hent_Kasus. Each loader replaces the shared recordset field for its table with
' that one row, copies its columns into text boxes, combos or check boxes, and reselects the combo
' entry whose item data equals the row's ID while the form's DoNothing flag is set. The loaders
' search the combos, so a combo must be filled before its loader runs.
Option Strict Off
Option Explicit On

Imports ADODB
Imports Microsoft.VisualBasic.Compatibility
Imports OPUS.UI.General
Partial Friend Class frm_KjeveOrt
	Inherits OPUS.UI.General.frmBase
	
	
    ''' <summary>
    ''' Replaces rsRontgen with the single kjoRontgen row whose ID matches and copies its columns
    ''' into txtRontgen, cboRontgen_Res and chkRontgen_Ovf.
    ''' </summary>
    Private Sub Hent_Rontgen(ByRef ID As Integer)
        ' #################################################################################
        '  PURPOSE
        '
        '    Retrieves a record of information from the database (by a request param).

        ' ---------------------------------------------------------------------------------
        '  PARAMETERS
        '
        '    ID [input]: The ID of the record to retrieve.
        ' ---------------------------------------------------------------------------------
        '  RETURN VALUE
        '
        '    None
        ' ---------------------------------------------------------------------------------
        '
        ' #################################################################################

        Dim I As Short

        ' From here on, any error is passed over and execution continues with the next statement,
        ' so a failed open or field lookup does not stop the method.
        On Error Resume Next
        ' ADO raises an error when Close is called on a recordset that is not open, so the state
        ' is checked first. When HentData calls this method, rsRontgen still holds the open list
        ' of all the patient's rows, and that list is closed here.
        If Not rsRontgen Is Nothing AndAlso rsRontgen.State <> ObjectStateEnum.adStateClosed Then rsRontgen.Close()
        rsRontgen = New Recordset
        ' ID is an Integer, so the concatenated filter is always a plain number. The dynamic
        ' cursor with optimistic locking leaves the row editable through rsRontgen after this
        ' method returns.
        rsRontgen.Open("Select * From kjoRontgen Where ID=" & ID,
                       AdoCon, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)

        ' When no row has this ID, none of the controls are touched and they keep their previous
        ' values.
        If Not rsRontgen.EOF Then
            ' A null column clears the text box.
            If Not IsDBNull(rsRontgen.Fields("Agenesier").Value) Then
                txtRontgen(0).Text = CStr(rsRontgen.Fields("Agenesier").Value)
            Else
                txtRontgen(0).Text = ""
            End If
            If Not IsDBNull(rsRontgen.Fields("Atypier").Value) Then
                txtRontgen(1).Text = CStr(rsRontgen.Fields("Atypier").Value)
            Else
                txtRontgen(1).Text = ""
            End If
            If Not IsDBNull(rsRontgen.Fields("Ekstrahert").Value) Then
                txtRontgen(2).Text = CStr(rsRontgen.Fields("Ekstrahert").Value)
            Else
                txtRontgen(2).Text = ""
            End If
            If Not IsDBNull(rsRontgen.Fields("Retinert").Value) Then
                txtRontgen(3).Text = CStr(rsRontgen.Fields("Retinert").Value)
            Else
                txtRontgen(3).Text = ""
            End If
            If Not IsDBNull(rsRontgen.Fields("Impactert").Value) Then
                txtRontgen(4).Text = CStr(rsRontgen.Fields("Impactert").Value)
            Else
                txtRontgen(4).Text = ""
            End If
            If Not IsDBNull(rsRontgen.Fields("Resorp").Value) Then
                ' The stored Resorp value is used directly as the list position, so a value of 2
                ' selects the third entry. The -1 in the else branch shows no selection.
                cboRontgen_Res.SelectedIndex = CInt(CShort(rsRontgen.Fields("Resorp").Value))
            Else
                cboRontgen_Res.SelectedIndex = -1
            End If
            If Not IsDBNull(rsRontgen.Fields("Traume").Value) Then
                txtRontgen(5).Text = CStr(rsRontgen.Fields("Traume").Value)
            Else
                txtRontgen(5).Text = ""
            End If
            If Not IsDBNull(rsRontgen.Fields("KorteRotter").Value) Then
                txtRontgen(6).Text = CStr(rsRontgen.Fields("KorteRotter").Value)
            Else
                txtRontgen(6).Text = ""
            End If
            If Not IsDBNull(rsRontgen.Fields("Diverse").Value) Then
                txtRontgen(7).Text = CStr(rsRontgen.Fields("Diverse").Value)
            Else
                txtRontgen(7).Text = ""
            End If

            ' Columns Ovf0 to Ovf8 map one to one onto the nine check boxes. A null value leaves
            ' that box unchecked.
            For I = 0 To 8
                If IsDBNull(rsRontgen.Fields("Ovf" & CStr(I)).Value) Then
                    chkRontgen_Ovf(I).CheckState = System.Windows.Forms.CheckState.Unchecked
                Else
                    ' The stored number is taken as a CheckState value: 0 is unchecked, 1 is
                    ' checked and 2 is indeterminate.
                    chkRontgen_Ovf(I).CheckState = CInt(rsRontgen.Fields("Ovf" & CStr(I)).Value)
                End If
            Next I

            ' Set the DoNothing flag to disable the ItemClick events
            DoNothing = True
            ' Selecting each entry in turn leaves the combo on the one whose item data equals this
            ' row's ID. DoNothing goes back to False only when that match is found, which also
            ' ends the search. With Option Strict Off, the comparison with the field value is late
            ' bound.
            For I = 0 To cboDato(4).Items.Count - 1
                cboDato(4).SelectedIndex = I
                If VB6.GetItemData(cboDato(4), I) = rsRontgen.Fields("ID").Value Then
                    DoNothing = False
                    Exit For
                End If
            Next
        End If
    End Sub


	''' <summary>
	''' Runs the same load sequence for eight tables in a fixed order, from kjoKasus to kjoDiverse,
	''' each with its own recordset field and with cboDato indexes 0 to 7. A table with no rows for
	''' the patient leaves its combo empty and its loader uncalled, so its controls keep whatever
	''' they held before.
	''' </summary>
	Private Sub HentData()

        ' Q_Index holds the combo index of the last table, in the order below, that had any rows
        ' for the patient. It defaults to 0.
        Dim Q_Index As Short
        Dim ID As Integer


        rsKasus = New Recordset
        ' Rows are sorted by Dato descending, so entry 0 of each combo is the newest record.
        rsKasus.Open("Select * From kjoKasus Where PID=" & GLBPID & " ORDER By Dato DESC",
                     AdoCon, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
        If Not rsKasus.EOF Then
            Q_Index = 0
            Do While Not rsKasus.EOF
                ' The display text is Dato in the system's short date format. The row ID is stored
                ' as item data, which the loaders later read back through VB6.GetItemData.
                cboDato(0).Items.Add(New VB6.ListBoxItem(VB6.Format(rsKasus.Fields("Dato").Value, "Short Date"), CInt(rsKasus.Fields("ID").Value)))
                rsKasus.MoveNext()
            Loop
            ' Entry 0, the newest row, is shown first. Its ID then goes to Hent_Kasus, which
            ' closes this all-rows recordset and reopens rsKasus on that one row. The same steps
            ' repeat for each table below, each with the next cboDato index.
            cboDato(0).SelectedIndex = 0
            ID = VB6.GetItemData(cboDato(0), cboDato(0).SelectedIndex)
            Hent_Kasus(ID)
        End If

        rsKlinisk1 = New Recordset
        rsKlinisk1.Open("Select * From kjoKlinisk1 Where PID=" & GLBPID & " ORDER By Dato DESC",
                        AdoCon, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
        If Not rsKlinisk1.EOF Then
            Q_Index = 1
            Do While Not rsKlinisk1.EOF
                cboDato(1).Items.Add(New VB6.ListBoxItem(VB6.Format(rsKlinisk1.Fields("Dato").Value, "Short Date"), CInt(rsKlinisk1.Fields("ID").Value)))
                rsKlinisk1.MoveNext()
            Loop
            cboDato(1).SelectedIndex = 0
            ID = VB6.GetItemData(cboDato(1), cboDato(1).SelectedIndex)
            Hent_Klinisk1(ID)
        End If

        rsKlinisk = New Recordset
        rsKlinisk.Open("Select * From kjoKlinisk Where PID=" & GLBPID & " ORDER By Dato DESC",
                       AdoCon, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
        If Not rsKlinisk.EOF Then
            Q_Index = 2
            Do While Not rsKlinisk.EOF
                cboDato(2).Items.Add(New VB6.ListBoxItem(VB6.Format(rsKlinisk.Fields("Dato").Value, "Short Date"), CInt(rsKlinisk.Fields("ID").Value)))
                rsKlinisk.MoveNext()
            Loop
            cboDato(2).SelectedIndex = 0
            ID = VB6.GetItemData(cboDato(2), cboDato(2).SelectedIndex)
            Hent_Klinisk(ID)
        End If

        rsModell = New Recordset
        rsModell.Open("Select * From kjoModell Where PID=" & GLBPID & " ORDER By Dato DESC",
                      AdoCon, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
        If Not rsModell.EOF Then
            Q_Index = 3
            Do While Not rsModell.EOF
                cboDato(3).Items.Add(New VB6.ListBoxItem(VB6.Format(rsModell.Fields("Dato").Value, "Short Date"), CInt(rsModell.Fields("ID").Value)))
                rsModell.MoveNext()
            Loop
            cboDato(3).SelectedIndex = 0
            ID = VB6.GetItemData(cboDato(3), cboDato(3).SelectedIndex)
            Hent_Modell(ID)
        End If

        rsRontgen = New Recordset
        rsRontgen.Open("Select * From kjoRontgen Where PID=" & GLBPID & " ORDER By Dato DESC",
                       AdoCon, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
        If Not rsRontgen.EOF Then
            Q_Index = 4
            Do While Not rsRontgen.EOF
                cboDato(4).Items.Add(New VB6.ListBoxItem(VB6.Format(rsRontgen.Fields("Dato").Value, "Short Date"), CInt(rsRontgen.Fields("ID").Value)))
                rsRontgen.MoveNext()
            Loop
            cboDato(4).SelectedIndex = 0
            ID = VB6.GetItemData(cboDato(4), cboDato(4).SelectedIndex)
            ' The combo must already hold every row at this point, because Hent_Rontgen searches
            ' cboDato(4) for the loaded ID.
            Hent_Rontgen(ID)
        End If

        rsProfil = New Recordset
        rsProfil.Open("Select * From kjoProfil Where PID=" & GLBPID & " ORDER By Dato DESC",
                      AdoCon, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
        If Not rsProfil.EOF Then
            Q_Index = 5
            Do While Not rsProfil.EOF
                cboDato(5).Items.Add(New VB6.ListBoxItem(VB6.Format(rsProfil.Fields("Dato").Value, "Short Date"), CInt(rsProfil.Fields("ID").Value)))
                rsProfil.MoveNext()
            Loop
            cboDato(5).SelectedIndex = 0
            ID = VB6.GetItemData(cboDato(5), cboDato(5).SelectedIndex)
            Hent_Profil(ID)
        End If

        rsFunksjon = New Recordset
        rsFunksjon.Open("Select * From kjoFunksjon Where PID=" & GLBPID & " ORDER By Dato DESC",
                        AdoCon, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
        If Not rsFunksjon.EOF Then
            Q_Index = 6
            Do While Not rsFunksjon.EOF
                cboDato(6).Items.Add(New VB6.ListBoxItem(VB6.Format(rsFunksjon.Fields("Dato").Value, "Short Date"), CInt(rsFunksjon.Fields("ID").Value)))
                rsFunksjon.MoveNext()
            Loop
            cboDato(6).SelectedIndex = 0
            ID = VB6.GetItemData(cboDato(6), cboDato(6).SelectedIndex)
            Hent_Funksjon(ID)
        End If

        rsDiverse = New Recordset
        rsDiverse.Open("Select * From kjoDiverse Where PID=" & GLBPID & " ORDER By Dato DESC",
                       AdoCon, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
        If Not rsDiverse.EOF Then
            Q_Index = 7
            Do While Not rsDiverse.EOF
                cboDato(7).Items.Add(New VB6.ListBoxItem(VB6.Format(rsDiverse.Fields("Dato").Value, "Short Date"), CInt(rsDiverse.Fields("ID").Value)))
                rsDiverse.MoveNext()
            Loop
            cboDato(7).SelectedIndex = 0
            ID = VB6.GetItemData(cboDato(7), cboDato(7).SelectedIndex)
            Hent_Diverse(ID)
        End If

        ' For example, if only kjoKasus and kjoModell have rows, Q_Index ends at 3 and cboDato(3)
        ' is set to entry 0 again. If no table has rows, Q_Index stays 0, cboDato(0) is empty and
        ' nothing is selected.
        If cboDato(Q_Index).Items.Count > 0 Then
            cboDato(Q_Index).SelectedIndex = 0
        End If
    End Sub
	
	''' <summary>
	''' Same pattern as Hent_Rontgen, for the case history. Tilb1 and tilb2 fill txtKasus(0) and
	''' txtKasus(1), and nulls clear those boxes. A failed query is reported, other errors are
	''' skipped, and rsKasus is closed and replaced by the single record.
	''' </summary>
	Private Sub Hent_Kasus(ByRef ID As Integer)
		' #################################################################################
		'  PURPOSE
		'
		'    Retrieves a record of information from the database (by a request param).
		
		' ---------------------------------------------------------------------------------
		'  PARAMETERS
		'
		'    ID [input]: The ID of the record to retrieve.
		' ---------------------------------------------------------------------------------
		'  RETURN VALUE
		'
		'    None
		' ---------------------------------------------------------------------------------
		'
		' #################################################################################
		
		Dim I As Short
		
		On Error Resume Next
		If Not rsKasus Is Nothing AndAlso rsKasus.State <> ObjectStateEnum.adStateClosed Then rsKasus.Close()
		rsKasus = New Recordset
		' Clearing Err first means the check below sees only an error raised by Open. When that
		' happens, the method leaves before the text boxes and combo are changed, so they keep
		' their previous values.
		Err.Clear()
		rsKasus.Open("Select * From kjoKasus Where ID=" & ID, AdoCon, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
		If Err.Number <> 0 Then
			MsgBox(Err.Description)
			Exit Sub
		End If
		
		' When the ID matches no row, the text boxes and combo are left as they were.
		If Not rsKasus.EOF Then
			If Not IsDbNull(rsKasus.Fields("Tilb1").Value) Then
				txtKasus(0).Text = CStr(rsKasus.Fields("Tilb1").Value)
			Else
				txtKasus(0).Text = ""
			End If
			If Not IsDbNull(rsKasus.Fields("tilb2").Value) Then
				txtKasus(1).Text = CStr(rsKasus.Fields("tilb2").Value)
			Else
				txtKasus(1).Text = ""
			End If
			
			' Set the DoNothing flag to disable the ItemClick events
			DoNothing = True
			' This is the same selection search as in Hent_Rontgen, on cboDato(0). The combo stops
			' on the entry that matches this row's ID, and only that match clears DoNothing.
			For I = 0 To cboDato(0).Items.Count - 1
				cboDato(0).SelectedIndex = I
				If VB6.GetItemData(cboDato(0), I) = rsKasus.Fields("ID").Value Then
					DoNothing = False
					Exit For
				End If
			Next 
		End If
	End Sub
End Class
