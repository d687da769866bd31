' Moves pending rows of the sexport table into the TransReg posting register for the business
' license in Evlevan.gsBusinessLicenseID. It does all inserts in one transaction on a second
' connection. Each sexport row whose OverforingsID and date are not yet in TransReg becomes one
' posting per nonzero amount column whose account is found by name in the customer-specific label
' table v. Derived balance postings for outstanding invoiced and FK amounts follow. For PTJC and
' PTJL many postings also get a counter posting with the opposite sign on the account with
' InternNo 320 or 321. New TransID values come from reading max(TransID) and counting upward. At
' the end every pending sexport row of the license is flagged Overfort = 1 and the transaction is
' committed; any error goes to ErrHandler, which ends the temp connection and reports the error
' without closing the form.
Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic.Compatibility
Imports OPUS.Data.Main
Imports OPUS.UI.General
Imports OPUS.Global
Namespace OPUS.Kassa
Partial Friend Class frmImport
    Inherits frmBase

    ''' <summary>
    ''' Runs the whole import in one pass over the sexport recordset. Each sexport row goes through
    ''' a fixed order: duplicate check, per-column loop, derived balance postings, then the
    ''' PTJC/PTJL write-off and central payment postings. The label table v and the column table
    ''' vFalt share indexes, so v(i) is the account name and vFalt(i) is the sexport column whose
    ''' amount is posted to it.
    ''' </summary>
    Private Sub sStartOriginal()
        ' lTransID holds the last TransID used. Each insert writes lTransID + 1 (or + 2 for some
        ' counter postings), and the counter is reset from max(TransID) at several points in each
        ' row.
        Dim lAccount_InternNo, lTransID As Integer
        Dim lBusiness_ID As Long
        Dim vFinAvg_Andel, vMoms_1_Andel, vMoms_2_Andel As Double
        ' Source holds the pending sexport rows for the whole run. a is reused for every short
        ' lookup and is closed and set to Nothing after each use.
        Dim Source, a As ADODB.Recordset
        Dim s As String
        Dim i As Short
        ' Indexes 1 to 19 hold account names, filled per customer below. Index 0 and indexes 20 to
        ' 22 stay unset. The names are matched exactly against Account.AccountName, so a spelling
        ' change here stops that column from being posted.
        Dim v(22) As String
        Dim lPris As Double
        Dim sPris As String
        Dim iDec As Short
        Dim bOverfort As Boolean
        ' Column names of sexport, indexed in step with v. Indexes 18 to 22 are not read through
        ' vFalt(i) in the posting loop, because the loop stops at 17. Their columns are read by
        ' name in the balance formulas further down.
        Dim vFalt(22) As String
        On Error GoTo ErrHandler
        ' Stays False until just before ConnTemp is opened, so an error in setup or in the first
        ' sexport query skips the connection cleanup in ErrHandler.
        OngoingTransaction = False
        ' The wait cursor is reset to Default both on success and in ErrHandler.
        System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.WaitCursor

        ' Index i maps an sexport column to the account name in v(i). For example, index 9 posts
        ' the KontInbet column to the account named v(9) ("Kassa" or "Kasse").
        vFalt(1) = "Arvode"
        vFalt(2) = "Moms1"
        vFalt(3) = "Moms2"
        vFalt(4) = "FK_Andel"
        vFalt(5) = "FinAvg"
        vFalt(6) = "Ranta"
        vFalt(7) = "Forsaljning"
        vFalt(8) = "Avskrivningar"
        vFalt(9) = "KontInbet"
        vFalt(10) = "KortInbet"
        vFalt(11) = "CashKortInbet"
        vFalt(12) = "CentrInbet"
        vFalt(13) = "PostGiroInbet"
        vFalt(14) = "BankGiroInbet"
        vFalt(15) = "Fakturerat"
        vFalt(16) = "Utestaende"
        vFalt(17) = "Landsting"
        vFalt(18) = "AnBet"
        vFalt(19) = "InbetMFaktura"
        vFalt(20) = "FaktureratFK"
        vFalt(21) = "BetalningFK"
        vFalt(22) = "AvskrivningarFK"
        ' Per-row derived amounts. They are recomputed for every sexport row after the posting
        ' loop.
        Dim vBeloppFak, vFK_Andel, vBeloppKvitt As Double
        ' Only HLL, NO and PTJL fill the account names. PTJC is tested in many places below, but
        ' no label set is assigned for it here.
        Select Case Evlevan.gsKund
            Case "HLL"
                v(1) = "Arvode"
                v(2) = "Utgående moms1"
                v(3) = "Utgående moms2"
                v(4) = "Utest. fakturerat FK"
                v(5) = "Finansiella avgifter"
                v(6) = "Ränta"
                v(7) = "Försäljning"
                v(8) = "Avskrivning, fakturor"
                v(9) = "Kassa"
                v(10) = "Betalkort"
                v(11) = "Cashkort"
                v(12) = "Central betalning"
                v(13) = "Postgiro"
                v(14) = "Bankgiro"
                v(15) = "Fakturerat"
                v(16) = "Utest. fakturerat"
                v(17) = "Landstingsandel"
                v(18) = "Utest. ej fakturerat"
                v(19) = "Utest. ej fakturerat FK"
            ' Same names as HLL, except index 9 reads "Kasse".
            Case "NO"
                v(1) = "Arvode"
                v(2) = "Utgående moms1"
                v(3) = "Utgående moms2"
                v(4) = "Utest. fakturerat FK"
                v(5) = "Finansiella avgifter"
                v(6) = "Ränta"
                v(7) = "Försäljning"
                v(8) = "Avskrivning, fakturor"
                v(9) = "Kasse"
                v(10) = "Betalkort"
                v(11) = "Cashkort"
                v(12) = "Central betalning"
                v(13) = "Postgiro"
                v(14) = "Bankgiro"
                v(15) = "Fakturerat"
                v(16) = "Utest. fakturerat"
                v(17) = "Landstingsandel"
                v(18) = "Utest. ej fakturerat"
                v(19) = "Utest. ej fakturerat FK"
            ' Names differ from HLL/NO from index 4 on, for example "Fordran fk" and "Fordran
            ' patient". Any lookup by name depends on these exact strings.
            Case "PTJL"
                'Extra kontotexter tillagda 2013-06-05
                v(1) = "Arvode"
                v(2) = "Utgående moms1"
                v(3) = "Utgående moms2"
                v(4) = "Fordran fk"
                v(5) = "Faktureringsavgift"
                v(6) = "Ränteintäkt"
                v(7) = "Försäljn dental produkt"
                v(8) = "Kundförlust, avskrivn"
                v(9) = "Kassa"
                v(10) = "Betalkort"
                v(11) = "Cashkort"
                v(12) = "Central betalning"
                v(13) = "Postgiro"
                v(14) = "Bankgiro"
                v(15) = "Fakturerat"
                v(16) = "Fordran patient"
                v(17) = "Landstingsandel"
                v(18) = "Utest ej fakturerat"
                v(19) = "Utest ej fakturerat fk"
        End Select

        ' The bar advances once per handled loop index and once per sexport row.
        ProgressBar1.Visible = True
        ' Selects only rows not yet transferred (overfort = 0) for the current business license.
        ' The same filter is used by the UPDATE after the loop, so both statements address the
        ' same set of rows.
        s = "SELECT * FROM sexport where overfort = 0 AND RID = " & CStr(Evlevan.gsBusinessLicenseID)
        Source = New ADODB.Recordset
        ' A static read-only cursor gives a fixed snapshot to walk with MoveNext, while inserts go
        ' to another table on ConnTemp.
        Source.Open(s, Evlevan.ConnOpus, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)

        OngoingTransaction = True

        ' A second connection with the same connection string holds the transaction. All inserts
        ' go through ConnTemp so that a rollback removes them. The lookups run on ConnOpus,
        ' outside that transaction. The reads of TransReg (the duplicate check and the SELECT
        ' max(TransID) queries) run on ConnTemp, so they see the postings of this run.
        Evlevan.ConnTemp = New ADODB.Connection
        With Evlevan.ConnTemp
            .ConnectionString = Evlevan.ConnOpus.ConnectionString
            .Open()
        End With

        ' The transaction must be open before the first duplicate check, so that TransReg reads
        ' and inserts share it.
        Evlevan.ConnTemp.BeginTrans()

        While Not Source.EOF
            ' A row counts as already transferred when TransReg holds its OverforingsID on the
            ' same date. The date is formatted yyyymmdd, the same form used when inserting, so
            ' both sides compare equal strings.
            s = "SELECT OverforingsID from transreg where OverforingsID = " & Source.Fields("OverforingsID").Value & " AND Datum = '" & VB6.Format(Source.Fields("Datum").Value, "yyyymmdd") & "'"
            a = New ADODB.Recordset
            a.Open(s, Evlevan.ConnTemp, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)
            ' Only a row with no match is posted. A matching row skips straight to MoveNext but is
            ' still flagged Overfort = 1 by the final UPDATE.
            If a.EOF Then
                a.Close()
                a = Nothing
                ' The loop postings continue from the highest TransID in TransReg.
                s = "SELECT max(TransID)FROM TransReg"
                a = New ADODB.Recordset
                a.Open(s, Evlevan.ConnTemp, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)
                ' max(TransID) is DBNull on an empty TransReg. The IsDBNull test comes first, so
                ' an empty table starts numbering at 0 and the first posting gets TransID 1.
                If Not IsDBNull(a.Fields(0).Value) AndAlso a.Fields(0).Value <> 0 Then
                    lTransID = a.Fields(0).Value
                Else
                    lTransID = 0
                End If
                a.Close()
                a = Nothing
                ' Walks label indexes 1 to 17. For HLL/NO, indexes 1-3, 5-14 and 17 can post (14
                ' columns). For PTJC/PTJL, 8 and 12 are also dropped, leaving 12.
                For i = 1 To 17
                    ' Index 4 (FK share) and indexes 15 and 16 (invoiced, outstanding) are not
                    ' posted one to one. Their values feed vFinAvg_Andel, vBeloppKvitt and
                    ' vBeloppFak after the loop instead.
                    If (i <> 4) And (i <> 15) And (i <> 16) Then
                        ' For PTJC/PTJL the write-off (8) and central payment (12) lines are
                        ' posted after the loop. There they are net of their FK parts, as
                        ' vMoms_1_Andel and vMoms_2_Andel.
                        If (Evlevan.gsKund = "PTJC" Or Evlevan.gsKund = "PTJL") And (i = 8 Or i = 12) Then
                            'För DCA och central betalning lämnas raderna bort
                        Else
                            ' Looks up the business actor for the row's RID on ConnOpus.
                            ' Business_ID is compared with 0 without an EOF test, so a RID with no
                            ' Business row makes the field read fail and control goes to
                            ' ErrHandler.
                            s = "Select ActorID as Business_ID From Business where businesslicenseid = " & Source.Fields("RID").Value
                            a = New ADODB.Recordset
                            a.Open(s, Evlevan.ConnOpus, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)
                            If a.Fields("Business_id").Value <> 0 Then
                                lBusiness_ID = a.Fields("Business_id").Value
                            Else
                                lBusiness_ID = 0
                            End If
                            a.Close()
                            a = Nothing

                            ' Finds the account by the active business's BLID and the exact label
                            ' v(i). ExternNo is kept in lAccount_InternNo and written as KontoID.
                            s = "SELECT ExternNo FROM Account WHERE Accounting_ID = '" & CType(OpusGlobal.Instance().ActiveBusiness, BusinessBase).BLID & "' AND "
                            s = s & "AccountName = '" & v(i) & "'"
                            a = New ADODB.Recordset
                            a.Open(s, Evlevan.ConnOpus, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)
                            ' AndAlso keeps the field from being read when no account matches. A
                            ' missing or zero account falls to the Else branch, and the column is
                            ' skipped without an error.
                            If Not a.EOF AndAlso a.Fields(0).Value <> 0 Then
                                lAccount_InternNo = a.Fields(0).Value
                                a.Close()
                                a = Nothing
                                s = "INSERT INTO TransReg ([TransID],[Status] ,[KvittoID],[KontoID] ,[Belopp] ,[Kod] ,[AvstamningsID] ,[ExportID] ,[ImportID],"
                                s = s & "[BehandlarID] ,[Business_ID] ,[Text] ,[Datum] ,[OverforingsID] ,[KontoBenamning] ,[Kvittointervall] ,[Account_InternNo]) "
                                ' Str adds a leading space before non-negative numbers, which SQL
                                ' ignores. The insert takes the next number after lTransID, but
                                ' lTransID is only advanced once the row is actually executed.
                                s = s & "VALUES( " & Str(lTransID + 1) & ", "
                                s = s & "'Ö', "
                                s = s & "0, "
                                s = s & Str(lAccount_InternNo) & ", "
                                ' Fee, VAT, financial fees, interest and sales (1, 2, 3, 5, 6, 7)
                                ' are stored negated; payments, write-offs and the county share
                                ' are stored as read. For example, Arvode 1000 gives Belopp -1000
                                ' and KontInbet 1000 gives +1000. CDbl raises an error on a DBNull
                                ' field, which aborts the import.
                                Select Case i
                                    Case 1, 2, 3, 5, 6, 7
                                        lPris = -CDbl(Source.Fields(vFalt(i)).Value)
                                    Case Else
                                        lPris = CDbl(Source.Fields(vFalt(i)).Value)
                                End Select
                                ' CStr follows the current culture, so a Swedish system gives
                                ' "-1234,5". The comma is swapped for a dot to make a valid SQL
                                ' number literal: "-1234.5". The Mid statement replaces only as
                                ' many characters as the one-character replacement holds, so only
                                ' the comma changes.
                                sPris = CStr(lPris)
                                iDec = InStr(sPris, ",")
                                If iDec Then Mid(sPris, iDec, iDec) = "."
                                s = s & sPris & ", "
                                ' Kod marks the payment method: 3001 for cash (9), 3002 for card
                                ' (10), 3003 for cash card (11), 3005 for postgiro (13), 3004 for
                                ' bankgiro (14). Every other posted index gets 3000.
                                If i = 9 Then
                                    s = s & CStr(3001) & ", "
                                ElseIf i = 10 Then
                                    s = s & CStr(3002) & ", "
                                ElseIf i = 11 Then
                                    s = s & CStr(3003) & ", "
                                ElseIf i = 13 Then
                                    s = s & CStr(3005) & ", "
                                ElseIf i = 14 Then
                                    s = s & CStr(3004) & ", "
                                Else
                                    s = s & CStr(3000) & ", "
                                End If
                                ' The two zeros are AvstamningsID and ExportID. Next come the
                                ' first column of the sexport row, a zero, and the business actor
                                ' ID.
                                s = s & "0,0,"
                                s = s & Source.Fields(0).Value & ", "
                                s = s & "0, "
                                s = s & lBusiness_ID & ", "
                                ' The posting text is "Overføring, <label>" for NO and "Överföring
                                ' Opus, <label>" for every other customer.
                                Select Case Evlevan.gsKund
                                    Case "NO"
                                        s = s & "'Overføring, " & v(i) & "', "
                                    Case Else
                                        s = s & "'Överföring Opus, " & v(i) & "', "
                                End Select
                                s = s & "'" & VB6.Format(Source.Fields("Datum").Value, "yyyymmdd") & "', "
                                s = s & Source.Fields("OverforingsID").Value & ", '" & v(i) & "', '"
                                s = s & Source.Fields("KvittoNr").Value & "')"

                                ' Zero amounts and unresolved accounts build the SQL but never
                                ' execute it, so they use no TransID. For example, Ranta 0
                                ' produces no row and the next posted column takes the same
                                ' number.
                                If i <> 15 And lPris <> 0 And lAccount_InternNo <> 0 Then
                                    Evlevan.ConnTemp.Execute(s)
                                    lTransID = lTransID + 1
                                    ' For PTJC/PTJL, each posted loop line except Arvode (1) gets
                                    ' a counter line with the opposite sign on the account with
                                    ' InternNo 320. Both lines carry the same date and
                                    ' OverforingsID.
                                    If Evlevan.gsKund = "PTJC" Or Evlevan.gsKund = "PTJL" Then
                                        Select Case i
                                            ' Indexes 16 and 18 in this list are not reached by
                                            ' the loop, because index 16 is excluded and the loop
                                            ' ends at 17.
                                            Case 2, 3, 5, 6, 7, 8, 9, 10, 11, 12, 13, 14, 16, 17, 18
                                                'Alla med kontonumret 320 "patientarvode" i sifferteckning
                                                'skall gå i samma fil som xml-gerade
                                                s = "SELECT ExternNo FROM Account WHERE Accounting_ID = '" & CType(OpusGlobal.Instance().ActiveBusiness, BusinessBase).BLID & "' AND "
                                                ' The counter account is found by InternNo rather
                                                ' than by name, so it does not depend on the labels
                                                ' in v.
                                                s = s & "InternNo = 320"
                                                a = New ADODB.Recordset
                                                a.Open(s, Evlevan.ConnOpus, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)
                                                If a.Fields(0).Value <> 0 Then
                                                    lAccount_InternNo = a.Fields(0).Value
                                                End If
                                                a.Close()
                                                a = Nothing
                                                s = "INSERT INTO TransReg ([TransID],[Status] ,[KvittoID],[KontoID] ,[Belopp] ,[Kod] ,[AvstamningsID] ,[ExportID] ,[ImportID],"
                                                s = s & "[BehandlarID] ,[Business_ID] ,[Text] ,[Datum] ,[OverforingsID] ,[KontoBenamning] ,[Kvittointervall] ,[Account_InternNo]) "
                                                ' lTransID was already advanced for the main line,
                                                ' so the counter line takes the next number and
                                                ' lTransID is advanced again after it.
                                                s = s & "VALUES( " & Str(lTransID + 1) & ", "
                                                s = s & "'Ö', "
                                                s = s & "0, "
                                                s = s & Str(lAccount_InternNo) & ", "
                                                ' The signs are the reverse of the main line. For
                                                ' example, Kassa 500 posts +500 with Kod 3001 and
                                                ' then -500 on account 320, so the pair sums to
                                                ' zero.
                                                Select Case i
                                                    Case 1, 2, 3, 5, 6, 7
                                                        lPris = CDbl(Source.Fields(vFalt(i)).Value)
                                                    Case Else
                                                        lPris = -CDbl(Source.Fields(vFalt(i)).Value)
                                                End Select
                                                sPris = CStr(lPris)
                                                iDec = InStr(sPris, ",")
                                                If iDec Then Mid(sPris, iDec, iDec) = "."
                                                s = s & sPris & ", "
                                                ' Kod 9000 tells counter postings apart from the
                                                ' ordinary 3000-series postings.
                                                s = s & CStr(9000) & ", "
                                                s = s & "0,0,"
                                                s = s & Source.Fields(0).Value & ", "
                                                s = s & "0, "
                                                s = s & lBusiness_ID & ", "
                                                Select Case Evlevan.gsKund
                                                    Case "NO"
                                                        s = s & "'Overføring, " & v(i) & "', "
                                                    Case Else
                                                        s = s & "'Överföring Opus, " & v(i) & "', "
                                                End Select
                                                s = s & "'" & VB6.Format(Source.Fields("Datum").Value, "yyyymmdd") & "', "
                                                ' KontoBenamning is fixed to "Patientarvode" here,
                                                ' not taken from v(i), so every counter posting on
                                                ' 320 is labelled the same.
                                                s = s & Source.Fields("OverforingsID").Value & ", '" & "Patientarvode" & "', '"
                                                s = s & Source.Fields("KvittoNr").Value & "')"
                                                Evlevan.ConnTemp.Execute(s)
                                                lTransID = lTransID + 1
                                            Case 4
                                                'Kundfordringar 20120221 förändringar av fordran fk skall gå tillbaka till HO-konto 321
                                                s = "SELECT ExternNo FROM Account WHERE Accounting_ID = '" & CType(OpusGlobal.Instance().ActiveBusiness, BusinessBase).BLID & "' AND "
                                                s = s & "InternNo = 321"
                                                a = New ADODB.Recordset
                                                a.Open(s, Evlevan.ConnOpus, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)
                                                If a.Fields(0).Value <> 0 Then
                                                    lAccount_InternNo = a.Fields(0).Value
                                                End If
                                                s = "INSERT INTO TransReg ([TransID],[Status] ,[KvittoID],[KontoID] ,[Belopp] ,[Kod] ,[AvstamningsID] ,[ExportID] ,[ImportID],"
                                                s = s & "[BehandlarID] ,[Business_ID] ,[Text] ,[Datum] ,[OverforingsID] ,[KontoBenamning] ,[Kvittointervall] ,[Account_InternNo]) "
                                                s = s & "VALUES( " & Str(lTransID + 2) & ", "
                                                s = s & "'Ö', "
                                                s = s & "0, "
                                                s = s & Str(lAccount_InternNo) & ", "
                                                lPris = -CDbl(Source.Fields(vFalt(i)).Value)
                                                sPris = CStr(lPris)
                                                iDec = InStr(sPris, ",")
                                                If iDec Then Mid(sPris, iDec, iDec) = "."
                                                s = s & sPris & ", "
                                                s = s & CStr(9000) & ", "
                                                s = s & "0,0,"
                                                s = s & Source.Fields(0).Value & ", "
                                                s = s & "0, "
                                                s = s & lBusiness_ID & ", "
                                                Select Case Evlevan.gsKund
                                                    Case "NO"
                                                        s = s & "'Overføring, " & v(i) & "', "
                                                    Case Else
                                                        s = s & "'Överföring Opus, " & v(i) & "', "
                                                End Select
                                                s = s & "'" & VB6.Format(Source.Fields("Datum").Value, "yyyymmdd") & "', "
                                                s = s & Source.Fields("OverforingsID").Value & ", '" & "Förändr fordran fk" & "', '"
                                                s = s & Source.Fields("KvittoNr").Value & "')"
                                                Evlevan.ConnTemp.Execute(s)
                                        End Select
                                    End If
                                End If
                                ' Advances the bar for every index that reached a posting attempt,
                                ' whether or not it was inserted.
                                ProgressBar1.Value = ProgressBar1.Value + 1
                            Else
                                'Fortsätt trots saknad kontohänvisning
                                lAccount_InternNo = 0
                                a.Close()
                                a = Nothing
                                ProgressBar1.Value = ProgressBar1.Value + 1
                            End If
                        End If
                    End If
                Next i

                ' vBeloppFak = Utestaende − fakturerat + CentrInbet + PostGiroInbet +
                ' BankGiroInbet + InbetMFaktura + Avskrivningar − AvskrivningarFK − BetalningFK.
                ' For example, Utestaende 1000, fakturerat 400, BankGiroInbet 100 and all others 0
                ' give 700.
                vBeloppFak = Source.Fields("Utestaende").Value - Source.Fields("fakturerat").Value + Source.Fields("CentrInbet").Value
                vBeloppFak = vBeloppFak + Source.Fields("PostGiroInbet").Value + Source.Fields("BankGiroInbet").Value + Source.Fields("InbetMFaktura").Value
                vBeloppFak = vBeloppFak + Source.Fields("Avskrivningar").Value - Source.Fields("AvskrivningarFK").Value - Source.Fields("BetalningFK").Value

                'Extra konteringar av kundfordringar via FK
                vFK_Andel = Source.Fields("FK_Andel").Value - Source.Fields("FaktureratFK").Value

                ' vBeloppKvitt is built from the same terms with fakturerat positive and the rest
                ' negated, so vBeloppFak + vBeloppKvitt always equals Utestaende. With the example
                ' above it is 400 − 100 = 300, and 700 + 300 = 1000.
                vBeloppKvitt = Source.Fields("fakturerat").Value - Source.Fields("CentrInbet").Value - Source.Fields("PostGiroInbet").Value
                vBeloppKvitt = vBeloppKvitt - Source.Fields("BankGiroInbet").Value - Source.Fields("InbetMFaktura").Value
                vBeloppKvitt = vBeloppKvitt - Source.Fields("Avskrivningar").Value + Source.Fields("AvskrivningarFK").Value + Source.Fields("BetalningFK").Value

                ' Only PTJC/PTJL set these. vMoms_1_Andel is the write-off without its FK part,
                ' and vMoms_2_Andel is central payment without the FK payment. For example,
                ' Avskrivningar 300 and AvskrivningarFK 100 give 200.
                If Evlevan.gsKund = "PTJC" Or Evlevan.gsKund = "PTJL" Then
                    vMoms_1_Andel = CDbl(Source.Fields("Avskrivningar").Value) - CDbl(Source.Fields("AvskrivningarFK").Value) 'moms avskr fk
                    vMoms_2_Andel = CDbl(Source.Fields("CentrInbet").Value) - CDbl(Source.Fields("BetalningFK").Value) 'moms betalning centralt
                End If

                ' HLL and NO net FK invoicing against FK payments and write-offs. For example, 500
                ' − 200 − 50 = 250. PTJL takes FaktureratFK as it stands.
                Select Case Evlevan.gsKund
                    Case "HLL"
                        vFinAvg_Andel = Source.Fields("FaktureratFK").Value - Source.Fields("BetalningFK").Value - Source.Fields("AvskrivningarFK").Value
                    Case "NO"
                        vFinAvg_Andel = Source.Fields("FaktureratFK").Value - Source.Fields("BetalningFK").Value - Source.Fields("AvskrivningarFK").Value
                    Case "PTJL"
                        vFinAvg_Andel = CDbl(Source.Fields("FaktureratFK").Value)
                End Select

                ' Re-reads max(TransID) on ConnTemp, so the balance postings continue after
                ' everything the loop inserted for this row.
                s = "SELECT max(TransID)FROM TransReg"
                a = New ADODB.Recordset
                a.Open(s, Evlevan.ConnTemp, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)
                If Not IsDBNull(a.Fields(0).Value) AndAlso a.Fields(0).Value <> 0 Then
                    lTransID = a.Fields(0).Value
                Else
                    lTransID = 0
                End If
                a.Close()
                a = Nothing


                'HLL äldre konton utanför bokföringen ljus blå text kategori fakturering
                If Evlevan.gsKund = "HLL" Or Evlevan.gsKund = "NO" Then

                    ' For HLL/NO only, the outstanding-not-invoiced balance vBeloppFak goes to the
                    ' account named v(18). If that name is absent from Account, the amount is not
                    ' posted.
                    s = "SELECT ExternNo FROM Account WHERE Accounting_ID = '" & CType(OpusGlobal.Instance().ActiveBusiness, BusinessBase).BLID & "' AND "
                    'Obs! Namn måste vara korrekt för att rätt data skall tas med i loopen.
                    s = s & "AccountName = '" & v(18) & "'"
                    'Check if ExternNo/IntNo exists
                    a = New ADODB.Recordset
                    a.Open(s, Evlevan.ConnOpus, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)
                    ' The same EOF-then-value guard as in the loop: an unmatched or zero account
                    ' just closes the recordset.
                    If Not a.EOF AndAlso a.Fields(0).Value <> 0 Then
                        lAccount_InternNo = a.Fields(0).Value
                        a.Close()
                        a = Nothing
                        s = "INSERT INTO TransReg ([TransID],[Status] ,[KvittoID],[KontoID] ,[Belopp] ,[Kod] ,[AvstamningsID] ,[ExportID] ,[ImportID],"
                        s = s & "[BehandlarID] ,[Business_ID] ,[Text] ,[Datum] ,[OverforingsID] ,[KontoBenamning] ,[Kvittointervall] ,[Account_InternNo]) "
                        ' This posting takes max + 1 without advancing lTransID first. The v(19)
                        ' posting below advances it before adding 1, which gives max + 2.
                        s = s & "VALUES( " & Str(lTransID + 1) & ", "
                        s = s & "'Ö', "
                        s = s & "0, "
                        s = s & Str(lAccount_InternNo) & ", "
                        ' Unlike the loop, vBeloppFak is posted as computed, with no sign change.
                        sPris = CStr(vBeloppFak)
                        iDec = InStr(sPris, ",")
                        If iDec Then Mid(sPris, iDec, iDec) = "."
                        s = s & sPris & ", "
                        s = s & CStr(3000) & ", "
                        s = s & "0,0,"
                        s = s & Source.Fields(0).Value & ", "
                        s = s & "0, "
                        s = s & lBusiness_ID & ", "
                        Select Case Evlevan.gsKund
                            Case "NO"
                                s = s & "'Overføring, " & v(18) & "', "
                            Case Else
                                s = s & "'Överföring Opus, " & v(18) & "', "
                        End Select
                        s = s & "'" & VB6.Format(Source.Fields("Datum").Value, "yyyymmdd") & "', "
                        s = s & Source.Fields("OverforingsID").Value & ", '" & v(18) & "', '"
                        s = s & Source.Fields("KvittoNr").Value & "')"
                        ' A zero balance builds the SQL but skips the insert. Its TransID number
                        ' is still accounted for, because the next block counts up from the same
                        ' lTransID.
                        If vBeloppFak <> 0 And lAccount_InternNo <> 0 Then
                            Evlevan.ConnTemp.Execute(s)
                        End If
                    Else
                        a.Close()
                        a = Nothing
                    End If


                    ' For HLL/NO, the FK share not yet invoiced, vFK_Andel = FK_Andel −
                    ' FaktureratFK, goes to the account named v(19).
                    s = "SELECT ExternNo FROM Account WHERE Accounting_ID = '" & CType(OpusGlobal.Instance().ActiveBusiness, BusinessBase).BLID & "' AND "
                    'Obs! Namn måste vara korrekt för att rätt data skall tas med i loopen.
                    s = s & "AccountName = '" & v(19) & "'"
                    'Check if ExternNo/IntNo exists
                    a = New ADODB.Recordset
                    a.Open(s, Evlevan.ConnOpus, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)
                    If Not a.EOF AndAlso a.Fields(0).Value <> 0 Then
                        lAccount_InternNo = a.Fields(0).Value
                        a.Close()
                        a = Nothing
                        ' lTransID advances as soon as the account is found, before the amount
                        ' test. A zero vFK_Andel therefore leaves an unused TransID number.
                        lTransID = lTransID + 1
                        s = "INSERT INTO TransReg ([TransID],[Status] ,[KvittoID],[KontoID] ,[Belopp] ,[Kod] ,[AvstamningsID] ,[ExportID] ,[ImportID],"
                        s = s & "[BehandlarID] ,[Business_ID] ,[Text] ,[Datum] ,[OverforingsID] ,[KontoBenamning] ,[Kvittointervall] ,[Account_InternNo]) "
                        s = s & "VALUES( " & Str(lTransID + 1) & ", "
                        s = s & "'Ö', "
                        s = s & "0, "
                        s = s & Str(lAccount_InternNo) & ", "
                        ' For example, FK_Andel 800 and FaktureratFK 500 post 300.
                        sPris = CStr(vFK_Andel)
                        iDec = InStr(sPris, ",")
                        If iDec Then Mid(sPris, iDec, iDec) = "."
                        s = s & sPris & ", "
                        s = s & CStr(3000) & ", "
                        s = s & "0,0,"
                        s = s & Source.Fields(0).Value & ", "
                        s = s & "0, "
                        s = s & lBusiness_ID & ", "
                        Select Case Evlevan.gsKund
                            Case "NO"
                                s = s & "'Overføring, " & v(19) & "', "
                            Case Else
                                s = s & "'Överföring Opus, " & v(19) & "', "
                        End Select
                        s = s & "'" & VB6.Format(Source.Fields("Datum").Value, "yyyymmdd") & "', "
                        s = s & Source.Fields("OverforingsID").Value & ", '" & v(19) & "', '"
                        s = s & Source.Fields("KvittoNr").Value & "')"
                        ' The insert needs both a nonzero amount and a resolved account.
                        If vFK_Andel <> 0 And lAccount_InternNo <> 0 Then
                            Evlevan.ConnTemp.Execute(s)
                        End If
                    Else
                        a.Close()
                        a = Nothing
                    End If

                End If

                'Utestående fakturerat (vBeloppKvitt)
                s = "SELECT ExternNo FROM Account WHERE Accounting_ID = '" & CType(OpusGlobal.Instance().ActiveBusiness, BusinessBase).BLID & "' AND "
                'Obs! Namn måste vara korrekt för att rätt data skall tas med i loopen.
                s = s & "AccountName = '" & v(16) & "'"
                ' Cleared so that the Patientarvode test below reflects only whether this v(16)
                ' lookup found an account.
                lAccount_InternNo = 0
                'Check if ExternNo/IntNo exists
                a = New ADODB.Recordset
                a.Open(s, Evlevan.ConnOpus, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)
                If Not a.EOF AndAlso a.Fields(0).Value <> 0 Then
                    lAccount_InternNo = a.Fields(0).Value
                    a.Close()
                    a = Nothing
                    ' Advanced whenever the account is found, for every customer, before the
                    ' amount is checked.
                    lTransID = lTransID + 1
                    s = "INSERT INTO TransReg ([TransID],[Status] ,[KvittoID],[KontoID] ,[Belopp] ,[Kod] ,[AvstamningsID] ,[ExportID] ,[ImportID],"
                    s = s & "[BehandlarID] ,[Business_ID] ,[Text] ,[Datum] ,[OverforingsID] ,[KontoBenamning] ,[Kvittointervall] ,[Account_InternNo]) "
                    s = s & "VALUES( " & Str(lTransID + 1) & ", "
                    s = s & "'Ö', "
                    s = s & "0, "
                    s = s & Str(lAccount_InternNo) & ", "
                    ' vBeloppKvitt is posted with its computed sign on the outstanding-invoiced
                    ' account v(16).
                    sPris = CStr(vBeloppKvitt)
                    iDec = InStr(sPris, ",")
                    If iDec Then Mid(sPris, iDec, iDec) = "."
                    s = s & sPris & ", "
                    s = s & CStr(3000) & ", "
                    s = s & "0,0,"
                    s = s & Source.Fields(0).Value & ", "
                    s = s & "0, "
                    s = s & lBusiness_ID & ", "
                    Select Case Evlevan.gsKund
                        Case "NO"
                            s = s & "'Overføring, " & v(16) & "', "
                        Case Else
                            s = s & "'Överföring Opus, " & v(16) & "', "
                    End Select
                    s = s & "'" & VB6.Format(Source.Fields("Datum").Value, "yyyymmdd") & "', "
                    s = s & Source.Fields("OverforingsID").Value & ", '" & v(16) & "', '"
                    s = s & Source.Fields("KvittoNr").Value & "')"
                    ' For example, the 300 from the worked example above would be posted here.
                    If vBeloppKvitt <> 0 And lAccount_InternNo <> 0 Then
                        Evlevan.ConnTemp.Execute(s)
                    End If
                Else
                    a.Close()
                    a = Nothing
                End If


                ' The counter posting happens only when the v(16) line itself qualified (nonzero
                ' amount and account found).
                If vBeloppKvitt <> 0 And lAccount_InternNo <> 0 Then
                    'Patientarvode (- vBeloppKvitt)
                    If Evlevan.gsKund = "PTJC" Or Evlevan.gsKund = "PTJL" Then
                        ' Reserves a new number before the lookup, so the counter line follows the
                        ' v(16) line.
                        lTransID = lTransID + 1
                        'Alla med kontonumret 320 i sifferteckning skall gå i samma fil som vanligt
                        s = "SELECT ExternNo FROM Account WHERE Accounting_ID = '" & CType(OpusGlobal.Instance().ActiveBusiness, BusinessBase).BLID & "' AND "
                        s = s & "InternNo = 320"
                        a = New ADODB.Recordset
                        a.Open(s, Evlevan.ConnOpus, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)
                        ' Account 320 is read without an EOF test. A business with no such account
                        ' fails the field read and the import aborts through ErrHandler.
                        If a.Fields(0).Value <> 0 Then
                            lAccount_InternNo = a.Fields(0).Value
                            a.Close()
                            a = Nothing
                            s = "INSERT INTO TransReg ([TransID],[Status] ,[KvittoID],[KontoID] ,[Belopp] ,[Kod] ,[AvstamningsID] ,[ExportID] ,[ImportID],"
                            s = s & "[BehandlarID] ,[Business_ID] ,[Text] ,[Datum] ,[OverforingsID] ,[KontoBenamning] ,[Kvittointervall] ,[Account_InternNo]) "
                            s = s & "VALUES( " & Str(lTransID + 1) & ", "
                            s = s & "'Ö', "
                            s = s & "0, "
                            s = s & Str(lAccount_InternNo) & ", "
                            ' The counter line takes the opposite sign, so 300 on v(16) is
                            ' balanced by -300 on 320. The text is always the Swedish form, even
                            ' for NO.
                            vBeloppKvitt = -vBeloppKvitt
                            sPris = CStr(vBeloppKvitt)
                            iDec = InStr(sPris, ",")
                            If iDec Then Mid(sPris, iDec, iDec) = "."
                            s = s & sPris & ", "
                            s = s & CStr(9000) & ", "
                            s = s & "0,0,"
                            s = s & Source.Fields(0).Value & ", "
                            s = s & "0, "
                            s = s & lBusiness_ID & ", "
                            s = s & "'Överföring Opus, " & "Patientarvode" & "', "
                            s = s & "'" & VB6.Format(Source.Fields("Datum").Value, "yyyymmdd") & "', "
                            s = s & Source.Fields("OverforingsID").Value & ", '" & "Patientarvode" & "', '"
                            s = s & Source.Fields("KvittoNr").Value & "')"


                            Evlevan.ConnTemp.Execute(s)
                        Else
                            a.Close()
                            a = Nothing
                        End If
                    End If
                End If


                ' The FK share vFinAvg_Andel goes to the account named v(4), "Utest. fakturerat
                ' FK" for HLL/NO and "Fordran fk" for PTJL.
                s = "SELECT ExternNo FROM Account WHERE Accounting_ID = '" & CType(OpusGlobal.Instance().ActiveBusiness, BusinessBase).BLID & "' AND "
                s = s & "AccountName = '" & v(4) & "'"
                ' Cleared so the 321 counter posting below depends only on this lookup.
                lAccount_InternNo = 0
                a = New ADODB.Recordset
                a.Open(s, Evlevan.ConnOpus, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)
                If Not a.EOF AndAlso a.Fields(0).Value <> 0 Then
                    lAccount_InternNo = a.Fields(0).Value
                    a.Close()
                    a = Nothing
                    lTransID = lTransID + 1
                    s = "INSERT INTO TransReg ([TransID],[Status] ,[KvittoID],[KontoID] ,[Belopp] ,[Kod] ,[AvstamningsID] ,[ExportID] ,[ImportID],"
                    s = s & "[BehandlarID] ,[Business_ID] ,[Text] ,[Datum] ,[OverforingsID] ,[KontoBenamning] ,[Kvittointervall] ,[Account_InternNo]) "
                    s = s & "VALUES( " & Str(lTransID + 1) & ", "
                    s = s & "'Ö', "
                    s = s & "0, "
                    s = s & Str(lAccount_InternNo) & ", "
                    ' Posted with its computed sign. For HLL with 500 − 200 − 50, the amount is
                    ' 250.
                    sPris = CStr(vFinAvg_Andel)
                    iDec = InStr(sPris, ",")
                    If iDec Then Mid(sPris, iDec, iDec) = "."
                    s = s & sPris & ", "
                    s = s & CStr(3000) & ", "
                    s = s & "0,0,"
                    s = s & Source.Fields(0).Value & ", "
                    s = s & "0, "
                    s = s & lBusiness_ID & ", "
                    Select Case Evlevan.gsKund
                        Case "NO"
                            s = s & "'Overføring, " & v(4) & "', "
                        Case Else
                            s = s & "'Överföring Opus, " & v(4) & "', "
                    End Select
                    s = s & "'" & VB6.Format(Source.Fields("Datum").Value, "yyyymmdd") & "', "
                    s = s & Source.Fields("OverforingsID").Value & ", '" & v(4) & "', '"
                    s = s & Source.Fields("KvittoNr").Value & "')"
                    ' A zero FK share builds the SQL but writes nothing.
                    If vFinAvg_Andel <> 0 And lAccount_InternNo <> 0 Then
                        Evlevan.ConnTemp.Execute(s)
                    End If
                Else
                    a.Close()
                    a = Nothing
                End If


                ' As with vBeloppKvitt, the PTJC/PTJL counter line is made only when the v(4) line
                ' qualified.
                If vFinAvg_Andel <> 0 And lAccount_InternNo <> 0 Then

                    'Äldre konto
                    If Evlevan.gsKund = "PTJC" Or Evlevan.gsKund = "PTJL" Then
                        ' Reserves the next number for the counter line on the account with
                        ' InternNo 321.
                        lTransID = lTransID + 1
                        s = "SELECT ExternNo FROM Account WHERE Accounting_ID = '" & CType(OpusGlobal.Instance().ActiveBusiness, BusinessBase).BLID & "' AND "
                        s = s & "InternNo = 321"
                        a = New ADODB.Recordset
                        a.Open(s, Evlevan.ConnOpus, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)
                        If a.Fields(0).Value <> 0 Then
                            lAccount_InternNo = a.Fields(0).Value
                            a.Close()
                            a = Nothing
                            s = "INSERT INTO TransReg ([TransID],[Status] ,[KvittoID],[KontoID] ,[Belopp] ,[Kod] ,[AvstamningsID] ,[ExportID] ,[ImportID],"
                            s = s & "[BehandlarID] ,[Business_ID] ,[Text] ,[Datum] ,[OverforingsID] ,[KontoBenamning] ,[Kvittointervall] ,[Account_InternNo]) "
                            s = s & "VALUES( " & Str(lTransID + 1) & ", "
                            s = s & "'Ö', "
                            s = s & "0, "
                            s = s & Str(lAccount_InternNo) & ", "
                            ' vFinAvg_Andel is negated in place. For PTJL with FaktureratFK 500,
                            ' v(4) gets +500 and 321 gets -500. It is recomputed for the next
                            ' sexport row.
                            vFinAvg_Andel = -vFinAvg_Andel
                            sPris = CStr(vFinAvg_Andel)
                            iDec = InStr(sPris, ",")
                            If iDec Then Mid(sPris, iDec, iDec) = "."
                            s = s & sPris & ", "
                            s = s & CStr(9000) & ", "
                            s = s & "0,0,"
                            s = s & Source.Fields(0).Value & ", "
                            s = s & "0, "
                            s = s & lBusiness_ID & ", "

                            s = s & "'Överföring Opus, " & "Förändr fordran fk" & "', "

                            s = s & "'" & VB6.Format(Source.Fields("Datum").Value, "yyyymmdd") & "', "
                            s = s & Source.Fields("OverforingsID").Value & ", '" & "Förändr fordran fk" & "', '"
                            s = s & Source.Fields("KvittoNr").Value & "')"

                            Evlevan.ConnTemp.Execute(s)
                        Else
                            a.Close()
                            a = Nothing
                        End If
                    End If
                End If

                ' PTJC/PTJL only. This posts the net write-off that the loop skipped at index 8,
                ' together with its counter line on 320.
                If Evlevan.gsKund = "PTJC" Or Evlevan.gsKund = "PTJL" Then
                    ' Repeats the business lookup for the same RID. It gives the same actor ID as
                    ' inside the loop, with the same failure when no Business row exists.
                    s = "Select ActorID as Business_ID From Business where businesslicenseid = " & Source.Fields("RID").Value
                    a = New ADODB.Recordset
                    a.Open(s, Evlevan.ConnOpus, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)
                    If a.Fields("Business_id").Value <> 0 Then
                        lBusiness_ID = a.Fields("Business_id").Value
                    Else
                        lBusiness_ID = 0
                    End If
                    a.Close()
                    a = Nothing
                    ' Re-reads max(TransID), because the preceding blocks advanced lTransID
                    ' unevenly.
                    s = "SELECT max(TransID)FROM TransReg"
                    a = New ADODB.Recordset
                    a.Open(s, Evlevan.ConnTemp, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)
                    If Not IsDBNull(a.Fields(0).Value) AndAlso a.Fields(0).Value <> 0 Then
                        lTransID = a.Fields(0).Value
                    Else
                        lTransID = 0
                    End If
                    a.Close()
                    a = Nothing

                    'Avskrivningar
                    s = "SELECT ExternNo FROM Account WHERE Accounting_ID = '" & CType(OpusGlobal.Instance().ActiveBusiness, BusinessBase).BLID & "' AND "
                    ' v(8) is "Kundförlust, avskrivn" for PTJL. The amount is vMoms_1_Andel, the
                    ' write-off net of its FK part.
                    s = s & "AccountName = '" & v(8) & "'"
                    a = New ADODB.Recordset
                    a.Open(s, Evlevan.ConnOpus, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)
                    If Not a.EOF AndAlso a.Fields(0).Value <> 0 Then
                        lAccount_InternNo = a.Fields(0).Value
                        a.Close()
                        a = Nothing
                        s = "INSERT INTO TransReg ([TransID],[Status] ,[KvittoID],[KontoID] ,[Belopp] ,[Kod] ,[AvstamningsID] ,[ExportID] ,[ImportID],"
                        s = s & "[BehandlarID] ,[Business_ID] ,[Text] ,[Datum] ,[OverforingsID] ,[KontoBenamning] ,[Kvittointervall] ,[Account_InternNo]) "
                        s = s & "VALUES( " & Str(lTransID + 1) & ", "
                        s = s & "'Ö', "
                        s = s & "0, "
                        s = s & Str(lAccount_InternNo) & ", "
                        ' For example, Avskrivningar 300 and AvskrivningarFK 100 post +200 with
                        ' Kod 3000.
                        sPris = CStr(vMoms_1_Andel)
                        iDec = InStr(sPris, ",")
                        If iDec Then Mid(sPris, iDec, iDec) = "."
                        s = s & sPris & ", "
                        s = s & CStr(3000) & ", "
                        s = s & "0,0,"
                        s = s & Source.Fields(0).Value & ", "
                        s = s & "0, "
                        s = s & lBusiness_ID & ", "
                        Select Case Evlevan.gsKund
                            Case "NO"
                                s = s & "'Overføring, " & v(8) & "', "
                            Case Else
                                s = s & "'Överföring Opus, " & v(8) & "', "
                        End Select
                        s = s & "'" & VB6.Format(Source.Fields("Datum").Value, "yyyymmdd") & "', "
                        s = s & Source.Fields("OverforingsID").Value & ", '" & v(8) & "', '"
                        s = s & Source.Fields("KvittoNr").Value & "')"

                        ' The counter line is inserted only together with its main line, so a zero
                        ' net write-off writes neither.
                        If vMoms_1_Andel <> 0 And lAccount_InternNo <> 0 Then
                            Evlevan.ConnTemp.Execute(s)

                            'Motkontering på konto 320
                            s = "SELECT ExternNo FROM Account WHERE Accounting_ID = '" & CType(OpusGlobal.Instance().ActiveBusiness, BusinessBase).BLID & "' AND "
                            s = s & "InternNo = 320"
                            a = New ADODB.Recordset
                            a.Open(s, Evlevan.ConnOpus, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)
                            If a.Fields(0).Value <> 0 Then
                                lAccount_InternNo = a.Fields(0).Value
                            End If
                            a.Close()
                            a = Nothing
                            s = "INSERT INTO TransReg ([TransID],[Status] ,[KvittoID],[KontoID] ,[Belopp] ,[Kod] ,[AvstamningsID] ,[ExportID] ,[ImportID],"
                            s = s & "[BehandlarID] ,[Business_ID] ,[Text] ,[Datum] ,[OverforingsID] ,[KontoBenamning] ,[Kvittointervall] ,[Account_InternNo]) "
                            ' lTransID was not advanced after the main line, which used + 1, so
                            ' the counter uses + 2. The next block re-reads max(TransID), so
                            ' lTransID is not updated here.
                            s = s & "VALUES( " & Str(lTransID + 2) & ", "
                            s = s & "'Ö', "
                            s = s & "0, "
                            s = s & Str(lAccount_InternNo) & ", "
                            ' Opposite sign of the main line: the example +200 is balanced by -200
                            ' on 320, labelled Patientarvode.
                            lPris = -vMoms_1_Andel
                            sPris = CStr(lPris)
                            iDec = InStr(sPris, ",")
                            If iDec Then Mid(sPris, iDec, iDec) = "."
                            s = s & sPris & ", "
                            s = s & CStr(9000) & ", "
                            s = s & "0,0,"
                            s = s & Source.Fields(0).Value & ", "
                            s = s & "0, "
                            s = s & lBusiness_ID & ", "
                            Select Case Evlevan.gsKund
                                Case "NO"
                                    s = s & "'Overføring Opus, " & v(8) & "', "
                                Case Else
                                    s = s & "'Överföring Opus, " & v(8) & "', "
                            End Select
                            s = s & "'" & VB6.Format(Source.Fields("Datum").Value, "yyyymmdd") & "', "
                            s = s & Source.Fields("OverforingsID").Value & ", '" & "Patientarvode" & "', '"
                            s = s & Source.Fields("KvittoNr").Value & "')"

                            Evlevan.ConnTemp.Execute(s)

                        End If

                    Else
                        a.Close()
                        a = Nothing
                    End If
                End If

                ' PTJC/PTJL only. This posts central payment net of FK payment (vMoms_2_Andel),
                ' which the loop skipped at index 12, with its counter line on 320.
                If Evlevan.gsKund = "PTJC" Or Evlevan.gsKund = "PTJL" Then
                    s = "Select ActorID as Business_ID From Business where businesslicenseid = " & Source.Fields("RID").Value
                    a = New ADODB.Recordset
                    a.Open(s, Evlevan.ConnOpus, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)
                    If a.Fields("Business_id").Value <> 0 Then
                        lBusiness_ID = a.Fields("Business_id").Value
                    Else
                        lBusiness_ID = 0
                    End If
                    a.Close()
                    a = Nothing
                    ' Numbering starts again from max(TransID), which includes the write-off pair
                    ' inserted just above.
                    s = "SELECT max(TransID)FROM TransReg"
                    a = New ADODB.Recordset
                    a.Open(s, Evlevan.ConnTemp, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)
                    If Not IsDBNull(a.Fields(0).Value) AndAlso a.Fields(0).Value <> 0 Then
                        lTransID = a.Fields(0).Value
                    Else
                        lTransID = 0
                    End If
                    a.Close()
                    a = Nothing

                    'Central betalning
                    s = "SELECT ExternNo FROM Account WHERE Accounting_ID = '" & CType(OpusGlobal.Instance().ActiveBusiness, BusinessBase).BLID & "' AND "
                    ' v(12) is "Central betalning" in every label set.
                    s = s & "AccountName = '" & v(12) & "'"
                    a = New ADODB.Recordset
                    a.Open(s, Evlevan.ConnOpus, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)
                    If Not a.EOF AndAlso a.Fields(0).Value <> 0 Then
                        lAccount_InternNo = a.Fields(0).Value
                        a.Close()
                        a = Nothing
                        s = "INSERT INTO TransReg ([TransID],[Status] ,[KvittoID],[KontoID] ,[Belopp] ,[Kod] ,[AvstamningsID] ,[ExportID] ,[ImportID],"
                        s = s & "[BehandlarID] ,[Business_ID] ,[Text] ,[Datum] ,[OverforingsID] ,[KontoBenamning] ,[Kvittointervall] ,[Account_InternNo]) "
                        s = s & "VALUES( " & Str(lTransID + 1) & ", "
                        s = s & "'Ö', "
                        s = s & "0, "
                        s = s & Str(lAccount_InternNo) & ", "
                        ' For example, CentrInbet 600 and BetalningFK 250 post +350 with Kod 3000.
                        sPris = CStr(vMoms_2_Andel)
                        iDec = InStr(sPris, ",")
                        If iDec Then Mid(sPris, iDec, iDec) = "."
                        s = s & sPris & ", "
                        s = s & CStr(3000) & ", "
                        s = s & "0,0,"
                        s = s & Source.Fields(0).Value & ", "
                        s = s & "0, "
                        s = s & lBusiness_ID & ", "
                        Select Case Evlevan.gsKund
                            Case "NO"
                                s = s & "'Overføring, " & v(12) & "', "
                            Case Else
                                s = s & "'Överföring Opus, " & v(12) & "', "
                        End Select
                        s = s & "'" & VB6.Format(Source.Fields("Datum").Value, "yyyymmdd") & "', "
                        s = s & Source.Fields("OverforingsID").Value & ", '" & v(12) & "', '"
                        s = s & Source.Fields("KvittoNr").Value & "')"

                        ' A zero net central payment inserts neither line.
                        If vMoms_2_Andel <> 0 And lAccount_InternNo <> 0 Then

                            Evlevan.ConnTemp.Execute(s)

                            'Motkontering på konto 320
                            s = "SELECT ExternNo FROM Account WHERE Accounting_ID = '" & CType(OpusGlobal.Instance().ActiveBusiness, BusinessBase).BLID & "' AND "
                            s = s & "InternNo = 320"
                            a = New ADODB.Recordset
                            a.Open(s, Evlevan.ConnOpus, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)
                            If a.Fields(0).Value <> 0 Then
                                lAccount_InternNo = a.Fields(0).Value
                            End If
                            a.Close()
                            a = Nothing
                            s = "INSERT INTO TransReg ([TransID],[Status] ,[KvittoID],[KontoID] ,[Belopp] ,[Kod] ,[AvstamningsID] ,[ExportID] ,[ImportID],"
                            s = s & "[BehandlarID] ,[Business_ID] ,[Text] ,[Datum] ,[OverforingsID] ,[KontoBenamning] ,[Kvittointervall] ,[Account_InternNo]) "
                            ' The main line took + 1, so the counter line takes + 2. lTransID is
                            ' not updated, because the next row starts by reading max again.
                            s = s & "VALUES( " & Str(lTransID + 2) & ", "
                            s = s & "'Ö', "
                            s = s & "0, "
                            s = s & Str(lAccount_InternNo) & ", "
                            ' -350 on 320 balances the +350 above.
                            lPris = -vMoms_2_Andel
                            sPris = CStr(lPris)
                            iDec = InStr(sPris, ",")
                            If iDec Then Mid(sPris, iDec, iDec) = "."
                            s = s & sPris & ", "
                            s = s & CStr(9000) & ", "
                            s = s & "0,0,"
                            s = s & Source.Fields(0).Value & ", "
                            s = s & "0, "
                            s = s & lBusiness_ID & ", "
                            Select Case Evlevan.gsKund
                                Case "NO"
                                    s = s & "'Overføring, " & v(12) & "', "
                                Case Else
                                    s = s & "'Överföring Opus, " & v(12) & "', "
                            End Select
                            s = s & "'" & VB6.Format(Source.Fields("Datum").Value, "yyyymmdd") & "', "
                            s = s & Source.Fields("OverforingsID").Value & ", '" & "Patientarvode" & "', '"
                            s = s & Source.Fields("KvittoNr").Value & "')"

                            Evlevan.ConnTemp.Execute(s)

                        End If

                    Else
                        a.Close()
                        a = Nothing
                    End If
                End If

            Else
                ' The row is already in TransReg, so nothing is posted for it. Only the lookup
                ' recordset is closed.
                a.Close()
                a = Nothing
            End If
            ' Progress advances once per sexport row, in addition to the per-index steps inside
            ' the loop.
            Source.MoveNext()
            ProgressBar1.Value = ProgressBar1.Value + 1
        End While

        ' Source is closed before the UPDATE, and the reference is cleared only after the commit.
        Source.Close()

        bOverfort = True

        ' Flags every pending row of the license as transferred, including rows skipped as
        ' duplicates. This runs on ConnOpus, not inside the ConnTemp transaction, and before
        ' CommitTrans.
        s = "UPDATE sexport SET Overfort = 1 where Overfort = 0 AND RID = " & Evlevan.gsBusinessLicenseID
        Evlevan.ConnOpus.Execute(s)
        ' Commits all TransReg inserts of the run at once. ConnTemp is closed and cleared, and
        ' OngoingTransaction is reset, so ErrHandler no longer treats the connection as open.
        Evlevan.ConnTemp.CommitTrans()
        Evlevan.ConnTemp.Close()
        Evlevan.ConnTemp = Nothing
        OngoingTransaction = False

        Source = Nothing

        ' Reached only after a full pass without errors. The form then closes itself.
        MsgBox("Import utförd", MsgBoxStyle.Information)
        System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default
        Me.Close()
        Exit Sub
' Any failure from the first query onward lands here. The form stays open and the sexport rows
' keep Overfort = 0, unless the UPDATE had already run.
ErrHandler:
        ' Only when ConnTemp was set up for this run is it passed to EndConnection and then
        ' released.
        If OngoingTransaction Then
            EndConnection(Evlevan.ConnTemp)
            Evlevan.ConnTemp = Nothing
            OngoingTransaction = False
        End If
        ' Source may be Nothing if the error came before it was created, or already closed if the
        ' error came after the loop. Both cases are checked before closing.
        If Not Source Is Nothing Then
            If Source.State = ADODB.ObjectStateEnum.adStateOpen Then Source.Close()
            Source = Nothing
        End If
        System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default
        ' Error 40009 shows resource text 758 followed by the last SQL string built in s. Every
        ' other error shows its number and description.
        Select Case Err.Number
            Case 40009
                Evlevan.gsMsg = Evlevan.LoadResString(758) & vbNewLine & s
                MsgBox(Evlevan.gsMsg, 3 + 8, Evlevan.LoadResString(759))
            Case Else
                MsgBox(Str(Err.Number) & " " & Err.Description, 3 + 8, Evlevan.LoadResString(759))
        End Select
    End Sub

End Class
End Namespace
