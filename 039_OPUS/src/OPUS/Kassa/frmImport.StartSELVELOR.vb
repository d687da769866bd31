#Region "Imports"

Imports VB = Microsoft.VisualBasic
Imports System
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports Microsoft.VisualBasic.Compatibility
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinGrid
Imports OPUS.[Global]

#End Region

Namespace OPUS.Kassa
Partial Friend Class frmImport
    Inherits OPUS.UI.General.frmBase


    ''' <summary>
    ''' Posts every untransferred cash summary in sexport for the current business licence into
    ''' TransReg, one row per non-zero ledger amount, then marks those summaries transferred. It
    ''' returns 0 if it leaves through the error handler after showing a message; on success the
    ''' True assigned at the end becomes -1 as a Short.
    ''' </summary>
    Private Function fStartSELVELOR() As Short

        ' ii holds the next TransID to write. It is read once from TransReg before the loop and
        ' goes up by one only after an INSERT actually runs. When sexport returns no rows it stays
        ' 0, but then no INSERT is ever built.
        Dim ii As Integer
        ' i is the cursor over the untransferred summaries. Every block inside the loop reads
        ' fields of its current row, so it stays open until the loop has finished.
        Dim i As ADODB.Recordset
        ' j is reused for every short lookup. Each block closes it and sets it to Nothing before
        ' the next Open, in both the found and the not-found branches.
        Dim j As ADODB.Recordset
        Dim strSQL As String
        Dim iKontoNr As Integer
        ' i2 runs from 1 to 17 in the column loop and indexes strColName and strKonton at the same
        ' time, so both arrays must keep the same order.
        Dim i2 As Short
        ' Both arrays are used from index 1; element 0 is never assigned. Index 22 of strKonton is
        ' never assigned either, and no lookup reads it.
        Dim strKonton(22) As String
        Dim dBelopp As Double
        ' For each posted column, iPeriodFrom is set to the ActorID from the Business lookup and
        ' written unquoted into the Business_ID value. The later blocks reuse whatever the column
        ' loop last stored.
        Dim iPeriodFrom As Long
        ' strBelopp is the amount as it goes into the SQL text, after the decimal comma has been
        ' replaced.
        Dim strBelopp As String
        ' vPosition is the 1-based position InStr returns. A value of 0 means there is no comma,
        ' and the If treats 0 as False.
        Dim vPosition As Short
        Dim bOverfort As Boolean
        Dim strColName(22) As String
        ' dInbet, dInbet2 and dInbet3 are recomputed for each summary after the column loop, from
        ' fields of the same sexport row.
        Dim dInbet As Double
        Dim dInbet2 As Double
        Dim dInbet3 As Double


        ' Starting at 0 means every exit through Err_Handler returns 0, because the handler never
        ' assigns the function value.
        fStartSELVELOR = 0

        ' Any runtime error jumps to Err_Handler and execution does not resume. This covers a
        ' failed INSERT, a lookup that reads a field at EOF, and a Null converted with CDbl.
        On Error GoTo Err_Handler

        ' Clearing the flag first means an error raised before the second connection exists does
        ' not send the handler into the rollback branch.
        OngoingTransaction = False
        ' Only the error handler at the end resets the cursor to Default.
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        ' This is the summary column for each posting index; index n here pairs with account name
        ' n in strKonton. AvskrivningarFK is used only inside the dInbet sums.
        strColName(1) = "Arvode"
        strColName(2) = "Moms1"
        strColName(3) = "Moms2"
        strColName(4) = "FK_Andel"
        strColName(5) = "FinAvg"
        strColName(6) = "Ranta"
        strColName(7) = "Forsaljning"
        strColName(8) = "Avskrivningar"
        strColName(9) = "KontInbet"
        strColName(10) = "KortInbet"
        strColName(11) = "CashKortInbet"
        strColName(12) = "CentrInbet"
        strColName(13) = "PostGiroInbet"
        strColName(14) = "BankGiroInbet"
        strColName(15) = "Fakturerat"
        strColName(16) = "Utestaende"
        strColName(17) = "Landsting"
        strColName(18) = "AnBet"
        strColName(19) = "InbetMFaktura"
        strColName(20) = "FaktureratFK"
        strColName(21) = "BetalningFK"
        strColName(22) = "AvskrivningarFK"

        ' These are the account names per customer setting; the NO list differs only in the cash
        ' account name. Each name must match AccountName in Account exactly, because the lookups
        ' compare the whole string.
        Select Case gsKund
            Case "SELVELOR"
                ' Arvode is used three ways: by the loop with a reversed sign, by the Lt pair, and
                ' by the Fk pair. Renaming it changes all three lookups.
                strKonton(1) = "Arvode"
                strKonton(2) = "Utgående moms1"
                strKonton(3) = "Utgående moms2"
                strKonton(4) = "Utest. fakturerat FK"
                strKonton(5) = "Finansiella avgifter"
                strKonton(6) = "Ränta"
                strKonton(7) = "Försäljning"
                strKonton(8) = "Avskrivning, fakturor"
                strKonton(9) = "Kassa"
                strKonton(10) = "Betalkort"
                strKonton(11) = "Cashkort"
                strKonton(12) = "Central betalning"
                strKonton(13) = "Postgiro"
                strKonton(14) = "Bankgiro"
                strKonton(15) = "Fakturerat"
                strKonton(16) = "Utest. fakturerat"
                strKonton(17) = "Landstingsandel"
                strKonton(18) = "Utest. ej fakturerat"
                ' After the loop the two arrays no longer line up by index. For example, account
                ' 19 receives strColName(4) and strColName(20), and account 18 receives the
                ' derived dInbet.
                strKonton(19) = "Utest. ej fakturerat FK"
                strKonton(20) = "Tandvårdsintäkter Fkandel"
                strKonton(21) = "Tandvårdsintäkter Ltandel"
            Case "NO"
                strKonton(1) = "Arvode"
                strKonton(2) = "Utgående moms1"
                strKonton(3) = "Utgående moms2"
                strKonton(4) = "Utest. fakturerat FK"
                strKonton(5) = "Finansiella avgifter"
                strKonton(6) = "Ränta"
                strKonton(7) = "Försäljning"
                strKonton(8) = "Avskrivning, fakturor"
                strKonton(9) = "Kasse"
                strKonton(10) = "Betalkort"
                strKonton(11) = "Cashkort"
                strKonton(12) = "Central betalning"
                strKonton(13) = "Postgiro"
                strKonton(14) = "Bankgiro"
                strKonton(15) = "Fakturerat"
                strKonton(16) = "Utest. fakturerat"
                strKonton(17) = "Landstingsandel"
                strKonton(18) = "Utest. ej fakturerat"
                strKonton(19) = "Utest. ej fakturerat FK"
                strKonton(20) = "Tandvårdsintäkter Fkandel"
                strKonton(21) = "Tandvårdsintäkter Ltandel"
        End Select

        ' ProgressBar1 counts summaries and ProgressBar2 counts column steps within the current
        ' summary.
        ProgressBar1.Visible = True

        ' gsBusinessLicenseID is concatenated without quotes, so it must form a numeric literal.
        ' Overfort = 0 picks only summaries not yet transferred, so once the final UPDATE sets
        ' them to 1, a later run skips them.
        strSQL = "SELECT * FROM sexport where overfort = 0 AND RID = " & gsBusinessLicenseID

        i = New ADODB.Recordset
        ' The static cursor is a snapshot taken at Open. The final UPDATE uses the same filter but
        ' runs later, so it marks every row that matches at that moment.
        i.Open(strSQL, ConnOpus, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)


        ProgressBar1.Minimum = 0
        ' A static cursor gives an exact RecordCount, so the bar can count summaries. On an empty
        ' result, Maximum keeps its previous value.
        If Not i.EOF Then ProgressBar1.Maximum = i.RecordCount
        ' Resetting Value to 0 starts the bar from the left on each run. Value then rises by one
        ' per summary up to RecordCount, which equals Maximum.
        ProgressBar1.Value = 0

        If Not i.EOF Then
            ' TransID values come from this single read: the highest existing TransID plus one, or
            ' 1 when the register holds no positive ID. For example, a max of 4711 gives 4712 for
            ' the first posting. Every executed INSERT in the loop uses up one number.
            strSQL = "SELECT max(TransID) as NextID FROM TransReg"

            j = New ADODB.Recordset
            j.Open(strSQL, ConnOpus, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)
            If Not j.EOF Then
                If Not IsDBNull(j.Fields("NextID").Value) AndAlso j.Fields("NextID").Value > 0 Then
                    ii = j.Fields("NextID").Value + 1
                Else
                    ii = 1
                End If
            End If
            ' j is released here so that the Business and Account lookups in the loop can open it
            ' again.
            j.Close()
            j = Nothing
        End If

        ' This is set before the second connection opens so that the handler knows to roll back.
        OngoingTransaction = True

        ' Postings run on a separate connection with its own transaction, so all summaries of the
        ' run are committed or rolled back together. The reads and the status update use ConnOpus
        ' and are not part of that transaction.
        ConnTemp = New ADODB.Connection
        ' Copying ConnOpus.ConnectionString sends the postings to the same database as the reads,
        ' but in a separate session.
        With ConnTemp
            .ConnectionString = ConnOpus.ConnectionString
            .Open()
        End With

        ' Every Execute on ConnTemp from here until CommitTrans belongs to this one transaction.
        ' Statements run on ConnOpus do not.
        ConnTemp.BeginTrans()

        ' Each pass handles one summary in a fixed order: the column loop, then the Landsting
        ' block, the Lt pair, the dInbet, FK and Fk-pair postings, dInbet2, dInbet3, and finally
        ' MoveNext.
        Do While Not i.EOF

            ProgressBar1.Value = ProgressBar1.Value + 1

            ' The second bar counts the 17 column steps of one summary, including the skipped
            ' ones.
            ProgressBar2.Maximum = 17
            ' Maximum and Value are reset for every summary, so the inner bar restarts at 0 for
            ' each row.
            ProgressBar2.Minimum = 0

            ProgressBar2.Value = 0


            ' Only indices 1 to 17 pass through this loop. Names 18 to 21 are used solely by the
            ' fixed blocks that follow it.
            For i2 = 1 To 17

                ProgressBar2.Value = ProgressBar2.Value + 1

                ' Columns 4, 15, 16 and 17 are not posted in this loop. Columns 4, 16 and 17 are
                ' posted after it with derived or paired amounts. Fakturerat (15) only enters
                ' through dInbet and dInbet2.
                If (i2 = 4) Or (i2 = 15) Or (i2 = 16) Or (i2 = 17) Then

                Else

                    ' Business_ID for the postings is the ActorID of the business whose licence
                    ' matches the summary's RID. It depends only on the summary but is read again
                    ' for each posted column.
                    strSQL = "Select ActorID as Business_ID From Business " & "where businesslicenseid = " & i.Fields("RID").Value

                    j = New ADODB.Recordset
                    j.Open(strSQL, ConnOpus, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)

                    If j.Fields("Business_id").Value <> 0 Then
                        iPeriodFrom = j.Fields("Business_id").Value
                    Else
                        iPeriodFrom = 0
                    End If
                    j.Close()
                    j = Nothing

                    strSQL = "SELECT max(TransID)FROM TransReg"

                    ' Accounts are scoped to the BLID of the active business and compared as
                    ' quoted text, not to the summary's RID. The active business must therefore
                    ' match the licence being transferred.
                    strSQL = "SELECT ExternNo FROM Account WHERE Accounting_ID = '" & CType(OPUSGlobal.Instance.ActiveBusiness, OPUS.Data.Main.BusinessBase).BLID & "' AND "
                    ' The account name goes inside single quotes. None of the names in either list
                    ' contains an apostrophe, so the literal stays closed.
                    strSQL = strSQL & "AccountName = '" & strKonton(i2) & "'"

                    j = New ADODB.Recordset
                    ' The lookup runs on ConnOpus, outside ConnTemp's transaction, so it does not
                    ' see postings made earlier in this run.
                    j.Open(strSQL, ConnOpus, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)

                    ' The account is found by exact name within the active business, and its
                    ' ExternNo becomes KontoID. If a name has no row in Account, reading a field
                    ' at EOF raises an error; the error handler then rolls back every posting of
                    ' this run. An ExternNo of 0 skips the column.
                    If j.Fields(0).Value <> 0 Then
                        ' iKontoNr keeps this ExternNo until the next lookup overwrites it or the
                        ' Else branch sets it to 0.
                        iKontoNr = j.Fields(0).Value

                        ' j is closed before the INSERT is built so the next lookup can reuse it.
                        ' The Else branch closes it in the not-found case as well.
                        j.Close()
                        j = Nothing

                        strSQL = "INSERT INTO TransReg "
                        strSQL = strSQL & "([TransID],[Status] ,[KvittoID],[KontoID] ,[Belopp] ,[Kod] ,[AvstamningsID]"
                        strSQL = strSQL & " ,[ExportID] ,[ImportID],[BehandlarID] ,[Business_ID] ,[Text] ,[Datum] ,[OverforingsID]"
                        strSQL = strSQL & " ,[KontoBenamning] ,[Kvittointervall] ,[Account_InternNo]) "

                        strSQL = strSQL & "VALUES( "
                        ' Str formats without regard to culture and puts a space in front of
                        ' positive numbers, for example " 4712". That is why IDs need no comma
                        ' fix, while amounts built with CStr do.
                        strSQL = strSQL & Str(ii) & ", "
                        ' Every posting written by this function carries the status text 'Ö',
                        ' including the derived postings after the loop.
                        strSQL = strSQL & "'Ö', "

                        strSQL = strSQL & "0, "
                        strSQL = strSQL & Str(iKontoNr) & ", "

                        ' Fee, VAT, financial charges, interest and sales columns are posted with
                        ' reversed sign; the payment columns keep their stored sign. For example,
                        ' Arvode 500 is written as -500.
                        If (i2 = 1) Or (i2 = 2) Or (i2 = 3) Or (i2 = 5) Or (i2 = 6) Or (i2 = 7) Then
                            ' CDbl on a Null column value raises an error, so a summary with a
                            ' Null in a posted column sends the whole run to the rollback.
                            dBelopp = -CDbl(i.Fields(strColName(i2)).Value)
                        Else
                            dBelopp = CDbl(i.Fields(strColName(i2)).Value)
                        End If

                        strBelopp = CStr(dBelopp)

                        ' CStr follows the current culture, so with a comma decimal separator
                        ' 1234.5 becomes "1234,5". That comma would split the VALUES list, so the
                        ' first comma is overwritten in place by a dot. Mid replaces one
                        ' character, so "-1234,5" becomes "-1234.5".
                        vPosition = InStr(strBelopp, ",")
                        If vPosition Then
                            ' CStr of a Double never inserts group separators, so at most one
                            ' comma can appear and replacing only the first one is enough.
                            Mid(strBelopp, vPosition) = "."
                        End If

                        strSQL = strSQL & strBelopp & ", "

                        ' This is the payment channel for the Kod column. Postgiro gets 3005 and
                        ' Bankgiro 3004, so the codes do not follow the column order. Every other
                        ' column gets 3000.
                        If i2 = 9 Then
                            strSQL = strSQL & CStr(3001) & ", "
                        ElseIf i2 = 10 Then
                            strSQL = strSQL & CStr(3002) & ", "
                        ElseIf i2 = 11 Then
                            strSQL = strSQL & CStr(3003) & ", "
                        ElseIf i2 = 13 Then
                            strSQL = strSQL & CStr(3005) & ", "
                        ElseIf i2 = 14 Then
                            strSQL = strSQL & CStr(3004) & ", "
                        Else
                            strSQL = strSQL & "3000, "
                        End If

                        ' i.Fields(0) is the first column of the sexport row in table order,
                        ' because the SELECT uses *. Reordering that table's columns changes what
                        ' is written here.
                        strSQL = strSQL & "0,0,"
                        strSQL = strSQL & i.Fields(0).Value & ", "
                        strSQL = strSQL & "0, "
                        ' iPeriodFrom goes in unquoted, so the ActorID must be numeric.
                        strSQL = strSQL & iPeriodFrom & ", "
                        ' Any gsKund other than NO, including SELVELOR, gets the Swedish posting
                        ' text.
                        Select Case gsKund
                            Case "NO"
                                ' The posting text depends on the customer setting; NO uses
                                ' Norwegian wording.
                                strSQL = strSQL & "'Overføring, " & strKonton(i2) & "', "
                            Case Else
                                strSQL = strSQL & "'Överföring Opus, " & strKonton(i2) & "', "
                        End Select

                        ' VB6.Format with yyyymmdd writes the summary date as eight digits, year
                        ' then month then day, with no separators. The result does not depend on
                        ' the culture's date format.
                        strSQL = strSQL & "'" & VB6.Format(i.Fields("Datum").Value, "yyyymmdd") & "', "
                        ' OverforingsID is taken from the summary and inserted without quotes, so
                        ' every posting for one summary shares it.
                        strSQL = strSQL & "" & i.Fields("OverforingsID").Value & ", '"
                        strSQL = strSQL & strKonton(i2) & "', '"

                        strSQL = strSQL & i.Fields("KvittoNr").Value & "')"

                        ' A row with a zero amount or no account number is built but not executed,
                        ' and ii is not advanced. The TransIDs actually written therefore stay
                        ' consecutive.
                        If (dBelopp <> 0) And (i2 <> 15) And (iKontoNr <> 0) Then
                            ConnTemp.Execute(strSQL)
                            ii = ii + 1
                        End If

                    Else

                        ' An ExternNo of 0 means the account exists but has no number. iKontoNr is
                        ' set to 0 so that state cannot carry into the next column.
                        iKontoNr = 0
                        j.Close()
                        j = Nothing
                    End If

                End If

            Next i2

            ' dInbet and dInbet2 split Utestaende between two receivable accounts. Every other
            ' term appears in both with opposite sign, so dInbet + dInbet2 equals Utestaende. For
            ' example, Utestaende 1000, fakturerat 400, CentrInbet 100 and the rest 0 give dInbet
            ' 700 and dInbet2 300.
            dInbet = CDbl(i.Fields("Utestaende").Value - i.Fields("fakturerat").Value + i.Fields("CentrInbet").Value)
            dInbet = CDbl(dInbet + i.Fields("PostGiroInbet").Value + i.Fields("BankGiroInbet").Value + i.Fields("InbetMFaktura").Value)
            ' Each field is read directly by name rather than through strColName, so a Null in any
            ' of them raises an error and rolls back the run.
            dInbet = CDbl(dInbet + i.Fields("Avskrivningar").Value - i.Fields("AvskrivningarFK").Value - i.Fields("BetalningFK").Value)

            dInbet2 = CDbl(i.Fields("fakturerat").Value - i.Fields("CentrInbet").Value - i.Fields("PostGiroInbet").Value)
            dInbet2 = CDbl(dInbet2 - i.Fields("BankGiroInbet").Value - i.Fields("InbetMFaktura").Value)
            dInbet2 = CDbl(dInbet2 - i.Fields("Avskrivningar").Value + i.Fields("AvskrivningarFK").Value + i.Fields("BetalningFK").Value)

            ' This is the open FK amount: what was invoiced to FK less what FK paid and what was
            ' written off. For example, 600 - 200 - 50 = 350.
            dInbet3 = CDbl(i.Fields("FaktureratFK").Value - i.Fields("BetalningFK").Value - i.Fields("AvskrivningarFK").Value)


            'Sammanställd sats mot landstinget
            '------------------------------------------------------------------------------------

            dBelopp = 0

            ' This block posts the county share as stored.
            strSQL = "SELECT ExternNo FROM Account WHERE Accounting_ID = '" & CType(OPUSGlobal.Instance.ActiveBusiness, OPUS.Data.Main.BusinessBase).BLID & "' AND "
            ' The Landsting account gets Kod 3000 and the county share with its stored sign, not
            ' reversed like the fee columns in the loop.
            strSQL = strSQL & "AccountName = '" & strKonton(17) & "'"

            j = New ADODB.Recordset
            j.Open(strSQL, ConnOpus, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)

            If j.Fields(0).Value <> 0 Then
                iKontoNr = j.Fields(0).Value

                j.Close()
                j = Nothing
                strSQL = "INSERT INTO TransReg "
                strSQL = strSQL & "([TransID],[Status] ,[KvittoID],[KontoID] ,[Belopp] ,[Kod] ,[AvstamningsID]"
                strSQL = strSQL & " ,[ExportID] ,[ImportID],[BehandlarID] ,[Business_ID] ,[Text] ,[Datum] ,[OverforingsID]"
                strSQL = strSQL & " ,[KontoBenamning] ,[Kvittointervall] ,[Account_InternNo]) "

                strSQL = strSQL & "VALUES( "
                strSQL = strSQL & Str(ii) & ", "
                strSQL = strSQL & "'Ö', "
                strSQL = strSQL & "0, "
                strSQL = strSQL & Str(iKontoNr) & ", "

                ' dBelopp is assigned only when the Landsting account has a number. The following
                ' test relies on this value, or on the 0 it was reset to before this block.
                dBelopp = CDbl(i.Fields(strColName(17)).Value)
                strBelopp = CStr(dBelopp)

                vPosition = InStr(strBelopp, ",")
                If vPosition Then
                    Mid(strBelopp, vPosition) = "."
                End If

                strSQL = strSQL & strBelopp & ", "
                strSQL = strSQL & "3000, "
                strSQL = strSQL & "0,0,"
                strSQL = strSQL & i.Fields(0).Value & ", "
                strSQL = strSQL & "0, "
                strSQL = strSQL & iPeriodFrom & ", "
                Select Case gsKund
                    Case "NO"
                        strSQL = strSQL & "'Overføring, " & strKonton(17) & "', "
                    Case Else
                        strSQL = strSQL & "'Överföring Opus, " & strKonton(17) & "', "
                End Select

                strSQL = strSQL & "'" & VB6.Format(i.Fields("Datum").Value, "yyyymmdd") & "', "
                strSQL = strSQL & "" & i.Fields("OverforingsID").Value & ", '"
                strSQL = strSQL & strKonton(17) & "', '"
                strSQL = strSQL & i.Fields("KvittoNr").Value & "')"

                If (dBelopp <> 0) And (iKontoNr <> 0) Then
                    ConnTemp.Execute(strSQL)
                    ii = ii + 1
                End If
            End If

            ' This tests the Landsting amount from the block above, so a negative county share
            ' skips the Arvode/Ltandel pair. When the Landsting account was not found, dBelopp is
            ' still 0 and the pair is posted.
            If dBelopp >= 0 Then

                ' The Arvode half and the Ltandel half each do their own lookup. If one account is
                ' missing a number, only that half is skipped and the other is still posted.
                strSQL = "SELECT ExternNo FROM Account WHERE Accounting_ID = '" & CType(OPUSGlobal.Instance.ActiveBusiness, OPUS.Data.Main.BusinessBase).BLID & "' AND "
                strSQL = strSQL & "AccountName = '" & strKonton(1) & "'"

                j = New ADODB.Recordset
                j.Open(strSQL, ConnOpus, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)

                If j.Fields(0).Value <> 0 Then
                    iKontoNr = j.Fields(0).Value

                    j.Close()
                    j = Nothing
                    strSQL = "INSERT INTO TransReg "
                    strSQL = strSQL & "([TransID],[Status] ,[KvittoID],[KontoID] ,[Belopp] ,[Kod] ,[AvstamningsID]"
                    strSQL = strSQL & " ,[ExportID] ,[ImportID],[BehandlarID] ,[Business_ID] ,[Text] ,[Datum] ,[OverforingsID]"
                    strSQL = strSQL & " ,[KontoBenamning] ,[Kvittointervall] ,[Account_InternNo]) "

                    strSQL = strSQL & "VALUES( "
                    strSQL = strSQL & Str(ii) & ", "
                    strSQL = strSQL & "'Ö', "
                    strSQL = strSQL & "0, "
                    strSQL = strSQL & Str(iKontoNr) & ", "

                    ' This posting and the Ltandel posting below carry the same Landsting amount
                    ' with opposite signs, so together they net to zero.
                    dBelopp = CDbl(i.Fields(strColName(17)).Value)
                    strBelopp = CStr(dBelopp)

                    vPosition = InStr(strBelopp, ",")
                    If vPosition Then
                        Mid(strBelopp, vPosition) = "."
                    End If

                    strSQL = strSQL & strBelopp & ", "
                    strSQL = strSQL & "3000, "
                    strSQL = strSQL & "0,0,"
                    strSQL = strSQL & i.Fields(0).Value & ", "
                    strSQL = strSQL & "0, "
                    strSQL = strSQL & iPeriodFrom & ", "
                    ' This text is fixed and does not switch on gsKund, unlike the transfer
                    ' postings.
                    strSQL = strSQL & "'Automatkontering, Lt', "
                    strSQL = strSQL & "'" & VB6.Format(i.Fields("Datum").Value, "yyyymmdd") & "', "
                    strSQL = strSQL & "" & i.Fields("OverforingsID").Value & ", '"
                    strSQL = strSQL & strKonton(1) & "', '"
                    strSQL = strSQL & i.Fields("KvittoNr").Value & "')"

                    If (dBelopp <> 0) And (iKontoNr <> 0) Then
                        ConnTemp.Execute(strSQL)
                        ii = ii + 1
                    End If
                End If


                strSQL = "SELECT ExternNo FROM Account WHERE Accounting_ID = '" & CType(OPUSGlobal.Instance.ActiveBusiness, OPUS.Data.Main.BusinessBase).BLID & "' AND "
                strSQL = strSQL & "AccountName = '" & strKonton(21) & "'"

                j = New ADODB.Recordset
                j.Open(strSQL, ConnOpus, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)

                If j.Fields(0).Value <> 0 Then
                    iKontoNr = j.Fields(0).Value

                    j.Close()
                    j = Nothing
                    strSQL = "INSERT INTO TransReg"
                    strSQL = strSQL & "([TransID],[Status] ,[KvittoID],[KontoID] ,[Belopp] ,[Kod] ,[AvstamningsID]"
                    strSQL = strSQL & " ,[ExportID] ,[ImportID],[BehandlarID] ,[Business_ID] ,[Text] ,[Datum] ,[OverforingsID]"
                    strSQL = strSQL & " ,[KontoBenamning] ,[Kvittointervall] ,[Account_InternNo])  "

                    strSQL = strSQL & "VALUES( "
                    strSQL = strSQL & Str(ii) & ", "
                    strSQL = strSQL & "'Ö', "
                    strSQL = strSQL & "0, "
                    strSQL = strSQL & Str(iKontoNr) & ", "

                    ' For example, a Landsting amount of 250 posts +250 to Landstingsandel, +250
                    ' to Arvode, and -250 to Tandvårdsintäkter Ltandel. The negation happens
                    ' before the zero test, which gives the same outcome.
                    dBelopp = -CDbl(i.Fields(strColName(17)).Value)
                    strBelopp = CStr(dBelopp)

                    vPosition = InStr(strBelopp, ",")
                    If vPosition Then
                        Mid(strBelopp, vPosition) = "."
                    End If

                    strSQL = strSQL & strBelopp & ", "
                    strSQL = strSQL & "3000, "
                    strSQL = strSQL & "0,0,"
                    strSQL = strSQL & i.Fields(0).Value & ", "
                    strSQL = strSQL & "0, "
                    strSQL = strSQL & iPeriodFrom & ", "
                    strSQL = strSQL & "'Automatkontering, Lt', "
                    strSQL = strSQL & "'" & VB6.Format(i.Fields("Datum").Value, "yyyymmdd") & "', "
                    strSQL = strSQL & "" & i.Fields("OverforingsID").Value & ", '"
                    strSQL = strSQL & strKonton(21) & "', '"
                    strSQL = strSQL & i.Fields("KvittoNr").Value & "')"

                    If (dBelopp <> 0) And (iKontoNr <> 0) Then
                        ConnTemp.Execute(strSQL)
                        ii = ii + 1
                    End If
                End If

            End If

            ' dInbet goes to the Utest. ej fakturerat account.
            strSQL = "SELECT ExternNo FROM Account WHERE Accounting_ID = '" & CType(OPUSGlobal.Instance.ActiveBusiness, OPUS.Data.Main.BusinessBase).BLID & "' AND "
            strSQL = strSQL & "AccountName = '" & strKonton(18) & "'"

            j = New ADODB.Recordset
            j.Open(strSQL, ConnOpus, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)

            If j.Fields(0).Value <> 0 Then
                iKontoNr = j.Fields(0).Value

                j.Close()
                j = Nothing
                strSQL = "INSERT INTO TransReg "
                strSQL = strSQL & "([TransID],[Status] ,[KvittoID],[KontoID] ,[Belopp] ,[Kod] ,[AvstamningsID]"
                strSQL = strSQL & " ,[ExportID] ,[ImportID],[BehandlarID] ,[Business_ID] ,[Text] ,[Datum] ,[OverforingsID]"
                strSQL = strSQL & " ,[KontoBenamning] ,[Kvittointervall] ,[Account_InternNo]) "

                strSQL = strSQL & "VALUES( "
                strSQL = strSQL & Str(ii) & ", "
                strSQL = strSQL & "'Ö', "
                strSQL = strSQL & "0, "
                strSQL = strSQL & Str(iKontoNr) & ", "

                ' dInbet can be negative; only an exact 0 skips the posting.
                dBelopp = dInbet
                strBelopp = CStr(dBelopp)

                vPosition = InStr(strBelopp, ",")
                If vPosition Then
                    Mid(strBelopp, vPosition) = "."
                End If

                strSQL = strSQL & strBelopp & ", "
                strSQL = strSQL & "3000, "
                strSQL = strSQL & "0,0,"
                strSQL = strSQL & i.Fields(0).Value & ", "
                strSQL = strSQL & "0, "
                strSQL = strSQL & iPeriodFrom & ", "
                Select Case gsKund
                    Case "NO"
                        strSQL = strSQL & "'Overføring, " & strKonton(18) & "', "
                    Case Else
                        strSQL = strSQL & "'Överföring Opus, " & strKonton(18) & "', "
                End Select

                strSQL = strSQL & "'" & VB6.Format(i.Fields("Datum").Value, "yyyymmdd") & "', "
                strSQL = strSQL & "" & i.Fields("OverforingsID").Value & ", '"
                strSQL = strSQL & strKonton(18) & "', '"
                strSQL = strSQL & i.Fields("KvittoNr").Value & "')"

                If (dBelopp <> 0) And (iKontoNr <> 0) Then
                    ConnTemp.Execute(strSQL)
                    ii = ii + 1
                End If
            End If

            strSQL = "SELECT ExternNo FROM Account WHERE Accounting_ID = '" & CType(OPUSGlobal.Instance.ActiveBusiness, OPUS.Data.Main.BusinessBase).BLID & "' AND "
            strSQL = strSQL & "AccountName = '" & strKonton(19) & "'"

            j = New ADODB.Recordset
            j.Open(strSQL, ConnOpus, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)

            If j.Fields(0).Value <> 0 Then
                iKontoNr = j.Fields(0).Value

                j.Close()
                j = Nothing
                strSQL = "INSERT INTO TransReg "
                strSQL = strSQL & "([TransID],[Status] ,[KvittoID],[KontoID] ,[Belopp] ,[Kod] ,[AvstamningsID]"
                strSQL = strSQL & " ,[ExportID] ,[ImportID],[BehandlarID] ,[Business_ID] ,[Text] ,[Datum] ,[OverforingsID]"
                strSQL = strSQL & " ,[KontoBenamning] ,[Kvittointervall] ,[Account_InternNo]) "

                strSQL = strSQL & "VALUES( "
                strSQL = strSQL & Str(ii) & ", "
                strSQL = strSQL & "'Ö', "
                strSQL = strSQL & "0, "
                strSQL = strSQL & Str(iKontoNr) & ", "

                ' For example, FK_Andel 300 and FaktureratFK 200 post +300 here and -200 in the
                ' next block to the same account, leaving it 100 higher.
                dBelopp = CDbl(i.Fields(strColName(4)).Value)
                strBelopp = CStr(dBelopp)

                vPosition = InStr(strBelopp, ",")
                If vPosition Then
                    Mid(strBelopp, vPosition) = "."
                End If

                strSQL = strSQL & strBelopp & ", "
                strSQL = strSQL & "3000, "
                strSQL = strSQL & "0,0,"
                strSQL = strSQL & i.Fields(0).Value & ", "
                strSQL = strSQL & "0, "
                strSQL = strSQL & iPeriodFrom & ", "
                Select Case gsKund
                    Case "NO"
                        strSQL = strSQL & "'Overføring, " & strKonton(19) & "', "
                    Case Else
                        strSQL = strSQL & "'Överföring Opus, " & strKonton(19) & "', "
                End Select

                strSQL = strSQL & "'" & VB6.Format(i.Fields("Datum").Value, "yyyymmdd") & "', "
                strSQL = strSQL & "" & i.Fields("OverforingsID").Value & ", '"
                strSQL = strSQL & strKonton(19) & "', '"
                strSQL = strSQL & i.Fields("KvittoNr").Value & "')"

                If (dBelopp <> 0) And (iKontoNr <> 0) Then
                    ConnTemp.Execute(strSQL)
                    ii = ii + 1
                End If
            End If

            ' This is the same account as the posting above, but it carries FaktureratFK negated.
            ' The zero check below tests the un-negated value, which gives the same result.
            strSQL = "SELECT ExternNo FROM Account WHERE Accounting_ID = '" & CType(OPUSGlobal.Instance.ActiveBusiness, OPUS.Data.Main.BusinessBase).BLID & "' AND "
            strSQL = strSQL & "AccountName = '" & strKonton(19) & "'"

            j = New ADODB.Recordset
            j.Open(strSQL, ConnOpus, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)

            If j.Fields(0).Value <> 0 Then
                iKontoNr = j.Fields(0).Value

                j.Close()
                j = Nothing
                strSQL = "INSERT INTO TransReg "
                strSQL = strSQL & "([TransID],[Status] ,[KvittoID],[KontoID] ,[Belopp] ,[Kod] ,[AvstamningsID]"
                strSQL = strSQL & " ,[ExportID] ,[ImportID],[BehandlarID] ,[Business_ID] ,[Text] ,[Datum] ,[OverforingsID]"
                strSQL = strSQL & " ,[KontoBenamning] ,[Kvittointervall] ,[Account_InternNo]) "

                strSQL = strSQL & "VALUES( "
                strSQL = strSQL & Str(ii) & ", "
                strSQL = strSQL & "'Ö', "
                strSQL = strSQL & "0, "
                strSQL = strSQL & Str(iKontoNr) & ", "

                dBelopp = CDbl(i.Fields(strColName(20)).Value)
                strBelopp = CStr(-dBelopp)

                vPosition = InStr(strBelopp, ",")
                If vPosition Then
                    Mid(strBelopp, vPosition) = "."
                End If

                strSQL = strSQL & strBelopp & ", "
                strSQL = strSQL & "3000, "
                strSQL = strSQL & "0,0,"
                strSQL = strSQL & i.Fields(0).Value & ", "
                strSQL = strSQL & "0, "
                strSQL = strSQL & iPeriodFrom & ", "
                Select Case gsKund
                    Case "NO"
                        strSQL = strSQL & "'Overføring, " & strKonton(19) & "', "
                    Case Else
                        strSQL = strSQL & "'Överföring Opus, " & strKonton(19) & "', "
                End Select

                strSQL = strSQL & "'" & VB6.Format(i.Fields("Datum").Value, "yyyymmdd") & "', "
                strSQL = strSQL & "" & i.Fields("OverforingsID").Value & ", '"
                strSQL = strSQL & strKonton(19) & "', '"
                strSQL = strSQL & i.Fields("KvittoNr").Value & "')"

                If (dBelopp <> 0) And (iKontoNr <> 0) Then
                    ConnTemp.Execute(strSQL)
                    ii = ii + 1
                End If
            End If

            strSQL = "SELECT ExternNo FROM Account WHERE Accounting_ID = '" & CType(OPUSGlobal.Instance.ActiveBusiness, OPUS.Data.Main.BusinessBase).BLID & "' AND "
            ' Unlike the Lt pair, this Fk pair is not conditioned on any earlier amount and runs
            ' for every summary.
            strSQL = strSQL & "AccountName = '" & strKonton(1) & "'"

            j = New ADODB.Recordset
            j.Open(strSQL, ConnOpus, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)

            ' Arvode receives +FK_Andel here and the Fkandel account receives -FK_Andel below, so
            ' the pair nets to zero.
            If j.Fields(0).Value <> 0 Then
                iKontoNr = j.Fields(0).Value

                j.Close()
                j = Nothing
                strSQL = "INSERT INTO TransReg "
                strSQL = strSQL & "([TransID],[Status] ,[KvittoID],[KontoID] ,[Belopp] ,[Kod] ,[AvstamningsID]"
                strSQL = strSQL & " ,[ExportID] ,[ImportID],[BehandlarID] ,[Business_ID] ,[Text] ,[Datum] ,[OverforingsID]"
                strSQL = strSQL & " ,[KontoBenamning] ,[Kvittointervall] ,[Account_InternNo]) "

                strSQL = strSQL & "VALUES( "
                strSQL = strSQL & Str(ii) & ", "
                strSQL = strSQL & "'Ö', "
                strSQL = strSQL & "0, "
                strSQL = strSQL & Str(iKontoNr) & ", "

                dBelopp = CDbl(i.Fields(strColName(4)).Value)
                strBelopp = CStr(dBelopp)

                vPosition = InStr(strBelopp, ",")
                If vPosition Then
                    Mid(strBelopp, vPosition) = "."
                End If

                strSQL = strSQL & strBelopp & ", "
                strSQL = strSQL & "3000, "
                strSQL = strSQL & "0,0,"
                strSQL = strSQL & i.Fields(0).Value & ", "
                strSQL = strSQL & "0, "
                strSQL = strSQL & iPeriodFrom & ", "
                ' This is a fixed text as well, the same for every customer setting.
                strSQL = strSQL & "'Automatkontering, Fk', "
                strSQL = strSQL & "'" & VB6.Format(i.Fields("Datum").Value, "yyyymmdd") & "', "
                strSQL = strSQL & "" & i.Fields("OverforingsID").Value & ", '"
                strSQL = strSQL & strKonton(1) & "', '"
                strSQL = strSQL & i.Fields("KvittoNr").Value & "')"

                If (dBelopp <> 0) And (iKontoNr <> 0) Then
                    ConnTemp.Execute(strSQL)
                    ii = ii + 1
                End If
            End If

            strSQL = "SELECT ExternNo FROM Account WHERE Accounting_ID = '" & CType(OPUSGlobal.Instance.ActiveBusiness, OPUS.Data.Main.BusinessBase).BLID & "' AND "
            strSQL = strSQL & "AccountName = '" & strKonton(20) & "'"

            j = New ADODB.Recordset
            j.Open(strSQL, ConnOpus, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)

            If j.Fields(0).Value <> 0 Then
                iKontoNr = j.Fields(0).Value

                j.Close()
                j = Nothing
                strSQL = "INSERT INTO TransReg "
                strSQL = strSQL & "([TransID],[Status] ,[KvittoID],[KontoID] ,[Belopp] ,[Kod] ,[AvstamningsID]"
                strSQL = strSQL & " ,[ExportID] ,[ImportID],[BehandlarID] ,[Business_ID] ,[Text] ,[Datum] ,[OverforingsID]"
                strSQL = strSQL & " ,[KontoBenamning] ,[Kvittointervall] ,[Account_InternNo]) "

                strSQL = strSQL & "VALUES( "
                strSQL = strSQL & Str(ii) & ", "
                strSQL = strSQL & "'Ö', "
                strSQL = strSQL & "0, "
                strSQL = strSQL & Str(iKontoNr) & ", "

                dBelopp = CDbl(i.Fields(strColName(4)).Value)
                ' Only the SQL text is negated; dBelopp keeps the stored FK_Andel, so the zero
                ' test below sees the un-negated amount.
                strBelopp = CStr(-dBelopp)

                vPosition = InStr(strBelopp, ",")
                If vPosition Then
                    Mid(strBelopp, vPosition) = "."
                End If

                strSQL = strSQL & strBelopp & ", "
                strSQL = strSQL & "3000, "
                strSQL = strSQL & "0,0,"
                strSQL = strSQL & i.Fields(0).Value & ", "
                strSQL = strSQL & "0, "
                strSQL = strSQL & iPeriodFrom & ", "
                strSQL = strSQL & "'Automatkontering, Fk', "
                strSQL = strSQL & "'" & VB6.Format(i.Fields("Datum").Value, "yyyymmdd") & "', "
                strSQL = strSQL & "" & i.Fields("OverforingsID").Value & ", '"
                strSQL = strSQL & strKonton(20) & "', '"
                strSQL = strSQL & i.Fields("KvittoNr").Value & "')"

                If (dBelopp <> 0) And (iKontoNr <> 0) Then
                    ConnTemp.Execute(strSQL)
                    ii = ii + 1
                End If
            End If


            ' dInbet2 goes to the Utest. fakturerat account.
            strSQL = "SELECT ExternNo FROM Account WHERE Accounting_ID = '" & CType(OPUSGlobal.Instance.ActiveBusiness, OPUS.Data.Main.BusinessBase).BLID & "' AND "
            strSQL = strSQL & "AccountName = '" & strKonton(16) & "'"

            j = New ADODB.Recordset
            j.Open(strSQL, ConnOpus, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)

            If j.Fields(0).Value <> 0 Then
                iKontoNr = j.Fields(0).Value

                j.Close()
                j = Nothing
                strSQL = "INSERT INTO TransReg "
                strSQL = strSQL & "([TransID],[Status] ,[KvittoID],[KontoID] ,[Belopp] ,[Kod] ,[AvstamningsID]"
                strSQL = strSQL & " ,[ExportID] ,[ImportID],[BehandlarID] ,[Business_ID] ,[Text] ,[Datum] ,[OverforingsID]"
                strSQL = strSQL & " ,[KontoBenamning] ,[Kvittointervall] ,[Account_InternNo]) "

                strSQL = strSQL & "VALUES( "
                strSQL = strSQL & Str(ii) & ", "
                strSQL = strSQL & "'Ö', "
                strSQL = strSQL & "0, "
                strSQL = strSQL & Str(iKontoNr) & ", "

                ' Continuing the dInbet example, fakturerat 400 less CentrInbet 100 gives 300
                ' here, and with dInbet 700 the two accounts together receive the full Utestaende
                ' of 1000.
                dBelopp = dInbet2
                strBelopp = CStr(dBelopp)

                vPosition = InStr(strBelopp, ",")
                If vPosition Then
                    Mid(strBelopp, vPosition) = "."
                End If

                strSQL = strSQL & strBelopp & ", "
                strSQL = strSQL & "3000, "
                strSQL = strSQL & "0,0,"
                strSQL = strSQL & i.Fields(0).Value & ", "
                strSQL = strSQL & "0, "
                strSQL = strSQL & iPeriodFrom & ", "
                Select Case gsKund
                    Case "NO"
                        strSQL = strSQL & "'Overføring, " & strKonton(16) & "', "
                    Case Else
                        strSQL = strSQL & "'Överföring Opus, " & strKonton(16) & "', "
                End Select

                strSQL = strSQL & "'" & VB6.Format(i.Fields("Datum").Value, "yyyymmdd") & "', "
                strSQL = strSQL & "" & i.Fields("OverforingsID").Value & ", '"
                strSQL = strSQL & strKonton(16) & "', '"
                strSQL = strSQL & i.Fields("KvittoNr").Value & "')"

                If (dBelopp <> 0) And (iKontoNr <> 0) Then
                    ConnTemp.Execute(strSQL)
                    ii = ii + 1
                End If
            End If


            ' dInbet3 goes to the Utest. fakturerat FK account.
            strSQL = "SELECT ExternNo FROM Account WHERE Accounting_ID = '" & CType(OPUSGlobal.Instance.ActiveBusiness, OPUS.Data.Main.BusinessBase).BLID & "' AND "
            strSQL = strSQL & "AccountName = '" & strKonton(4) & "'"

            j = New ADODB.Recordset
            j.Open(strSQL, ConnOpus, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)

            If j.Fields(0).Value <> 0 Then
                iKontoNr = j.Fields(0).Value

                j.Close()
                j = Nothing
                strSQL = "INSERT INTO TransReg "
                strSQL = strSQL & "([TransID],[Status] ,[KvittoID],[KontoID] ,[Belopp] ,[Kod] ,[AvstamningsID]"
                strSQL = strSQL & " ,[ExportID] ,[ImportID],[BehandlarID] ,[Business_ID] ,[Text] ,[Datum] ,[OverforingsID]"
                strSQL = strSQL & " ,[KontoBenamning] ,[Kvittointervall] ,[Account_InternNo]) "

                strSQL = strSQL & "VALUES( "
                strSQL = strSQL & Str(ii) & ", "
                strSQL = strSQL & "'Ö', "
                strSQL = strSQL & "0, "
                strSQL = strSQL & Str(iKontoNr) & ", "

                ' dInbet3 can be negative when FK paid or wrote off more than was invoiced; only
                ' an exact 0 skips the posting.
                dBelopp = dInbet3
                strBelopp = CStr(dBelopp)

                vPosition = InStr(strBelopp, ",")
                If vPosition Then
                    Mid(strBelopp, vPosition) = "."
                End If

                strSQL = strSQL & strBelopp & ", "
                strSQL = strSQL & "3000, "
                strSQL = strSQL & "0,0,"
                strSQL = strSQL & i.Fields(0).Value & ", "
                strSQL = strSQL & "0, "
                strSQL = strSQL & iPeriodFrom & ", "
                Select Case gsKund
                    Case "NO"
                        strSQL = strSQL & "'Overføring Opus, " & strKonton(4) & "', "
                    Case Else
                        strSQL = strSQL & "'Överföring Opus, " & strKonton(4) & "', "
                End Select

                strSQL = strSQL & "'" & VB6.Format(i.Fields("Datum").Value, "yyyymmdd") & "', "
                strSQL = strSQL & "" & i.Fields("OverforingsID").Value & ", '"
                strSQL = strSQL & strKonton(4) & "', '"
                strSQL = strSQL & i.Fields("KvittoNr").Value & "')"

                If (dBelopp <> 0) And (iKontoNr <> 0) Then
                    ConnTemp.Execute(strSQL)
                    ii = ii + 1
                End If
            End If

            ' The cursor advances only after all postings for this summary, because every block
            ' above reads fields of the current row.
            i.MoveNext()

        Loop

        ' The summary cursor is closed before the status update. Its rows are not needed again,
        ' because the UPDATE selects them again by filter.
        i.Close()

        bOverfort = True

        ' This uses the same filter as the SELECT at the start. It runs before the commit, so a
        ' failure here still rolls back the postings.
        strSQL = "UPDATE sexport SET Overfort = 1 where Overfort = 0 AND RID = " & gsBusinessLicenseID

        ' Because this runs on ConnOpus, a rollback of ConnTemp does not undo it. If the commit
        ' below fails, these summaries stay marked with Overfort = 1.
        ConnOpus.Execute(strSQL)

        ' All postings of the run become visible together here.
        ConnTemp.CommitTrans()

        ConnTemp.Close()
        ConnTemp = Nothing

        ' The flag is cleared only after the commit and close, so an error in either of them still
        ' takes the handler's EndConnection path.
        OngoingTransaction = False

        i = Nothing

        fStartSELVELOR = True

        ' This keeps the success path from falling into the handler and its message boxes.
        Exit Function

Err_Handler:

        ' Any error after OngoingTransaction is set undoes every posting made in this run.
        If OngoingTransaction = True Then
            EndConnection(ConnTemp)
            ' ConnTemp is cleared so the next run opens a fresh connection.
            ConnTemp = Nothing
            OngoingTransaction = False
        End If
        ' If the error came before the summaries were opened, i is still Nothing. The state test
        ' prevents a second Close when i is already closed.
        If Not i Is Nothing AndAlso i.State = ADODB.ObjectStateEnum.adStateOpen Then i.Close()

        ' This is the only place that restores the default cursor.
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

        Select Case Err.Number
            ' For error 40009 the message shows the resource text together with the SQL statement
            ' last built, to identify the failing posting.
            Case 40009
                gsMsg = LoadResString(758) & vbCrLf & strSQL
                MsgBox(gsMsg, CType(11, MsgBoxStyle), LoadResString(759))
            Case Else
                ' Other errors show the error number and description but not the SQL text. Str
                ' puts a space in front of a positive number.
                MsgBox(Str(Err.Number) & " " & Err.Description, CType(11, MsgBoxStyle), LoadResString(759))
        End Select
        ' The function value is still the 0 set at the start, so callers see failure.
        Exit Function
    End Function
End Class
End Namespace
