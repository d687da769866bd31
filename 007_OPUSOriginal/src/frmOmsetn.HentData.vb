Option Strict Off
Option Explicit On

' What frmOmsetn's members read.
Partial Public Class frmOmsetn
    ' SetcboKlinikk's first entry (3301); frmOmsetn2 gives the same entry the item data 0, and cboKlinikk_SelectedIndexChanged
    ' tells the second (3302, item data 1) apart.
    Private Const ALLE As Integer = 0
    ' PrintLineToSIE writes the same #TRANS line in both of its branches; nothing sets a mapping, so it stays off.
    Private makeMapping As Boolean
End Class

' The turnover read HentData, for its 15 callers (the Select button, the history reprint, the SIE, Galbemex,
' Evlevan/cash-day-book and Agresso exports): it reads the journal rows of the chosen period (the window's dates when
' none are given, or the rows of one earlier export) into the grid, a row per day or, with names shown, per patient, the
' columns as GridCons names them and the history reads (frmOmsetn.SwedishHistory/.NExportHistory) fill them. The callers disagree on the order of
' the journal-ID bounds; HentData takes the lower and the upper of the two. When a caller asks for the export (any of the
' first three flags) on the export connection it opened (AdoConExp), the read opens the export's transaction, its EcoExport
' header (the SQL of 039's SaveEcoExport) and an EcoExportItem per account amount of each row, and tells its ID back;
' the caller then marks the journal rows, commits or rolls back (with economyController.CommitExport/RollbackExport).
Partial Public Class frmOmsetn
    ' The grid's amount columns that an export books, and their accounts.
    Private Shared ReadOnly ExportAccounts As New Dictionary(Of GridCons, OPUS.Main.EconomiAccountInternNo) From {
        {GridCons.cKontant, OPUS.Main.EconomiAccountInternNo.Cash}, {GridCons.cKort, OPUS.Main.EconomiAccountInternNo.Card},
        {GridCons.cCashKort, OPUS.Main.EconomiAccountInternNo.Card}, {GridCons.cBank, OPUS.Main.EconomiAccountInternNo.Bank},
        {GridCons.cPost, OPUS.Main.EconomiAccountInternNo.POST}, {GridCons.cFKHon, OPUS.Main.EconomiAccountInternNo.SFU},
        {GridCons.cMVA1, OPUS.Main.EconomiAccountInternNo.Vat1}, {GridCons.cMVA2, OPUS.Main.EconomiAccountInternNo.Vat2},
        {GridCons.cHon, OPUS.Main.EconomiAccountInternNo.Fee}, {GridCons.cFinInnt, OPUS.Main.EconomiAccountInternNo.FinanceInc},
        {GridCons.cTekn, OPUS.Main.EconomiAccountInternNo.Technician}, {GridCons.cSalg, OPUS.Main.EconomiAccountInternNo.Sales},
        {GridCons.cFakturert, OPUS.Main.EconomiAccountInternNo.Invoiced}}

    ' TransferGalbemex's chosen date: the window's from-date (the transfer starts only with a date chosen).
    Private ReadOnly Property strValgtDato As String
        Get
            Return cboDato_0.Text
        End Get
    End Property

    ''' <summary>
    ''' Returns the highest journal ID read (0: none), -1 when the password is refused or the read fails. lngUtID gets the
    ''' EcoExport ID when an export was written; lstIDer (a List(Of Integer)) the IDs read.
    ''' </summary>
    Private Function HentData(ByVal bSummer As Boolean, ByVal bOverfor As Boolean, ByVal bSkriv As Boolean,
                              Optional ByVal lngFraID As Integer = 0, Optional ByRef lngUtID As Integer = 0, Optional ByVal lngTilID As Integer = 0,
                              Optional ByVal datFra As Date = Nothing, Optional ByVal datTil As Date = Nothing, Optional ByVal lstIDer As Object = Nothing,
                              Optional ByVal lngEksportID As Long = 0, Optional ByVal bHistorikk As Boolean = False, Optional ByVal bSIE4 As Boolean = False) As Integer
        Try
            ' The password of the scope, once until the caller clears _isAuthenticated (as frmOmsetn2.HentData asks it).
            If Not _isAuthenticated Then
                If Not UpgradeSupport.CheckPassword(If(EgetOpt.Checked, UpgradeSupport.OPUS_PW_Type.cPW_CompanyWorker, UpgradeSupport.OPUS_PW_Type.cPW_Company), -1, "-1", -1, "-1") Then Return -1
                _isAuthenticated = True
            End If
            Dim bEksport As Boolean = (bSummer Or bOverfor Or bSkriv) AndAlso Not bHistorikk AndAlso AdoConExp IsNot Nothing AndAlso AdoConExp IsNot AdoCon AndAlso AdoConExp.State <> 0
            If datFra = Date.MinValue Then
                datFra = cboDato_0.Value.Date
                datTil = If(chkTOM.Checked, cboDato_1.Value, cboDato_0.Value).Date
            ElseIf datTil = Date.MinValue Then
                datTil = Date.MaxValue.Date
            End If
            Dim lngMin As Integer = Math.Min(lngFraID, If(lngTilID > 0, lngTilID, lngFraID))
            Dim lngMax As Integer = Math.Max(lngFraID, lngTilID)
            Dim sDato As String = If(chkEjRefDato.Checked, "Journal.Dato", "ISNULL(Journal.RefDato, Journal.Dato)")
            Dim cmd As New ADODB.Command
            cmd.ActiveConnection = AdoCon
            Dim sSQL As String = "SELECT Journal.ID, Journal.PID, Journal.Kode, Journal.Hon, Journal.FaktHon, Journal.CodeX, Journal.CodeY, Journal.TechnicanAmount, Journal.MvaSats, " &
                "Journal.EcoExport_ID, " & sDato & " AS jrDato, Pasient.Code1, Pasient.Navn, Pasient.Fornavn, Pasient.AddressProtection " &
                "FROM Journal INNER JOIN Pasient ON Pasient.ID = Journal.PID WHERE Journal.Status = 'U' AND (Journal.Hon <> 0 OR Journal.KODE = 22000 OR Journal.TechnicanAmount <> 0)"
            If bHistorikk Then
                sSQL &= " AND Journal.EcoExport_ID = ?"
                cmd.Parameters.Append(cmd.CreateParameter("EcoExport_ID", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, 4, CInt(lngEksportID)))
            Else
                sSQL &= " AND " & sDato & " BETWEEN ? AND ?"
                cmd.Parameters.Append(cmd.CreateParameter("Fra", ADODB.DataTypeEnum.adDate, ADODB.ParameterDirectionEnum.adParamInput, 8, datFra))
                cmd.Parameters.Append(cmd.CreateParameter("Til", ADODB.DataTypeEnum.adDate, ADODB.ParameterDirectionEnum.adParamInput, 8, datTil.AddDays(1).AddSeconds(-1)))
                If EgetOpt.Checked And Not bEksport Then
                    sSQL &= " AND Journal.BID = ?"
                    cmd.Parameters.Append(cmd.CreateParameter("BID", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, 4, CInt(pubWID)))
                ElseIf FellesOpt.Checked Or bEksport Then
                    sSQL &= " AND Journal.RID = ?"
                    cmd.Parameters.Append(cmd.CreateParameter("RID", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, 4, CInt(pubCID)))
                End If
                If lngMin > 0 Then
                    sSQL &= " AND Journal.ID >= ?"
                    cmd.Parameters.Append(cmd.CreateParameter("FraID", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, 4, lngMin))
                End If
                If lngMax > lngMin Then
                    sSQL &= " AND Journal.ID <= ?"
                    cmd.Parameters.Append(cmd.CreateParameter("TilID", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, 4, lngMax))
                End If
                If bEksport And Not bSIE4 Then sSQL &= " AND Journal.EcoExport_ID = 0"
            End If
            cmd.CommandText = sSQL & " ORDER BY jrDato, Journal.ID"
            Me.Cursor = Cursors.WaitCursor
            Dim rs As New ADODB.Recordset
            rs.CursorLocation = ADODB.CursorLocationEnum.adUseClient
            rs.Open(cmd, , ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)
            If bEksport Then
                AdoConExp.BeginTrans()
                bTransactionStarted = True
                lngEcoExportID = NyEcoExport(datFra, datTil)
            End If
            Dim lngSiste As Integer = LesOmsetning(rs, bSummer Or Not chkVisNavn.Checked, bEksport, TryCast(lstIDer, List(Of Integer)))
            rs.Close()
            If lngSiste > 0 And bEksport Then lngUtID = lngEcoExportID
            RefreshFooters()
            Return lngSiste
        Catch ex As Exception
            VisErr(Me, ex, "Omsetn, HentData")
            Return -1
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Function

    ''' <summary>
    ''' Reads the journal rows of rs into the grid (a row per day when bPerDag, else per patient) and, with bEksport, an
    ''' EcoExportItem of the open export per account amount of each row. Returns the highest journal ID read.
    ''' </summary>
    Private Function LesOmsetning(ByVal rs As ADODB.Recordset, ByVal bPerDag As Boolean, ByVal bEksport As Boolean, ByVal lstIDer As List(Of Integer)) As Integer
        Dim rader As New Dictionary(Of String, Integer)
        Dim kontoer As clsAccounts = Nothing
        Dim rsItem As ADODB.Recordset = Nothing
        Dim lngSiste As Integer
        If bEksport Then
            kontoer = New clsAccounts
            kontoer.GetByAccountingID(pubCID)
        End If
        arrGrid.Clear()
        Do While Not rs.EOF
            Dim kode As Long = CLng(IkkeNullTall(rs.Fields("Kode").Value))
            Dim hon As Double = IkkeNullTall(rs.Fields("Hon").Value)
            ' An invoice's 22000 line holds its amount in FaktHon (as the SIE export's GetSFUAmount and the reminders read it).
            Dim faktHon As Double = IkkeNullTall(rs.Fields("FaktHon").Value)
            Dim kunde As Long = CLng(Val(IkkeNull(rs.Fields("Code1").Value)))
            Dim dato As Date = CDate(rs.Fields("jrDato").Value).Date
            Dim beløp As New Dictionary(Of GridCons, Double)
            beløp(GridCons.cHon) = GetFeeAmount(kunde, kode, hon, CLng(IkkeNullTall(rs.Fields("CodeX").Value)), IkkeNullTall(rs.Fields("TechnicanAmount").Value))
            beløp(GridCons.cTekn) = GetTechnicanAmount(kode, hon, IkkeNullTall(rs.Fields("TechnicanAmount").Value))
            beløp(GridCons.cSalg) = GetSalesAmount(kode, hon, IkkeNullTall(rs.Fields("MvaSats").Value), IkkeNullTall(rs.Fields("MvaSats").Value))
            beløp(GridCons.cMVA1) = GetVatAmount(kode, hon, oKodeMoms)
            beløp(GridCons.cMVA2) = GetVatAmount(kode, hon, oKodeMomsHog)
            beløp(GridCons.cFKHon) = GetSFUAmount(kunde, kode, hon, faktHon)
            ' Payments carry a negative Hon: 2000 cash, 2100 card (CodeX 1 the cash card), 2200 bank giro, 2300 postal giro
            ' (the receipts' rule, MainOpus.PrintSKvitto).
            Select Case kode
                Case oKodeInnbetKontant : beløp(GridCons.cKontant) = -hon
                Case oKodeInnbetKort : beløp(If(IkkeNullTall(rs.Fields("CodeX").Value) = 1, GridCons.cCashKort, GridCons.cKort)) = -hon
                Case oKodeInnbetBank : beløp(GridCons.cBank) = -hon
                Case oKodeInnbetPost : beløp(GridCons.cPost) = -hon
                Case oKodeFaktura : beløp(GridCons.cFakturert) = faktHon
            End Select
            If IsFee(rs) Or IsKelaFee(rs) Then beløp(GridCons.cFinInnt) = hon
            If IsAdminFee(rs) Then beløp(GridCons.cAdmBid) = hon

            Dim nøkkel As String = If(bPerDag, "D" & dato.ToString("yyyyMMdd"), "P" & CStr(rs.Fields("PID").Value))
            Dim rad As Integer
            If Not rader.TryGetValue(nøkkel, rad) Then
                rad = arrGrid.AppendRows()
                rader(nøkkel) = rad
                arrGrid(rad, GridCons.cDato) = dato
                arrGrid(rad, GridCons.cEcoExportId) = If(bEksport, lngEcoExportID, CInt(IkkeNullTall(rs.Fields("EcoExport_ID").Value)))
                If Not bPerDag Then
                    arrGrid(rad, GridCons.cPID) = CInt(rs.Fields("PID").Value)
                    arrGrid(rad, GridCons.cPasNr) = CInt(kunde)
                    arrGrid(rad, GridCons.cNavn) = OPUS.BusinessLogic.Helpers.AddressProtection.GetPatientName(IkkeNull(rs.Fields("Navn").Value), IkkeNull(rs.Fields("Fornavn").Value), IkkeNullTall(rs.Fields("AddressProtection").Value))
                End If
            End If
            For Each kv As KeyValuePair(Of GridCons, Double) In beløp
                If kv.Value <> 0 Then
                    arrGrid(rad, kv.Key) = IkkeNullTall(arrGrid(rad, kv.Key)) + kv.Value
                    If bEksport AndAlso ExportAccounts.ContainsKey(kv.Key) Then
                        rsItem = AddKassadagbokEcoExportItemRow(rs, rsItem, kv.Value, kontoer(CInt(ExportAccounts(kv.Key))))
                    End If
                End If
            Next
            Dim id As Integer = CInt(rs.Fields("ID").Value)
            If lstIDer IsNot Nothing Then lstIDer.Add(id)
            lngSiste = Math.Max(lngSiste, id)
            rs.MoveNext()
        Loop
        If rsItem IsNot Nothing Then rsItem.Close()
        Return lngSiste
    End Function

    ' The export's EcoExport header on the export connection, in its transaction (039's SaveEcoExport: the user, the company,
    ' today, the next export number and the period), and its identity.
    Private Function NyEcoExport(ByVal datFra As Date, ByVal datTil As Date) As Integer
        Dim cmd As New ADODB.Command
        cmd.ActiveConnection = AdoConExp
        cmd.CommandText = "INSERT INTO EcoExport ([User_ID], [Company_ID], [ExportDate], [ExportNo], [FinancialYearFrom], [FinancialYearTo]) " &
            "SELECT ?, ?, ?, ISNULL(MAX(ExportNo), 0) + 1, ?, ? FROM EcoExport"
        cmd.Parameters.Append(cmd.CreateParameter("User_ID", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, 4, OpusGlobal.Instance().ActiveUser.UserID))
        cmd.Parameters.Append(cmd.CreateParameter("Company_ID", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, 4, CInt(pubCID)))
        cmd.Parameters.Append(cmd.CreateParameter("ExportDate", ADODB.DataTypeEnum.adDate, ADODB.ParameterDirectionEnum.adParamInput, 8, Today))
        cmd.Parameters.Append(cmd.CreateParameter("Fra", ADODB.DataTypeEnum.adDate, ADODB.ParameterDirectionEnum.adParamInput, 8, datFra))
        cmd.Parameters.Append(cmd.CreateParameter("Til", ADODB.DataTypeEnum.adDate, ADODB.ParameterDirectionEnum.adParamInput, 8, datTil))
        cmd.Execute()
        Dim rs As ADODB.Recordset = AdoConExp.Execute("SELECT @@IDENTITY AS EcoExportID")
        NyEcoExport = CInt(rs.Fields("EcoExportID").Value)
        rs.Close()
    End Function
End Class
