' Stores the debit lines held in the form's shared d_rs recordset as rows of the FKassen table,
' with one row per page of at most 12 lines. TVRSaveData splits the dLinjer lines into pages and
' adds one FKassen row per page. It fills each row through the header, line and footer writers,
' and TVRSkrivDatabaseDebitering99 copies the current d_rs row into numbered slot fields and works
' out the two split amounts. d_rs acts as a shared cursor: TVRSaveData moves it to the first row
' and advances it once per written line, so the line writer reads whichever row the loop has
' reached. Every page row of one save gets the same FKID, which is returned to the caller.
Imports VB = Microsoft.VisualBasic
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Imports log4net.LogManager
Imports FHP_Rome_FhirMessages.Meta


Partial Friend Class FKassen
	Inherits OPUS.UI.General.frmBase
	Private components As System.ComponentModel.IContainer
	Friend WithEvents colBUCDatum As System.Windows.Forms.DataGridViewTextBoxColumn
	Friend WithEvents colAtgnr As System.Windows.Forms.DataGridViewTextBoxColumn
	Friend WithEvents colBeskrivning As System.Windows.Forms.DataGridViewTextBoxColumn
	Friend WithEvents colTand As System.Windows.Forms.DataGridViewTextBoxColumn
	Friend WithEvents colTD As System.Windows.Forms.DataGridViewTextBoxColumn
	Friend WithEvents colMinuter As System.Windows.Forms.DataGridViewTextBoxColumn
	Friend WithEvents colArvode As System.Windows.Forms.DataGridViewTextBoxColumn
	Friend WithEvents colBas As System.Windows.Forms.DataGridViewTextBoxColumn
	Friend WithEvents colProt As System.Windows.Forms.DataGridViewTextBoxColumn
	Friend WithEvents colDatum2 As System.Windows.Forms.DataGridViewTextBoxColumn
	Friend WithEvents colBeskrivning2 As System.Windows.Forms.DataGridViewTextBoxColumn
	Friend WithEvents colArvode2 As System.Windows.Forms.DataGridViewTextBoxColumn
	Friend WithEvents colID2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Dim CancelLoad As Boolean
    Public ID As Integer
    Public RID As Integer
    Public bIkkeVisDialog As Boolean
    Dim bLoading As Boolean


    Dim bForhojdErsAb As Boolean
    ''' <summary>
    ''' Number of debit lines to save. TVRSaveData derives the page count from it and advances d_rs
    ''' once per line, so it has to match the number of rows d_rs holds.
    ''' </summary>
    Dim dLinjer As Short
    Dim gLinjer As Short
	Dim bProtetik65 As Boolean
	Dim bTimeDebit81 As Boolean
    Dim strCountry As String
    Dim bUnload As Boolean
    Dim int34 As Short
    Dim int35 As Short

    Private _opusSettings As OPUS.Global.OpusSetting
    Private _recordSettings As OPUS.General.GroupSetting

	''' <summary>
	''' Fills slot i (0 to 11) of the page row rs from the current d_rs row. Each target field name
	''' is a base name plus i, so slot 3 writes dDatum3, dKode3, dFK1_3 and so on. i is only read
	''' here, although it is passed ByRef.
	''' </summary>
	Private Sub TVRSkrivDatabaseDebitering99(ByRef i As Short, ByRef rs As ADODB.Recordset)
		'16.04.02
		Dim funnet, kreditering As Boolean
		Dim TVRK As Object
		
		Dim fj As Double
		Dim ff As Double
		Dim Tilskudd As Double
		Dim f1, f2 As Object
		
		' Turns off any active error handler, so a failing lookup or field access is raised to the
		' caller.
		On Error GoTo 0
		' For a negative fee, the TVRID of the original journal entry is found through JrRestored
		' by this entry's ID and written to TVRNo. An empty result leaves the field untouched.
		If IkkeNullTall(d_rs.Fields("Hon").Value) < 0 Then
			TVRK = modODBC.sqlGet("SELECT TVRID FROM Journal WHERE ID IN (SELECT JrOrg_ID FROM JrRestored WHERE JrRestored_ID = " & d_rs.Fields("ID").Value & ")", True, Nothing)
			If TVRK.ToString <> "" Then
				rs.Fields("TVRNo" & i).Value = TVRK
			End If
		End If
		' kode 25500 with a positive CodeX counts as a credit line, and then CodeX fills the
		' minutes column below instead of a blank.
		If d_rs.Fields("kode").Value = CObj(25500S) And IkkeNullTall(d_rs.Fields("CodeX").Value) > 0 Then
			kreditering = True
		End If
		rs.Fields("dDatum" & i).Value = VB6.Format(IkkeNull(d_rs.Fields("Dato").Value), "Short Date")
		rs.Fields("dKode" & i).Value = IkkeNull(d_rs.Fields("TakstID").Value)
		rs.Fields("dBesk" & i).Value = IkkeNull(d_rs.Fields("UtskTekst").Value)
		rs.Fields("dTann" & i).Value = JOURNAL1.GetToothName(CShort(IkkeNullTall(d_rs.Fields("Tann").Value)))
		rs.Fields("Jaw" & i).Value = d_rs.Fields("Jaw").Value
		rs.Fields("dFylling" & i).Value = IkkeNull(d_rs.Fields("Debitering").Value)
		' For takst type T the minutes come from TidsDebTid. Other types show CodeX only on a
		' credit line and are blank otherwise.
		If IkkeNull(d_rs.Fields("Takst").Value) = "T" Then
			rs.Fields("dMinutt" & i).Value = IkkeNull(d_rs.Fields("TidsDebTid").Value)
		Else
			If kreditering Then
				rs.Fields("dMinutt" & i).Value = IkkeNullTall(d_rs.Fields("CodeX").Value)
			Else
				rs.Fields("dMinutt" & i).Value = ""
			End If
		End If
		
		' The Fixed format rounds to two decimals before the conversion, so a fee of 12.345 is
		' stored as 12.35.
		rs.Fields("dBelop" & i).Value = CDec(VB6.Format(IkkeNullTall(d_rs.Fields("Hon").Value), "Fixed"))
		
		' For Fordeling F the whole fee Hon is passed as both shares. Otherwise the stored FKHon
		' and FKHon2 shares are passed.
		If IkkeNull(d_rs.Fields("Fordeling").Value) = "F" Then
			f1 = d_rs.Fields("Hon").Value
			f2 = d_rs.Fields("Hon").Value
		Else
			f1 = d_rs.Fields("FKHon").Value
			f2 = d_rs.Fields("FKHon2").Value
		End If
		' The amounts written below are read from ff, Tilskudd and fj after this call. funnet is
		' not read afterwards.
		Call Svensk.TVRBasProtProt65(objPas.PasFDato, d_rs.Fields("Hon").Value, f1, f2, d_rs.Fields("ForhojdErs").Value, d_rs.Fields("TakstID").Value, False, ff, Tilskudd, fj, d_rs.Fields("Dato").Value, IkkeNull(d_rs.Fields("Fordeling").Value), IkkeNullTall(d_rs.Fields("kode").Value), IkkeNullTall(d_rs.Fields("CodeX").Value), IkkeNullTall(d_rs.Fields("OrgKode").Value), funnet)
		' Chooses how the split is shown in dFK1 and dFK2. The normal layout puts ff in the first
		' field and Tilskudd plus fj in the second. For the listed TakstIDs, lines past a cutoff
		' show 0 and ff instead, unless Fordeling is Ä and the date reaches the later MakeDate
		' cutoff.
		Select Case d_rs.Fields("TakstID").Value
			Case 75, 76
				If IkkeNull(d_rs.Fields("Fordeling").Value) = "Ä" And DateDiff(VB.DateInterval.Day, MakeDate("2002", "07", "01"), d_rs.Fields("Dato").Value) >= 0 Then
					rs.Fields("dFK1_" & i).Value = CDec(VB6.Format(ff, "Fixed"))
					rs.Fields("dFK2_" & i).Value = CDec(VB6.Format(Tilskudd + fj, "Fixed"))
				Else
					' Example: TakstID 75, Fordeling not Ä and ff 300. A line dated in a year past
					' the tested one gets dFK1 0 and dFK2 300.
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
					' This is the same rule as for 75 and 76, except that the fallback cutoff is a
					' specific day rather than a year.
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

    ''' <summary>
    ''' Saves the bill and returns its FKID. It returns 0 without writing anything when the lines
    ''' would need more than 10 pages. TVRID is written unchanged to every page row.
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

        ' The page count is the smallest n with dLinjer <= 12 * n. For example, 25 lines give 3
        ' pages (25 > 24 and 25 <= 36). Zero lines still give one page, holding only the header
        ' and footer.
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
        ' Rewinds the shared cursor so page 1 starts at the first line. This is skipped when there
        ' are no lines.
        If iLines <> 0 Then d_rs.MoveFirst()
        'UPGRADE_NOTE: rs2 was upgraded to rs2_Renamed. Click for more: 'ms-help://MS.VSCC.v120/dv_commoner/local/redirect.htm?keyword="A9E4979A-37FA-4718-9994-97DD76ED70A7"'
        Dim rs2_Renamed As New ADODB.Recordset
        ' Opens an empty, updatable FKassen recordset that is used only to append the new page
        ' rows.
        rs2_Renamed.Open("SELECT * FROM FKassen WHERE ID = -1", AdoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)

        For iSide = 1 To iSider
            rs2_Renamed.AddNew()

            rs2_Renamed.Fields("TVRID").Value = TVRID 'Id kan ikke være større en 32767 (Integer) rs2!TVRID = lTVRID
            rs2_Renamed.Fields("PID").Value = GLBPID
            rs2_Renamed.Fields("RID").Value = pubCID
            rs2_Renamed.Fields("TVR99").Value = True
            ' Side numbers the pages from 1, so the rows of one bill can be put in order.
            rs2_Renamed.Fields("Side").Value = iSide

            TVRSkrivDatabaseHode99(rs2_Renamed)

            ' Each page takes up to 12 lines, written into slots 0 to 11, and iLines counts the
            ' lines left for later pages.
            If iLines > iMaxLinesPerSide Then
                For iLine = 1 To iMaxLinesPerSide
                    TVRSkrivDatabaseDebitering99(iLine - 1, rs2_Renamed)
                    d_rs.MoveNext()
                    'Changed at 28.02.08
                    iLines = iLines - 1
                Next iLine
            Else

                ' The For limit is evaluated once on entry, so decrementing iLines inside the loop
                ' does not shorten it. All remaining lines go on this last page.
                For iLine = 1 To iLines
                    TVRSkrivDatabaseDebitering99(iLine - 1, rs2_Renamed)
                    d_rs.MoveNext()
                    'Changed at 28.02.08
                    iLines = iLines - 1
                Next iLine
            End If


            ' Footer fields are written only on the last page.
            If iSide = iSider Then TVRSkrivDatabaseBunn99(rs2_Renamed)

            rs2_Renamed.Fields("RegDato").Value = Now

            ' FKID is computed on the first page only and then reused, so all pages of the bill
            ' share it.
            If lFKID = 0 Then
                ' Takes one above the larger of the highest Journal TVRID and the highest FKassen
                ' FKID. The descending ORDER BY puts the larger maximum in the first row read, so
                ' maxima of 120 and 95 give FKID 121.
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

            ' Each page row is committed separately, so pages written before a later failure stay
            ' stored.
            rs2_Renamed.Update()
        Next iSide
        rs2_Renamed.Close()
        rs2_Renamed = Nothing

        '--- returnerer FKID (2)
        Return lFKID

    End Function
End Class
