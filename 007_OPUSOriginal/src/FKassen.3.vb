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

Partial Friend Class FKassen
	Inherits OPUS.UI.General.frmBase

    Public WithEvents tchkSpesialist As VB6.CheckBoxArray
    Public WithEvents txtAb As VB6.TextBoxArray
	Public WithEvents cboEnd As UI.General.OpusDateTimePicker

    Private g_rs As New ADODB.Recordset
    Private d_rs As New ADODB.Recordset

    Public Sub New()
        MyBase.New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        'Added (copied from similar form)
        _opusSettings = New OPUS.Global.OpusSetting(False)
        _recordSettings = _opusSettings.GetSettingGroup(5000)

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub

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
    ''' Maps the selected distribution to the Fordeling letter and the ForhojdErs flag written on
    ''' both journal rows.
    ''' </summary>
    Private Sub GetFordelningForhojd(ByRef strFordeling As String, ByRef bForHojd As Boolean)


        Select Case VB6.GetItemData(cboFordelning, cboFordelning.SelectedIndex())
            Case 1 'Faktura til pasient
                strFordeling = "N"
                bForHojd = False
            Case 2 'Preliminær faktura til pasient
                strFordeling = "P"
                bForHojd = False
            Case 3 'Faktura til forsikringsselskap
                strFordeling = "F"
                bForHojd = False
            ' Choice 4 sets nothing, so the caller's values stay as they are. From TVRDebitJournal
            ' that means an empty Fordeling and False.
            Case 4 'Annulleringsgebyr til pasient
            Case 5 'Pasient-del over 2 eller 6 måneder, fradrag beregnes fra Egen betaling for denne tjenesten
                strFordeling = "N"
                bForHojd = True
            Case 6 'Sett R83
                strFordeling = "Ä"
                bForHojd = False
            Case 7 'Avrunding
                strFordeling = "A"
                ' Rounding takes the flag from bForhojdErsAb rather than a fixed value.
                bForHojd = bForhojdErsAb

        End Select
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

    ''' <summary>
    ''' Links the patient's open journal lines, from GlbPasBehStartLinjeId on, to the invoice by
    ''' setting their TVRID to lFKID. Which lines qualify depends on the selected distribution.
    ''' </summary>
    Private Sub TVRUpdateJournalRecords(ByRef lFKID As Integer, Optional ByRef tmpADOCon As ADODB.Connection = Nothing)
        Dim sSQL As String = ""
        'UPGRADE_NOTE: rs was upgraded to rs_Renamed. Click for more: 'ms-help://MS.VSCC.v120/dv_commoner/local/redirect.htm?keyword="A9E4979A-37FA-4718-9994-97DD76ED70A7"'
        'UPGRADE_WARNING: Dim has a new behavior. Click for more: 'ms-help://MS.VSCC.v120/dv_commoner/local/redirect.htm?keyword="9B7D5ADD-D8FE-4819-A36C-6DEDAF088CC7"'
        Dim rs_Renamed As ADODB.Recordset

        ' Without a connection the updates run on the shared AdoCon, outside any transaction the
        ' caller holds.
        If Not VB.IsReference(tmpADOCon) Or tmpADOCon Is Nothing Then
            tmpADOCon = AdoCon
        End If

        '--- oppdaterer journallinjer som ikke har FKID
        '--- 9999 Tom linje, 2000 tekst (eks. tekst: Deres ref..:) 2000-begrensning for tekst kan være menlig. 
        'Denne linjen ble ikke fjernet ved start av denne TVR

        '--- Skal denne forkastes istedet eller? (vi får nye linjer på start av ny TVR)
        Select Case VB6.GetItemData(Me.cboFordelning, cboFordelning.SelectedIndex)

            ' For these choices, visible text lines with codes 2000 to 2300 are also linked to the
            ' invoice.
            Case 1, 5, 6 'Faktura til pasient - studentklinikken
                rs_Renamed = New ADODB.Recordset
                rs_Renamed.Open("Select * From Journal Where PID=" & GLBPID & " And RID=" & pubCID & " And Id>=" & GlbPasBehStartLinjeId & " And TVRID Is Null And Kode Between 2000 And 2300 And Skjult=0", tmpADOCon, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
                If Not rs_Renamed.EOF Then
                    rs_Renamed.MoveFirst()
                    Do While Not rs_Renamed.EOF
                        rs_Renamed.Fields("TVRID").Value = lFKID
                        rs_Renamed.Update()
                        rs_Renamed.MoveNext()
                    Loop
                End If
                rs_Renamed.Close()
                rs_Renamed = Nothing

        End Select

        Select Case VB6.GetItemData(Me.cboFordelning, cboFordelning.SelectedIndex)
            Case 1 'Faktura til pasient
                ' Choices 1 and 5 select the same 'N' lines and split them on ForhojdErs: 1 takes
                ' ForhojdErs = 0 and 5 takes the rest.
                sSQL = "Select * From Journal where PID=" & GLBPID & " And RID=" & pubCID & " And Fordeling='N' And ID>=" & GlbPasBehStartLinjeId & "And TVRID Is Null And Skjult=0 And Kode Between 24000 And 29999 And not SBID is Null And TVR99 <> 0 And ForhojdErs=0 And (Not(TakstID = 97 OR TakstID = 98))"
            Case 2 'Preliminær faktura til pasient
                sSQL = "Select * From Journal where PID=" & GLBPID & " And RID=" & pubCID & " And Fordeling='P' And ID>=" & GlbPasBehStartLinjeId & "And TVRID Is Null  And Skjult=0 And Kode Between 24000 And 29999 And not SBID is Null And TVR99 <> 0 And (Not(TakstID = 97 OR TakstID = 98))"
            Case 3 'Faktura til forsikringsselskap
                sSQL = "Select * From Journal where PID=" & GLBPID & " And RID=" & pubCID & " And Fordeling='F' And ID>=" & GlbPasBehStartLinjeId & "And TVRID Is Null  And Skjult=0 And Kode Between 24000 And 29999 And not SBID is Null And TVR99 <> 0 And (Not(TakstID = 97 OR TakstID = 98))"
            Case 5 'Pasient-del over 2 eller 6 måneder, fradrag beregnes fra Egen betaling for denne tjenesten
                sSQL = "Select * From Journal where PID=" & GLBPID & " And RID=" & pubCID & " And Fordeling='N' And ID>=" & GlbPasBehStartLinjeId & "And TVRID Is Null  And Skjult=0 And Kode Between 24000 And 29999 And not SBID is Null And TVR99 <> 0 And ForhojdErs <> 0 And (Not(TakstID = 97 OR TakstID = 98))"
            ' Rounding lines, TakstID 97 or 98, are linked only under choice 7, whatever their
            ' Fordeling or Kode. Every other choice excludes them.
            Case 7 'Avrunding
                sSQL = "Select * From Journal where PID=" & GLBPID & " And RID=" & pubCID & " And ID>=" & GlbPasBehStartLinjeId & "  And TVRID Is Null  And Skjult=0 And not SBID is Null And TVR99 <> 0 And (TakstID = 97 OR TakstID = 98)"
            Case 6 'Sett R83
                sSQL = "Select * From Journal where PID=" & GLBPID & " And RID=" & pubCID & " And Fordeling='Ä' And ID>=" & GlbPasBehStartLinjeId & "And TVRID Is Null And Skjult=0 And Kode Between 24000 And 29999 And not SBID is Null And TVR99 <> 0 And ForhojdErs=0 And (Not(TakstID = 97 OR TakstID = 98))"

        End Select

        rs_Renamed = New ADODB.Recordset
        rs_Renamed.Open(sSQL, tmpADOCon, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        If Not rs_Renamed.EOF Then
            rs_Renamed.MoveFirst()
            Do While Not rs_Renamed.EOF
                rs_Renamed.Fields("TVRID").Value = lFKID
                rs_Renamed.Update()
                rs_Renamed.MoveNext()
            Loop
        End If
        rs_Renamed.Close()
        rs_Renamed = Nothing
    End Sub

End Class
