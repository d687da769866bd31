' Left out: members moved unchanged out of FKassen.3.vb, .4.vb and .5.vb; they wait for what stands nowhere (FKassen.TVRDrawDynamic99, Svensk.TVRBasProtProt65) and for left-out code (Svensk.TVRHelpSumJTOT in Svensk.4.vb, modFaktura.PrintTVR99 in modFaktura.9.Forms.vb).
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.Windows.Forms
Imports System.Math
Imports Microsoft.VisualBasic.Compatibility
Imports OPUS.UI.General
Imports OPUS.Ortodonti
Imports Rallavik.BusinessLogic
Imports Rallavik.ERecept
Imports OPUS.Global
Imports OPUS.Original.Lookup

Partial Class FKassen
    ''' <summary>
    ''' Creates the invoice pages, then writes the credit and debit journal rows and links the open
    ''' lines in one transaction. Printing and the audit record happen only after the commit, so a
    ''' failed print leaves the booking intact.
    ''' </summary>
    Private Sub TVRDebitJournal(ByRef FKArvode As Double, ByRef TVRType As Integer)
        Dim tmpADOCon As ADODB.Connection = Nothing

        Dim bTvrStartet As Boolean
        Dim SQLcmd As String, tmpLogg As String
        Dim lTVRID As Integer
        Dim lTVRNr As Integer
        Dim lPID As Integer

        Dim tmpFordeling As String
        Dim bAdvarsel As Boolean
        Try

            SQLcmd = ""
            tmpLogg = ""
            tmpFordeling = ""
            ' A TVR number of 0 or less stops the run before anything is written.
            lTVRNr = FinnNesteTVRNr()

            If lTVRNr > 0 Then
                lTVRID = TVRSaveData(lTVRNr)
                If lTVRID > 0 Then

                    If Svensk.SendToFK65(Now(), objPas.PasFDato) Then
                        lPID = Svensk.FinnTVRPID(-32001)
                    Else
                        lPID = Svensk.FinnTVRPID(-32000)
                    End If

                    ' Only 32001 (part invoice) and 32000 (final invoice) get a text; any other
                    ' TVRType leaves the Tekst empty.
                    If TVRType = 32001 Then
                        tmpLogg = "Debitering Fk, Delräkning nr " & lTVRNr & ", Fördelning Pat=" & P(3).Text
                    ElseIf TVRType = 32000 Then
                        tmpLogg = "Debitering Fk, Sluträkning nr " & lTVRNr & ", Fördelning Pat=" & P(3).Text
                    End If

                    GetFordelningForhojd(tmpFordeling, bAdvarsel)


                    tmpADOCon = New ADODB.Connection
                    tmpADOCon.ConnectionString = AdoCon.ConnectionString
                    tmpADOCon.Open()

                    bTvrStartet = True
                    ' The two Journal inserts and the linking of open journal lines share this
                    ' transaction, so the credit, the debit and the links are committed or rolled
                    ' back together.
                    tmpADOCon.BeginTrans()

                    SQLcmd = "INSERT INTO Journal (Kode, Tekst, Fordeling, ForhojdErs, Dato, TVRID, Hon, BID, RID,User_ID, PID, TVR99, Fakturert, Status) values ("
                    SQLcmd = SQLcmd & TVRType & ", '"
                    SQLcmd = SQLcmd & modODBC.SQLFix(tmpLogg) & "', '"
                    SQLcmd = SQLcmd & tmpFordeling & "', "
                    ' CShort turns True into -1 and False into 0.
                    SQLcmd = SQLcmd & CShort(bAdvarsel) & ", "
                    SQLcmd = SQLcmd & sqlDato(Today, False, VB6.Format(Now, "HH:MM:SS")) & ", "
                    SQLcmd = SQLcmd & lTVRID & ", "

                    ' The credit row on the patient carries the negative fee and Fakturert = 1.
                    ' Replace turns a decimal comma from the regional format into a SQL decimal
                    ' point, e.g. 1234,5 becomes -1234.5.
                    SQLcmd = SQLcmd & Replace(-1.0# * FKArvode, ",", ".") & ", " 'Lagrer beløpet som et kredittbeløp

                    SQLcmd = SQLcmd & pubWID & ", "
                    SQLcmd = SQLcmd & pubCID & ", "
                    SQLcmd = SQLcmd & OpusGlobal.Instance().ActiveUser.UserID.ToString() & ","
                    SQLcmd = SQLcmd & GLBPID & ", "
                    SQLcmd = SQLcmd & -1 & ", " 'Sett TVR99 = -1 slik at denne posten får orange flagg
                    SQLcmd = SQLcmd & 1 & ", '" 'Fakturert = 1
                    SQLcmd = SQLcmd & "U') "

                    tmpADOCon.Execute(SQLcmd)

                    '--- sender debet med netto beløp til første journallinje
                    tmpLogg = ""
                    If TVRType = 32001 Then
                        tmpLogg = "Delräkning nr " & lTVRNr & " från patient " & objPas.PasFNavn & " " & objPas.PasENavn & ", pat.nr. " & objPas.Code1
                    ElseIf TVRType = 32000 Then
                        tmpLogg = "Sluträkning nr " & lTVRNr & " från patient " & objPas.PasFNavn & " " & objPas.PasENavn & ", pat.nr. " & objPas.Code1
                    End If

                    SQLcmd = "INSERT INTO Journal (Kode, Tekst, Fordeling, ForhojdErs, Dato, TVRID, Hon, BID, RID,User_ID, PID, TVR99, Fakturert, Status) values ("
                    SQLcmd = SQLcmd & TVRType & ", '"
                    SQLcmd = SQLcmd & modODBC.SQLFix(tmpLogg) & "', '"
                    SQLcmd = SQLcmd & tmpFordeling & "', "
                    SQLcmd = SQLcmd & CShort(bAdvarsel) & ", "
                    SQLcmd = SQLcmd & sqlDato(Today, False, VB6.Format(Now, "HH:MM:SS")) & ", "
                    SQLcmd = SQLcmd & lTVRID & ", "

                    ' The matching debit row carries the positive fee and Fakturert = 0, so the
                    ' credit and the debit sum to zero across the two PIDs.
                    SQLcmd = SQLcmd & Replace(1.0# * FKArvode, ",", ".") & ", " 'Lagrer beløpet  som debet (ikke tilgodehavende)

                    SQLcmd = SQLcmd & pubWID & ", "
                    SQLcmd = SQLcmd & pubCID & ", "
                    SQLcmd = SQLcmd & OpusGlobal.Instance().ActiveUser.UserID.ToString() & ","
                    ' The debit goes to the PID chosen by SendToFK65 above, not to GLBPID, while
                    ' the credit row stays on GLBPID.
                    SQLcmd = SQLcmd & lPID & ", " 'Sendt til PID for daglig drift (6400)
                    SQLcmd = SQLcmd & -1 & ", " 'Sett TVR99 = -1 slik at denne posten får orange flagg
                    SQLcmd = SQLcmd & 0 & ", '" 'Fakturert = 0
                    SQLcmd = SQLcmd & "U') "

                    tmpADOCon.Execute(SQLcmd)

                    ' Passing tmpADOCon keeps the TVRID updates inside the open transaction; on
                    ' AdoCon they would stay even if a later step rolled back.
                    TVRUpdateJournalRecords(lTVRID, tmpADOCon)

                    tmpADOCon.CommitTrans()
                    ' Cleared right after the commit, so an exception from Close or from printing
                    ' does not try to roll back a committed transaction.
                    bTvrStartet = False
                    tmpADOCon.Close()
                    tmpADOCon = Nothing

                    If chkUtskrift.CheckState = System.Windows.Forms.CheckState.Checked Then
                        '11.02.08 (hvorfor er muspikeren satt på vent av systemet???)
                        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                        PrintTVR99(GLBPID, lTVRID, pubCID, 0)
                        '--- 4.12.07 - lagt til utskriftslogg
                        MainOpus.Audit.AddRecord(pubWID, pubCID, GLBPID, clsAudit.AuditTable.NoTable, 0, 0, _
                                                 clsAudit.AuditType.PrintOut, clsAudit.AuditEvent.PrintTVR, _
                                                 clsAudit.AuditSeverity.Low, "Print TVR", False)

                    End If
                Else
                    ' The cursor is reset before each error dialog so the message is not shown
                    ' with a wait cursor.
                    System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                    UserMessage.ShowError(Me, "TVR kunde ej skapas!")
                End If
            Else
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                UserMessage.ShowError(Me, "Kunde inte hitta nästa tvr nummer! TVR har ej skapats")
            End If


        Catch ex As Exception
            ' Rollback runs only when the transaction was begun; errors before BeginTrans have
            ' nothing to undo.
            If bTvrStartet Then
                tmpADOCon.RollbackTrans()
                tmpADOCon.Close()
                tmpADOCon = Nothing
            End If
            Call ErrMod.VisErr(Me, ex, "FKassen.TVRDebitJournal")
        End Try
    End Sub

	''' <summary>
	''' i is the suffix for this line's fields, so i = 3 fills dDatum3, dBelop3 and so on. Values
	''' come from the current row of d_rs.
	''' </summary>
	Private Sub TVRSkrivDatabaseDebitering99(ByRef i As Short, ByRef rs As ADODB.Recordset)
		'16.04.02
		Dim funnet, kreditering As Boolean
		Dim TVRK As Object
		
		Dim fj As Double
		Dim ff As Double
		Dim Tilskudd As Double
		Dim f1, f2 As Object
		
		On Error GoTo 0
		' A negative fee looks up the TVRID of the original journal row this one restores. TVRNo
		' is written only when the lookup is non-empty.
		If IkkeNullTall(d_rs.Fields("Hon").Value) < 0 Then
			TVRK = modODBC.sqlGet("SELECT TVRID FROM Journal WHERE ID IN (SELECT JrOrg_ID FROM JrRestored WHERE JrRestored_ID = " & d_rs.Fields("ID").Value & ")", True, Nothing)
			If TVRK.ToString <> "" Then
				rs.Fields("TVRNo" & i).Value = TVRK
			End If
		End If
		' Code 25500 with a positive CodeX marks a credit line, whose minutes column then shows
		' CodeX.
		If d_rs.Fields("kode").Value = CObj(25500S) And IkkeNullTall(d_rs.Fields("CodeX").Value) > 0 Then
			kreditering = True
		End If
		rs.Fields("dDatum" & i).Value = VB6.Format(IkkeNull(d_rs.Fields("Dato").Value), "Short Date")
		rs.Fields("dKode" & i).Value = IkkeNull(d_rs.Fields("TakstID").Value)
		rs.Fields("dBesk" & i).Value = IkkeNull(d_rs.Fields("UtskTekst").Value)
		rs.Fields("dTann" & i).Value = JOURNAL1.GetToothName(CShort(IkkeNullTall(d_rs.Fields("Tann").Value)))
		rs.Fields("Jaw" & i).Value = d_rs.Fields("Jaw").Value
		rs.Fields("dFylling" & i).Value = IkkeNull(d_rs.Fields("Debitering").Value)
		If IkkeNull(d_rs.Fields("Takst").Value) = "T" Then
			rs.Fields("dMinutt" & i).Value = IkkeNull(d_rs.Fields("TidsDebTid").Value)
		Else
			If kreditering Then
				rs.Fields("dMinutt" & i).Value = IkkeNullTall(d_rs.Fields("CodeX").Value)
			Else
				rs.Fields("dMinutt" & i).Value = ""
			End If
		End If
		
		' "Fixed" rounds to two decimals, so 123.456 is stored as 123.46.
		rs.Fields("dBelop" & i).Value = CDec(VB6.Format(IkkeNullTall(d_rs.Fields("Hon").Value), "Fixed"))
		
		If IkkeNull(d_rs.Fields("Fordeling").Value) = "F" Then
			f1 = d_rs.Fields("Hon").Value
			f2 = d_rs.Fields("Hon").Value
		Else
			f1 = d_rs.Fields("FKHon").Value
			f2 = d_rs.Fields("FKHon2").Value
		End If
		' Fordeling "F" passes the full fee Hon as both split amounts instead of FKHon and FKHon2.
		' ff, Tilskudd and fj are read only after this call.
		Call Svensk.TVRBasProtProt65(objPas.PasFDato, d_rs.Fields("Hon").Value, f1, f2, d_rs.Fields("ForhojdErs").Value, d_rs.Fields("TakstID").Value, False, ff, Tilskudd, fj, d_rs.Fields("Dato").Value, IkkeNull(d_rs.Fields("Fordeling").Value), IkkeNullTall(d_rs.Fields("kode").Value), IkkeNullTall(d_rs.Fields("CodeX").Value), IkkeNullTall(d_rs.Fields("OrgKode").Value), funnet)
		' Codes 75 and 76 switch split by calendar year, 70 to 74 and 78 to 79 by a 2002-04-01
		' cutoff. A DateDiff of zero or more means the line date is on or after the cutoff day.
		Select Case d_rs.Fields("TakstID").Value
			Case 75, 76
				If IkkeNull(d_rs.Fields("Fordeling").Value) = "Ä" And DateDiff(VB.DateInterval.Day, MakeDate("2002", "07", "01"), d_rs.Fields("Dato").Value) >= 0 Then
					rs.Fields("dFK1_" & i).Value = CDec(VB6.Format(ff, "Fixed"))
					rs.Fields("dFK2_" & i).Value = CDec(VB6.Format(Tilskudd + fj, "Fixed"))
				Else
					' After 2000, unless the "Ä" rule above applies, dFK1 gets 0 and dFK2 gets the
					' whole ff.
					If DatePart(VB.DateInterval.Year, d_rs.Fields("Dato").Value) > 2000 Then
						rs.Fields("dFK1_" & i).Value = CDec(VB6.Format(0, "Fixed"))
						rs.Fields("dFK2_" & i).Value = CDec(VB6.Format(ff, "Fixed"))
					Else
						rs.Fields("dFK1_" & i).Value = CDec(VB6.Format(ff, "Fixed"))
						rs.Fields("dFK2_" & i).Value = CDec(VB6.Format(Tilskudd + fj, "Fixed"))
					End If
				End If
			Case 70 To 74, 78 To 79
				If IkkeNull(d_rs.Fields("Fordeling").Value) = "Ä" And DateDiff(VB.DateInterval.Day, MakeDate("2002", "07", "01"), d_rs.Fields("Dato").Value) >= 0 Then
					rs.Fields("dFK1_" & i).Value = CDec(VB6.Format(ff, "Fixed"))
					rs.Fields("dFK2_" & i).Value = CDec(VB6.Format(Tilskudd + fj, "Fixed"))
				Else
					If DateDiff(VB.DateInterval.Day, MakeDate("2002", "04", "01"), d_rs.Fields("Dato").Value) >= 0 Then
						rs.Fields("dFK1_" & i).Value = CDec(VB6.Format(0, "Fixed"))
						rs.Fields("dFK2_" & i).Value = CDec(VB6.Format(ff, "Fixed"))
					Else
						rs.Fields("dFK1_" & i).Value = CDec(VB6.Format(ff, "Fixed"))
						rs.Fields("dFK2_" & i).Value = CDec(VB6.Format(Tilskudd + fj, "Fixed"))
					End If
				End If
			Case Else
				rs.Fields("dFK1_" & i).Value = CDec(VB6.Format(ff, "Fixed"))
				rs.Fields("dFK2_" & i).Value = CDec(VB6.Format(Tilskudd + fj, "Fixed"))
		End Select
	End Sub

	Private Sub cboFordelning_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboFordelning.SelectedIndexChanged
		Try

			If Not bLoading And Not bIkkeVisDialog Then
				OPUS.UI.General.UserMessage.ShowInformation(Me, "Byte av fördelningen. En ny selektering kommer att göras.")
			End If
			' Cleared on every division change so a value from the previous division does not
			' carry into the checks in cmdDebiter_Click.
			bProtetik65 = False
			bTimeDebit81 = False
			If Not bLoading Then
				TVRDrawDynamic99()
			End If
			SSTab.SelectedIndex = 0
			' Re-running the handler for the checked option reapplies the final-invoice check and
			' the end date for the new division.
			Select Case True
				Case optTVRType(0).Checked
					optTVRType_CheckedChanged(optTVRType(0), New System.EventArgs())
				Case optTVRType(1).Checked
					optTVRType_CheckedChanged(optTVRType(1), New System.EventArgs())
			End Select
		Catch ex As Exception
			ErrMod.VisErr(Me, ex, "FKassen.cboFordelning_SelectedIndexChanged")
		End Try
	End Sub

	Public Sub LoadForm()
		Try
			Dim bOK As Boolean
			Dim dblTot As Double
			
			
			' With no patient the load is cancelled; CancelLoad makes the Closing handler skip its
			' recordset cleanup.
			If GLBPID <= 0 Then
				CancelLoad = True
				OPUS.UI.General.UserMessage.ShowError(Me, LoadResString(404))
				Me.Hide()
			Else
				g_rs.CursorLocation = ADODB.CursorLocationEnum.adUseClient
				d_rs.CursorLocation = ADODB.CursorLocationEnum.adUseClient
				' An existing invoice is only offered for direct printing; bUnload keeps the form
				' from being drawn.
				If ID > 0 Then
					If OPUS.UI.General.UserMessage.ShowQuestion(Me, "Direktutskrift av tandvårdsräkningen?") = System.Windows.Forms.DialogResult.Yes Then
						PrintTVR99(GLBPID, ID, RID, 0)
					End If		
					bUnload = True
				Else
					FormatMSDate(cboStart)
					FormatMSDate(cboEnd)
					
					' If the journal total cannot be built, loading stops before the division list
					' is filled.
					bOK = Svensk.TVRHelpSumJTOT(dblTot, GLBPID, pubCID, "", "", "", "U", 0, 0)
					If bOK = False Then
						bUnload = True
						Exit Sub
					End If
					
					Svensk.FillcboSVDivision(cboFordelning, False, 1)
					' bLoading makes the change handler skip its message and TVRDrawDynamic99, but
					' it still clears the flags and re-runs the option check.
					bLoading = True
					cboFordelning.SelectedIndex = 0
					bLoading = False
				End If
				
				If Not bUnload Then
					SSTab.SelectedIndex = 0
					' The static part is drawn with bLoading set; the dynamic part is drawn with
					' it cleared.
					bLoading = True
					TVRDrawStatic99()
					bLoading = False
					TVRDrawDynamic99()
					' bLoading keeps chkUtskrift_Click from asking to save the preference that is
					' only being read back here.
					bLoading = True
					chkUtskrift.Checked = _recordSettings(OPUS.Main.RecordSettings.rsFKUtskrift).ValueToBool()
					bLoading = False
				End If
			End If
		Catch ex As Exception
			ErrMod.VisErr(Me, ex, "FKassen.FKassen_Load")
			' An error during loading also marks the form as not to be drawn.
			bUnload = True
		End Try
	End Sub

    ''' <summary>
    ''' Writes one FKassen row per page for the invoice and returns the FKID shared by those rows,
    ''' or 0 when the lines do not fit. The number passed in is stored in TVRID on every page.
    ''' </summary>
    Private Function TVRSaveData(ByRef TVRID As Integer) As Integer

        '--- "Main" rutine for å lagre data til FKassen
        Dim lFKID As Integer = 0

        Dim strSQL As String
        Dim iSide, iSider As Short
        Dim iLine, iLines As Short

        Dim adoFK As ADODB.Recordset

        Dim iMaxLinesPerSide As Integer

        iMaxLinesPerSide = 12

        ' Pages hold 12 lines each, up to 10 pages. For example, 25 lines give 3 pages filled with
        ' 12, 12 and 1 lines. More than 120 lines leaves the function without a return value, so
        ' it returns 0 and the caller reports that no TVR was created.
        If dLinjer <= iMaxLinesPerSide Then
            iSider = 1
        ElseIf dLinjer > iMaxLinesPerSide * 1 And dLinjer <= iMaxLinesPerSide * 2 Then
            iSider = 2
        ElseIf dLinjer > iMaxLinesPerSide * 2 And dLinjer <= iMaxLinesPerSide * 3 Then
            iSider = 3
        ElseIf dLinjer > iMaxLinesPerSide * 3 And dLinjer <= iMaxLinesPerSide * 4 Then
            iSider = 4
        ElseIf dLinjer > iMaxLinesPerSide * 4 And dLinjer <= iMaxLinesPerSide * 5 Then
            iSider = 5
        ElseIf dLinjer > iMaxLinesPerSide * 5 And dLinjer <= iMaxLinesPerSide * 6 Then
            iSider = 6
        ElseIf dLinjer > iMaxLinesPerSide * 6 And dLinjer <= iMaxLinesPerSide * 7 Then
            iSider = 7
        ElseIf dLinjer > iMaxLinesPerSide * 7 And dLinjer <= iMaxLinesPerSide * 8 Then
            iSider = 8
        ElseIf dLinjer > iMaxLinesPerSide * 8 And dLinjer <= iMaxLinesPerSide * 9 Then
            iSider = 9
        ElseIf dLinjer > iMaxLinesPerSide * 9 And dLinjer <= iMaxLinesPerSide * 10 Then
            iSider = 10
        Else
            UserMessage.ShowInformation(Me, "En tandvårdsräkning kan inte vara på mer än 10 sidor.")
            Exit Function
        End If

        iLines = dLinjer
        ' MoveFirst is skipped when there are no lines. d_rs must hold at least dLinjer rows,
        ' because each written line advances it by one.
        If iLines <> 0 Then d_rs.MoveFirst()
        'UPGRADE_NOTE: rs2 was upgraded to rs2_Renamed. Click for more: 'ms-help://MS.VSCC.v120/dv_commoner/local/redirect.htm?keyword="A9E4979A-37FA-4718-9994-97DD76ED70A7"'
        Dim rs2_Renamed As New ADODB.Recordset
        ' The ID = -1 filter serves only to get an updatable keyset recordset for AddNew. Rows it
        ' returns are never read or changed here.
        rs2_Renamed.Open("SELECT * FROM FKassen WHERE ID = -1", AdoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)

        For iSide = 1 To iSider
            rs2_Renamed.AddNew()

            rs2_Renamed.Fields("TVRID").Value = TVRID 'Id kan ikke være større en 32767 (Integer) rs2!TVRID = lTVRID
            rs2_Renamed.Fields("PID").Value = GLBPID
            rs2_Renamed.Fields("RID").Value = pubCID
            rs2_Renamed.Fields("TVR99").Value = True
            rs2_Renamed.Fields("Side").Value = iSide

            TVRSkrivDatabaseHode99(rs2_Renamed)

            If iLines > iMaxLinesPerSide Then
                For iLine = 1 To iMaxLinesPerSide
                    ' The first argument is the slot on the current page, 0 to 11, not the
                    ' position in d_rs.
                    TVRSkrivDatabaseDebitering99(iLine - 1, rs2_Renamed)
                    d_rs.MoveNext()
                    'Changed at 28.02.08
                    iLines = iLines - 1
                Next iLine
            Else

                For iLine = 1 To iLines
                    TVRSkrivDatabaseDebitering99(iLine - 1, rs2_Renamed)
                    d_rs.MoveNext()
                    'Changed at 28.02.08
                    iLines = iLines - 1
                Next iLine
            End If


            ' Only the last page gets the footer.
            If iSide = iSider Then TVRSkrivDatabaseBunn99(rs2_Renamed)

            rs2_Renamed.Fields("RegDato").Value = Now

            ' FKID is found once, on the first page, and every later page reuses it, so all pages
            ' of one invoice share one FKID.
            If lFKID = 0 Then
                ' ORDER BY DESC puts the larger of the two maxima first. The new FKID is that
                ' value plus one, e.g. maxima 410 and 415 give 416.
                strSQL = "SELECT MAX(TVRID) AS MAXTvrID " & _
                        "FROM Journal " & _
                        "UNION  " & _
                        "SELECT MAX(FKID) AS MAXTvrID " & _
                        "FROM FKassen " & _
                        " ORDER BY MaxTVRID DESC"
                adoFK = New ADODB.Recordset
                adoFK.Open(strSQL, AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
                If Not adoFK.EOF Then
                    'UPGRADE_WARNING: Use of Null/IsNull() detected. Click for more: 'ms-help://MS.VSCC.v120/dv_commoner/local/redirect.htm?keyword="2EED02CB-5C0E-4DC1-AE94-4FAA3A30F51A"'
                    lFKID = IkkeNullTall(adoFK.Fields("MaxTVRID").Value) + 1
                End If
                adoFK.Close()
                adoFK = Nothing
            End If
            rs2_Renamed.Fields("FKID").Value = lFKID

            rs2_Renamed.Update()
        Next iSide
        rs2_Renamed.Close()
        rs2_Renamed = Nothing

        '--- returnerer FKID (2)
        Return lFKID

    End Function

	Public Sub cmdDebiter_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDebiter.Click
		Try
			Dim strQuestion As String
			Dim intResult As Boolean
			Dim bFHPErr As Boolean
			Dim dblDebitBelopp As Double
			
			'Debitering
			If ID = 0 Then
				'Ny räkning
				
				If Not optTVRType(0).Checked And Not optTVRType(1).Checked Then
					'UPGRADE_WARNING: Couldn't resolve default property of object cboFordelning.ItemData(cboFordelning.ListIndex). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
					Dim frm As New frmTVR(Me) With {.intFordelning = GetFordelning()}
					' The dialog is expected to choose part or final invoice; if neither is
					' checked afterwards, nothing is saved.
					frm.ShowDialog()
					If Not optTVRType(0).Checked And Not optTVRType(1).Checked Then
						OPUS.UI.General.UserMessage.ShowInformation(Me, "Du måste välja delräkning eller sluträkning")
						Exit Sub
					End If
				End If
				
				'Giltig Protetik Debitering över 65
				If VB6.GetItemData(cboFordelning, cboFordelning.SelectedIndex) = 6 Then 'Protetik
					If bProtetik65 Then 'Person över 65
						' -1 means nothing selected; entries 0 and 1 are not case numbers.
						If cboFHPNo.SelectedIndex = 1 Or cboFHPNo.SelectedIndex = 0 Or cboFHPNo.SelectedIndex = -1 Then
							bFHPErr = True
							If OPUS.UI.General.UserMessage.ShowQuestion(Me, "Protetik med fördelning Ä måste förhandsprövas. Du har inte valt ett ärendenummer för förhandsprövning. Vill du fortsätta?") = System.Windows.Forms.DialogResult.No Then
								Exit Sub
							End If
						End If
					End If
				End If
				
				If bTimeDebit81 Then
					' A count of 2 means the list holds only its two fixed entries, so this
					' patient has no prior-approval cases at all.
					If cboFHPNo.Items.Count = 2 Then
						bFHPErr = True
						If OPUS.UI.General.UserMessage.ShowQuestion(Me, "Åtgärd 81 måste förhandsprövas. Det finns inga förhandsprövningar på denna patient. Vill du fortsätta?") = System.Windows.Forms.DialogResult.No Then
							Exit Sub
						End If
					Else
						If cboFHPNo.SelectedIndex = 1 Or cboFHPNo.SelectedIndex = 0 Or cboFHPNo.SelectedIndex = -1 Then
							bFHPErr = True
							If OPUS.UI.General.UserMessage.ShowQuestion(Me, "Åtgärd 81 måste förhandsprövas. Du har inte valt ett ärendenummer för förhandsprövning. Vill du fortsätta?") = System.Windows.Forms.DialogResult.No Then
								Exit Sub
							End If
						End If
					End If
				End If
				' bFHPErr keeps the user from getting a second prior-approval question once a
				' warning has already been answered.
				If Not bFHPErr Then
					' A nonzero prosthetics amount with no case chosen asks again; Yes leaves the
					' form open so a case can be picked, No goes on to save. Unlike the checks
					' above, index 1 passes here.
					If Val(FK2(0).Text) Then
						If cboFHPNo.SelectedIndex = 0 Or cboFHPNo.SelectedIndex = -1 Then
							If OPUS.UI.General.UserMessage.ShowQuestion(Me, "Är protetiken förhandsprövad? Vid Ja välj i listan för FHP ärendenummer") = System.Windows.Forms.DialogResult.Yes Then
								Exit Sub
							End If
						End If
					End If
				End If
				
				'UPGRADE_WARNING: Couldn't resolve default property of object chkUtskrift.CheckState. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
				If chkUtskrift.CheckState = 1 Then
					strQuestion = "Vill du spara och skriva ut Tandvårdsräkning?"
				Else
					strQuestion = "Vill du spara Tandvårdsräkning?"
				End If
				
				If Not bIkkeVisDialog Then
					intResult = (OPUS.UI.General.UserMessage.ShowQuestion(Me, strQuestion) = System.Windows.Forms.DialogResult.Yes)
				End If
				
				If intResult Or bIkkeVisDialog Then
					System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
					' An empty amount becomes 0, which gives ordinary debiting; non-numeric text
					' makes CDbl throw, the Catch below shows the error and the form stays open.
					If FK2(4).Text = "" Then
						dblDebitBelopp = 0
					Else
						dblDebitBelopp = CDbl(FK2(4).Text)
					End If
					' Option 0 is the part invoice and passes 32001; option 1 is the final invoice
					' and passes 32000.
					If optTVRType(0).Checked Then
						'Kontroll inför debitering av ett tidigare bokfört Summa Fordringar
						TVRDebitJournal(dblDebitBelopp, 32001)
					ElseIf optTVRType(1).Checked Then
						'Debiterar själva tandvårdsräkningen
						'andring: skicka med dblDebitBelopp. Om det finns ett belopp
						'använd korrigerad debitering. OM "0" vanlig debitering
						TVRDebitJournal(dblDebitBelopp, 32000)
					End If
				Else '# Kollar knapp vid skriv ut och debitera
					' Answering No leaves the form open without saving.
					Exit Sub
				End If
				
			Else
				'Enstaka Utskrift
				OPUS.UI.General.UserMessage.ShowError(Me, "Ett fel har uppstått. Endast direktutskrift av tidigare TVR finns tillgänglig.")
			End If
			System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
			' The form closes after saving and also after the error for an existing invoice.
			Me.Close()
		Catch ex As Exception
			System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
			ErrMod.VisErr(Me, ex, "FKassen.cmdDebiter_Click")
		End Try
	End Sub

	Private Sub FKassen_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		LoadForm()
	End Sub

End Class
