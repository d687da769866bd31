' Account pickers, keystroke filters and amount formatting for the cash registration form, plus
' the database work behind them. FyllKontoNorge runs one query per account group, copies each
' ADODB recordset into a DataTable through GetDataTable, and binds the tables to the three account
' combos. The initUltraCombo methods then set column captions, widths and hidden columns, and do
' nothing until a data source is bound, so they must run after FyllKontoNorge. InngaendeSaldo
' writes an opening cash amount to TransReg and Saldo inside one transaction on the shared
' ConnTemp connection. Timer1 keeps nKvittoNr in step with modUpdate._nKvittoNr.
Option Strict Off
Option Explicit On

Imports ActiveReports
Imports Infragistics.Win.UltraWinGrid
Imports Microsoft.VisualBasic.Compatibility

Namespace OPUS.Kassa
Partial Friend Class frmRegistrera
    Inherits OPUS.UI.General.frmBase

    ''' <summary>
    ''' Sets localized captions on the cost account combo, widens the name column to 200 and hides
    ''' InternNo. The data source check means the named columns are only looked up once a table has
    ''' been bound.
    ''' </summary>
    Private Sub initUltraComboKontoKost()
        If Not ultraComboKonto.DataSource Is Nothing Then
            'Sätter rätt rubriktext
            ultraComboKontoKost.DisplayLayout.Bands(0).Columns("ExternNo").Header.Caption = LoadResString(63)
            ultraComboKontoKost.DisplayLayout.Bands(0).Columns("AccountName").Header.Caption = LoadResString(1923)
            ultraComboKontoKost.DisplayLayout.Bands(0).Columns("AccountName").Width = 200

            ultraComboKontoKost.DisplayLayout.Bands(0).Columns("InternNo").Hidden = True
        End If
    End Sub

    ''' <summary>
    ''' Same layout as the cost account combo, applied to the main account combo, which
    ''' FyllKontoNorge binds to the balance-type accounts.
    ''' </summary>
    Private Sub initUltraComboKonto()
        If Not ultraComboKonto.DataSource Is Nothing Then
            'Sätter rätt rubriktext
            ultraComboKonto.DisplayLayout.Bands(0).Columns("ExternNo").Header.Caption = LoadResString(63)
            ultraComboKonto.DisplayLayout.Bands(0).Columns("AccountName").Header.Caption = LoadResString(1923)
            ultraComboKonto.DisplayLayout.Bands(0).Columns("AccountName").Width = 200

            ultraComboKonto.DisplayLayout.Bands(0).Columns("InternNo").Hidden = True
        End If
    End Sub

    ''' <summary>
    ''' Same layout again for the income account combo, guarded by its own data source.
    ''' </summary>
    Private Sub initUltraComboKontoInt()
        If Not ultraComboInt.DataSource Is Nothing Then
            'Sätter rätt rubriktext
            ultraComboInt.DisplayLayout.Bands(0).Columns("ExternNo").Header.Caption = LoadResString(63)
            ultraComboInt.DisplayLayout.Bands(0).Columns("AccountName").Header.Caption = LoadResString(1923)
            ultraComboInt.DisplayLayout.Bands(0).Columns("AccountName").Width = 200

            ultraComboInt.DisplayLayout.Bands(0).Columns("InternNo").Hidden = True
        End If
    End Sub

    ''' <summary>
    ''' Filters keystrokes with pEndastSiffror rather than pEndastPris, the helper used by the
    ''' amount fields.
    ''' </summary>
    Private Sub txtArtikelNrFörs_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs)
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        Call pEndastSiffror(KeyAscii)
        eventArgs.KeyChar = Chr(KeyAscii)
        ' A returned code of 0 means the helper rejected the key, so the key is marked handled and
        ' the text box never receives it.
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub txtArtikelNrFörs_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Checks the purchase name, the price and the selected account in that order, and stops at the
    ''' first that is missing. A failed check shows a message, moves focus to the offending field
    ''' (except for the account) and returns 0, the Integer default. When all three pass, it only
    ''' copies the current receipt number from modUpdate.
    ''' </summary>
    Private Function SparaInköp() As Integer
        Dim lDebetKredit As Integer
        Dim recTemp As ADODB.Recordset
        Dim recTempKostnadskonto As ADODB.Recordset
        Dim rsArticleID As ADODB.Recordset
        Dim sSql As String
        Dim Variabler(3) As Integer
        Dim Returvärden(3) As String

        'kolla så att vi har namn och pris
        If Trim(txtInköp.Text) = "" Then
            MsgBox(LoadResString(1340), MsgBoxStyle.Exclamation)
            txtInköp.Focus()
            Exit Function
        ElseIf Trim(txtAprisInköp.Text) = "" Then
            MsgBox(LoadResString(1338), MsgBoxStyle.Exclamation)
            txtAprisInköp.Focus()
            Exit Function
        ElseIf ultraComboKonto.SelectedRow Is Nothing Then
            MsgBox(LoadResString(802), MsgBoxStyle.Exclamation)
            Exit Function
        End If

        nKvittoNr = modUpdate._nKvittoNr

        Exit Function
    End Function


    ''' <summary>
    ''' Amount fields pass each key through pEndastPris. A returned code of 0 suppresses the key, as
    ''' in the other KeyPress handlers.
    ''' </summary>
    Private Sub txtBeloppInt_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtBeloppInt.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        Call pEndastPris(KeyAscii)
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub txtBeloppInt_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtBeloppInt.Leave
        ' On leaving, the text is reformatted with spaces between thousand groups and two
        ' decimals, for example 1234.5 becomes 1 234.50. The decimal mark follows the current
        ' culture.
        txtBeloppInt.Text = VB6.Format(txtBeloppInt.Text, "### ### ### ##0.00")
    End Sub

    Private Sub txtBeloppKost_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtBeloppKost.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        Call pEndastPris(KeyAscii)
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub txtBeloppKost_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtBeloppKost.Leave
        txtBeloppKost.Text = VB6.Format(txtBeloppKost.Text, "### ### ### ##0.00")
    End Sub

    Private Sub txtBeloppChange_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtBeloppChange.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        Call pEndastPris(KeyAscii)
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub txtBeloppChange_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtBeloppChange.Leave
        txtBeloppChange.Text = VB6.Format(txtBeloppChange.Text, "### ### ### ##0.00")
    End Sub

    Private Sub txtInköp_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtInköp.Enter
        txtInköp.TabIndex = 12
    End Sub

    Private Sub txtInköp_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtInköp.Leave

    End Sub

    Private Sub txtMomsFörs_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs)
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        Call pEndastPris(KeyAscii)
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub txtMomsInköp_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtMomsInköp.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        Call pEndastPris(KeyAscii)
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub txtMomsInköp_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtMomsInköp.Leave
        ' Formats the unit price as well as the VAT field whenever the VAT field loses focus.
        ' Empty text is skipped so a blank field stays blank instead of being formatted.
        If txtAprisInköp.Text <> "" Then
            txtAprisInköp.Text = VB6.Format(txtAprisInköp.Text, "### ### ### ##0.00")
        End If
        If txtMomsInköp.Text <> "" Then
            txtMomsInköp.Text = VB6.Format(txtMomsInköp.Text, "### ### ### ##0.00")
        End If
    End Sub


    ''' <summary>
    ''' Fills every label, button, tab and frame caption from the resource strings. Several frames
    ''' and the payment label share the same resource, 179.
    ''' </summary>
    Public Overrides Sub Translate()
        lblResponsibilityDesk.Text = LoadResString(135) 'Ansv.
        lblNameDesk.Text = LoadResString(194)
        lblTextDesk.Text = LoadResString(654)
        lblAmountDesk.Text = LoadResString(1373)

        'Knappar och fönster text
        cmdAvbryt.Text = LoadResString(3)
        cmdSave.Text = LoadResString(2)
        cmdStäng.Text = LoadResString(4)
        SSTabRegistrera.Text = LoadResString(958) 'utan ""
        Frame2.Text = LoadResString(179)
        lblPayment.Text = LoadResString(179)
        Frame1.Text = LoadResString(179)
        fraBetalsättInköp.Text = LoadResString(179)
        optCashkortInköp.Text = LoadResString(55)
        optBetalkortInköp.Text = LoadResString(52)
        optKontantInköp.Text = LoadResString(50)

        lblTextKost.Text = LoadResString(654)
        lblTextInt.Text = LoadResString(654)
        lblTextOvriga.Text = LoadResString(654)

        Label29.Text = LoadResString(1373) '"Belopp"
        Label28.Text = LoadResString(1289) '"Konto"
        Label27.Text = LoadResString(9) '"Datum"
        lblNameKost.Text = LoadResString(194) '"Namn"

        lblBeloppOvriga.Text = LoadResString(1373) '"Belopp"
        lblKontoOvriga.Text = LoadResString(1289) '"Konto"
        lblDatumOvriga.Text = LoadResString(9) '"Datum"
        lblNamnOvriga.Text = LoadResString(194) '"Namn"

        Label25.Text = LoadResString(1373) '"Belopp"
        Label24.Text = LoadResString(1289) '"Konto"
        Label23.Text = LoadResString(9) '"Datum"
        lblNameInt.Text = LoadResString(194) '"Namn"

        lblNameInköp.Text = LoadResString(194) '"Namn"
        lblKonto.Text = LoadResString(1289) '"Konto"
        Label17.Text = LoadResString(654) '"Text"
        Label16.Text = LoadResString(1285) '"Antal"
        Label15.Text = LoadResString(1385) '"Pris"
        Label13.Text = LoadResString(9)
    End Sub

    ''' <summary>
    ''' Loads four account lists for the current business, each limited to Active = 1 and to rows
    ''' whose AccountOwner has bit 2 or bit 8 set. The cost, main and income lists are bound to
    ''' their combos. The opening balance account (InternNo 100) only fills txtInngSaldoKonto. Each
    ''' query selects DisplayedAccount, built as ExternNo, a dash and AccountName, and uses it as
    ''' the combo's display text.
    ''' </summary>
    Public Sub FyllKontoNorge()
        On Error GoTo ErrHandler
        Dim rsTemp As ADODB.Recordset
        Dim SQLTemp As String

        'Hämta Kontokostnad Externt nr och sortera efter detta
        SQLTemp = "select ExternNo, AccountName, InternNo, ExternNo + ' - ' + AccountName as DisplayedAccount  from Account "
        'Bug 3894 - Kostnadskonto ska inte innehålla några inbetalningskonton
        SQLTemp = SQLTemp & "where Accounting_ID = '" & gsBusiness_ID & "' AND Active = 1 AND AccountType = 4 AND ((AccountOwner & 2 > 0) OR (AccountOwner & 8 > 0)) "
        ' The IS NULL alternative is needed because NOT IN on a NULL InternNo does not evaluate
        ' true, which would silently drop accounts that have no internal number.
        SQLTemp = SQLTemp & " AND (InternNo NOT IN (100,101,115,306,310,320,321) OR InternNo IS NULL)" & " order by ExternNo"
        rsTemp = New ADODB.Recordset
        rsTemp.Open(SQLTemp, ConnOpus, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)
        Dim dtKostnadskonto As DataTable = GetDataTable(rsTemp)
        rsTemp.Close()

        'Hämta Konton
        SQLTemp = "select ExternNo, AccountName, InternNo, ExternNo + ' - ' + AccountName as DisplayedAccount  from Account "
        'Bug 3894 - Inbetalningskonton inkl Endaval
        SQLTemp = SQLTemp & "where Accounting_ID = '" & gsBusiness_ID & "' AND Active = 1 AND AccountType IN (1,2) AND ((AccountOwner & 2 > 0) OR (AccountOwner & 8 > 0)) "

        ' In Booking economy mode, 101 and 105 are excluded as well and there is no IS NULL
        ' alternative, so main accounts without an internal number are left out. In other modes
        ' 101 and 105 stay selectable and null InternNo accounts are kept.
        If OPUS.Global.OpusGlobal.Instance.App.EconomyType = OPUS.Main.EconomyType.Booking Then
            'Bug 4027 - konto 1600 och 1620 ska kunna registreras med kassa
            SQLTemp = SQLTemp & " AND InternNo NOT IN (100,101,105,106,306,310,320,321) order by ExternNo"
        Else
            'Bug 3894 - Kostnadskonto 8140 etc ska inte vara med
            SQLTemp = SQLTemp & " AND (InternNo NOT IN (100,106,306,310,320,321)  OR InternNo IS NULL)" & " order by ExternNo"
        End If
        rsTemp = New ADODB.Recordset
        rsTemp.Open(SQLTemp, ConnOpus, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)
        Dim dtKonto As DataTable = GetDataTable(rsTemp)
        rsTemp.Close()

        'hämta Intäktskonton
        SQLTemp = "select ExternNo, AccountName, InternNo, ExternNo + ' - ' + AccountName as DisplayedAccount  from Account "
        'Bug 3894 - Intäktskonton ska ej innehålla inbetalningskonton eller plusgiro/bankgirokonto
        SQLTemp = SQLTemp & "where Accounting_ID = '" & gsBusiness_ID & "' AND Active = 1 AND AccountType = 3 AND ((AccountOwner & 2 > 0) OR (AccountOwner & 8 > 0)) "
        SQLTemp = SQLTemp & " AND (InternNo NOT IN (100,101,115,306,310,320,321) OR InternNo IS NULL)" & " order by ExternNo"

        rsTemp = New ADODB.Recordset
        rsTemp.Open(SQLTemp, ConnOpus, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)
        Dim dtIntäkt As DataTable = GetDataTable(rsTemp)
        rsTemp.Close()

        'Hämta fram ingående saldokonto, kan se lite knepigt ut men är en trick för att bryta transaktionen
        SQLTemp = "select ExternNo, AccountName, InternNo  from Account "
        SQLTemp = SQLTemp & "where Accounting_ID = '" & gsBusiness_ID & "' AND Active = 1 AND Internno = 100 "
        rsTemp = New ADODB.Recordset
        rsTemp.Open(SQLTemp, ConnOpus, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)
        Dim dtSaldoKonto As DataTable = GetDataTable(rsTemp)
        rsTemp.Close()

        ' Under Option Strict Off a non-zero row count counts as True. Only the first matching row
        ' is shown, and with no match the text box keeps its previous text.
        If dtSaldoKonto.Rows.Count Then
            Dim drSaldoKonto As DataRow
            drSaldoKonto = dtSaldoKonto.Rows(0)
            txtInngSaldoKonto.Text = drSaldoKonto("ExternNo").ToString & " - " & drSaldoKonto("AccountName").ToString
        End If

        ' DisplayedAccount is the text shown in the closed combo, and it is hidden as a column so
        ' the dropdown lists ExternNo and AccountName separately.
        ultraComboKonto.DataSource = dtKonto
        ultraComboKonto.DisplayMember = "DisplayedAccount"
        ultraComboKonto.DisplayLayout.Bands(0).Columns("DisplayedAccount").Hidden = True


        ultraComboInt.DataSource = dtIntäkt
        ultraComboInt.DisplayMember = "DisplayedAccount"
        ultraComboInt.DisplayLayout.Bands(0).Columns("DisplayedAccount").Hidden = True

        ultraComboKontoKost.DataSource = dtKostnadskonto
        ultraComboKontoKost.DisplayMember = "DisplayedAccount"
        ultraComboKontoKost.DisplayLayout.Bands(0).Columns("DisplayedAccount").Hidden = True
        rsTemp = Nothing
        Exit Sub

ErrHandler:

        ' The connection error code shows a resource message followed by the SQL text that failed.
        ' Any other error shows its number and description. If an error occurs before the binding
        ' steps, the combos keep their earlier data sources.
        Select Case Err.Number
            Case -2147467259 'Anslutningen till servern verkar vara tillfälligt otillgänglig. Försök återansluta senare.
                gsMsg = LoadResString(804) & Chr(13) & Chr(10) & SQLTemp
                MsgBox(gsMsg, 11, LoadResString(805))
            Case Else
                MsgBox(Str(Err.Number) & " " & Err.Description, 11, LoadResString(805))
        End Select

        ' The recordset may be unassigned or already closed depending on which step failed, so it
        ' is only closed when it is still open.
        If Not rsTemp Is Nothing AndAlso rsTemp.State <> ADODB.ObjectStateEnum.adStateClosed Then
            rsTemp.Close()
        End If
        rsTemp = Nothing
    End Sub

    ''' <summary>
    ''' Records the amount from txtBeloppKost as an opening cash entry and adds it to the business's
    ''' Saldo row. The TransReg insert and the Saldo write run on a new connection, ConnTemp, inside
    ''' one transaction, so both are committed together or both rolled back. Returns True on
    ''' success. On any error it returns False (the Boolean default) after showing a message.
    ''' </summary>
    Private Function InngaendeSaldo() As Boolean
        Dim recTemp As ADODB.Recordset
        Dim sSql As String
        Dim dbKontant As Double
        Dim dbSumma As Double
        Dim iTransID As Integer
        Dim bTransStarted As Boolean

        On Error GoTo CancelTransaction

        ' ConnTemp reuses the main connection string, but as a separate connection its transaction
        ' is independent of ConnOpus.
        ConnTemp = New ADODB.Connection
        With ConnTemp
            .ConnectionString = ConnOpus.ConnectionString
            .Open()
        End With
        ConnTemp.BeginTrans() 'Start Transaction
        bTransStarted = True


        'Spara ingångssaldot
        '-------------------
        sSql = "SELECT max(TransID)as TransID FROM TransReg"
        recTemp = New ADODB.Recordset
        ' The next TransID is read on ConnOpus, outside ConnTemp's transaction, as MAX + 1. For
        ' example, a maximum of 41 gives 42. An empty table returns NULL from MAX and the id
        ' starts at 1.
        recTemp.Open(sSql, ConnOpus, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)

        If Not IsDBNull(recTemp.Fields("TransID").Value) Then
            ' A conversion error here goes to CancelTransaction before anything is written.
            iTransID = CInt(recTemp.Fields("TransID").Value)
            iTransID = iTransID + 1
        Else
            iTransID = 1
        End If
        recTemp.Close()
        recTemp = Nothing

        Dim vData As Object

        ' Normalises the typed amount into a SQL numeric literal. For example, "1 234,50" becomes
        ' "1234.50", Val gives 1234.5 and Str gives " 1234.5" with its leading sign space. Empty
        ' or non-numeric text becomes 0.
        vData = Replace(txtBeloppKost.Text, ",", ".")
        vData = Replace(vData, " ", "")
        vData = Str(Val(vData))

        sSql = ""
        sSql = sSql & "INSERT INTO Transreg"
        sSql = sSql & "("
        sSql = sSql & "[TransID],[Status], [KontoID], [Belopp], [Kod], [BehandlarID], [Business_ID], [Text], [Datum], [KontoBenamning]"
        sSql = sSql & ") VALUES ("
        ' Written with Status 'R', KontoID 100 and code 11001, using today's date as yyyymmdd and
        ' resource texts for Text and KontoBenamning. Text values are placed between single quotes
        ' in the statement.
        sSql = sSql & iTransID & ",'R',100," & vData & "," & 11001 & "," & gsBehandlarid & "," & gsBusiness_ID & ",'" & LoadResString(79) & "','" & VB6.Format(Now, "yyyymmdd") & "','" & LoadResString(1936) & "'"
        sSql = sSql & ")"

        ConnTemp.Execute(sSql)

        ' The Saldo lookup runs on ConnTemp, so it sees the same transaction as the insert above.
        sSql = "select * from Saldo " & "where Business_ID = " & gsBusiness_ID

        recTemp = New ADODB.Recordset
        recTemp.Open(sSql, ConnTemp, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)

        ' With no Saldo row yet, one is created with the amount as the whole cash balance.
        ' Otherwise the amount is added to the stored Kontant.
        If recTemp.EOF Then
            sSql = "INSERT INTO Saldo (Business_ID,Datum,Kontant) VALUES ("
            sSql = sSql & gsBusiness_ID & ",'" & VB6.Format(Now, "yyyymmdd") & "'," & vData & ")"
        Else
            dbKontant = recTemp.Fields("Kontant").Value

            recTemp.Close()
            recTemp = Nothing

            ' Worked example: a stored Kontant of 500 plus an entered 1234.5 gives 1734.5.
            dbSumma = dbKontant + Val(vData)

            sSql = "UPDATE Saldo set kontant = "
            ' CStr uses the current culture and may write a decimal comma. The comma is replaced
            ' so SQL receives 1734.5 rather than 1734,5.
            sSql = sSql & Replace(CStr(dbSumma), ",", ".")
            sSql = sSql & " Where Business_ID = " & gsBusiness_ID
        End If

        ConnTemp.Execute(sSql)

        ConnTemp.CommitTrans() 'Commit Transaction
        ' Cleared right after the commit so that an error while closing the connection does not
        ' try to roll back a transaction that has already been committed.
        bTransStarted = False
        ConnTemp.Close()
        ConnTemp = Nothing
        InngaendeSaldo = True

Noerror:
        Exit Function

CancelTransaction:
        ' Shows the error number and text. The transaction is rolled back only if it was started,
        ' and ConnTemp is closed only if it is still open, because the failure may have happened
        ' while opening it.
        MsgBox(LoadResString(1937) & vbCrLf & Str(Err.Number) & " " & ErrorToString(), MsgBoxStyle.Critical, LoadResString(1170))
        If bTransStarted Then
            ConnTemp.RollbackTrans()
        End If
        If Not ConnTemp Is Nothing AndAlso ConnTemp.State <> ADODB.ObjectStateEnum.adStateClosed Then
            ConnTemp.Close()
        End If
        ConnTemp = Nothing

        ' Resume clears the error state and leaves through Noerror, so the function returns False.
        Resume Noerror

    End Function

    ''' <summary>
    ''' Polls the shared receipt counter and copies it into the form's nKvittoNr when it has changed
    ''' elsewhere, so the form does not keep a stale number.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        'Kvittonumret måste uppdateras om det har ändrats
        If Me.nKvittoNr <> modUpdate._nKvittoNr Then
            Me.nKvittoNr = modUpdate._nKvittoNr
        End If
    End Sub

    Private Sub txtBeloppOvriga_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtBeloppOvriga.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)
        Call pEndastPris(KeyAscii)
        e.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub

    Private Sub txtBeloppOvriga_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtBeloppOvriga.Leave
        txtBeloppOvriga.Text = VB6.Format(txtBeloppOvriga.Text, "### ### ### ##0.00")
    End Sub

    Private Structure Artikel
        Dim ArtikelID As Integer
        Dim ArtikelBenämning As String
        Dim ArtikelTyp As String
        Dim PRIS As Single
        Dim MomsID As Integer
        Dim KontoID As Integer
    End Structure

    Private Structure AccountItem
        Dim extNr As String
        Dim intNr As String
        Dim name As String
        ''' <summary>
        ''' Returns the external number and name separated by a tab, so a list that displays the
        ''' item shows them as two aligned parts.
        ''' </summary>
        Public Overrides Function ToString() As String
            Return extNr & vbTab & name
        End Function
    End Structure

    ''' <summary>
    ''' Fyll ett DataTable med records
    ''' </summary>
    ''' <param name="rs">En global recordset med data</param>
    ''' <returns>En DataTable</returns>
    ''' <remarks></remarks>
    Private Function GetDataTable(ByRef rs As ADODB.Recordset) As DataTable

        ' The OleDbDataAdapter Fill overload that takes an ADODB recordset copies its rows and
        ' columns into a new DataTable named "Table1". Callers close the recordset after the copy.
        Dim da As New OleDb.OleDbDataAdapter
        Dim dt As New DataTable("Table1")

        da.Fill(dt, rs)
        Return dt
    End Function

End Class
End Namespace
