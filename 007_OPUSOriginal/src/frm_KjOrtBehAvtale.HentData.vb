' Loads, computes, saves and invoices the payment terms of a patient's treatment agreement.
' HentData fills the refund percentage and diagnosis, Calc derives the shown fee and the agreed
' amount from the fee, extra-fee and percentage boxes, and LagreData copies the form's values into
' the recordset rs. FakturaReg books the agreed amount as a payment row, marks journal lines as
' invoiced and logs a journal entry, all in one transaction on its own connection, calling
' OppdatLinjer for the line updates. Calc, HentData and LagreData run under On Error Resume Next,
' so a failing step leaves earlier assignments in place.
Imports OPUS.UI.General
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Friend Class frm_KjOrtBehAvtale
    Inherits OPUS.UI.General.frmBase

    Public WithEvents Honorar As OPUS.UI.General.OpusLabel
    Public WithEvents tHonorar As OPUS.UI.General.OpusLabel
    Public WithEvents tProsent As OPUS.UI.General.OpusLabel
    Public WithEvents tAvtBel As OPUS.UI.General.OpusLabel
    Public WithEvents MndForfDatoT As OPUS.UI.General.OpusTextBox
    Public WithEvents AvdrHyppighetT As OPUS.UI.General.OpusTextBox
    Public WithEvents AntAvdragT As OPUS.UI.General.OpusTextBox
    Public WithEvents TermingebyrT As OPUS.UI.General.OpusTextBox
    Public WithEvents RentesatsT As OPUS.UI.General.OpusTextBox
    Public WithEvents Termin1 As OPUS.UI.General.OpusTextBox
    Public WithEvents TerminA As OPUS.UI.General.OpusTextBox
    Public WithEvents tRegnDato As OPUS.UI.General.OpusDateTimePicker
    Public WithEvents cboFDato As OPUS.UI.General.OpusDateTimePicker
    ''' <summary>
    ''' Index 0 bills the full fee plus the extra fee; index 1 reduces the fee by the percentage in
    ''' tProsent before adding the extra fee (see Calc).
    ''' </summary>
    Public WithEvents optBeløp As Global.Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray

    ''' <summary>
    ''' Lazily creates the shared form instance, and creates a new one whenever the old one has been
    ''' disposed; m_InitializingDefInstance is True only while the constructor runs.
    ''' </summary>
    Public Shared Property DefInstance() As frm_KjOrtBehAvtale
        Get
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                m_InitializingDefInstance = True
                m_vb6FormDefInstance = New frm_KjOrtBehAvtale()
                m_InitializingDefInstance = False
            End If
            DefInstance = m_vb6FormDefInstance
        End Get
        Set(ByVal Value As frm_KjOrtBehAvtale)
            m_vb6FormDefInstance = Value
        End Set
    End Property


    ''' <summary>
    ''' Fakturert is set to 1 on every journal ID in jLinjer, one UPDATE per ID on the caller's
    ''' connection, so the updates join the caller's transaction; Fakt picks whether RefID goes into
    ''' FaktID (True) or BetID (False).
    ''' </summary>
    Private Sub OppdatLinjer(ByRef RefID As Integer, ByRef Fakt As Boolean, ByRef ADOTempCon As ADODB.Connection)

        Dim intI As Short
        Dim lngJL As Integer
        Dim strSQL As String

        For intI = 0 To UBound(jLinjer)
            lngJL = jLinjer(intI)
            If Fakt = True Then
                strSQL = "Update journal set Fakturert = 1,FaktID = " & RefID
            Else
                strSQL = "Update journal set Fakturert = 1,BetID = " & RefID
            End If
            strSQL = strSQL & " Where ID = " & lngJL
            ADOTempCon.Execute(strSQL)
        Next

    End Sub

    ''' <summary>
    ''' Adds ten columns, then styles columns 1 to 9 by index; column 0 keeps the grid defaults and
    ''' column 9 gets a width and alignment but no caption.
    ''' </summary>
    Private Sub IniTDBGrid()
        Dim intI As Integer

        For intI = 0 To 9
            intI = TDBGrid.Columns.Add(New C1.Win.C1TrueDBGrid.C1DataColumn())
        Next
        With TDBGrid
            .RecordSelectors = False
            .ColumnHeaders = True
            .ColumnFooters = True
            .Splits(0).FooterStyle.BackColor = Color.White
            .Splits(0).AlternatingRowStyle = True
            .Splits(0).ExtendRightColumn = True
            .AllowAddNew = False
            .AllowSort = False
            .AllowRowSelect = False
            .AllowRowSizing = C1.Win.C1TrueDBGrid.RowSizingEnum.None
            .AllowColSelect = False
            .AllowColMove = False
            .FetchRowStyles = True

            For intI = 0 To 9
                Select Case intI
                    Case 1
                        .Splits(0).DisplayColumns(intI).DataColumn.Caption = LoadResString(2858)
                        ' Widths are given in twips and converted to pixels for the current
                        ' screen.
                        .Splits(0).DisplayColumns(intI).Width = CInt(VB6.TwipsToPixelsX(1250))
                        .Splits(0).DisplayColumns(intI).Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Far
                    Case 2
                        .Splits(0).DisplayColumns(intI).DataColumn.Caption = LoadResString(2859)
                        .Splits(0).DisplayColumns(intI).Width = CInt(VB6.TwipsToPixelsX(900))
                        .Splits(0).DisplayColumns(intI).Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Near
                    Case 3
                        .Splits(0).DisplayColumns(intI).DataColumn.Caption = LoadResString(2860)
                        .Splits(0).DisplayColumns(intI).Width = CInt(VB6.TwipsToPixelsX(1000))
                        .Splits(0).DisplayColumns(intI).Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Far
                    Case 4
                        .Splits(0).DisplayColumns(intI).DataColumn.Caption = LoadResString(2861)
                        .Splits(0).DisplayColumns(intI).Width = CInt(VB6.TwipsToPixelsX(800))
                        .Splits(0).DisplayColumns(intI).Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Far
                    Case 5
                        .Splits(0).DisplayColumns(intI).DataColumn.Caption = LoadResString(2862)
                        .Splits(0).DisplayColumns(intI).Width = CInt(VB6.TwipsToPixelsX(700))
                        .Splits(0).DisplayColumns(intI).Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Far
                    Case 6
                        .Splits(0).DisplayColumns(intI).DataColumn.Caption = LoadResString(2863)
                        .Splits(0).DisplayColumns(intI).Width = CInt(VB6.TwipsToPixelsX(1150))
                        .Splits(0).DisplayColumns(intI).Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Far
                    Case 7
                        .Splits(0).DisplayColumns(intI).DataColumn.Caption = LoadResString(2864)
                        .Splits(0).DisplayColumns(intI).Width = CInt(VB6.TwipsToPixelsX(1150))
                        .Splits(0).DisplayColumns(intI).Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Far
                    Case 8
                        .Splits(0).DisplayColumns(intI).DataColumn.Caption = LoadResString(2865)
                        .Splits(0).DisplayColumns(intI).Width = CInt(VB6.TwipsToPixelsX(1000))
                        .Splits(0).DisplayColumns(intI).Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Far
                    Case 9
                        .Splits(0).DisplayColumns(intI).Width = CInt(VB6.TwipsToPixelsX(800))
                        .Splits(0).DisplayColumns(intI).Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Far
                End Select
            Next
            ' Binding comes last, after every column has its caption and style.
            .SetDataBinding()
        End With
    End Sub

    ''' <summary>
    ''' Example with tHonorar "500" and tRegnHon "200": Honorar shows "500.00 + 200.00"; with option
    ''' 0 tAvtBel becomes 700, and with option 1 and tProsent 40 it becomes 500 × 0.6 + 200 = 500.
    ''' </summary>
    Private Sub Calc()
        On Error Resume Next
        Dim EntrFM As Double
        ' When the extra fee is filled in, Honorar shows the two amounts side by side instead of
        ' their sum; a non-numeric extra fee stops the calculation before tAvtBel changes.
        If tRegnHon.Text <> "" Then
            If Not IsNumeric(tRegnHon.Text) Then
                UserMessage.ShowError(LoadResString(6001))
                Exit Sub
            End If
            If IsNumeric(tHonorar.Text) Then
                Honorar.Text = VB6.Format(tHonorar.Text, "Fixed")
            End If

            EntrFM = Val(tRegnHon.Text)
            If EntrFM <> 0 Then
                Honorar.Text = VB6.Format(Honorar.Text, "Fixed") & " + " & VB6.Format(EntrFM, "Fixed")
            End If
        Else
            ' With tRegnHon empty, IsNumeric fails for it, so only the formatted fee is shown.
            If IsNumeric(tHonorar.Text) Then
                Honorar.Text = VB6.Format(CDbl(tHonorar.Text), "Fixed")
            End If
            If IsNumeric(tRegnHon.Text) Then
                Honorar.Text = VB6.Format(CDbl(Honorar.Text) + CDbl(tRegnHon.Text), "Fixed")
            End If
        End If

        ' The first checked option button decides; if neither is checked tAvtBel keeps its old
        ' value.
        Select Case True
            Case optBeløp(0).Checked
                ' Val returns 0 for an empty extra fee, so the agreed amount is then just the fee.
                tAvtBel.Text = CDbl(tHonorar.Text) + Val(tRegnHon.Text)
            Case optBeløp(1).Checked
                'UPGRADE_WARNING: Division has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="2EED02CB-5C0E-4DC1-AE94-4FAA3A30F51A"'
                tAvtBel.Text = CDbl(tHonorar.Text) * ((100 - CDbl(tProsent.Text)) / 100) + Val(tRegnHon.Text)
        End Select
    End Sub
    Private Sub HentData()
        On Error Resume Next
        Dim strSQL As String
        Dim TempRS As ADODB.Recordset
        TempRS = New ADODB.Recordset
        ' Maps the patient's refund code 0 to 5 to the percentages 0, 40, 75, 100, 60 and 90; any
        ' other code leaves tProsent unchanged.
        Select Case objPas.Refusjon
            Case 0
                tProsent.Text = 0
            Case 1
                tProsent.Text = 40
            Case 2
                tProsent.Text = 75
            Case 3
                tProsent.Text = 100
            Case 4
                tProsent.Text = 60
            Case 5
                tProsent.Text = 90
        End Select
        strSQL = "Select * From kjoKasus Where PID=" & GLBPID
        TempRS.Open(strSQL, AdoCon, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)
        If Not TempRS.EOF Then
            ' Only the last row returned for the patient supplies the diagnosis text; a null Tilb1
            ' keeps the current text.
            TempRS.MoveLast()
            If Not IsDBNull(TempRS.Fields("Tilb1").Value) Then Diagnose.Text = TempRS.Fields("Tilb1").Value
        End If
        TempRS.Close()
        TempRS = Nothing
        ' Appends strText to the plan on every call, so calling twice adds it twice.
        BehPlan.Text = BehPlan.Text & strText & vbNewLine
    End Sub

    Private Sub LagreData()
        On Error Resume Next
        rs.Fields("Diagnose").Value = DataKonv.TilNull(Diagnose.Text)
        rs.Fields("BehPlan").Value = DataKonv.TilNull(BehPlan.Text)
        rs.Fields("BehTid").Value = DataKonv.TilNull(BehTid.Text)
        Dim curHon As Double
        ' The stored Honorar is the fee plus the extra fee; a non-numeric box counts as 0.
        If IsNumeric(tHonorar.Text) Then curHon = CDbl(tHonorar.Text)
        If IsNumeric(tRegnHon.Text) Then curHon = curHon + mod_Tekniker.BNum(tRegnHon.Text)

        rs.Fields("Honorar").Value = mod_Tekniker.BNum(curHon)
        rs.Fields("tPro").Value = mod_Tekniker.BNum(tProsent.Text)
        rs.Fields("tHon").Value = mod_Tekniker.BNum(tHonorar.Text)
        rs.Fields("tregningdato").Value = tRegnDato.Text

        rs.Fields("tregningHon").Value = DataKonv.TilNull(tRegnHon.Text)
        ' If neither option is checked, BeløpFra keeps whatever the recordset already holds.
        If optBeløp(0).Checked = True Then
            rs.Fields("BeløpFra").Value = True
        ElseIf optBeløp(1).Checked = True Then
            rs.Fields("BeløpFra").Value = False
        End If
        rs.Fields("AvtBel").Value = mod_Tekniker.BNum(tAvtBel.Text)
        rs.Fields("Termin1").Value = mod_Tekniker.BNum(Termin1.Text)
        rs.Fields("TerminA").Value = mod_Tekniker.BNum(TerminA.Text)
        rs.Fields("Rentesats").Value = mod_Tekniker.BNum(RentesatsT.Text)
        rs.Fields("Termingebyr").Value = mod_Tekniker.BNum(TermingebyrT.Text)
        rs.Fields("AntAvdrag").Value = mod_Tekniker.BNum(AntAvdragT.Text)
        rs.Fields("AntAvdragAar").Value = mod_Tekniker.BNum(AvdrHyppighetT.Text)
        ' The first due date is written only when the picker holds a valid date.
        If IsDate(cboFDato.Value) Then rs.Fields("FForfall").Value = cboFDato.Value
        rs.Fields("MFDag").Value = DataKonv.TilNull(MndForfDatoT.Text)
        ' Empty header and footer texts are loaded once and kept in strHead and strBottom, so
        ' later saves reuse them.
        If strHead = "" Then strHead = HentRapportTekst(200)
        If strBottom = "" Then strBottom = HentRapportTekst(201)
        rs.Fields("HeaderText").Value = strHead
        rs.Fields("BottomText").Value = strBottom
        If OpusLang = 0 Or OpusLang = 4 Then LagreTilsagnData()
    End Sub


    ''' <summary>
    ''' Returns the new Betaling row's ID, or 0 when any step fails and the transaction is rolled
    ''' back.
    ''' </summary>
    Private Function FakturaReg(ByRef StartTekst As String, ByRef iType As Short) As Integer
        On Error GoTo Err_Renamed

        Dim strSQL As String
        Dim FakturaKort As String

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        ' A separate connection with the same connection string keeps the invoice inserts and
        ' journal updates in one transaction, apart from AdoCon.
        Dim ADOTempCon As New ADODB.Connection
        ADOTempCon.ConnectionString = AdoCon.ConnectionString
        ADOTempCon.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        ADOTempCon.Open()
        ADOTempCon.BeginTrans()

        ' The invoice number is taken on the transaction connection, so a rollback also covers it.
        FaktNr = MainOpus.HentOgSettNr(MainOpus.enmNummerSerie.Kassaregister, , , ADOTempCon)
        GLBJrOppdatert = 0

        'Legg til faktura i betalingstabellen
        strSQL = "INSERT INTO Betaling (BID,RID,PID,Dato,Bel,RestBel,[No],Type,PurreStatus,Forfall,NestePurring,OriginalDueDate) VALUES ("
        strSQL = strSQL & pubWID & ","
        strSQL = strSQL & pubCID & ","
        strSQL = strSQL & GLBPID & ","
        strSQL = strSQL & DataKonv.sqlDato(Today, , VB6.Format(Now, "HH:MM:SS")) & ","  'Dato
        ' Bel and RestBel both get the agreed amount, so the new invoice starts fully unpaid; the
        ' decimal comma is swapped for a dot for SQL, and a non-numeric amount is stored as 0.
        If IsNumeric(tAvtBel.Text) Then 'Bel
            strSQL = strSQL & Replace(CStr(CDbl(tAvtBel.Text)), ",", ".") & ","
            strSQL = strSQL & Replace(CStr(CDbl(tAvtBel.Text)), ",", ".") & ","
        Else 'Bel
            strSQL = strSQL & "0" & ","
            strSQL = strSQL & "0" & ","
        End If
        strSQL = strSQL & FaktNr & ","  'FakturaNr
        strSQL = strSQL & "9" & ","  'Type
        strSQL = strSQL & "0" & "," 'PurreStatus
        strSQL = strSQL & DataKonv.sqlDato(cboFDato.Value) & ","
        ' The next reminder date is the due date plus objWkr.DgForfallTilPurr1 days, e.g. a due
        ' date 10 days out and a setting of 14 gives 24 days out.
        strSQL = strSQL & DataKonv.sqlDato(DateAdd(DateInterval.Day, objWkr.DgForfallTilPurr1, cboFDato.Value)) & "," 'NestePurring
        strSQL = strSQL & DataKonv.sqlDato(cboFDato.Value) & ")" 'Original forfallsdato

        ADOTempCon.Execute(strSQL)

        'Finner siste fakturanummer
        Dim intRefID As Integer
        ' @@IDENTITY is read on the same connection straight after the insert, so it returns the
        ' ID of the Betaling row just added.
        intRefID = modODBC.sqlGet("SELECT @@IDENTITY", True, ADOTempCon) 'Ref til Opus
        Dim bolOK As Boolean
        bolOK = True
        ' bolOK is True, so OppdatLinjer writes the new ID into FaktID rather than BetID.
        OppdatLinjer(intRefID, bolOK, ADOTempCon)
        ADOTempCon.Execute("UPDATE Journal SET Fakturert = 1, FaktID = " & intRefID & " WHERE Skjult = 0 AND Kode = " & 29370 & " AND CodeX = 1 AND PID = " & GLBPID & " AND RID = " & pubCID & " AND RefTBID = " & ID)

        Dim curSUM As Double

        If IsNumeric(tAvtBel.Text) Then
            curSUM = tAvtBel.Text
        End If

        ' A negative amount picks resource text 5997 for the journal entry, any other amount 5998.
        If curSUM < 0 Then
            FakturaKort = StartTekst & LoadResString(5997) & " " & LoadResString(36) & " " & FaktNr & ", " & Utils.GetCurrencyString(Utils.TypeOfCoin.OpusCurrencyPound) & " " & curSUM
        Else
            FakturaKort = StartTekst & LoadResString(5998) & " " & LoadResString(36) & " " & FaktNr & ", " & Utils.GetCurrencyString(Utils.TypeOfCoin.OpusCurrencyPound) & " " & curSUM
        End If

        strSQL = "Insert into Journal (PID,Tekst,BID,RID,User_ID,FaktHon,Dato,KODE,Status,Fakturert,FaktID) values ("
        strSQL = strSQL & GLBPID & ","
        ' Single quotes in the text are doubled so it can sit inside the SQL string literal.
        strSQL = strSQL & "'" & Replace(FakturaKort, "'", "''") & "',"
        strSQL = strSQL & pubWID & ","
        strSQL = strSQL & pubCID & ","
        strSQL = strSQL & OPUS.Global.OpusGlobal.Instance.ActiveUser.UserID.ToString() & ","
        strSQL = strSQL & Replace(CStr(curSUM), ",", ".") & ","
        strSQL = strSQL & DataKonv.sqlDato(Today, , VB6.Format(Now, "HH:MM:SS")) & ","
        strSQL = strSQL & 22000 & ","
        strSQL = strSQL & "'P'" & ","
        strSQL = strSQL & "1" & "," 'FAKTURERT
        strSQL = strSQL & intRefID & ")" 'FaktID
        ADOTempCon.Execute(strSQL)

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        GLBJrOppdatert = 0

        ' From here on errors are no longer caught by Err_Renamed, so a failing commit reaches the
        ' caller.
        On Error GoTo 0

        ADOTempCon.CommitTrans()
        ADOTempCon.Close()
        ADOTempCon = Nothing

        FakturaReg = intRefID
        Exit Function

Err_Renamed:
        VisErr("FakturaReg")
        UserMessage.ShowWarning(Me, LoadResString(5999))
        ' On Error GoTo -1 clears the active error, which is needed before On Error Resume Next
        ' can take effect inside this handler; the rollback and close then run even if one of them
        ' fails.
        On Error GoTo -1
        On Error Resume Next
        ADOTempCon.RollBackTrans()
        ADOTempCon.Close()
        ADOTempCon = Nothing
        Exit Function

    End Function
End Class
