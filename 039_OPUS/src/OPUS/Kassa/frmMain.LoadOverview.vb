' Loads transaction-register rows for the active business and the chosen date range into the
' journal grid, and prepares the cash form when it opens. The load handler translates the form,
' subscribes RefreshData, builds grids, buttons and the account plan, sets the default date range
' and per-customer menus and buttons from gsKund, and then calls LaddaÖversikt. LaddaÖversikt and
' LaddaAvstämning each build a query from gsBusiness_ID and the two date combos and bind the
' result as a DataTable to dgvJournal. Each then walks the same recordset to total negative and
' non-negative Belopp into the shared dblMinus and dblPlus. Each also records its query in
' sSenasteSql, a label in sUrval and a selection code in intLoadedFilter.
Option Strict Off
Option Explicit On

Imports ADODB
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Imports OPUS.UI.General
Imports OPUS.Data.Extensions
Imports OPUS.BusinessLogic
Imports OPUS.BusinessLogic.Facade
Imports OPUS.Data.Main
Imports OPUS.[Global]
Imports System.Drawing


Namespace OPUS.Kassa
Partial Friend Class frmMain
	Inherits OPUS.UI.General.frmBase


    ''' <summary>
    ''' Lists every transaction of the business in the date range, with no Kod filter, and colours
    ''' each row by its Text and KontoID.
    ''' </summary>
    Public Sub LaddaÖversikt()
        Dim Rs As ADODB.Recordset
        Dim sSql As String
        Dim sDatum As String

        On Error GoTo err_LaddaÖversikt
        ' 0 marks the full overview as the loaded selection; LaddaAvstämning sets 3 for its
        ' reconciliation-only list.
        intLoadedFilter = 0
        dgvJournal.Visible = False
        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
        ' The loop adds into these form-level totals, so they are cleared first; otherwise a
        ' reload would add onto the previous selection's sums.
        dblPlus = 0
        dblMinus = 0

        ' InStr returns a position, and any non-zero position counts as True, so every space is
        ' removed whenever one exists, e.g. "12 34" becomes "1234"; the stripped value is what
        ' txtAnsvar shows at the end.
        If InStr(gsCostCenter, " ") Then
            gsCostCenter = Replace(gsCostCenter, " ", "")
        End If

        sSql = "SELECT OverforingsID, status, datum, kontoid, kvittoid, text, belopp, AvstamningsID, "
        sSql = sSql & "ExportID, OverforingsID, KontoBenamning, Kvittointervall "
        ' Val turns the stored id into a number, and non-numeric text gives 0. Both dates are
        ' written as eight-digit yyyymmdd text, so the string comparison orders like the date, and
        ' both bounds are inclusive.
        sSql = sSql & "FROM transreg where Business_ID=" & Val(gsBusiness_ID) & " and "
        sSql = sSql & "datum >= '" & VB6.Format(SSDateComboFrom.Value, "yyyymmdd") & "' "
        sSql = sSql & "and datum <= '" & VB6.Format(SSDateComboTom.Value, "yyyymmdd") & "' "
        sSql = sSql & "order by transid"

        'ADO
        Rs = New ADODB.Recordset
        ' A static cursor lets RecordCount report the real row count, which sizes the progress bar
        ' below; a forward-only cursor would report -1.
        Rs.Open(sSql, ConnOpus, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)

        Dim dt As DataTable
        dt = GetDataTable(Rs)

        dgvJournal.DataSource = dt
        dgvJournal.Visible = True
        Call LoadSum()

        Dim shDatetype As Short = 0 '1 = År, 2 = Månad, 3 = Dag

        ' This changes only how the datum cells are displayed, not the bound values.
        dgvJournal.Columns("datum").DefaultCellStyle.Format = "dd/MM/yyyy"

        Dim n As Object = 1
        Dim CurrRow As Integer = 1

        ProgressBar1.Visible = True
        ProgressBar1.Minimum = 0
        ' With no rows the Maximum keeps its earlier value, and the loop below does not run.
        If Not Rs.EOF Then
            ProgressBar1.Maximum = Rs.RecordCount
        End If
        ProgressBar1.Value = 0

        CurrRow = CurrRow + 1

        Dim RowColor As Integer 'OLE_COLOR

        ' FixedLengthString pads or cuts each part to its width, so the rebuilt date always has 2,
        ' 2 and 4 characters.
        Dim tmpDatum As New Microsoft.VisualBasic.Compatibility.VB6.FixedLengthString(2)
        Dim tmpMonth As New Microsoft.VisualBasic.Compatibility.VB6.FixedLengthString(2)
        Dim tmpYear As New Microsoft.VisualBasic.Compatibility.VB6.FixedLengthString(4)

        ' Each row is handled in two stages: first pick a row colour, then add Belopp to dblMinus
        ' when it is negative and to dblPlus otherwise, so a zero amount counts on the plus side.
        Do While Not Rs.EOF
            'insättning
            If BStr(Rs.Fields("Text").Value) = "Överföring till ekonomisystem" Then
                ' The transfer text must match exactly; ColorTranslator.ToOle gives an integer so
                ' the colour can be compared with the checks further down.
                RowColor = ColorTranslator.ToOle(Color.Cyan)
                'Makulering
            ElseIf VB.Left(BStr(Rs.Fields("Text").Value), 10) = "Makulering" Then
                ' "Makulering" is ten letters, so comparing the first ten characters matches any
                ' text that starts with it, e.g. "Makulering kvitto 12".
                RowColor = ColorTranslator.ToOle(Color.Yellow)
            Else
                ' Rows with KontoID 0 get lime; all other rows keep 0, which is the OLE value of
                ' black.
                If BNum(Rs.Fields("KontoID").Value) = 0 Then 'Uttag Kontant
                    RowColor = ColorTranslator.ToOle(Color.Lime)
                Else
                    RowColor = 0
                End If
            End If

            ' LANVIVIO economy rows are handled the same way for every customer type; every other
            ' economy branches on gsKund.
            If economyType = EconomyTypeEnum.economyLANVIVIO Then 'LANVIVIO
                If IsDbNull(Rs.Fields("OverforingsID").Value) Then
                Else
                End If
                If IsDbNull(Rs.Fields("Kvittointervall").Value) Then
                Else
                End If
                If IsDbNull(Rs.Fields("Kvittointervall").Value) Then
                Else
                End If

                If IsDbNull(Rs.Fields("AvstamningsID").Value) Then
                Else
                End If
                If IsDbNull(Rs.Fields("ExportID").Value) Then
                Else
                End If

                If BStr(Rs.Fields("KontoID").Value) & " - " & BStr(Rs.Fields("KontoBenamning").Value) = "0 -" Then
                Else
                End If

                ' Example: amounts -50, 120 and 0 give dblMinus -50 and dblPlus 120.
                If Rs.Fields("Belopp").Value < 0 Then
                    dblMinus = dblMinus + Rs.Fields("Belopp").Value
                Else
                    dblPlus = dblPlus + Rs.Fields("Belopp").Value
                    If (RowColor = ColorTranslator.ToOle(Color.Cyan) Or RowColor = ColorTranslator.ToOle(Color.Lime)) And Rs.Fields("Belopp").Value = 0 Then
                    Else
                    End If
                End If
            Else 'KL
                ' Only the "NO" customer rebuilds the date as dd.mm.yyyy, reading datum as
                ' yyyymmdd text: the last two characters are the day, positions 5 to 6 the month
                ' and the first four the year.
                Select Case gsKund
                    Case "NO"

                        If IsDbNull(Rs.Fields("OverforingsID").Value) Then
                        Else
                        End If

                        tmpDatum.Value = VB.Right(Rs.Fields("Datum").Value, 2)
                        tmpMonth.Value = VB.Mid(Rs.Fields("Datum").Value, 5, 2)
                        tmpYear.Value = VB.Left(Rs.Fields("Datum").Value, 4)
                        sDatum = tmpDatum.Value & "." & tmpMonth.Value & "." & tmpYear.Value

                        If IsDbNull(Rs.Fields("Kvittointervall").Value) Then
                        Else
                        End If
                        If IsDbNull(Rs.Fields("Kvittointervall").Value) Then
                        Else
                        End If

                        If IsDbNull(Rs.Fields("AvstamningsID").Value) Then
                        Else
                        End If
                        If IsDbNull(Rs.Fields("ExportID").Value) Then
                        Else
                        End If

                        If BStr(Rs.Fields("KontoID").Value) & " - " & BStr(Rs.Fields("KontoBenamning").Value) = "0 -" Then
                        Else
                        End If

                        If Rs.Fields("Belopp").Value < 0 Then
                            dblMinus = dblMinus + Rs.Fields("Belopp").Value
                        Else
                            dblPlus = dblPlus + Rs.Fields("Belopp").Value
                            If (RowColor = ColorTranslator.ToOle(Color.Cyan) Or RowColor = ColorTranslator.ToOle(Color.Lime)) And Rs.Fields("Belopp").Value = 0 Then
                            Else
                            End If
                        End If
                    ' Other customers skip the date rebuild but total amounts the same way.
                    Case Else
                        If BStr(Rs.Fields("KontoID").Value) & " - " & BStr(Rs.Fields("KontoBenamning").Value) = "0 -" Then
                        Else
                        End If

                        If IsDbNull(Rs.Fields("Kvittointervall").Value) Then
                        Else
                        End If
                        If IsDbNull(Rs.Fields("Kvittointervall").Value) Then
                        Else
                        End If


                        If Rs.Fields("Belopp").Value < 0 Then
                            dblMinus = dblMinus + Rs.Fields("Belopp").Value
                        Else
                            dblPlus = dblPlus + Rs.Fields("Belopp").Value
                            If (RowColor = ColorTranslator.ToOle(Color.Cyan) Or RowColor = ColorTranslator.ToOle(Color.Lime)) And Rs.Fields("Belopp").Value = 0 Then
                            Else
                            End If
                        End If
                End Select

            End If

            n = n + 1
            Rs.MoveNext()
            CurrRow = CurrRow + 1
            ' One step per row, so after the last row Value equals the RecordCount used as
            ' Maximum.
            ProgressBar1.Value = ProgressBar1.Value + 1
        Loop

        ProgressBar1.Visible = False
        dgvJournal.Visible = True
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Rs.Close()
        Rs = Nothing
        ' Keeps the query text and a selection label on the form after a successful load.
        sSenasteSql = sSql
        sUrval = "Översikt"
        ' Shows the cost center with its spaces already removed at the top of the method.
        txtAnsvar.Text = gsCostCenter
        txtNamn.Text = gsName
        Exit Sub


' Restores the grid, the cursor and the progress bar so the form is usable again, then reports the
' error number and description under resource string 917.
err_LaddaÖversikt:
        ProgressBar1.Visible = False
        dgvJournal.Visible = True
        Me.Cursor = System.Windows.Forms.Cursors.Default
        MsgBox(Str(Err.Number) & " " & Err.Description, CType(11, MsgBoxStyle), LoadResString(917))
        ' Rs is Nothing if the failure came before it was created, and it may already be closed,
        ' so it is only closed when it is open.
        If Not Rs Is Nothing AndAlso Rs.State <> ADODB.ObjectStateEnum.adStateClosed Then Rs.Close()
        Rs = Nothing

    End Sub

    ''' <summary>
    ''' Same flow as LaddaÖversikt, but only for reconciliation Kod values; it sets intLoadedFilter
    ''' 3, does not call LoadSum, and does not change the cursor or the cost-center boxes.
    ''' </summary>
    Private Sub LaddaAvstämning()
        Dim Rs As ADODB.Recordset
        Dim sSql As String
        Dim sDatum As String

        ' Labels belong to their own method, so this reused label name jumps to this method's
        ' handler.
        On Error GoTo err_LaddaÖversikt

        intLoadedFilter = 3
        dgvJournal.Visible = False
        dblPlus = 0
        dblMinus = 0


        sSql = "SELECT status, datum, kontoid, kvittoid, text, belopp, AvstamningsID, "
        sSql = sSql & "ExportID, OverforingsID, KontoBenamning, Kvittointervall "
        sSql = sSql & "FROM transreg where "
        ' Str puts a leading space before a non-negative number, e.g. Str(5) gives " 5", which the
        ' SQL accepts. The five alternatives are in parentheses so the AND conditions that follow
        ' apply to all of them.
        sSql = sSql & "(Kod = " & Str(ButtonEnum.avstamning) & " OR Kod = " & Str(ButtonEnum.avstamningvalkursskillnadKONTANT) & " OR Kod = " & Str(ButtonEnum.avstamningvalkursskillnadBankgiro) & " OR Kod = " & Str(ButtonEnum.AvstamningsDifferensBankgiro) & " OR Kod = " & Str(ButtonEnum.avstamningsdifferensKontant) & ") and "
        sSql = sSql & "Business_ID=" & Val(gsBusiness_ID) & " and "
        sSql = sSql & "datum >= '" & VB6.Format(SSDateComboFrom.Value, "yyyymmdd") & "' "
        sSql = sSql & "and datum <= '" & VB6.Format(SSDateComboTom.Value, "yyyymmdd") & "' "
        sSql = sSql & "order by transid"

        'ADO
        Rs = New ADODB.Recordset
        ' Static, read-only cursor for the same reason as in LaddaÖversikt: RecordCount must be
        ' real to size the progress bar.
        Rs.Open(sSql, ConnOpus, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)

        Dim dt As DataTable
        dt = GetDataTable(Rs)
        dgvJournal.DataSource = dt
        dgvJournal.Visible = True

        Dim shDatetype As Short = 0 '1 = År, 2 = Månad, 3 = Dag

        Dim n As Object = 1
        Dim CurrRow As Integer
        ProgressBar1.Minimum = 0
        If Not Rs.EOF Then
            ProgressBar1.Maximum = Rs.RecordCount
        End If
        ProgressBar1.Value = 0

        CurrRow = 1
        ProgressBar1.Visible = True
        CurrRow = CurrRow + 1
        Dim RowColor As Integer 'OLE_COLOR

        Dim tmpDatum As New Microsoft.VisualBasic.Compatibility.VB6.FixedLengthString(2)
        Dim tmpMonth As New Microsoft.VisualBasic.Compatibility.VB6.FixedLengthString(2)
        Dim tmpYear As New Microsoft.VisualBasic.Compatibility.VB6.FixedLengthString(4)

        Do While Not Rs.EOF
            ' Only KontoID decides the colour here; there are no Text-based cyan or yellow rows in
            ' this list.
            If Val(BNum(Rs.Fields("KontoID").Value)) = 0 Then 'Uttag Kontant
                RowColor = ColorTranslator.ToOle(Color.Lime)
            Else
                RowColor = 0
            End If

            ' As in the overview, only "NO" rebuilds the date as dd.mm.yyyy from the yyyymmdd
            ' text.
            Select Case gsKund
                Case "NO"

                    tmpDatum.Value = VB.Right(Rs.Fields("Datum").Value, 2)
                    tmpMonth.Value = VB.Mid(Rs.Fields("Datum").Value, 5, 2)
                    tmpYear.Value = VB.Left(Rs.Fields("Datum").Value, 4)
                    sDatum = tmpDatum.Value & "." & tmpMonth.Value & "." & tmpYear.Value

                    If IsDbNull(Rs.Fields("Kvittointervall").Value) Then
                    Else
                    End If
                    If IsDbNull(Rs.Fields("Kvittointervall").Value) Then
                    Else
                    End If

                    If BStr(Rs.Fields("KontoID").Value) & " - " & BStr(Rs.Fields("KontoBenamning").Value) = "0 -" Then
                    Else
                    End If

                    ' Same rule as the overview: negative amounts go to dblMinus, zero and
                    ' positive amounts to dblPlus.
                    If Rs.Fields("Belopp").Value < 0 Then
                        dblMinus = dblMinus + Rs.Fields("Belopp").Value
                    Else
                        dblPlus = dblPlus + Rs.Fields("Belopp").Value
                        If (RowColor = ColorTranslator.ToOle(Color.Cyan) Or RowColor = ColorTranslator.ToOle(Color.Lime)) And Rs.Fields("Belopp").Value = 0 Then
                        Else
                        End If
                    End If
                Case Else
                    If BStr(Rs.Fields("KontoID").Value) & " - " & BStr(Rs.Fields("KontoBenamning").Value) = "0 -" Then
                    Else
                    End If

                    If IsDbNull(Rs.Fields("Kvittointervall").Value) Then
                    Else
                    End If
                    If IsDbNull(Rs.Fields("Kvittointervall").Value) Then
                    Else
                    End If

                    If Rs.Fields("Belopp").Value < 0 Then
                        dblMinus = dblMinus + Rs.Fields("Belopp").Value
                    Else
                        dblPlus = dblPlus + Rs.Fields("Belopp").Value
                        If (RowColor = ColorTranslator.ToOle(Color.Lime)) And Rs.Fields("Belopp").Value = 0 Then
                        Else
                        End If
                    End If
            End Select
            n = n + 1
            Rs.MoveNext()
            CurrRow = CurrRow + 1
            ' Advances one step per row, in step with Rs.MoveNext.
            ProgressBar1.Value = ProgressBar1.Value + 1
        Loop

        ProgressBar1.Visible = False
        Rs.Close()
        Rs = Nothing
        sSenasteSql = sSql
        sUrval = "Avstämning"

        ' The wait cursor was never set in this method, so the normal path leaves the cursor as it
        ' is.
        Exit Sub


' Same recovery as the overview handler: the grid is shown again, the cursor is reset and an open
' recordset is closed.
err_LaddaÖversikt:
        ProgressBar1.Visible = False
        dgvJournal.Visible = True
        Me.Cursor = System.Windows.Forms.Cursors.Default
        MsgBox(Str(Err.Number) & " " & Err.Description, CType(11, MsgBoxStyle), LoadResString(917))
        If Not Rs Is Nothing AndAlso Rs.State <> ADODB.ObjectStateEnum.adStateClosed Then Rs.Close()
        Rs = Nothing

    End Sub

#Region "Auto-generated"


#End Region

    ''' <summary>
    ''' Startup order matters: grids, buttons and the account plan must exist before LaddaÖversikt
    ''' fills the grid at the end.
    ''' </summary>
    Private Sub frmMain_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        'Assign Translations
        Translate()

        'Load grids
        AddHandler OpusGlobal.Instance.ActiveBusinessRefreshed, AddressOf RefreshData
        ' One handler serves both events, so switching to another business and refreshing the
        ' current one both reload the data the same way.
        AddHandler OpusGlobal.Instance.ActiveBusinessChanged, AddressOf RefreshData
        InitGrid()
        InitDataGridView()

        'Läs in knapparna i switchtabellen
        InitButtons()

        'Lägg till LANVIVIO konton om saknas
        If OpusGlobal.Instance.App.EconomyType = OPUS.Main.EconomyType.Booking Then
            ' The account plan is created before anything is listed, so the transactions can be
            ' matched to accounts. Booking economies get LANVIVIO accounts, and all others get SIE
            ' accounts.
            OPUS.BusinessLogic.Facade.Economy.CreateLANVIVIOAccounts(CType(OpusGlobal.Instance.ActiveBusiness, BusinessBase).BLID)
        Else
            ' Builds the account plan for the active business through its BLID, the same as the
            ' LANVIVIO branch.
            OPUS.BusinessLogic.Facade.Economy.CreateSIEAccounts(CType(OpusGlobal.Instance.ActiveBusiness, BusinessBase).BLID)
        End If

        Me.Text = LoadResString(1901)

        If gsKund = "NO" Then
            ' Builds "01." plus the current month and year, so CDate gives the first day of this
            ' month.
            SSDateComboFrom.Value = CDate("01." & VB6.Format(Now, "mm.yyyy"))
        Else
            ' DateString has the form MM-dd-yyyy, so the last four characters are the year and the
            ' first three are "MM-". Joined, they give "yyyy-MM-01", the first day of the current
            ' month.
            SSDateComboFrom.Value = CDate(Microsoft.VisualBasic.Right(Microsoft.VisualBasic.DateString, 4) & "-" & Microsoft.VisualBasic.Left(Microsoft.VisualBasic.DateString, 3) & "01")
        End If
		' Now includes the time of day, but the query uses only its yyyymmdd part, so the whole
		' current day is included.
		SSDateComboTom.Value = Now

        ' Each customer code gets its own cost-center label, menu texts and menu visibility; "NO"
        ' also gets its own button set through InitButtonsNo.
        Select Case gsKund
            Case "NO"
                mnuAterimport.Visible = False
                mnuMakulering.Visible = False
                mnuKvittojournal.Visible = False
                mnuAterutskrift.Visible = False
                mnuExport.Visible = False
                lblKstlAnsv.Text = LoadResString(135)
                InitButtonsNo()
            Case "HLL"
                lblKstlAnsv.Text = LoadResString(135)
                mnuExport.Text = LoadResString(920)
                mnuAvstamning.Visible = False
                mnuAterutskrift.Text = LoadResString(921)
                mnuAterimport.Visible = False
            Case "PTJC"
                lblKstlAnsv.Text = LoadResString(137)
                mnuExport.Text = LoadResString(924)
                mnuAterutskrift.Text = LoadResString(925)
            Case "PTJL"
                lblKstlAnsv.Text = LoadResString(137)
                ' VB6 positions are in twips; at 96 DPI, 15 twips make one pixel, so 1320 twips is
                ' 88 pixels and 840 twips is 56.
                txtAnsvar.Left = VB6.TwipsToPixelsX(1320)
                mnuExport.Text = LoadResString(924)
                mnuAterutskrift.Text = LoadResString(925)
            Case Else
                lblKstlAnsv.Text = ""
                txtAnsvar.Left = VB6.TwipsToPixelsX(840)
                mnuExport.Text = LoadResString(920)
        End Select
        txtAnsvar.Text = gsCostCenter
        txtNamn.Text = gsName

        ' The first block hides four buttons for every customer except "NO"; the next block then
        ' sets "NO"'s own button state.
        Select Case gsKund
            Case "NO"
            Case Else
                ChkBtnSell.Visible = False
                ChkBtnReceipt.Visible = False

                ChkBtnOtherIncome.Visible = False
                ChkBtnOtherExpenses.Visible = False
        End Select

        Select Case gsKund
            Case "NO"
                ' For "NO", Buy is disabled and Sell and Receipt are shown, while the other-income
                ' and other-expense buttons stay hidden.
                ChkBtnBuy.Enabled = False
                ChkBtnSell.Visible = True
                ChkBtnReceipt.Visible = True

                ChkBtnOtherIncome.Visible = False
                ChkBtnOtherExpenses.Visible = False
                ChkBtnDeposit.Text = LoadResString(74)
            Case "PTJC"
                ChkBtnDeposit.Text = LoadResString(923)
            Case "PTJL"
                ChkBtnDeposit.Text = LoadResString(923)
            ' "HLL" enables Buy but disables the deposit/withdraw and starting-amount buttons.
            Case "HLL"
                ChkBtnBuy.Enabled = True
                ChkBtnDepositWithdraw.Enabled = False
                ChkBtnStartingAmount.Enabled = False
        End Select
        ' Fills the grid with the default date range just set, so the form opens showing the
        ' current month's transactions.
        LaddaÖversikt()


    End Sub

End Class
End Namespace
