' Re-posts accounting rows for transfers in a chosen date range that have rows in sexport but none
' yet in TransReg for the current business. KontrollOk must run first: it finds those transfer and
' date pairs and stores them in the parallel arrays sDatum and sÖverföringsID. cmdStarta_Click
' then works inside one transaction on a second connection. For each pair it reads the sexport
' rows and inserts TransReg rows, one for each non-zero column mapped to an account name, plus
' rows for amounts combined from several columns. For the PTJC and PTJL customer codes, most
' postings are also written again with the opposite sign to accounts looked up by InternNo 320 or
' 321. TransIDs are numbered in memory from the current maximum, and any error rolls back the
' whole run.
Option Explicit On

Imports ADODB
Imports log4net
Imports Microsoft.VisualBasic.Compatibility
Imports OPUS.UI.General
Namespace OPUS.Kassa
''' <summary>
''' Dialog that drives the reimport. It reads sexport, Business and Account through ConnOpus and
''' writes TransReg only through ConnTemp inside a transaction.
''' </summary>
Friend Class frmReimport
	Inherits OPUS.UI.General.frmBase
	
	''' <summary>
	''' The error handler rolls back only while this is True. It is set once the transaction has begun
	''' and cleared after commit or rollback.
	''' </summary>
	Dim OngoingTransaction As Boolean
	''' <summary>
	''' Transfer dates chosen by KontrollOk, one-based: slot 0 is left unused, so UBound gives the
	''' number of queued transfers and 0 means none.
	''' </summary>
	Dim sDatum() As String
	''' <summary>
	''' Transfer ids that run parallel to sDatum. Index i in both arrays describes the same sexport
	''' transfer, and both arrays grow together in KontrollOk.
	''' </summary>
	Dim sÖverföringsID() As String
	
	''' <summary>
	''' Doubles every single quote so a value can sit inside a quoted SQL literal, e.g. O'Neil
	''' becomes O''Neil. Only the date and the receipt number are passed through here.
	''' </summary>
	Private Function SqlString(ByVal value As Object) As String
		Return Replace(Convert.ToString(value), "'", "''")
	End Function
	
	''' <summary>
	''' Closes the dialog without touching the database.
	''' </summary>
	Private Sub cmdAvbryt_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAvbryt.Click
		Me.Close()
	End Sub
	
	''' <summary>
	''' Performs the reimport. It validates and collects pairs through KontrollOk, then posts every
	''' queued pair in a single transaction, commits and closes the form. Any runtime error jumps to
	''' err_Renamed, which rolls back whatever was inserted.
	''' </summary>
	Private Sub cmdStarta_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdStarta.Click
        Dim nextID As Integer
        Dim account_intern As Integer
        Dim iMaxSvar As Short
        Dim ingangsNr As Short
        Dim Business_ID As Long
        Dim mark As Boolean
        Dim descr(22) As String
        Dim amount As Double
        Dim amount_str As String
        Dim nextPos As Short
        Dim recTemp, rsMal As ADODB.Recordset
        Dim v_ As Double
        Dim uto_ As Double
        Dim fk_ As Double
        Dim vfk_ As Double
        Dim amountNyVFK As Double
        Dim amountBetFK As Double
        Dim sqm As String
        Dim sqlExport As String
        Dim fyll(22) As String

        ' Every failure below, including a field read on an empty recordset or a failed INSERT,
        ' lands in err_Renamed.
        On Error GoTo err_Renamed

        ' KontrollOk fills sDatum and sÖverföringsID. Without it the For loop below has nothing to
        ' iterate.
        If Not KontrollOk() Then Exit Sub
        ' Kept False until BeginTrans, so a failure during the lookups before it does not try to
        ' roll back a transaction that was never started.
        OngoingTransaction = False

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        ' Index-to-column map into the sexport row. Index n here pairs with descr(n), the account
        ' name, so both tables must keep the same numbering. Indexes 18 to 22 are read only
        ' outside the 1 to 17 loop, or not at all.
        fyll(1) = "Arvode"
        fyll(2) = "Moms1"
        fyll(3) = "Moms2"
        fyll(4) = "FK_Andel"
        fyll(5) = "FinAvg"
        fyll(6) = "Ranta"
        fyll(7) = "Forsaljning"
        fyll(8) = "Avskrivningar"
        fyll(9) = "KontInbet"
        fyll(10) = "KortInbet"
        fyll(11) = "CashKortInbet"
        fyll(12) = "CentrInbet"
        fyll(13) = "PostGiroInbet"
        fyll(14) = "BankGiroInbet"
        fyll(15) = "Fakturerat"
        fyll(16) = "Utestaende"
        fyll(17) = "Landsting"
        fyll(18) = "AnBet"
        fyll(19) = "InbetMFaktura"
        fyll(20) = "FaktureratFK"
        fyll(21) = "BetalningFK"
        fyll(22) = "AvskrivningarFK"

        ' Account names that are matched against Account.AccountName and also written into the
        ' posting text. The NO branch differs from the default only in descr(9).
        Select Case gsKund
            Case "NO"
                descr(1) = "Arvode"
                descr(2) = "Utgående moms1"
                descr(3) = "Utgående moms2"
                descr(4) = "Fordran fk"
                descr(5) = "Faktureringsavgift"
                descr(6) = "Ränteintäkt"
                descr(7) = "Försäljn dental produkt"
                descr(8) = "Kundförlust, avskrivn"
                descr(9) = "Kasse"
                descr(10) = "Betalkort"
                descr(11) = "Cashkort"
                descr(12) = "Central betalning"
                descr(13) = "Postgiro"
                descr(14) = "Bankgiro"
                descr(15) = "Fakturerat"
                descr(16) = "Fordran patient"
                descr(17) = "Landstingsandel"
                descr(18) = "Utest ej fakturerat"
                descr(19) = "Utest ej fakturerat fk"
            Case Else
                descr(1) = "Arvode"
                descr(2) = "Utgående moms1"
                descr(3) = "Utgående moms2"
                descr(4) = "Fordran fk"
                descr(5) = "Faktureringsavgift"
                descr(6) = "Ränteintäkt"
                descr(7) = "Försäljn dental produkt"
                descr(8) = "Kundförlust, avskrivn"
                descr(9) = "Kassa"
                descr(10) = "Betalkort"
                descr(11) = "Cashkort"
                descr(12) = "Central betalning"
                descr(13) = "Postgiro"
                descr(14) = "Bankgiro"
                descr(15) = "Fakturerat"
                descr(16) = "Fordran patient"
                descr(17) = "Landstingsandel"
                descr(18) = "Utest ej fakturerat"
                descr(19) = "Utest ej fakturerat fk"
        End Select
        ProgressBar1.Visible = True

        ' The next TransID is taken once from the current maximum and then advanced in memory
        ' after each executed insert, so the rows of this run get consecutive ids.
        sqm = "SELECT max(TransID) as NextID FROM TransReg"
        rsMal = New ADODB.Recordset
        rsMal.Open(sqm, ConnOpus, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockReadOnly)
        If (rsMal.EOF <> True) Then
            ' An empty TransReg gives a NULL maximum, so numbering starts at 1. A maximum of 41
            ' gives a first id of 42.
            If Not IsDBNull(rsMal.Fields("NextID").Value) AndAlso rsMal.Fields("NextID").Value > 0 Then nextID = rsMal.Fields("NextID").Value + 1 Else nextID = 1
        End If
        rsMal.Close()
        rsMal = Nothing

        ' A separate connection with the same connection string carries all inserts and the
        ' transaction. Lookups keep using ConnOpus.
        ConnTemp = New ADODB.Connection
        With ConnTemp
            .ConnectionString = ConnOpus.ConnectionString
            .Open()
        End With
        ' Everything from here to CommitTrans is one unit. A failure on any transfer discards the
        ' inserts of all transfers.
        ConnTemp.BeginTrans()
        OngoingTransaction = True
        ' Starts at 1 because slot 0 of the arrays is unused.
        For iMaxSvar = 1 To UBound(sDatum)
            ' Selects the sexport rows of one queued pair: same date text, the current business
            ' licence and the transfer id.
            sqlExport = "SELECT * FROM sexport where Datum = '" & SqlString(sDatum(iMaxSvar))
            sqlExport = sqlExport & "' AND RID = " & gsBusinessLicenseID
            sqlExport = sqlExport & " AND Overforingsid = " & sÖverföringsID(iMaxSvar)
            recTemp = New ADODB.Recordset
            ' The static cursor makes RecordCount available for the progress bar.
            recTemp.Open(sqlExport, ConnOpus, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockReadOnly)

            ingangsNr = ingangsNr + 1
            ProgressBar1.Minimum = 0
            If recTemp.EOF <> True Then
                ' The maximum is set only when there are rows. With no rows the Do loop does not
                ' run, so the stale maximum is never used.
                ProgressBar1.Maximum = recTemp.RecordCount
            End If
            ProgressBar1.Value = 0
            OngoingTransaction = True
            Do While recTemp.EOF <> True
                ProgressBar1.Value = ProgressBar1.Value + 1
                ' The second bar follows the 17 column indexes handled for the current row.
                ProgressBar2.Maximum = 17
                ProgressBar2.Minimum = 0
                ProgressBar2.Value = 0
                ingangsNr = 1
                ' Walks column indexes 1 to 17 of the current sexport row and posts each one that
                ' has an account and a non-zero amount.
                Do While (ingangsNr <= 17)
                    ProgressBar2.Value = ProgressBar2.Value + 1
                    Select Case ingangsNr
                        ' Indexes 4, 15 and 16 are not posted per column. After this loop, 4 and
                        ' 16 are posted from the combined amounts fk_ and amountNyVFK.
                        Case Is = 4, 15, 16
                        ' Indexes 8 and 12 are posted after the loop, and only for PTJC and PTJL,
                        ' from amountBetFK and vfk_.
                        Case Is = 8, 12 'Kundförlust och central betalning
                        Case Else
                            ' Resolves the row's RID to the Business ActorID. The value stays in
                            ' Business_ID and is also used for the combined postings after the
                            ' loop.
                            sqm = "Select ActorID as Business_ID From Business where businesslicenseid = " & recTemp.Fields("RID").Value
                            rsMal = New ADODB.Recordset
                            rsMal.Open(sqm, ConnOpus, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockReadOnly)
                            If rsMal.Fields("Business_id").Value <> 0 Then
                                Business_ID = CLng(rsMal.Fields("Business_id").Value)
                            Else
                                Business_ID = 0
                            End If
                            rsMal.Close()
                            rsMal = Nothing
                            ' Finds the account number by name for the active business. If no
                            ' Account row matches, reading Fields(0) on the empty recordset raises
                            ' an error and the whole run is rolled back.
                            sqm = "SELECT ExternNo FROM Account WHERE Accounting_ID = '" & CStr(OPUS.Global.OpusGlobal.Instance.ActiveBusiness.BLID) & "' AND "
                            sqm = sqm & "AccountName = '" & descr(ingangsNr) & "'"
                            rsMal = New ADODB.Recordset
                            rsMal.Open(sqm, ConnOpus, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockReadOnly)

                            ' An ExternNo of 0 means there is no usable account, so this column
                            ' index is skipped and account_intern is reset to 0.
                            If rsMal.Fields(0).Value <> 0 Then
                                account_intern = CInt(rsMal.Fields(0).Value)
                                rsMal.Close()
                                rsMal = Nothing
                                sqm = "INSERT INTO TransReg "
                                sqm = sqm & "([TransID],"
                                sqm = sqm & "[Status] ,"
                                sqm = sqm & "[KvittoID],"
                                sqm = sqm & "[KontoID] ,"
                                sqm = sqm & "[Belopp] ,"
                                sqm = sqm & "[Kod] ,"
                                sqm = sqm & "[AvstamningsID] ,"
                                sqm = sqm & "[ExportID] ,"
                                sqm = sqm & "[ImportID],"
                                sqm = sqm & "[BehandlarID] ,"
                                sqm = sqm & "[Business_ID] ,"
                                sqm = sqm & "[Text] ,"
                                sqm = sqm & "[Datum] ,"
                                sqm = sqm & "[OverforingsID] ,"
                                sqm = sqm & "[KontoBenamning] ,"
                                sqm = sqm & "[Kvittointervall] ,"
                                sqm = sqm & "[Account_InternNo]) "
                                sqm = sqm & "VALUES( "
                                ' Str puts a leading space before a positive number, which SQL
                                ' ignores. Status 'Ö' and zero placeholders follow.
                                sqm = sqm & Str(nextID) & ", "
                                sqm = sqm & "'Ö', "
                                sqm = sqm & "0, "
                                sqm = sqm & Str(account_intern) & ", "

                                ' Columns 1, 2, 3, 5, 6 and 7 are stored negated, the rest as they
                                ' are. Arvode 500 becomes -500, while KontInbet 300 stays 300.
                                Select Case ingangsNr
                                    Case Is = 1, 2, 3, 5, 6, 7
                                        amount = -CDbl(recTemp.Fields(fyll(ingangsNr)).Value)
                                    Case Else
                                        amount = CDbl(recTemp.Fields(fyll(ingangsNr)).Value)
                                End Select

                                ' CStr follows the current culture. Under a comma-decimal culture,
                                ' -1234,56 has its comma replaced by the Mid statement to give
                                ' -1234.56, which SQL reads as a number. Only the first comma is
                                ' replaced.
                                amount_str = CStr(amount)
                                nextPos = InStr(amount_str, ",")
                                If nextPos <> 0 Then
                                    Mid(amount_str, nextPos) = "."
                                End If
                                sqm = sqm & amount_str & ", "

                                ' Kod depends on the column: 9 gives 3001, 10 gives 3002, 11 gives
                                ' 3003, 13 gives 3005, 14 gives 3004, and every other posted index
                                ' gives 3000.
                                If ingangsNr = 9 Then
                                    sqm = sqm & CStr(3001) & ", "
                                ElseIf ingangsNr = 10 Then
                                    sqm = sqm & CStr(3002) & ", "
                                ElseIf ingangsNr = 11 Then
                                    sqm = sqm & CStr(3003) & ", "
                                ElseIf ingangsNr = 13 Then
                                    sqm = sqm & CStr(3005) & ", "
                                ElseIf ingangsNr = 14 Then
                                    sqm = sqm & CStr(3004) & ", "
                                Else
                                    sqm = sqm & CStr(3000) & ", "
                                End If
                                sqm = sqm & "0,0,"
                                ' Fields(0) of the sexport row is written unquoted, so it must be
                                ' numeric. The text value starts with resource string 1934
                                ' followed by the account name.
                                sqm = sqm & recTemp.Fields(0).Value & ", "
                                sqm = sqm & "0, "
                                sqm = sqm & CStr(Business_ID) & ", "
                                sqm = sqm & "'" & LoadResString(1934) & ", " & descr(ingangsNr) & "', "
                                ' The date is written as eight digits, year then month then day.
                                ' KontrollOk checks TransReg with the same format, so a transfer
                                ' reimported here is found as already present on the next check.
                                sqm = sqm & "'" & VB6.Format(recTemp.Fields("Datum").Value, "yyyymmdd") & "', "
                                sqm = sqm & recTemp.Fields("OverforingsID").Value & ", '"
                                sqm = sqm & descr(ingangsNr) & "', '"
                                sqm = sqm & SqlString(recTemp.Fields("KvittoNr").Value) & "')"
                                ' The statement is built for every index but executed only for a
                                ' non-zero amount. A skipped one does not consume a TransID.
                                If (ingangsNr <> 15) And (amount <> 0) And (account_intern <> 0) Then
                                    ConnTemp.Execute(sqm)
                                    nextID = nextID + 1
                                    'Kopierar ändringarna till vårdgivarens Kontohierarki
                                    If gsKund = "PTJC" Or gsKund = "PTJL" Then
                                        Select Case ingangsNr
                                            Case Is = 2, 3, 5, 6, 7, 8, 9, 10, 11, 12, 13, 14, 16, 17, 18
                                                sqm = "SELECT ExternNo FROM Account WHERE Accounting_ID = '" & CStr(OPUS.Global.OpusGlobal.Instance.ActiveBusiness.BLID) & "' AND "
                                                sqm = sqm & "InternNo = 320"
                                                rsMal = New ADODB.Recordset
                                                rsMal.Open(sqm, ConnOpus, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockReadOnly)
                                                ' If the InternNo 320 account has ExternNo 0,
                                                ' account_intern keeps the number from the first
                                                ' posting, and the second row is written to that
                                                ' same account.
                                                If rsMal.Fields(0).Value <> 0 Then
                                                    account_intern = CInt(rsMal.Fields(0).Value)
                                                End If
                                                rsMal.Close()
                                                rsMal = Nothing
                                                sqm = "INSERT INTO TransReg "
                                                sqm = sqm & "([TransID],"
                                                sqm = sqm & "[Status] ,"
                                                sqm = sqm & "[KvittoID],"
                                                sqm = sqm & "[KontoID] ,"
                                                sqm = sqm & "[Belopp] ,"
                                                sqm = sqm & "[Kod] ,"
                                                sqm = sqm & "[AvstamningsID] ,"
                                                sqm = sqm & "[ExportID] ,"
                                                sqm = sqm & "[ImportID],"
                                                sqm = sqm & "[BehandlarID] ,"
                                                sqm = sqm & "[Business_ID] ,"
                                                sqm = sqm & "[Text] ,"
                                                sqm = sqm & "[Datum] ,"
                                                sqm = sqm & "[OverforingsID] ,"
                                                sqm = sqm & "[KontoBenamning] ,"
                                                sqm = sqm & "[Kvittointervall] ,"
                                                sqm = sqm & "[Account_InternNo]) "
                                                sqm = sqm & "VALUES( "
                                                sqm = sqm & Str(nextID) & ", "
                                                sqm = sqm & "'Ö', "
                                                sqm = sqm & "0, "
                                                sqm = sqm & Str(account_intern) & ", "
                                                ' The signs are the reverse of the first posting, so
                                                ' the pair nets to zero. Moms1 125 is posted as -125
                                                ' and then as +125 here.
                                                Select Case ingangsNr
                                                    Case Is = 1, 2, 3, 5, 6, 7
                                                        amount = CDbl(recTemp.Fields(fyll(ingangsNr)).Value)
                                                    Case Else
                                                        amount = -CDbl(recTemp.Fields(fyll(ingangsNr)).Value)
                                                End Select

                                                amount_str = CStr(amount)
                                                nextPos = InStr(amount_str, ",")
                                                If nextPos <> 0 Then
                                                    Mid(amount_str, nextPos) = "."
                                                End If
                                                sqm = sqm & amount_str & ", "

                                                sqm = sqm & CStr(9000) & ", "
                                                sqm = sqm & "0,0,"
                                                sqm = sqm & recTemp.Fields(0).Value & ", "
                                                sqm = sqm & "0, "
                                                sqm = sqm & CStr(Business_ID) & ", "
                                                sqm = sqm & "'" & LoadResString(1934) & ", " & descr(ingangsNr) & "', "
                                                sqm = sqm & "'" & VB6.Format(recTemp.Fields("Datum").Value, "yyyymmdd") & "', "
                                                ' The account name column gets the fixed text
                                                ' Patientarvode, not descr.
                                                sqm = sqm & recTemp.Fields("OverforingsID").Value & ", 'Patientarvode', '"
                                                sqm = sqm & SqlString(recTemp.Fields("KvittoNr").Value) & "')"
                                                ConnTemp.Execute(sqm)
                                                nextID = nextID + 1
                                            ' Index 4 uses the InternNo 321 account, a negated
                                            ' amount and the name Förändr fordran fk.
                                            Case Is = 4
                                                sqm = "SELECT ExternNo FROM Account WHERE Accounting_ID = '" & CStr(OPUS.Global.OpusGlobal.Instance.ActiveBusiness.BLID) & "' AND "
                                                sqm = sqm & "InternNo = 321"
                                                rsMal = New ADODB.Recordset
                                                rsMal.Open(sqm, ConnOpus, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockReadOnly)
                                                If rsMal.Fields(0).Value <> 0 Then
                                                    account_intern = CInt(rsMal.Fields(0).Value)
                                                End If
                                                rsMal.Close()
                                                rsMal = Nothing
                                                sqm = "INSERT INTO TransReg "
                                                sqm = sqm & "([TransID],"
                                                sqm = sqm & "[Status] ,"
                                                sqm = sqm & "[KvittoID],"
                                                sqm = sqm & "[KontoID] ,"
                                                sqm = sqm & "[Belopp] ,"
                                                sqm = sqm & "[Kod] ,"
                                                sqm = sqm & "[AvstamningsID] ,"
                                                sqm = sqm & "[ExportID] ,"
                                                sqm = sqm & "[ImportID],"
                                                sqm = sqm & "[BehandlarID] ,"
                                                sqm = sqm & "[Business_ID] ,"
                                                sqm = sqm & "[Text] ,"
                                                sqm = sqm & "[Datum] ,"
                                                sqm = sqm & "[OverforingsID] ,"
                                                sqm = sqm & "[KontoBenamning] ,"
                                                sqm = sqm & "[Kvittointervall] ,"
                                                sqm = sqm & "[Account_InternNo]) "
                                                sqm = sqm & "VALUES( "
                                                sqm = sqm & Str(nextID) & ", "
                                                sqm = sqm & "'Ö', "
                                                sqm = sqm & "0, "
                                                sqm = sqm & Str(account_intern) & ", "
                                                amount = -CDbl(recTemp.Fields(fyll(ingangsNr)).Value)
                                                amount_str = CStr(amount)
                                                nextPos = InStr(amount_str, ",")
                                                If nextPos <> 0 Then
                                                    Mid(amount_str, nextPos) = "."
                                                End If
                                                sqm = sqm & amount_str & ", "
                                                sqm = sqm & CStr(9000) & ", "
                                                sqm = sqm & "0,0,"
                                                sqm = sqm & recTemp.Fields(0).Value & ", "
                                                sqm = sqm & "0, "
                                                sqm = sqm & CStr(Business_ID) & ", "
                                                sqm = sqm & "'" & LoadResString(1934) & ", " & descr(ingangsNr) & "', "
                                                sqm = sqm & "'" & VB6.Format(recTemp.Fields("Datum").Value, "yyyymmdd") & "', "
                                                sqm = sqm & recTemp.Fields("OverforingsID").Value & ", 'Förändr fordran fk', '"
                                                sqm = sqm & SqlString(recTemp.Fields("KvittoNr").Value) & "')"
                                                ConnTemp.Execute(sqm)
                                                nextID = nextID + 1
                                        End Select
                                    End If
                                End If
                            Else
                                ' Leaves account_intern at 0 so nothing from a previous index is
                                ' carried into later checks.
                                account_intern = 0
                                rsMal.Close()
                                rsMal = Nothing
                            End If
                    End Select
                    ingangsNr = ingangsNr + 1
                Loop

                v_ = recTemp.Fields("Utestaende").Value - recTemp.Fields("fakturerat").Value + recTemp.Fields("CentrInbet").Value 'Centralenhet räknas med här för att den ändå är betald och då inte skall vara med som utestående här
                v_ = v_ + recTemp.Fields("PostGiroInbet").Value + recTemp.Fields("BankGiroInbet").Value + recTemp.Fields("InbetMFaktura").Value
                v_ = v_ + recTemp.Fields("Avskrivningar").Value - recTemp.Fields("AvskrivningarFK").Value - recTemp.Fields("BetalningFK").Value
                uto_ = recTemp.Fields("FK_Andel").Value - recTemp.Fields("FaktureratFK").Value
                ' Invoiced minus all payments and write-offs, with the FK parts added back. With
                ' fakturerat 1000, CentrInbet 200, PostGiroInbet 100, BankGiroInbet 0,
                ' InbetMFaktura 50, Avskrivningar 30, AvskrivningarFK 10 and BetalningFK 20, the
                ' result is 650, which is posted below under descr(16).
                amountNyVFK = recTemp.Fields("fakturerat").Value - recTemp.Fields("CentrInbet").Value - recTemp.Fields("PostGiroInbet").Value
                amountNyVFK = amountNyVFK - recTemp.Fields("BankGiroInbet").Value - recTemp.Fields("InbetMFaktura").Value
                amountNyVFK = amountNyVFK - recTemp.Fields("Avskrivningar").Value + recTemp.Fields("AvskrivningarFK").Value + recTemp.Fields("BetalningFK").Value
                ' Write-offs excluding the FK share: 30 - 10 = 20 in the example above. It is
                ' posted under descr(8) for PTJC and PTJL.
                amountBetFK = CDbl(recTemp.Fields("Avskrivningar").Value) - CDbl(recTemp.Fields("AvskrivningarFK").Value)
                ' Central payments minus FK payments: 200 - 20 = 180 in the example. It is posted
                ' under descr(12) for PTJC and PTJL.
                vfk_ = CDbl(recTemp.Fields("CentrInbet").Value) - CDbl(recTemp.Fields("BetalningFK").Value) 'Har med enbart GC betalningar
                ' The FK invoiced amount, posted as it stands under descr(4).
                fk_ = CDbl(recTemp.Fields("FaktureratFK").Value)

                ' Posts amountNyVFK to the descr(16) account with Kod 3000, using Business_ID as
                ' last set in the column loop.
                sqm = "SELECT ExternNo FROM Account WHERE Accounting_ID = '" & CStr(OPUS.Global.OpusGlobal.Instance.ActiveBusiness.BLID) & "' AND "
                sqm = sqm & "AccountName = '" & descr(16) & "'"
                rsMal = New ADODB.Recordset
                rsMal.Open(sqm, ConnOpus, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockReadOnly)
                If rsMal.Fields(0).Value <> 0 Then
                    account_intern = CInt(rsMal.Fields(0).Value)
                    rsMal.Close()
                    rsMal = Nothing
                    sqm = "INSERT INTO TransReg "
                    sqm = sqm & "([TransID],"
                    sqm = sqm & "[Status] ,"
                    sqm = sqm & "[KvittoID],"
                    sqm = sqm & "[KontoID] ,"
                    sqm = sqm & "[Belopp] ,"
                    sqm = sqm & "[Kod] ,"
                    sqm = sqm & "[AvstamningsID] ,"
                    sqm = sqm & "[ExportID] ,"
                    sqm = sqm & "[ImportID],"
                    sqm = sqm & "[BehandlarID] ,"
                    sqm = sqm & "[Business_ID] ,"
                    sqm = sqm & "[Text] ,"
                    sqm = sqm & "[Datum] ,"
                    sqm = sqm & "[OverforingsID] ,"
                    sqm = sqm & "[KontoBenamning] ,"
                    sqm = sqm & "[Kvittointervall] ,"
                    sqm = sqm & "[Account_InternNo]) "
                    sqm = sqm & "VALUES( "
                    sqm = sqm & Str(nextID) & ", "
                    sqm = sqm & "'Ö', "
                    sqm = sqm & "0, "
                    sqm = sqm & Str(account_intern) & ", "

                    amount_str = CStr(amountNyVFK)
                    nextPos = InStr(amount_str, ",")
                    If nextPos <> 0 Then
                        Mid(amount_str, nextPos) = "."
                    End If
                    sqm = sqm & amount_str & ", "

                    sqm = sqm & CStr(3000) & ", "
                    sqm = sqm & "0,0,"
                    sqm = sqm & recTemp.Fields(0).Value & ", "
                    sqm = sqm & "0, "
                    sqm = sqm & CStr(Business_ID) & ", "
                    sqm = sqm & "'" & LoadResString(1934) & ", " & descr(16) & "', "
                    sqm = sqm & "'" & VB6.Format(recTemp.Fields("Datum").Value, "yyyymmdd") & "', "
                    sqm = sqm & recTemp.Fields("OverforingsID").Value & ", '"
                    sqm = sqm & descr(16) & "', '"
                    sqm = sqm & SqlString(recTemp.Fields("KvittoNr").Value) & "')"
                    ' Zero results are not written, which matches the rule used in the column
                    ' loop.
                    If (amountNyVFK <> 0) And (account_intern <> 0) Then
                        ConnTemp.Execute(sqm)
                        nextID = nextID + 1
                    End If
                Else
                    ' Resetting to 0 here keeps the PTJC/PTJL block below from running when the
                    ' descr(16) account is missing.
                    account_intern = 0
                    rsMal.Close()
                    rsMal = Nothing
                End If
                ' Runs only when the descr(16) row was actually inserted.
                If (amountNyVFK <> 0) And (account_intern <> 0) Then
                    If gsKund = "PTJC" Or gsKund = "PTJL" Then
                        'Kopierar ändringarna till vårdgivarens Kontohierarki
                        sqm = "SELECT ExternNo FROM Account WHERE Accounting_ID = '" & CStr(OPUS.Global.OpusGlobal.Instance.ActiveBusiness.BLID) & "' AND "
                        sqm = sqm & "InternNo = 320"
                        rsMal = New ADODB.Recordset
                        rsMal.Open(sqm, ConnOpus, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockReadOnly)
                        If rsMal.Fields(0).Value <> 0 Then
                            account_intern = CInt(rsMal.Fields(0).Value)
                            rsMal.Close()
                            rsMal = Nothing
                            sqm = "INSERT INTO TransReg "
                            sqm = sqm & "([TransID],"
                            sqm = sqm & "[Status] ,"
                            sqm = sqm & "[KvittoID],"
                            sqm = sqm & "[KontoID] ,"
                            sqm = sqm & "[Belopp] ,"
                            sqm = sqm & "[Kod] ,"
                            sqm = sqm & "[AvstamningsID] ,"
                            sqm = sqm & "[ExportID] ,"
                            sqm = sqm & "[ImportID],"
                            sqm = sqm & "[BehandlarID] ,"
                            sqm = sqm & "[Business_ID] ,"
                            sqm = sqm & "[Text] ,"
                            sqm = sqm & "[Datum] ,"
                            sqm = sqm & "[OverforingsID] ,"
                            sqm = sqm & "[KontoBenamning] ,"
                            sqm = sqm & "[Kvittointervall] ,"
                            sqm = sqm & "[Account_InternNo]) "
                            sqm = sqm & "VALUES( "
                            sqm = sqm & Str(nextID) & ", "
                            sqm = sqm & "'Ö', "
                            sqm = sqm & "0, "
                            sqm = sqm & Str(account_intern) & ", "
                            ' Negated so the InternNo 320 row offsets the descr(16) row. 650 is
                            ' written as -650. The Text is a literal here, not resource string
                            ' 1934.
                            amountNyVFK = -amountNyVFK
                            amount_str = CStr(amountNyVFK)
                            nextPos = InStr(amount_str, ",")
                            If nextPos <> 0 Then
                                Mid(amount_str, nextPos) = "."
                            End If
                            sqm = sqm & amount_str & ", "

                            sqm = sqm & CStr(9000) & ", "
                            sqm = sqm & "0,0,"
                            sqm = sqm & recTemp.Fields(0).Value & ", "
                            sqm = sqm & "0, "
                            sqm = sqm & CStr(Business_ID) & ", "
                            sqm = sqm & "'Överföring Opus, Patientarvode', "
                            sqm = sqm & "'" & VB6.Format(recTemp.Fields("Datum").Value, "yyyymmdd") & "', "
                            sqm = sqm & recTemp.Fields("OverforingsID").Value & ", '"
                            sqm = sqm & "Patientarvode', '"
                            sqm = sqm & SqlString(recTemp.Fields("KvittoNr").Value) & "')"
                            ConnTemp.Execute(sqm)
                            nextID = nextID + 1
                        Else
                            rsMal.Close()
                            rsMal = Nothing
                        End If
                    End If
                End If

                ' Posts the FK invoiced amount fk_ to the descr(4) account with Kod 3000, under
                ' the same zero and missing-account rules.
                sqm = "SELECT ExternNo FROM Account WHERE Accounting_ID = '" & CStr(OPUS.Global.OpusGlobal.Instance.ActiveBusiness.BLID) & "' AND "
                sqm = sqm & "AccountName = '" & descr(4) & "'"
                rsMal = New ADODB.Recordset
                rsMal.Open(sqm, ConnOpus, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockReadOnly)
                If rsMal.Fields(0).Value <> 0 Then
                    account_intern = CInt(rsMal.Fields(0).Value)
                    rsMal.Close()
                    rsMal = Nothing

                    sqm = "INSERT INTO TransReg "
                    sqm = sqm & "([TransID],"
                    sqm = sqm & "[Status] ,"
                    sqm = sqm & "[KvittoID],"
                    sqm = sqm & "[KontoID] ,"
                    sqm = sqm & "[Belopp] ,"
                    sqm = sqm & "[Kod] ,"
                    sqm = sqm & "[AvstamningsID] ,"
                    sqm = sqm & "[ExportID] ,"
                    sqm = sqm & "[ImportID],"
                    sqm = sqm & "[BehandlarID] ,"
                    sqm = sqm & "[Business_ID] ,"
                    sqm = sqm & "[Text] ,"
                    sqm = sqm & "[Datum] ,"
                    sqm = sqm & "[OverforingsID] ,"
                    sqm = sqm & "[KontoBenamning] ,"
                    sqm = sqm & "[Kvittointervall] ,"
                    sqm = sqm & "[Account_InternNo]) "
                    sqm = sqm & "VALUES( "
                    sqm = sqm & Str(nextID) & ", "
                    sqm = sqm & "'Ö', "
                    sqm = sqm & "0, "
                    sqm = sqm & Str(account_intern) & ", "

                    amount_str = CStr(fk_)
                    nextPos = InStr(amount_str, ",")
                    If nextPos <> 0 Then
                        Mid(amount_str, nextPos) = "."
                    End If
                    sqm = sqm & amount_str & ", "

                    sqm = sqm & CStr(3000) & ", "
                    sqm = sqm & "0,0,"
                    sqm = sqm & recTemp.Fields(0).Value & ", "
                    sqm = sqm & "0, "
                    sqm = sqm & CStr(Business_ID) & ", "
                    sqm = sqm & "'" & LoadResString(1934) & ", " & descr(4) & "', "
                    sqm = sqm & "'" & VB6.Format(recTemp.Fields("Datum").Value, "yyyymmdd") & "', "
                    sqm = sqm & recTemp.Fields("OverforingsID").Value & ", '"
                    sqm = sqm & descr(4) & "', '"
                    sqm = sqm & SqlString(recTemp.Fields("KvittoNr").Value) & "')"
                    If (fk_ <> 0) And (account_intern <> 0) Then
                        ConnTemp.Execute(sqm)
                        nextID = nextID + 1
                    End If
                Else
                    account_intern = 0
                    rsMal.Close()
                    rsMal = Nothing
                End If
                ' The second row goes to the InternNo 321 account with fk_ negated.
                If (fk_ <> 0) And (account_intern <> 0) Then
                    If gsKund = "PTJC" Or gsKund = "PTJL" Then
                        'Kopierar ändringarna till vårdgivarens Kontohierarki
                        sqm = "SELECT ExternNo FROM Account WHERE Accounting_ID = '" & CStr(OPUS.Global.OpusGlobal.Instance.ActiveBusiness.BLID) & "' AND "
                        sqm = sqm & "InternNo = 321"
                        rsMal = New ADODB.Recordset
                        rsMal.Open(sqm, ConnOpus, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockReadOnly)
                        If rsMal.Fields(0).Value <> 0 Then
                            account_intern = CInt(rsMal.Fields(0).Value)
                            rsMal.Close()
                            rsMal = Nothing
                            sqm = "INSERT INTO TransReg "
                            sqm = sqm & "([TransID],"
                            sqm = sqm & "[Status] ,"
                            sqm = sqm & "[KvittoID],"
                            sqm = sqm & "[KontoID] ,"
                            sqm = sqm & "[Belopp] ,"
                            sqm = sqm & "[Kod] ,"
                            sqm = sqm & "[AvstamningsID] ,"
                            sqm = sqm & "[ExportID] ,"
                            sqm = sqm & "[ImportID],"
                            sqm = sqm & "[BehandlarID] ,"
                            sqm = sqm & "[Business_ID] ,"
                            sqm = sqm & "[Text] ,"
                            sqm = sqm & "[Datum] ,"
                            sqm = sqm & "[OverforingsID] ,"
                            sqm = sqm & "[KontoBenamning] ,"
                            sqm = sqm & "[Kvittointervall] ,"
                            sqm = sqm & "[Account_InternNo]) "
                            sqm = sqm & "VALUES( "
                            sqm = sqm & Str(nextID) & ", "
                            sqm = sqm & "'Ö', "
                            sqm = sqm & "0, "
                            sqm = sqm & Str(account_intern) & ", "
                            ' fk_ is not read again after this line, so negating it in place only
                            ' affects this row.
                            fk_ = -fk_
                            amount_str = CStr(fk_)
                            nextPos = InStr(amount_str, ",")
                            If nextPos <> 0 Then
                                Mid(amount_str, nextPos) = "."
                            End If
                            sqm = sqm & amount_str & ", "

                            sqm = sqm & CStr(9000) & ", "
                            sqm = sqm & "0,0,"
                            sqm = sqm & recTemp.Fields(0).Value & ", "
                            sqm = sqm & "0, "
                            sqm = sqm & CStr(Business_ID) & ", "
                            sqm = sqm & "'Överföring Opus, Förändr fordran fk', "
                            sqm = sqm & "'" & VB6.Format(recTemp.Fields("Datum").Value, "yyyymmdd") & "', "
                            sqm = sqm & recTemp.Fields("OverforingsID").Value & ", '"
                            sqm = sqm & "Förändr fordran fk', '"
                            sqm = sqm & SqlString(recTemp.Fields("KvittoNr").Value) & "')"
                            ConnTemp.Execute(sqm)
                            nextID = nextID + 1
                        Else
                            rsMal.Close()
                            rsMal = Nothing
                        End If
                    End If
                End If

                ' Only PTJC and PTJL get the descr(8) posting. Business_ID is read again with the
                ' same query as in the column loop.
                If (gsKund = "PTJC") Or (gsKund = "PTJL") Then

                    'Kopierar ändringarna till vårdgivarens Kontohierarki
                    sqm = "Select ActorID as Business_ID From Business where businesslicenseid = " & recTemp.Fields("RID").Value
                    rsMal = New ADODB.Recordset
                    rsMal.Open(sqm, ConnOpus, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockReadOnly)
                    If rsMal.Fields("Business_ID").Value <> 0 Then
                        Business_ID = CLng(rsMal.Fields("Business_id").Value)
                    Else
                        Business_ID = 0
                    End If
                    rsMal.Close()
                    rsMal = Nothing
                    sqm = "SELECT ExternNo FROM Account WHERE Accounting_ID = '" & CStr(OPUS.Global.OpusGlobal.Instance.ActiveBusiness.BLID) & "' AND "
                    sqm = sqm & "AccountName = '" & descr(8) & "'"
                    rsMal = New ADODB.Recordset
                    rsMal.Open(sqm, ConnOpus, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockReadOnly)
                    ' If the descr(8) account number is 0, neither the posting nor its second row
                    ' is written.
                    If rsMal.Fields(0).Value <> 0 Then
                        account_intern = CInt(rsMal.Fields(0).Value)
                        rsMal.Close()
                        rsMal = Nothing

                        sqm = "INSERT INTO TransReg "
                        sqm = sqm & "([TransID],"
                        sqm = sqm & "[Status] ,"
                        sqm = sqm & "[KvittoID],"
                        sqm = sqm & "[KontoID] ,"
                        sqm = sqm & "[Belopp] ,"
                        sqm = sqm & "[Kod] ,"
                        sqm = sqm & "[AvstamningsID] ,"
                        sqm = sqm & "[ExportID] ,"
                        sqm = sqm & "[ImportID],"
                        sqm = sqm & "[BehandlarID] ,"
                        sqm = sqm & "[Business_ID] ,"
                        sqm = sqm & "[Text] ,"
                        sqm = sqm & "[Datum] ,"
                        sqm = sqm & "[OverforingsID] ,"
                        sqm = sqm & "[KontoBenamning] ,"
                        sqm = sqm & "[Kvittointervall] ,"
                        sqm = sqm & "[Account_InternNo]) "
                        sqm = sqm & "VALUES( "
                        sqm = sqm & Str(nextID) & ", "
                        sqm = sqm & "'Ö', "
                        sqm = sqm & "0, "
                        sqm = sqm & Str(account_intern) & ", "
                        amount_str = CStr(amountBetFK)
                        nextPos = InStr(amount_str, ",")
                        If nextPos <> 0 Then
                            Mid(amount_str, nextPos) = "."
                        End If
                        sqm = sqm & amount_str & ", "
                        sqm = sqm & CStr(3000) & ", "
                        sqm = sqm & "0,0,"
                        sqm = sqm & recTemp.Fields(0).Value & ", "
                        sqm = sqm & "0, "
                        sqm = sqm & CStr(Business_ID) & ", "
                        sqm = sqm & "'" & LoadResString(1934) & ", " & descr(8) & "', "
                        sqm = sqm & "'" & VB6.Format(recTemp.Fields("Datum").Value, "yyyymmdd") & "', "
                        sqm = sqm & recTemp.Fields("OverforingsID").Value & ", '"
                        sqm = sqm & descr(8) & "', '"
                        sqm = sqm & SqlString(recTemp.Fields("KvittoNr").Value) & "')"
                        ' The InternNo 320 second row is written only after the descr(8) row was
                        ' inserted, so a zero amountBetFK writes neither.
                        If (amountBetFK <> 0) And (account_intern <> 0) Then
                            ConnTemp.Execute(sqm)
                            nextID = nextID + 1

                            sqm = "SELECT ExternNo FROM Account WHERE Accounting_ID = '" & CStr(OPUS.Global.OpusGlobal.Instance.ActiveBusiness.BLID) & "' AND "
                            sqm = sqm & "InternNo = 320"
                            rsMal = New ADODB.Recordset
                            rsMal.Open(sqm, ConnOpus, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockReadOnly)
                            ' If the InternNo 320 account number is 0, account_intern keeps the
                            ' descr(8) account and the second row is written there.
                            If rsMal.Fields(0).Value <> 0 Then
                                account_intern = CInt(rsMal.Fields(0).Value)
                            End If
                            rsMal.Close()
                            rsMal = Nothing
                            sqm = "INSERT INTO TransReg "
                            sqm = sqm & "([TransID],"
                            sqm = sqm & "[Status] ,"
                            sqm = sqm & "[KvittoID],"
                            sqm = sqm & "[KontoID] ,"
                            sqm = sqm & "[Belopp] ,"
                            sqm = sqm & "[Kod] ,"
                            sqm = sqm & "[AvstamningsID] ,"
                            sqm = sqm & "[ExportID] ,"
                            sqm = sqm & "[ImportID],"
                            sqm = sqm & "[BehandlarID] ,"
                            sqm = sqm & "[Business_ID] ,"
                            sqm = sqm & "[Text] ,"
                            sqm = sqm & "[Datum] ,"
                            sqm = sqm & "[OverforingsID] ,"
                            sqm = sqm & "[KontoBenamning] ,"
                            sqm = sqm & "[Kvittointervall] ,"
                            sqm = sqm & "[Account_InternNo]) "
                            sqm = sqm & "VALUES( "
                            sqm = sqm & Str(nextID) & ", "
                            sqm = sqm & "'Ö', "
                            sqm = sqm & "0, "
                            sqm = sqm & Str(account_intern) & ", "
                            ' The sign is reversed so the pair nets to zero. amountBetFK 20 gives
                            ' -20 here.
                            amount = -amountBetFK
                            amount_str = CStr(amount)
                            nextPos = InStr(amount_str, ",")
                            If nextPos <> 0 Then
                                Mid(amount_str, nextPos) = "."
                            End If
                            sqm = sqm & amount_str & ", "

                            sqm = sqm & CStr(9000) & ", "
                            sqm = sqm & "0,0,"
                            sqm = sqm & recTemp.Fields(0).Value & ", "
                            sqm = sqm & "0, "
                            sqm = sqm & CStr(Business_ID) & ", "
                            sqm = sqm & "'" & LoadResString(1934) & ", " & descr(8) & "', "
                            sqm = sqm & "'" & VB6.Format(recTemp.Fields("Datum").Value, "yyyymmdd") & "', "
                            sqm = sqm & recTemp.Fields("OverforingsID").Value & ", '"
                            sqm = sqm & "Patientarvode', '"
                            sqm = sqm & SqlString(recTemp.Fields("KvittoNr").Value) & "')"
                            ConnTemp.Execute(sqm)
                            nextID = nextID + 1
                        End If
                    Else
                        rsMal.Close()
                        rsMal = Nothing
                    End If
                End If


                ' Same pattern as the descr(8) block, applied to the descr(12) account with vfk_.
                ' This runs only for PTJC and PTJL.
                If (gsKund = "PTJC") Or (gsKund = "PTJL") Then
                    'Kopierar ändringarna till vårdgivarens Kontohierarki
                    sqm = "Select ActorID as Business_ID From Business where businesslicenseid = " & recTemp.Fields("RID").Value
                    rsMal = New ADODB.Recordset
                    rsMal.Open(sqm, ConnOpus, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockReadOnly)
                    If rsMal.Fields("Business_id").Value <> 0 Then
                        Business_ID = CLng(rsMal.Fields("Business_id").Value)
                    Else
                        Business_ID = 0
                    End If
                    rsMal.Close()
                    rsMal = Nothing
                    sqm = "SELECT ExternNo FROM Account WHERE Accounting_ID = '" & CStr(OPUS.Global.OpusGlobal.Instance.ActiveBusiness.BLID) & "' AND "
                    sqm = sqm & "AccountName = '" & descr(12) & "'"
                    rsMal = New ADODB.Recordset
                    rsMal.Open(sqm, ConnOpus, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockReadOnly)

                    If rsMal.Fields(0).Value <> 0 Then
                        account_intern = CInt(rsMal.Fields(0).Value)
                        rsMal.Close()
                        rsMal = Nothing
                        sqm = "INSERT INTO TransReg "
                        sqm = sqm & "([TransID],"
                        sqm = sqm & "[Status] ,"
                        sqm = sqm & "[KvittoID],"
                        sqm = sqm & "[KontoID] ,"
                        sqm = sqm & "[Belopp] ,"
                        sqm = sqm & "[Kod] ,"
                        sqm = sqm & "[AvstamningsID] ,"
                        sqm = sqm & "[ExportID] ,"
                        sqm = sqm & "[ImportID],"
                        sqm = sqm & "[BehandlarID] ,"
                        sqm = sqm & "[Business_ID] ,"
                        sqm = sqm & "[Text] ,"
                        sqm = sqm & "[Datum] ,"
                        sqm = sqm & "[OverforingsID] ,"
                        sqm = sqm & "[KontoBenamning] ,"
                        sqm = sqm & "[Kvittointervall] ,"
                        sqm = sqm & "[Account_InternNo]) "
                        sqm = sqm & "VALUES( "
                        sqm = sqm & Str(nextID) & ", "
                        sqm = sqm & "'Ö', "
                        sqm = sqm & "0, "
                        sqm = sqm & Str(account_intern) & ", "
                        amount_str = CStr(vfk_)
                        nextPos = InStr(amount_str, ",")
                        If nextPos <> 0 Then
                            Mid(amount_str, nextPos) = "."
                        End If
                        sqm = sqm & amount_str & ", "
                        sqm = sqm & CStr(3000) & ", "
                        sqm = sqm & "0,0,"
                        sqm = sqm & recTemp.Fields(0).Value & ", "
                        sqm = sqm & "0, "
                        sqm = sqm & CStr(Business_ID) & ", "
                        sqm = sqm & "'" & LoadResString(1934) & ", " & descr(12) & "', "
                        sqm = sqm & "'" & VB6.Format(recTemp.Fields("Datum").Value, "yyyymmdd") & "', "
                        sqm = sqm & recTemp.Fields("OverforingsID").Value & ", '"
                        sqm = sqm & descr(12) & "', '"
                        sqm = sqm & SqlString(recTemp.Fields("KvittoNr").Value) & "')"
                        ' A zero vfk_, e.g. when CentrInbet equals BetalningFK, writes neither
                        ' this row nor its second row.
                        If (vfk_ <> 0) And (account_intern <> 0) Then
                            ConnTemp.Execute(sqm)
                            nextID = nextID + 1

                            sqm = "SELECT ExternNo FROM Account WHERE Accounting_ID = '" & CStr(OPUS.Global.OpusGlobal.Instance.ActiveBusiness.BLID) & "' AND "
                            sqm = sqm & "InternNo = 320"
                            rsMal = New ADODB.Recordset
                            rsMal.Open(sqm, ConnOpus, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockReadOnly)
                            If rsMal.Fields(0).Value <> 0 Then
                                account_intern = CInt(rsMal.Fields(0).Value)
                            End If
                            rsMal.Close()
                            rsMal = Nothing
                            sqm = "INSERT INTO TransReg "
                            sqm = sqm & "([TransID],"
                            sqm = sqm & "[Status] ,"
                            sqm = sqm & "[KvittoID],"
                            sqm = sqm & "[KontoID] ,"
                            sqm = sqm & "[Belopp] ,"
                            sqm = sqm & "[Kod] ,"
                            sqm = sqm & "[AvstamningsID] ,"
                            sqm = sqm & "[ExportID] ,"
                            sqm = sqm & "[ImportID],"
                            sqm = sqm & "[BehandlarID] ,"
                            sqm = sqm & "[Business_ID] ,"
                            sqm = sqm & "[Text] ,"
                            sqm = sqm & "[Datum] ,"
                            sqm = sqm & "[OverforingsID] ,"
                            sqm = sqm & "[KontoBenamning] ,"
                            sqm = sqm & "[Kvittointervall] ,"
                            sqm = sqm & "[Account_InternNo]) "
                            sqm = sqm & "VALUES( "
                            sqm = sqm & Str(nextID) & ", "
                            sqm = sqm & "'Ö', "
                            sqm = sqm & "0, "
                            sqm = sqm & Str(account_intern) & ", "
                            ' vfk_ 180 from the example is written here as -180 with Kod 9000.
                            amount = -vfk_
                            amount_str = CStr(amount)
                            nextPos = InStr(amount_str, ",")
                            If nextPos <> 0 Then
                                Mid(amount_str, nextPos) = "."
                            End If
                            sqm = sqm & amount_str & ", "
                            sqm = sqm & CStr(9000) & ", "
                            sqm = sqm & "0,0,"
                            sqm = sqm & recTemp.Fields(0).Value & ", "
                            sqm = sqm & "0, "
                            sqm = sqm & CStr(Business_ID) & ", "
                            sqm = sqm & "'" & LoadResString(1934) & ", " & descr(12) & "', "
                            sqm = sqm & "'" & VB6.Format(recTemp.Fields("Datum").Value, "yyyymmdd") & "', "
                            sqm = sqm & recTemp.Fields("OverforingsID").Value & ", '"
                            sqm = sqm & "Patientarvode', '"
                            sqm = sqm & SqlString(recTemp.Fields("KvittoNr").Value) & "')"
                            ConnTemp.Execute(sqm)
                            nextID = nextID + 1
                        End If
                    Else
                        rsMal.Close()
                        rsMal = Nothing
                    End If
                End If

                ' Moves to the next sexport row of the same transfer. The column index loop starts
                ' again at 1 for it.
                recTemp.MoveNext()
            Loop
            ' Each pair gets its own recordset. The next iteration opens a fresh one.
            recTemp.Close()
        Next iMaxSvar
        mark = True
        ' Commits every pair in one step. OngoingTransaction is cleared right after, so a later
        ' error cannot issue a rollback after the commit.
        ConnTemp.CommitTrans()
        OngoingTransaction = False
        ConnTemp.Close()

        recTemp = Nothing
        ' Resource string 702 is shown only after a successful commit.
        MsgBox(LoadResString(702), MsgBoxStyle.Information)
        Cursor.Current = System.Windows.Forms.Cursors.Default
        Me.Close()
        ' Set after the commit so that other code reading this global flag sees it only when the
        ' import succeeded.
        bLaddaÖversikt = True
        Exit Sub
' This is reached from any failure after On Error. The rollback runs only once the transaction has begun.
err_Renamed: 
        If OngoingTransaction Then
            ' Discards every TransReg insert of this run, across all transfers, and clears the
            ' flag.
            ConnTemp.RollbackTrans()
            OngoingTransaction = False
        End If
        ' Closes the write connection on failure as well. The check covers an error that occurred
        ' before the connection was created or opened.
        If Not ConnTemp Is Nothing AndAlso ConnTemp.State <> ObjectStateEnum.adStateClosed Then ConnTemp.Close()
        Cursor.Current = System.Windows.Forms.Cursors.Default
        ' Error 40009 shows resource string 758 followed by sqm, the last SQL text built or
        ' executed before the failure. Any other error shows its number and description.
        Select Case Err.Number
            Case 40009 ' Indatafel
                gsMsg = LoadResString(758) & vbNewLine & sqm
                MsgBox(gsMsg, 11, LoadResString(759))
            Case Else
                MsgBox(Str(Err.Number) & " " & Err.Description, 11, LoadResString(759))
        End Select


	End Sub
	
	''' <summary>
	''' Sets captions, then shows the global cost centre and name in the read-only context fields.
	''' </summary>
	Private Sub frmReimport_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        Translate()
		
		txtCostCenter.Text = gsCostCenter
		txtNamn.Text = gsName
	End Sub
	
	Private Sub frmReimport_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
	End Sub
	
	''' <summary>
	''' Queues the sexport transfers in the selected range that have no TransReg rows for the
	''' current business, filling sDatum and sÖverföringsID. It returns True only if at least one
	''' transfer was queued.
	''' </summary>
	Private Function KontrollOk() As Boolean
		
		' Each call starts over with empty one-slot arrays, so pairs from an earlier click are not
		' posted twice.
		ReDim sDatum(0)
        ReDim sÖverföringsID(0)
		' Compares the two date texts as strings, so the check follows date order only when the
		' combos show a year-first format.
		If SSDateComboTom.Text < SSDateComboFrom.Text Then
			MsgBox(LoadResString(1409), MsgBoxStyle.Exclamation)
			KontrollOk = False
			Exit Function
		End If

        Dim rsmal, rstemp As ADODB.Recordset
        Dim sqls As String

        ' The range bounds are used as typed in the combos and filtered by the business licence
        ' id, the same RID filter cmdStarta_Click applies later.
        sqls = "SELECT OverforingsID, Datum FROM sexport where Datum >= '" & SSDateComboFrom.Text & "' AND "
        sqls = sqls & "Datum <= '" & SSDateComboTom.Text & "' AND RID = " & gsBusinessLicenseID

        rsmal = New ADODB.Recordset
        rsmal.Open(sqls, ConnOpus, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockReadOnly)
        ' No sexport rows in the range: the function exits without assigning a result, so it
        ' returns False.
        If rsmal.EOF = True Then
            rsmal.Close()
            rsmal = Nothing
            MsgBox(LoadResString(1410), MsgBoxStyle.Question)
            Exit Function
        Else
            Do While Not rsmal.EOF
                ' A transfer counts as already imported if any TransReg row has the same business,
                ' transfer id and eight-digit date. One matching row is enough to skip it.
                sqls = "SELECT OverforingsID FROM TRANSREG where Business_ID = " & gsBusiness_ID
                sqls = sqls & " AND OverforingsID = " & rsmal.Fields("OverforingsID").Value
                sqls = sqls & " AND Datum = '" & VB6.Format(rsmal.Fields("Datum").Value, "yyyymmdd") & "'"
                rstemp = New ADODB.Recordset
                rstemp.Open(sqls, ConnOpus, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockReadOnly)
                ' Only transfers with no such row are queued. If the range holds transfers 7 and 8
                ' and TransReg already has 7, only 8 is queued and UBound becomes 1.
                If rstemp.EOF Then
                    ' Both arrays grow by one on every kept row, keeping their indexes aligned.
                    ' The date is stored as text and later compared as text in the sexport query.
                    ReDim Preserve sDatum(UBound(sDatum) + 1)
                    sDatum(UBound(sDatum)) = rsmal.Fields("Datum").Value
                    ReDim Preserve sÖverföringsID(UBound(sÖverföringsID) + 1)
                    sÖverföringsID(UBound(sÖverföringsID)) = rsmal.Fields("OverforingsID").Value
                End If
                rstemp.Close()
                rstemp = Nothing
                rsmal.MoveNext()
            Loop
            rsmal.Close()
            rsmal = Nothing
            ' Everything in the range is already present: the user is told, and nothing is
            ' imported.
            If UBound(sDatum) = 0 Then
                MsgBox(LoadResString(1411), MsgBoxStyle.Question)
                KontrollOk = False
                Exit Function
            End If
            KontrollOk = True
        End If
    End Function
	
	''' <summary>
	''' Fills button and label captions from the resource table. It is called from Load and
	''' overrides the base form's version.
	''' </summary>
	Public Overrides Sub Translate()
        cmdStarta.Text = LoadResString(10)
        cmdAvbryt.Text = LoadResString(4)
        Label8.Text = LoadResString(367)
        Label7.Text = LoadResString(276)
        lblAnsvar.Text = LoadResString(137)
        Label3.Text = LoadResString(194)
        Label1.Text = LoadResString(791)
        Label2.Text = LoadResString(790)
	End Sub
End Class
End Namespace
