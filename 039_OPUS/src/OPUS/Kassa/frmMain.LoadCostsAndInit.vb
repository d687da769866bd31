Option Strict Off
Option Explicit On
Imports Opus.DataAccess
Imports Opus.EmbeddedSQLs
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Namespace OPUS.Kassa
    Partial Friend Class frmMain
        Inherits OPUS.UI.General.frmBase

        ''' <summary>
        ''' Loads the cost rows for the chosen date range into the grid and totals them: negative
        ''' amounts go to dblMinus, zero and positive amounts go to dblPlus. intLoadedFilter records
        ''' that filter 9 is the one now shown.
        ''' </summary>
        Private Sub LaddaKostnader()
            'UPGRADE_WARNING: Läs in Me.MousePointer i Me.Cursor har högre prioritet än inställningen. Klicka här för mer information: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
            'UPGRADE_WARNING: Couldn't resolve default property of object iKvittoNr. Klicka här för mer information: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            'UPGRADE_WARNING: Läs in Me.Cursor i vbHourglass har högre prioritet än inställningen. Klicka här för mer information: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
            On Error GoTo Error_Renamed

            intLoadedFilter = 9
            ' The grid stays hidden while the query runs and is shown again both after a normal
            ' load and in the error handler.
            dgvJournal.Visible = False

            ' Visa listings-Info
            dblPlus = 0
            ' Both totals restart at zero on every load, so running the same range twice gives the
            ' same sums rather than doubling them.
            dblMinus = 0

            ' skapa en sträng för SQL
            Dim DbSelection As String
            DbSelection = "SELECT status, datum, kontoid, kvittoid, text, belopp, AvstamningsID, "
            DbSelection = DbSelection & "ExportID, OverforingsID, KontoBenamning, Kvittointervall FROM transreg where "
            DbSelection = DbSelection & "(Kod = " & Str(KontoKod.AutoTransferIn) & " OR Kod = " & Str(KontoKod.WithdrawCash) & " OR Kod = " & Str(KontoKod.WithdrawAccount) & " OR Kod = " & Str(KontoKod.ReceiptCopy) & " OR Kod = " & Str(KontoKod.BuyCheck)
            DbSelection = DbSelection & ") and "
            DbSelection = DbSelection & "Business_ID=" & Val(gsBusiness_ID) & " and "
            ' Both bounds are written as yyyymmdd text, where text order matches date order, so
            ' the quoted comparison against datum covers the whole range with both ends included.
            DbSelection = DbSelection & "datum >= '" & VB6.Format(SSDateComboFrom.Value, "yyyymmdd") & "' "
            DbSelection = DbSelection & "and datum <= '" & VB6.Format(SSDateComboTom.Value, "yyyymmdd") & "' "
            ' Ordering by transid gives the rows in the order they were registered, not by date.
            DbSelection = DbSelection & "order by transid"

            ' skapa en ny recordsource
            Dim rsSource As ADODB.Recordset
            rsSource = New ADODB.Recordset
            ' A static cursor is used because it reports a real RecordCount, which sets the
            ' progress bar maximum below. The cursor is read-only, so nothing is written back
            ' through this recordset.
            rsSource.Open(DbSelection, Evlevan.ConnOpus, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)

            Dim vDatum, intRad As Object
            Dim intCnt, intKod As Integer
            Dim lngColor As Integer

            ' The grid is bound to this table before the totals are added up. The loop below reads
            ' rsSource itself, not the grid.
            Dim dt As DataTable = GetDataTable(rsSource)
            dgvJournal.DataSource = dt
            dgvJournal.Visible = True

            ProgressBar1.Minimum = 0
            ' On an empty result the maximum keeps its previous value and the loop never runs, so
            ' the bar simply stays at 0.
            If Not rsSource.EOF Then
                ' The loop adds one step per row, so with RecordCount rows the value ends exactly
                ' at Maximum.
                ProgressBar1.Maximum = rsSource.RecordCount
            End If

            ProgressBar1.Value = 0

            intCnt = 0
            intRad = 1
            intKod = 1
            ProgressBar1.Visible = True


            Do While Not rsSource.EOF
                intCnt = intCnt + 1

                ' Om det är en tömmning visa texten mot limegrön bakgrund.
                ' Visa KontoID blank om belopp = 0. Annars också texten mot limegrön bakgrund
                ' eftersom dessa säkert är tömningar av dagskassan.
                If Val(BNum(rsSource.Fields("KontoID").Value)) = 0 Then
                    ' Val turns a blank or non-numeric KontoID into 0, so those rows are marked
                    ' lime as well.
                    lngColor = System.Drawing.ColorTranslator.ToOle(Color.Lime)
                Else
                    lngColor = 0
                End If

                ' skriv en rad för att visa språnget
                If BStr(rsSource.Fields("KontoID").Value) & " - " & BStr(rsSource.Fields("KontoBenamning").Value) = "0 -" Then
                End If

                ' Om det är en engångs rad, skriv betalningsradinformationen

                If Not IsDBNull(rsSource.Fields("Kvittointervall").Value) Then
                End If

                ' Om det är en engångs rad, skriv kvitto - intervalluppgift
                If Not IsDBNull(rsSource.Fields("Kvittointervall").Value) Then
                Else
                End If

                ' Zero counts as incoming and adds nothing. Example: amounts 100, -40 and 0 give
                ' dblPlus 100 and dblMinus -40, so dblMinus is never above zero.
                If rsSource.Fields("Belopp").Value < 0 Then
                    ' Addera belopp-fältet och updatera utbetalningsfältet
                    dblMinus = dblMinus + CDbl(rsSource.Fields("Belopp").Value)
                Else
                    ' Addera belopp-fältet och updatera insättningsfältet
                    dblPlus = dblPlus + CDbl(rsSource.Fields("Belopp").Value)
                    ' Ta bort bakgrundsfärgen i insättningsfältet om värdet är noll
                    If (lngColor = System.Drawing.ColorTranslator.ToOle(Color.Lime)) And (rsSource.Fields("Belopp").Value = 0) Then
                        ' A lime row whose amount is exactly 0 loses its marker, so only day-till
                        ' clear-outs that moved money stay marked.
                        lngColor = 0
                    End If
                End If
                intRad = intRad + 1

                rsSource.MoveNext()


                ProgressBar1.Value = ProgressBar1.Value + 1

            Loop

            ' Rensa ProgressBar
            ProgressBar1.Visible = False

            dgvJournal.Visible = True
            ' Stäng databasen
            rsSource.Close()
            rsSource = Nothing

            ' Uppdatera fönster-rubriken
            sSenasteSql = DbSelection
            ' The selection text names the current receipt number, not the date range that was
            ' queried.
            sUrval = "Kvitto - " & Str(iKvittoNr)

            Exit Sub
' Error path: the progress bar is hidden, the grid and default cursor are restored, the error
' number and text are shown under resource title 917, and then the recordset is closed.
Error_Renamed:
            ProgressBar1.Visible = False
            dgvJournal.Visible = True
            'UPGRADE_WARNING: Läs in Me.MousePointer i Me.Cursor har högre prioritet än inställningen. Klicka här för mer information: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
            Me.Cursor = System.Windows.Forms.Cursors.Default
            MsgBox(Str(Err.Number) & " " & Err.Description, MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, LoadResString(917))

            ' Stäng databasen
            If Not rsSource Is Nothing AndAlso rsSource.State <> ADODB.ObjectStateEnum.adStateClosed Then rsSource.Close()
            rsSource = Nothing
        End Sub

        ''' <summary>
        ''' Asks for a transfer batch in a modal dialog, then loads and totals the rows of that
        ''' batch, or of every batch, within the date range. intLoadedFilter records filter 7.
        ''' </summary>
        Private Sub LaddaOverforingsID()
            Dim rsSource As ADODB.Recordset
            Dim frmOverforingsval_undefined As New frmOverforingsval
            'UPGRADE_WARNING: Couldn't resolve default property of object iOverforingsID. Klicka här för mer information: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            Dim DbSelection As String
            Dim vDatum, intRad As Object
            Dim intCnt, intKod As Integer
            Dim lngColor As Integer

            On Error GoTo Error_Renamed

            intLoadedFilter = 7
            dgvJournal.Visible = False

            ' visa formulär för val av ÖverföringsID-bunten
            frmOverforingsval_undefined.ShowDialog()
            frmOverforingsval_undefined.Dispose()
            'UPGRADE_WARNING: Couldn't resolve default property of object iOverforingsID. Klicka här för mer information: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            If iOverforingsID < 0 Then
                ' A negative id means no batch was chosen. The overview is shown instead, and the
                ' totals and the selection text are left as they were.
                LaddaÖversikt()
                Exit Sub
            End If

            ' Visa listings-Info
            dblPlus = 0
            dblMinus = 0

            ' skapa en sträng för SQL
            DbSelection = "SELECT status, datum, kontoid, kvittoid, text, belopp, AvstamningsID, "
            DbSelection = DbSelection & "ExportID, OverforingsID, KontoBenamning, Kvittointervall FROM transreg where "
            ' A positive id limits the rows to that one batch. Zero takes every row that belongs
            ' to any batch.
            If _iOverforingsID > 0 Then
                DbSelection = DbSelection & "OverforingsID = " & _iOverforingsID & " and "
            Else
                DbSelection = DbSelection & "OverforingsID > 0 and "
            End If
            DbSelection = DbSelection & "Business_ID=" & Val(gsBusiness_ID) & " and "
            DbSelection = DbSelection & "datum >= '" & VB6.Format(SSDateComboFrom.Value, "yyyymmdd") & "' "
            DbSelection = DbSelection & "and datum <= '" & VB6.Format(SSDateComboTom.Value, "yyyymmdd") & "' "
            DbSelection = DbSelection & "order by transid"

            ' skapa en ny recordsource
            rsSource = New ADODB.Recordset
            ' Static and read-only for the same reasons as in LaddaKostnader: RecordCount drives
            ' the progress bar.
            rsSource.Open(DbSelection, Evlevan.ConnOpus, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)

            Dim dt As DataTable = GetDataTable(rsSource)
            dgvJournal.DataSource = dt
            dgvJournal.Visible = True


            ProgressBar1.Minimum = 0
            If Not rsSource.EOF Then
                'UPGRADE_WARNING: Couldn't resolve default property of object ProgressBar1.Max. Klicka här för mer information: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                ProgressBar1.Maximum = rsSource.RecordCount
            End If
            'UPGRADE_WARNING: Couldn't resolve default property of object ProgressBar1.Value. Klicka här för mer information: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            ProgressBar1.Value = 0

            intCnt = 0
            'UPGRADE_WARNING: Couldn't resolve default property of object intRad. Klicka här för mer information: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            intRad = 1
            intKod = 1
            ProgressBar1.Visible = True

            'UPGRADE_WARNING: Couldn't resolve default property of object intRad. Klicka här för mer information: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            intRad = intRad + 1

            Dim Datum1 As String
            ' Fixed-length strings pad a shorter value with spaces and cut a longer one, so day
            ' and month are always 2 characters and the year 4.
            Dim vsDatum As VB6.FixedLengthString
            vsDatum = New VB6.FixedLengthString(2)
            Dim msDatum As VB6.FixedLengthString
            msDatum = New VB6.FixedLengthString(2)
            Dim hsDatum As VB6.FixedLengthString
            hsDatum = New VB6.FixedLengthString(4)
            Do While Not rsSource.EOF
                intCnt = intCnt + 1

                ' Om det är en tömmning visa texten mot limegrön bakgrund.
                ' Visa KontoID blank om belopp = 0. Annars också texten mot limegrön bakgrund
                ' eftersom dessa säkert är tömningar av dagskassan.
                If Val(BNum(rsSource.Fields("KontoID").Value)) = 0 Then
                    lngColor = System.Drawing.ColorTranslator.ToOle(Color.Lime)
                Else
                    lngColor = 0
                End If
                ' skriv en rad för att visa språnget
                Select Case gsKund
                    Case "NO"
                        'UPGRADE_WARNING: Couldn't resolve default property of object rsSource!Datum.Value. Klicka här för mer information: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                        vsDatum.Value = Strings.Right(rsSource.Fields("Datum").Value, 2)
                        'UPGRADE_WARNING: Couldn't resolve default property of object rsSource!Datum.Value. Klicka här för mer information: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                        msDatum.Value = Mid(rsSource.Fields("Datum").Value, 5, 2)
                        'UPGRADE_WARNING: Couldn't resolve default property of object rsSource!Datum.Value. Klicka här för mer information: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                        hsDatum.Value = Strings.Left(rsSource.Fields("Datum").Value, 4)
                        ' Norway shows dates as dd.mm.yyyy. The stored yyyymmdd text is split by
                        ' position: Right 2 is the day, Mid from 5 for 2 is the month, Left 4 is
                        ' the year.
                        Datum1 = vsDatum.Value & "." & msDatum.Value & "." & hsDatum.Value
                        If Not IsDBNull(rsSource.Fields("Kvittointervall").Value) Then
                        End If
                        If Not IsDBNull(rsSource.Fields("Kvittointervall").Value) Then
                        Else
                        End If
                        If BStr(rsSource.Fields("KontoID").Value) & " - " & BStr(rsSource.Fields("KontoBenamning").Value) = "0 -" Then
                        End If
                    Case Else
                        If BStr(rsSource.Fields("KontoID").Value) & " - " & BStr(rsSource.Fields("KontoBenamning").Value) = "0 -" Then
                        End If
                End Select

                ' The same sign rule as in LaddaKostnader: negative goes to dblMinus, zero and
                ' positive go to dblPlus.
                If rsSource.Fields("Belopp").Value < 0 Then
                    ' Addera belopp-fältet och updatera utbetalningsfältet
                    dblMinus = dblMinus + CDbl(rsSource.Fields("Belopp").Value)
                Else
                    ' Addera belopp-fältet och updatera insättningsfältet
                    dblPlus = dblPlus + CDbl(rsSource.Fields("Belopp").Value)
                    ' Ta bort bakgrundsfärgen i insättningsfältet om värdet är noll
                    If ((lngColor = System.Drawing.ColorTranslator.ToOle(Color.Cyan)) Or (lngColor = System.Drawing.ColorTranslator.ToOle(Color.Lime))) And (rsSource.Fields("Belopp").Value = 0) Then
                        lngColor = 0
                    End If
                End If
                intRad = intRad + 1

                rsSource.MoveNext()


                'UPGRADE_WARNING: Couldn't resolve default property of object ProgressBar1.Value. Klicka här för mer information: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                ProgressBar1.Value = ProgressBar1.Value + 1

            Loop

            ' Rensa ProgressBar
            ProgressBar1.Visible = False

            dgvJournal.Visible = True
            ' Stäng databasen
            rsSource.Close()
            rsSource = Nothing

            ' Uppdatera fönster-rubriken
            sSenasteSql = DbSelection
            ' The selection text shows the chosen batch id, or 0 when all batches were loaded.
            sUrval = "ÖverföringsID - " & Str(iOverforingsID)

            Exit Sub
Error_Renamed:
            ProgressBar1.Visible = False
            dgvJournal.Visible = True
            'UPGRADE_WARNING: Läs in Me.MousePointer i Me.Cursor har högre prioritet än inställningen. Klicka här för mer information: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
            Me.Cursor = System.Windows.Forms.Cursors.Default
            MsgBox(Str(Err.Number) & " " & Err.Description, MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, LoadResString(917))

            ' Stäng databasen
            If Not rsSource Is Nothing AndAlso rsSource.State <> ADODB.ObjectStateEnum.adStateClosed Then rsSource.Close()
            rsSource = Nothing
        End Sub

        ''' <summary>
        ''' On Error Resume Next lets a failing resource lookup skip only that caption, so the
        ''' remaining captions are still set.
        ''' </summary>
        Public Overrides Sub Translate()
            'UPGRADE_TODO: On Error Resume Next har ingen direkt motsvarighet i .NET. Klicka här för mer information: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="E9E157F7-EF0C-4016-87B7-7D2FBBA3F722"'
            On Error Resume Next

            cmdExit.Text = LoadResString(11)
            cmdUtskrift.Text = LoadResString(7)
            cmdUppdatera.Text = LoadResString(1317) ' 1317 = Uppdatera/Sök
            Label5.Text = LoadResString(946)
            lblSumma.Text = LoadResString(56)
            Label3.Text = LoadResString(194)
            lblKstlAnsv.Text = LoadResString(137)
            lblFromUntil.Text = LoadResString(367)

            ' Arkiv
            mnuArkiv.Text = LoadResString(13)
            mnuImport.Text = LoadResString(953)
            mnuAterimport.Text = LoadResString(954)
            mnuAvsluta.Text = LoadResString(11)

            ' Rediger
            mnuRegistrera.Text = LoadResString(956)
            mnuMakulering.Text = LoadResString(957)
            mnuFörsäljning.Text = LoadResString(958)
            ' This caption is set again further down, after the Norway check, and that later value
            ' is the one that stays.
            mnuAvstämning.Text = LoadResString(12)

            ' Redovisning
            Select Case gsKund
                ' Norway has its own text for the reports menu, and all other customers use 960.
                Case "NO"
                    mnuRapporter.Text = LoadResString(1941)
                Case Else
                    mnuRapporter.Text = LoadResString(960)
            End Select
            mnuAterutskrift.Text = LoadResString(925)
            mnuKvittojournal.Text = LoadResString(962)
            mnuSammandrag.Text = LoadResString(963)
            Select Case gsKund
                Case "NO"
                    ' Norway uses 1942 for reconciliation and everyone else keeps 12, the same
                    ' value set above.
                    mnuAvstämning.Text = LoadResString(1942)
                Case Else
                    mnuAvstämning.Text = LoadResString(12)
            End Select
            mnuExport.Text = LoadResString(924)

            ' Service
            mnuRegistervård.Text = LoadResString(966)
            mnuOm.Text = LoadResString(967)

        End Sub

        Private Sub InitGrid()
            Select Case gsKund
                Case "NO"
            End Select

            Select Case gsKund
                Case "NO"
                Case Else
            End Select

            Select Case gsKund
                Case "NO"
            End Select
        End Sub

        ''' <summary>
        ''' Sets the button captions for customers other than Norway. InitButtonsNo sets only the
        ''' print and exit captions.
        ''' </summary>
        Private Sub InitButtons()

            ' translate the strings
            ChkBtnSell.Text = LoadResString(958)
            ChkBtnBuy.Text = LoadResString(72)
            ChkBtnTuning.Text = LoadResString(73)
            ' This caption is looked up by a resource name, while the others use numeric ids.
            ChkBtnDeposit.Text = LoadResString("Main_Deposit")
            ChkBtnAccount.text = LoadResString(63)
            ChkBtnReceipt.text = LoadResString(76)
            ChkBtnTransID.text = LoadResString(77)
            ChkBtnDepositWithdraw.text = LoadResString(78)
            ChkBtnStartingAmount.text = LoadResString(79)

            cmdUtskrift.Text = LoadResString(7)
            cmdExit.Text = LoadResString(11)
        End Sub

        Private Sub InitButtonsNo()

            cmdUtskrift.Text = LoadResString(7)
            cmdExit.Text = LoadResString(11)

        End Sub

        ' Procedur för att hämta alla insättningar/utsättningar av dagskassan
        Public Sub HentInnskudd()
            'UPGRADE_WARNING: Couldn't resolve default property of object iKvittoNr. Klicka här för mer information: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            'UPGRADE_WARNING: Läs in Me.MousePointer i Me.Cursor har högre prioritet än inställningen. Klicka här för mer information: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
            On Error GoTo Error_Renamed

            dgvJournal.Visible = False

            ' Visa listings-Info
            Dim dblLinkat, dblKontant As Double
            dblLinkat = 0
            dblKontant = 0

            ' skapa en sträng för SQL
            Dim DbSelection, sUrval As String
            ' Norway selects only code 12001. Every other customer uses the same code list and
            ' date filter as LaddaKostnader.
            If gsKund = "NO" Then
                DbSelection = "SELECT status, datum, kontoid, kvittoid, text, belopp, AvstamningsID, "
                DbSelection = DbSelection & "ExportID, OverforingsID, KontoBenamning, Kvittointervall FROM transreg where "
                DbSelection = DbSelection & " Kod = 12001 and "
                DbSelection = DbSelection & "Business_ID=" & Val(gsBusiness_ID) & " and "
                DbSelection = DbSelection & "datum >= '" & VB6.Format(SSDateComboFrom.Value, "yyyymmdd") & "' "
                DbSelection = DbSelection & "and datum <= '" & VB6.Format(SSDateComboTom.Value, "yyyymmdd") & "' "
                DbSelection = DbSelection & "order by transid"
            Else
                DbSelection = "SELECT status, datum, kontoid, kvittoid, text, belopp, AvstamningsID, "
                DbSelection = DbSelection & "ExportID, OverforingsID, KontoBenamning, Kvittointervall FROM transreg where "
                ' This code list matches the one in LaddaKostnader, so both places need the same
                ' change if a code is added or removed.
                DbSelection = DbSelection & "(Kod = " & Str(KontoKod.AutoTransferIn) & " OR Kod = " & Str(KontoKod.WithdrawCash) & " OR Kod = " & Str(KontoKod.WithdrawAccount) & " OR Kod = " & Str(KontoKod.ReceiptCopy) & " OR Kod = " & Str(KontoKod.BuyCheck)
                DbSelection = DbSelection & ") and "
                DbSelection = DbSelection & "Business_ID=" & Val(gsBusiness_ID) & " and "
                DbSelection = DbSelection & "datum >= '" & VB6.Format(SSDateComboFrom.Value, "yyyymmdd") & "' "
                DbSelection = DbSelection & "and datum <= '" & VB6.Format(SSDateComboTom.Value, "yyyymmdd") & "' "
                DbSelection = DbSelection & "order by transid"
            End If

            ' skapa en ny recordsource
            Dim rsSource As ADODB.Recordset
            rsSource = New ADODB.Recordset
            ' Static and read-only so that RecordCount can set the progress bar maximum.
            rsSource.Open(DbSelection, Evlevan.ConnOpus, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)

            Dim dt As DataTable = GetDataTable(rsSource)
            dgvJournal.DataSource = dt
            dgvJournal.Visible = True

            ProgressBar1.Minimum = 0
            If Not rsSource.EOF Then
                ProgressBar1.Maximum = rsSource.RecordCount
            End If

            ProgressBar1.Value = 0

            Dim vDatum, intRad As Object
            Dim intCnt, intKod As Integer
            Dim lngColor As Integer
            intCnt = 0
            intRad = 1
            intKod = 1
            ProgressBar1.Visible = True


            intRad = intRad + 1

            Dim Datum1 As String
            Dim vsDatum As VB6.FixedLengthString
            vsDatum = New VB6.FixedLengthString(2)
            Dim msDatum As VB6.FixedLengthString
            msDatum = New VB6.FixedLengthString(2)
            Dim hsDatum As VB6.FixedLengthString
            hsDatum = New VB6.FixedLengthString(4)
            Do While Not rsSource.EOF
                intCnt = intCnt + 1

                ' Om det är en tömmning visa texten mot limegrön bakgrund.
                ' Visa KontoID blank om belopp = 0. Annars också texten mot limegrön bakgrund
                ' eftersom dessa säkert är tömningar av dagskassan.
                If Val(BNum(rsSource.Fields("KontoID").Value)) = 0 Then
                    lngColor = System.Drawing.ColorTranslator.ToOle(Color.Lime)
                Else
                    lngColor = 0
                End If
                ' skriv en rad för att visa språnget
                Select Case gsKund
                    Case "NO"
                        vsDatum.Value = Strings.Right(rsSource.Fields("Datum").Value, 2)
                        msDatum.Value = Mid(rsSource.Fields("Datum").Value, 5, 2)
                        hsDatum.Value = Strings.Left(rsSource.Fields("Datum").Value, 4)
                        ' The same dd.mm.yyyy split of the yyyymmdd text as in LaddaOverforingsID.
                        Datum1 = vsDatum.Value & "." & msDatum.Value & "." & hsDatum.Value

                        ' Om det är en engångs rad, skriv betalningsradinformationen
                        If Not IsDBNull(rsSource.Fields("Kvittointervall").Value) Then

                        End If

                        ' Om det är en engångs rad, skriv kvitto - intervalluppgift
                        If Not IsDBNull(rsSource.Fields("Kvittointervall").Value) Then

                        Else
                        End If

                        If BStr(rsSource.Fields("KontoID").Value) & " - " & BStr(rsSource.Fields("KontoBenamning").Value) = "0 -" Then
                        End If
                    Case Else
                        If BStr(rsSource.Fields("KontoID").Value) & " - " & BStr(rsSource.Fields("KontoBenamning").Value) = "0 -" Then
                        End If
                End Select


                ' Negative amounts add to dblLinkat. Zero and positive amounts add to dblKontant.
                If rsSource.Fields("Belopp").Value < 0 Then
                    ' Addera belopp-fältet och updatera utbetalningsfältet
                    dblLinkat = dblLinkat + CDbl(rsSource.Fields("Belopp").Value)
                Else
                    ' Addera belopp-fältet och updatera insättningsfältet
                    dblKontant = dblKontant + CDbl(rsSource.Fields("Belopp").Value)
                    If ((lngColor = System.Drawing.ColorTranslator.ToOle(Color.Cyan)) Or (lngColor = System.Drawing.ColorTranslator.ToOle(Color.Lime))) And (rsSource.Fields("Belopp").Value = 0) Then
                    End If
                End If
                intRad = intRad + 1

                rsSource.MoveNext()

                ProgressBar1.Value = ProgressBar1.Value + 1

            Loop

            ' Rensa ProgressBar
            ProgressBar1.Visible = False

            dgvJournal.Visible = True
            ' Stäng databasen
            rsSource.Close()
            rsSource = Nothing

            ' Uppdatera fönster-rubriken
            sSenasteSql = DbSelection
            ' sUrval here is the local variable declared at the top of this method, so this
            ' assignment does not reach anything outside it.
            sUrval = "Kvitto - " & Str(iKvittoNr)
            Exit Sub
' The same error path as the other loaders: hide the bar, show the grid, restore the cursor, show
' the error, close the recordset.
Error_Renamed:
            ProgressBar1.Visible = False
            dgvJournal.Visible = True

            'UPGRADE_WARNING: Läs in Me.MousePointer i Me.Cursor har högre prioritet än inställningen. Klicka här för mer information: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
            Me.Cursor = System.Windows.Forms.Cursors.Default

            MsgBox(Str(Err.Number) & " " & Err.Description, MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, LoadResString(917))

            ' Stäng databasen
            If Not rsSource Is Nothing AndAlso rsSource.State <> ADODB.ObjectStateEnum.adStateClosed Then rsSource.Close()
            rsSource = Nothing

        End Sub
    End Class
End Namespace
