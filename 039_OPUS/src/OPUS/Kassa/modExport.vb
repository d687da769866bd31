' Turns the approved ('A') TransReg rows of the current business into fixed-width export files and
' printable report pages, and records single bookings in the EcoExport tables. SkapaExportSELVELOR
' opens file number 1 and has ExportfilIxlerex write one line per account. SkapaExportLANVIVIO
' writes its own account lines and then calls SkapaExpRapporter, which appends the five ExpRapp
' reports to the same open file 1. UppdateraStatus then stamps those same rows with the next
' ExportID and status 'I'. The WriteEcoExport family runs InitTempConnection, BeginTransaction,
' SaveEcoExport, item inserts and then commit or rollback on ConnTempOpus. Shared state is file
' number 1, the module fields below and globals such as gsBusiness_ID and gsTomdatum.
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Namespace OPUS.Kassa
    Module modExport

        ''' <summary>
        ''' Module-wide SQL buffer used by SaveEcoExport, SaveCashExportItem, SaveAccountExportItem
        ''' and GetNextExportNo. GetNextExportNo overwrites it while SaveEcoExport is still building
        ''' its INSERT in it. Any new helper called in the middle of building a statement must not
        ''' assign this field.
        ''' </summary>
        Dim sSql As String
        Dim sValues As String

        ''' <summary>
        ''' Set to True only in UppdateraStatus, just before the ConnTemp transaction starts, and
        ''' reset after commit. Its error handler reads it to decide whether RollbackTrans is
        ''' needed. The other entry points only clear it.
        ''' </summary>
        Dim OngoingTransaction As Boolean
        ''' <summary>
        ''' When True, SkapaExportSELVELOR, UppdateraStatus and SkapaExportLANVIVIO return at once
        ''' without touching the database or file 1. It is declared with Dim in a module, so only
        ''' code in this module can change it.
        ''' </summary>
        Dim bAvbrytExport As Boolean

        ''' <summary>
        ''' Writes one fixed-width line per account that has approved transactions, holding the
        ''' account's sum up to gsTomdatum. The lines go to file number 1, which the caller must
        ''' already have opened. SkapaExportSELVELOR opens it before calling.
        ''' </summary>
        Public Sub ExportfilIxlerex()
            ' Highest ExportID already used by this business. Every line in the file carries this
            ' value plus one in its 40-character reference field.
            Dim iLastExportID As Integer
            Dim sRecord As String
            Dim sQuery As String
            Dim rs As ADODB.Recordset

            Dim rs2 As ADODB.Recordset
            Dim rsSeExportera1 As ADODB.Recordset

            Dim sRedEnhet As String
            ' A 16-character buffer sized exactly for the mask "0000000000000.00" (13 integer
            ' digits, separator, 2 decimals). A FixedLengthString pads or cuts any assigned value
            ' to 16 characters, so a sum with 14 or more integer digits loses its trailing
            ' characters.
            Dim sAmount As New VB6.FixedLengthString(16)
            Dim sSumma As String
            Dim lCharCount As Integer
            Dim sOperator As String
            Dim radtyp As New VB6.FixedLengthString(2)
            Dim datumtid As New VB6.FixedLengthString(8)
            Dim foretag As New VB6.FixedLengthString(2)
            Dim separator As New VB6.FixedLengthString(2)
            Dim tid As New VB6.FixedLengthString(4)
            Dim blonamn As New VB6.FixedLengthString(6)
            Dim sprodkod As New VB6.FixedLengthString(1)
            Dim moms As New VB6.FixedLengthString(6)
            Dim rese As New VB6.FixedLengthString(3)
            On Error GoTo errHandler
            Dim iOpusExport As Integer = 0
            ' These constants fill fixed-width slots of every record. Each literal already has its
            ' slot's width (2, 8, 2, 2, 4, 6, 3, 1, 6), so the layout does not shift when they are
            ' concatenated.
            radtyp.Value = "13"
            datumtid.Value = "IMPORT1 "
            foretag.Value = "OP"
            separator.Value = "1I"
            tid.Value = "0000"
            blonamn.Value = "      "
            rese.Value = "   "
            sprodkod.Value = "S"
            moms.Value = "      "

            '-------------------- HÄMTA SISTA EXPORTID -----------------------
            '------ OM INGEN EXPORTID FINNS HUSERA AV VARNING!!! -------------
            sQuery = "SELECT max(ExportID) FROM TransReg where Business_ID=" & gsBusiness_ID
            ' The maximum is taken per business. Two businesses therefore keep independent
            ' ExportID sequences in the same TransReg table.
            rs = New ADODB.Recordset
            rs.Open(sQuery, Evlevan.ConnOpus, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)
            ' A non-zero maximum is kept as it is; zero leaves iLastExportID at 0, so the first
            ' export of a business writes reference number 1.
            If rs.Fields(0).Value <> 0 Then
                iLastExportID = rs.Fields(0).Value
            Else
                iLastExportID = 0
            End If
            rs.Close()
            rs = Nothing
            '-------------------- HÄMTA SISTA EXPORTID -----------------------

            sRedEnhet = ""
            'HÄMTAR INLOGGAD BUSINESS
            sQuery = "Select ActorID as Business_ID, BusinessLicenseID as Rakenskapsid, CompanyName as Namn, '' as signatur, '' as Period, '' as redovisningsenhet From Business Where ActorID =" & gsBusiness_ID
            ' The query returns redovisningsenhet as the literal '' rather than a column, so the
            ' value read below is an empty string and not NULL.
            rsSeExportera1 = New ADODB.Recordset
            rsSeExportera1.Open(sQuery, Evlevan.ConnOpus, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)

            ' With no Business row, sRedEnhet stays an empty string and every record becomes four
            ' characters shorter than with a found row.
            If rsSeExportera1.EOF = False Then
                If IsDBNull(rsSeExportera1.Fields("RedovisningsEnhet").Value) = True Then
                    sRedEnhet = "0000"
                Else
                    ' Builds a four-character unit: "00" plus the first two characters of the
                    ' field, padded with spaces. For example, a field of "12" gives "0012". The
                    ' IsNumeric check below then replaces any non-numeric result with "0000".
                    sRedEnhet = "00" & Left(rsSeExportera1.Fields("RedovisningsEnhet").Value & New String(" "c, 2), 2)
                End If
                If IsNumeric(sRedEnhet) = False Then
                    sRedEnhet = "0000"
                End If
            End If

            sQuery = ""

            '-------------------- HÄMTA KONTON --------------------------
            sQuery = "SELECT DISTINCT Account.* FROM Account"
            ' Picks each account of the active accounting (BLID) that has at least one approved
            ' TransReg row for this business, once per account because of DISTINCT, in ExternNo
            ' order. The join itself has no date limit; only the per-account sum below stops at
            ' gsTomdatum.
            sQuery = sQuery & " INNER JOIN transreg ON Account.ExternNo = "
            sQuery = sQuery & "transreg.kontoid where Accounting_ID = '" & CStr(OPUS.Global.OpusGlobal.Instance().ActiveBusiness.BLID) & "' AND ExternNo <> 0 and transreg.status = 'A' "
            sQuery = sQuery & "and Business_ID=" & gsBusiness_ID & " ORDER BY  ExternNo"
            rs = New ADODB.Recordset
            rs.Open(sQuery, Evlevan.ConnOpus, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)

            ' One output line per account row. Accounts with ExternNo 0 are skipped by both the
            ' query and the test below.
            While rs.EOF = False
                If rs.Fields("ExternNo").Value <> 0 Then
                    ' Sums all approved amounts of the account up to and including gsTomdatum. The
                    ' datum column is compared as an eight-character yyyymmdd string, and for that
                    ' form text order matches date order.
                    sQuery = "SELECT SUM(belopp) FROM TransReg WHERE Status = 'A' and kontoid = "
                    sQuery = sQuery & rs.Fields("ExternNo").Value
                    sQuery = sQuery & " and Business_ID=" & gsBusiness_ID
                    sQuery = sQuery & " and datum  <= '" & VB6.Format(gsTomdatum, "yyyymmdd") & "' "

                    rs2 = New ADODB.Recordset
                    rs2.Open(sQuery, Evlevan.ConnOpus, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)

                    ' Running line number within this file. It is written as four digits through
                    ' Right("0000" & n, 4): 7 becomes "0007", and 12345 would become "2345".
                    iOpusExport = iOpusExport + 1

                    sRecord = ""
                    ' The record starts with row type, two blanks, the four-character unit,
                    ' "IMPORT1 " and the four-digit year of gsTomdatum. Field order is positional,
                    ' so any insertion or width change here shifts every later field in the line.
                    sRecord = radtyp.Value & New String(" "c, 2) & sRedEnhet
                    sRecord = sRecord & datumtid.Value & VB6.Format(gsTomdatum, "yyyy")
                    sRecord = sRecord & foretag.Value & separator.Value
                    ' gsBasenhet, gsMaxTransDatMMDD and gsMaxTransDatum are globals set outside
                    ' this module. Their lengths go straight into the record, so they must keep
                    ' the widths the receiving format expects.
                    sRecord = sRecord & gsBasenhet & gsMaxTransDatMMDD
                    sRecord = sRecord & Right(New String("0"c, 4) & iOpusExport, 4)
                    sRecord = sRecord & tid.Value
                    sRecord = sRecord & gsMaxTransDatum & "  "
                    ' Account numbers below 3000 get eight blanks instead of a cost center; others
                    ' get gsCostCenter padded or cut to eight characters. Val returns 0 for a
                    ' non-numeric Kontonr, which therefore also gets blanks.
                    If Val(rs.Fields("Kontonr").Value) < 3000 Then
                        sRecord = sRecord & Left(New String(" "c, 8), 8)
                    Else
                        sRecord = sRecord & Left(gsCostCenter & New String(" "c, 8), 8)
                    End If
                    ' ExternNo is left-justified in six characters: 1910 becomes "1910  ", and a
                    ' seven-digit number loses its last digit.
                    sRecord = sRecord & Left(rs.Fields("ExternNo").Value & New String(" "c, 6), 6)
                    ' The sign picks the column: a zero or positive sum is written as debit
                    ' ("Pos"), and a negative sum is written as its absolute value in the credit
                    ' column ("Neg").
                    If rs2.Fields(0).Value >= 0 Then
                        ' For example, 1234.5 formats to "0000000001234.50". The separator
                        ' character comes from the current locale, which is why the loop below
                        ' removes both comma and period.
                        sAmount.Value = VB6.Format(rs2.Fields(0).Value, "0000000000000.00")
                        sOperator = "Pos"
                    Else
                        If rs2.Fields(0).Value < 0 Then
                            sAmount.Value = VB6.Format(-rs2.Fields(0).Value, "0000000000000.00")
                            sOperator = "Neg"
                        Else
                            sAmount.Value = "0000000000000.00"
                            sOperator = "Neu"
                        End If
                    End If
                    sSumma = ""
                    Dim sMsg As String
                    Dim icharCount As Integer
                    ' Copies every character except ',' and '.', turning "0000000001234.50" into
                    ' the 15-digit "000000000123450". The amount is thus written in hundredths
                    ' with no separator.
                    icharCount = Len(sAmount.Value)
                    For lCharCount = 1 To icharCount
                        If Mid(sAmount.Value, lCharCount, 1) = "," Or Mid(sAmount.Value, lCharCount, 1) = "." Then
                        Else
                            sSumma = sSumma & Mid(sAmount.Value, lCharCount, 1)
                        End If
                    Next

                    ' Each line has two 15-digit amount slots, each preceded by a blank. A debit
                    ' puts the amount in the first slot and fifteen zeros in the second; a credit
                    ' does the reverse.
                    If sOperator = "Pos" Then
                        sRecord = sRecord & " " & sSumma & " " & New String("0"c, 15)
                    Else
                        If sOperator = "Neg" Then
                            sRecord = sRecord & " " & New String("0"c, 15) & " " & sSumma
                        Else
                            sRecord = sRecord & " " & sSumma & " " & New String("0"c, 15)
                        End If
                    End If

                    ' A NULL or zero Projekt becomes six blanks; any other value is left-justified
                    ' and cut to six characters.
                    If IsDBNull(rs.Fields("Projekt").Value) = True Then
                        sRecord = sRecord & New String(" "c, 6)
                    Else
                        If rs.Fields("Projekt").Value = 0 Then
                            sRecord = sRecord & New String(" "c, 6)
                        Else
                            sRecord = sRecord & Left(rs.Fields("Projekt").Value & New String(" "c, 6), 6)
                        End If
                    End If
                    sRecord = sRecord & New String(" "c, 8)
                    sRecord = sRecord & blonamn.Value
                    sRecord = sRecord & rese.Value
                    sRecord = sRecord & New String(" "c, 55)
                    ' A negative last ExportID stops the whole export after a message. Lines
                    ' already printed for earlier accounts stay in file 1.
                    If iLastExportID < 0 Then
                        sMsg = "ExportID < 0: " & iLastExportID & vbCrLf & vbCrLf
                        sMsg = sMsg & LoadResString(451)
                        MsgBox(sMsg, 0 + 64, "ExportfilIxlerex")
                        Exit Sub
                    Else
                        ' Str adds a leading blank to non-negative numbers and Trim removes it.
                        ' With a last ExportID of 41, the field is "42" followed by 38 blanks.
                        sRecord = sRecord & Left(Trim(Str(iLastExportID + 1)) & New String(" "c, 40), 40)
                    End If
                    ' Counterparty is handled like Projekt but in fourteen characters: NULL or 0
                    ' gives blanks.
                    If IsDBNull(rs.Fields("Motpart").Value) = True Then
                        sRecord = sRecord & New String(" "c, 14)
                    Else
                        If rs.Fields("Motpart").Value = 0 Then
                            sRecord = sRecord & New String(" "c, 14)
                        Else
                            sRecord = sRecord & Left(rs.Fields("Motpart").Value & New String(" "c, 14), 14)
                        End If
                    End If
                    ' Closes the record with the product code "S" and six blanks for VAT.
                    sRecord = sRecord & sprodkod.Value & moms.Value
                    ' Writes to file number 1, so a caller other than SkapaExportSELVELOR must
                    ' open file 1 for output first.
                    PrintLine(1, sRecord)
                    rs2.Close()
                    rs2 = Nothing
                Else
                End If
                rs.MoveNext()
            End While

            rs.Close()
            rsSeExportera1.Close()
            rs = Nothing
            rs2 = Nothing
            rsSeExportera1 = Nothing
            Exit Sub
' Shows the error number and text, then closes the three recordsets. File 1 stays open;
' SkapaExportSELVELOR closes it.
errHandler:
            MsgBox(Str(Err.Number) & " " & Err.Description, CType(11, MsgBoxStyle), LoadResString(544))
            rs.Close()
            rs2.Close()
            rsSeExportera1.Close()
            rs = Nothing
            rs2 = Nothing
            rsSeExportera1 = Nothing

        End Sub

        ''' <summary>
        ''' Creates the transfer file on file number 1, fills it through ExportfilIxlerex and stores
        ''' DateTom in Ansvar.Period. It returns 0 when aborted, when a file exists, or when the
        ''' business is missing.
        ''' </summary>
        Public Function SkapaExportSELVELOR(ByVal DateTom As Date) As Short

            Dim sMessage As String
            Dim sQuery As String
            Dim rs As ADODB.Recordset
            Dim rsSeExportera1 As ADODB.Recordset
            Dim sKst6, sKst10 As String
            Dim sPeriod, sDate As String
            Dim sDateNow As String = ""
            Dim sFinance As String
            Dim AccOrder(2) As Integer

            ' The function returns Short. The default 0 means failure; the True assigned at the
            ' end converts to -1, so callers should treat any non-zero result as success.
            SkapaExportSELVELOR = 0

            On Error GoTo errHandler

            ' A pending abort leaves without opening a file or updating Ansvar.
            If bAvbrytExport = True Then
                SkapaExportSELVELOR = 0
                Exit Function
            End If

            OngoingTransaction = False

            ' This grouped query decides whether anything is exported. The function itself only
            ' tests it for EOF and closes it; ExportfilIxlerex runs its own per-account sums.
            sQuery = "SELECT transreg.kontoID, SUM(belopp) as SumBel FROM TransReg WHERE Status = 'A' and Business_ID = " & gsBusiness_ID
            sQuery = sQuery & " and datum  <= '" & VB6.Format(gsTomdatum, "yyyymmdd") & "' "
            sQuery = sQuery & " and transreg.kontoID > 0 GROUP BY transreg.kontoID ORDER BY transreg.kontoID"
            rs = New ADODB.Recordset
            rs.Open(sQuery, Evlevan.ConnOpus, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)

            If rs.EOF = False Then

                'HÄMTAR INLOGGAD BUSINESS
                sQuery = "Select ActorID as Business_ID, BusinessLicenseID as Rakenskapsid, CompanyName as Namn, '' as signatur, '' as Period, '' as redovisningsenhet, CostCenter From Business WHERE ActorID = " & gsBusiness_ID
                ' ADO raises an error when a field is read on an empty result. If no Business row
                ' matches, the Fields(0) test below therefore ends in errHandler.
                rsSeExportera1 = New ADODB.Recordset
                rsSeExportera1.Open(sQuery, Evlevan.ConnOpus, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)

                ' A non-zero ActorID counts as a valid business; otherwise a message is shown, 0
                ' is returned and file 1 is never opened.
                If rsSeExportera1.Fields(0).Value <> 0 Then

                    ' The cost center is padded with blanks and then cut to 6 and 10 characters. A
                    ' NULL value becomes an empty string first, so both results are blank.
                    sKst10 = OPUS.General.Functions.NotDBNullString(rsSeExportera1.Fields("CostCenter").Value)
                    sKst6 = Left(sKst10 & New String(" "c, 10), 6)
                    sKst10 = Left(sKst10 & New String(" "c, 10), 10)
                    ' The column name is read from resource string 488, so the resource text must
                    ' name a column returned by the Business query.
                    sPeriod = rsSeExportera1.Fields(LoadResString(488)).Value
                    If IsDBNull(rsSeExportera1.Fields("Period").Value) = True Then
                        sFinance = ""
                    Else
                        sFinance = rsSeExportera1.Fields("Period").Value
                    End If
                    ' sDateNow is the yyyymmdd form of DateTom and is what Ansvar.Period receives
                    ' later. sDate takes characters 3 to 6 of it, the two-digit year followed by
                    ' the month.
                    sDateNow = VB6.Format(DateTom, "yyyymmdd")
                    sDate = Mid(sDateNow, 3, 4)

                    ' Makes sure gsEkonfilPath exists (ChDir, or MkDir if that fails) before the
                    ' file check. gsFilnamn must already hold the full target path.
                    SkapaBibl()
                    ' An existing file is never overwritten. The user is told the name and the
                    ' function returns 0 with no file opened.
                    If FileExists(gsFilnamn) Then
                        gsMsg = LoadResString(206) & gsMaxTransDatum & Chr(13)
                        gsMsg = gsMsg & LoadResString(207) & gsFilnamn & "  " & LoadResString(491)
                        MsgBox(gsMsg, MsgBoxStyle.OkOnly, "SkapaExportSELVELOR")
                        SkapaExportSELVELOR = 0
                        Exit Function
                    Else
                        On Error GoTo errHandlerFEC 'handle fileerror
                        ' OpenMode.Output creates the file. If it cannot be created, control jumps
                        ' to errHandlerFEC, which tries a fallback location.
                        FileOpen(1, gsFilnamn, OpenMode.Output) 'open a file
                        ' From here to the end of the function, errors are resumed past rather
                        ' than sent to errHandler. This includes errors inside ExportfilIxlerex's
                        ' caller path and the Ansvar update.
                        On Error Resume Next
                        GoTo CreateFile
errHandlerFEC:          'handle fileerror
                        ' Fallback: the export folder is switched to a fixed local folder. The new
                        ' path stays in gsEkonfilPath for later calls in the session.
                        gsEkonfilPath = "C:\Brapport"
                        SkapaBibl() 'kolla om fil/katalog finns
                        ' The fallback name is gsBasenhet followed by today's month and day (mmdd)
                        ' and ".txt". Two fallback exports on the same day therefore compete for
                        ' the same name.
                        gsFilnamn = gsEkonfilPath & "\" & gsBasenhet & VB6.Format(Now, "mmdd") & ".txt" 'set a valid path and filename
                        ' As on the normal path, an existing fallback file stops the export with
                        ' result 0.
                        If FileExists(gsFilnamn) Then
                            MsgBox(LoadResString(492) & Chr(13) & LoadResString(207) & gsFilnamn & " " & LoadResString(491), MsgBoxStyle.OkOnly, "SkapaExportSELVELOR")
                            SkapaExportSELVELOR = 0
                            Exit Function
                        Else
                            ' The message tells the user the server path failed and names the
                            ' local file actually used; file 1 is then opened there.
                            sMessage = LoadResString(496) & gsServerPath & vbCrLf & vbCrLf
                            sMessage = sMessage & LoadResString(497) & vbCrLf
                            sMessage = sMessage & LoadResString(498) & gsFilnamn & vbCrLf & vbCrLf
                            sMessage = sMessage & LoadResString(499)
                            MsgBox(sMessage, 0 + 64, "ExportfilIxlerex")
                            ' Opens the fallback file as file 1 so that ExportfilIxlerex can write
                            ' to it just like the normal path.
                            FileOpen(1, gsFilnamn, OpenMode.Output) 'open a file
                        End If
                    End If
' Both the normal open (through GoTo CreateFile) and the fallback open arrive here, with file 1
' open in either case.
CreateFile:
                Else
                    MsgBox(LoadResString(500), CType(11, MsgBoxStyle), LoadResString(272))
                    SkapaExportSELVELOR = 0
                    Exit Function
                End If

                ' The Business recordset is closed only on this branch; on the branch without rows
                ' it was never opened.
                rsSeExportera1.Close()
                rsSeExportera1 = Nothing
            Else

                ' Execution continues after this message. ExportfilIxlerex and the Ansvar.Period
                ' update still run.
                MsgBox(LoadResString(506), CType(11, MsgBoxStyle), LoadResString(272))

            End If

            ' Runs on both branches. On the branch without approved rows, no file was opened here.
            ExportfilIxlerex()

            '-- UPPDATERA DATUM
            rs.Close()
            rs = Nothing

            ' Ansvar.Period receives sDateNow. sDateNow starts as "" and is set only when a
            ' business row was found, so the branch without approved rows writes an empty Period.
            sQuery = "UPDATE Ansvar SET Period = '"
            sQuery = sQuery & sDateNow & "' WHERE Business_ID = " & gsBusiness_ID

            ' Runs directly on ConnOpus with no transaction, separate from the status change that
            ' UppdateraStatus makes.
            ConnOpus.Execute(sQuery)

            OngoingTransaction = False

            ' Closing file 1 flushes the export lines to disk; the receiving side must not read
            ' the file before this point.
            FileClose(1)

            ' True converted to Short is -1.
            SkapaExportSELVELOR = True

            Exit Function

errHandler:
            ' Shows the error, closes the grouped-sum recordset and returns 0.
            MsgBox(Str(Err.Number) & " " & Err.Description, CType(11, MsgBoxStyle), LoadResString(272))
            rs.Close()
            rs = Nothing
            SkapaExportSELVELOR = 0

        End Function

        ''' <summary>
        ''' Marks the rows just exported as transferred: every approved row of the business up to
        ''' gsTomdatum gets status 'I' and the next ExportID, and one marker row is added. Both
        ''' changes run in one transaction on a separate connection. It should run after the export
        ''' file was written, so that gsTomdatum and the business are unchanged between the two
        ''' steps.
        ''' </summary>
        Sub UppdateraStatus()
            Dim rs As ADODB.Recordset
            Dim sQuery As String
            Dim iMaxTransID As Integer
            Dim AccOrder(2) As Integer
            Dim iLastExportID As Integer

            On Error GoTo errHandler

            ' Clears any leftover flag so that the handler does not roll back a transaction this
            ' call has not started.
            OngoingTransaction = False

            If bAvbrytExport = True Then
                Exit Sub
            End If

            ' The maximum has no Business_ID filter, so the new TransID is one above the highest
            ' TransID of all businesses.
            sQuery = "SELECT max(TransID)FROM TransReg"
            rs = New ADODB.Recordset
            rs.Open(sQuery, Evlevan.ConnOpus, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)
            ' A non-zero maximum is kept; otherwise the marker row gets TransID 1.
            If rs.Fields(0).Value <> 0 Then
                iMaxTransID = rs.Fields(0).Value
            Else
                iMaxTransID = 0
            End If
            rs.Close()
            rs = Nothing
            ' Same computation as in ExportfilIxlerex. The new ExportID has to equal the number
            ' written into the export file.
            sQuery = "SELECT max(ExportID) FROM TransReg where Business_ID=" & gsBusiness_ID
            ' This is the same per-business maximum that ExportfilIxlerex used, so both arrive at
            ' the same number plus one.
            rs = New ADODB.Recordset
            rs.Open(sQuery, Evlevan.ConnOpus, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)
            If rs.Fields(0).Value <> 0 Then
                iLastExportID = rs.Fields(0).Value
            Else
                iLastExportID = 0
            End If
            rs.Close()
            rs = Nothing
            '============================================================================================================
            '----------------------------------------- UPPDATERA STATUS -------------------------------------------------
            '============================================================================================================

            OngoingTransaction = True
            ' A new connection built from ConnOpus's connection string keeps this transaction
            ' apart from other work running on ConnOpus.
            ConnTemp = New ADODB.Connection
            ConnTemp.ConnectionString = Evlevan.ConnOpus.ConnectionString
            ConnTemp.Open()
            ' From here to CommitTrans, any error sends control to errHandler, which rolls back
            ' both the insert and the update.
            ConnTemp.BeginTrans()

            ' The marker row is written with an explicit TransID, so it relies on the max-plus-one
            ' value read above and not on the database to assign one.
            sQuery = "INSERT INTO TransReg ([TransID],"
            sQuery = sQuery & "[Status] ,"
            sQuery = sQuery & "[KvittoID],"
            sQuery = sQuery & "[KontoID] ,"
            sQuery = sQuery & "[Belopp] ,"
            sQuery = sQuery & "[Kod] ,"
            sQuery = sQuery & "[AvstamningsID] ,"
            sQuery = sQuery & "[ExportID] ,"
            sQuery = sQuery & "[ImportID],"
            sQuery = sQuery & "[BehandlarID] ,"
            sQuery = sQuery & "[Business_ID] ,"
            sQuery = sQuery & "[Text] ,"
            sQuery = sQuery & "[Datum] ,"
            sQuery = sQuery & "[OverforingsID] ,"
            sQuery = sQuery & "[KontoBenamning] ,"
            sQuery = sQuery & "[Kvittointervall] ,"
            sQuery = sQuery & "[Account_InternNo]) "
            ' Str gives a leading blank for non-negative numbers (42 becomes " 42"), which SQL
            ' accepts inside the VALUES list.
            sQuery = sQuery & "VALUES (" & Str(iMaxTransID + 1) & ", "
            sQuery = sQuery & "'I', "
            sQuery = sQuery & "0, "
            sQuery = sQuery & "0, "
            sQuery = sQuery & "0, "
            ' Kod is written as the constant 6001, and Status 'I' matches the status given to the
            ' exported rows below.
            sQuery = sQuery & CStr(6001) & ", "
            sQuery = sQuery & "0, "
            ' The marker row carries the new ExportID, which links it to the rows updated below.
            sQuery = sQuery & Str(iLastExportID + 1) & ", "
            sQuery = sQuery & "0,"
            sQuery = sQuery & " " & gsBehandlarid & ", "
            sQuery = sQuery & "" & gsBusiness_ID & ", "
            sQuery = sQuery & "'Överföring till ekonomisystem', "
            ' Datum is today's date in yyyymmdd form, the same text form that the datum filters in
            ' this module compare against. The last three columns are left NULL.
            sQuery = sQuery & "'" & VB6.Format(Now, "yyyymmdd") & "', 0, NULL, NULL)"
            ConnTemp.Execute(sQuery)

            ' The WHERE clause repeats the filter of ExportfilIxlerex's per-account sums (status
            ' 'A', this business, datum up to gsTomdatum), so exactly the summed rows receive the
            ' new ExportID.
            sQuery = "UPDATE TransReg SET Status = 'I', ExportID = "
            sQuery = sQuery & Str(iLastExportID + 1)
            sQuery = sQuery & " WHERE Status = 'A' and Business_ID = " & gsBusiness_ID
            '---SätT DATE I SQL SATSEN-----------------------------------------------------------
            sQuery = sQuery & " and datum  <= '" & VB6.Format(gsTomdatum, "yyyymmdd") & "' "
            ' Runs on ConnTemp inside the same transaction as the insert. If this update fails,
            ' the marker row is rolled back too.
            ConnTemp.Execute(sQuery)
            ' Only after commit do the rows leave status 'A'. Before that, a repeated export would
            ' pick them up again.
            ConnTemp.CommitTrans()
            ConnTemp.Close()
            ConnTemp = Nothing

            OngoingTransaction = False

            Exit Sub

errHandler:
            ' The rollback is attempted only when the flag shows the transaction was begun; the
            ' flag is then cleared.
            If OngoingTransaction Then
                ConnTemp.RollbackTrans()
                OngoingTransaction = False
            End If
            MsgBox(Str(Err.Number) & " " & Err.Description, CType(11, MsgBoxStyle), LoadResString(472))
            rs.Close()
            rs = Nothing
        End Sub

        ''' <summary>
        ''' Writes a period file with one line per account sum rounded to whole units, two total
        ''' lines, a dashed separator, then the five reports and a form feed, and finally advances
        ''' Ansvar.Period. The file is opened with OpenMode.Output and without an existence check,
        ''' so an existing file of the same name is replaced. It returns -1 on success and 0 on
        ''' abort or error.
        ''' </summary>
        Public Function SkapaExportLANVIVIO(ByVal DateTom As Date) As Short

            Dim rs As ADODB.Recordset
            Dim rs2 As ADODB.Recordset
            Dim sQuery As String
            Dim dSumma As Double
            Dim sRecordPeriod As String = ""
            Dim sRecord As String = ""
            Dim sKst7 As String = ""
            Dim sKst6 As String = ""
            Dim sKst10 As String = ""
            Dim sPeriodField As String
            Dim sDate As String
            Dim sPeriod As String = ""
            Dim sIntAccountName As String
            Dim sExtAccountCode As String
            Dim sSecurity As String = ""
            Dim sAmount As String
            Dim sOperator As String
            Dim sDebet As String
            Dim sKredit As String
            Dim AccOrder(2) As Integer
            Dim sFinansYear As String = ""
            Dim dTotDebet, dTotKredit As Double

            ' The default 0 is the result for the early exits; success returns -1 (True as Short).
            SkapaExportLANVIVIO = 0

            On Error GoTo errHandler

            If bAvbrytExport = True Then
                Exit Function
            End If

            OngoingTransaction = False

            ' Each row holds one KontoID and the sum of its approved amounts up to gsTomdatum.
            ' Rows with KontoID 0 or below are left out, and ORDER BY gives the line order in the
            ' file.
            sQuery = "SELECT transreg.kontoID, SUM(belopp) as SumBel FROM TransReg WHERE Status = 'A' and Business_ID = " & gsBusiness_ID
            sQuery = sQuery & " and datum  <= '" & VB6.Format(gsTomdatum, "yyyymmdd") & "' "
            sQuery = sQuery & " and transreg.kontoID > 0 GROUP BY transreg.kontoID ORDER BY transreg.kontoID"
            rs = New ADODB.Recordset
            rs.Open(sQuery, Evlevan.ConnOpus, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)

            If rs.EOF = False Then

                'HÄMTAR INLOGGAD BUSINESS
                sQuery = "Select ActorID as Business_ID, BusinessLicenseID as Rakenskapsid, CompanyName as Namn, '' as signatur, '' as Period, '' as redovisningsenhet, CostCenter From Business WHERE ActorID = " & gsBusiness_ID
                rs2 = New ADODB.Recordset
                rs2.Open(sQuery, Evlevan.ConnOpus, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)

                ' A zero or missing ActorID shows a message and returns 0 before any file is
                ' opened.
                If rs2.Fields(0).Value <> 0 Then
                    sKst10 = OPUS.General.Functions.NotDBNullString(rs2.Fields("CostCenter").Value)
                    sKst6 = Left(sKst10 & New String(" "c, 10), 6)
                    sKst10 = Left(sKst10 & New String(" "c, 10), 10)
                    ' The column name comes from resource string 488. Its value becomes part of
                    ' both the file name and every record's prefix.
                    sPeriodField = rs2.Fields(LoadResString(488)).Value

                    If IsDBNull(rs2.Fields("Period").Value) = True Then
                        sFinansYear = ""
                    Else
                        sFinansYear = rs2.Fields("Period").Value
                    End If

                    ' sPeriod first holds DateTom as yyyymmdd; the block below turns it into a
                    ' period label.
                    sPeriod = VB6.Format(DateTom, "yyyymmdd")

                    ' Characters 3 to 6 of yyyymmdd give the two-digit year and month (yymm).
                    sDate = Mid(sPeriod, 3, 4)

                    SkapaBibl()
                    ' The name is the export folder, a "T", the yymm value, the period field and
                    ' ".txt".
                    gsFilnamn = gsEkonfilPath & "\T" & sDate & sPeriodField & ".txt"
                    ' OpenMode.Output truncates an existing file of the same name.
                    FileOpen(1, gsFilnamn, OpenMode.Output)
                Else
                    MsgBox(LoadResString(500), CType(11, MsgBoxStyle), LoadResString(272))
                    SkapaExportLANVIVIO = 0
                    Exit Function
                End If

                rs2.Close()
                rs2 = Nothing

                ' Debit and credit totals for the two closing lines, in rounded whole units.
                dTotDebet = 0
                dTotKredit = 0

                ' Builds the period label from yyyymm and a counter. The Business query returns
                ' Period as the literal '', so with that query this branch gives yyyymm followed
                ' by "-1".
                If sFinansYear = "" Then
                    sPeriod = Left(sPeriod, 6) & "-1"
                Else
                    ' A stored value from a different month restarts the counter at 1.
                    If Left(sFinansYear, 6) <> Left(sPeriod, 6) Then
                        sPeriod = Left(sPeriod, 6) & "-1"
                    Else
                        Dim iDashIndex As Short
                        ' With the same month and a dash, the number after the dash is raised by
                        ' one: "yyyymm-3" becomes "yyyymm-4". Without a dash, the result is
                        ' "yyyymm-2".
                        iDashIndex = InStr(sFinansYear, "-")
                        If iDashIndex > 0 Then
                            sPeriod = Left(sFinansYear, 6)
                            sPeriod = sPeriod & "-" & CStr(Val(Right(sFinansYear, Len(sFinansYear) - iDashIndex)) + 1)
                        Else
                            sPeriod = Left(sFinansYear, 6) & "-2"
                        End If
                    End If
                End If

                Do Until rs.EOF
                    ' The 13-character prefix is the 6-character cost center, the period field and
                    ' yymm, padded or cut to 13. It is rebuilt on every pass, and the total lines
                    ' reuse the value from the last pass.
                    sRecordPeriod = Left(sKst6 & sPeriodField & sDate & New String(" "c, 20), 13)

                    ' Looks up the account name by ExternNo within the active BLID accounting.
                    sQuery = "SELECT * FROM Account WHERE Accounting_ID = '" & CStr(OPUS.Global.OpusGlobal.Instance().ActiveBusiness.BLID) & "' AND ExternNo = " & rs.Fields("KontoID").Value
                    rs2 = New ADODB.Recordset
                    rs2.Open(sQuery, Evlevan.ConnOpus, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)

                    If rs2.EOF = False Then
                        sIntAccountName = rs2.Fields("AccountName").Value
                        sIntAccountName = Left(sIntAccountName & New String(" "c, 30), 27)
                    Else
                        ' An account without an Account row gets the text of resource string 502,
                        ' padded to 27 characters like a real name.
                        sIntAccountName = LoadResString(502)
                        sIntAccountName = Left(sIntAccountName & New String(" "c, 30), 27)
                    End If

                    rs2.Close()
                    rs2 = Nothing

                    ' KontoID is left-justified in five characters: 1910 becomes "1910 ", and
                    ' 123456 becomes "12345".
                    sExtAccountCode = rs.Fields("KontoID").Value
                    sExtAccountCode = Left(sExtAccountCode & New String(" "c, 10), 5)

                    ' Account 1480 always shows resource string 503 as its name, whatever the
                    ' lookup returned.
                    If rs.Fields("KontoID").Value = 1480 Then
                        sIntAccountName = LoadResString(503)
                        sIntAccountName = Left(sIntAccountName & New String(" "c, 30), 27)
                    End If

                    ' The cost center is widened from six to seven characters with a trailing
                    ' blank.
                    sKst7 = Left(sKst6 & New String(" "c, 10), 7)
                    sSecurity = "    "
                    ' SumBel is the grouped sum from the outer query, so each account contributes
                    ' one line.
                    dSumma = rs.Fields("SumBel").Value

                    ' Zero or positive sums go to the debit column with "+", and negative sums go
                    ' by absolute value to the credit column with "-".
                    If dSumma >= 0 Then
                        sOperator = "+"
                        ' Adding 0.01 before Math.Round (which rounds halves to even by default)
                        ' pushes exact halves upward: 12.5 becomes 12.51, then 13; 12.4 becomes
                        ' 12.41, then 12.
                        dSumma = dSumma + 0.01
                        ' Rounding to 0 decimals means the file and both totals hold whole units
                        ' and no fractions.
                        dSumma = System.Math.Round(dSumma, 0)
                        sAmount = CStr(dSumma)
                        ' The amount field is the rounded sum zero-padded to 15 characters; for
                        ' example, 13 becomes fourteen zeros followed by "13".
                        sAmount = Right(New String("0"c, 15) & sAmount, 15)
                        sDebet = CStr(dSumma)
                        dTotDebet = dTotDebet + dSumma
                        ' Right keeps the last six characters, so 1234567 is shown as "234567" in
                        ' this column while the 15-digit field keeps all digits.
                        sDebet = Right(New String(" "c, 6) & sDebet, 6)
                        sKredit = New String(" "c, 6)
                    Else
                        sOperator = "-"
                        dSumma = dSumma * (-1)
                        dSumma = dSumma + 0.01
                        dSumma = System.Math.Round(dSumma, 0)
                        sAmount = CStr(dSumma)
                        sAmount = Right(New String("0"c, 15) & sAmount, 15)
                        sKredit = CStr(dSumma)
                        dTotKredit = dTotKredit + dSumma
                        sKredit = Right(New String(" "c, 6) & sKredit, 6)
                        sDebet = New String(" "c, 6)
                    End If

                    ' Record layout: 13-character prefix, 27-character name, 5-character account,
                    ' 7-character cost center, four blanks, yymm, 15-digit amount, sign,
                    ' 6-character debit, 6-character credit and a closing "x".
                    sRecord = sRecordPeriod & sIntAccountName & sExtAccountCode & sKst7 & sSecurity & sDate & sAmount & sOperator & sDebet & sKredit & "x"

                    ' Account 1240 gets no line, but its rounded sum was already added to
                    ' dTotDebet or dTotKredit above, so the totals include it.
                    If Trim(sExtAccountCode) <> "1240" Then
                        PrintLine(1, sRecord)
                    End If

                    rs.MoveNext()
                Loop

                ' The total lines use resource string 56 as their name and a blank account code.
                ' They reuse the prefix and cost center left from the last account line.
                sIntAccountName = LoadResString(56)
                sIntAccountName = Left(sIntAccountName & New String(" "c, 30), 27)
                sExtAccountCode = New String(" "c, 5)
                sOperator = "+"
                sAmount = CStr(dTotDebet)
                sAmount = Right(New String("0"c, 15) & sAmount, 15)
                sDebet = CStr(dTotDebet)
                sDebet = Right(New String(" "c, 6) & sDebet, 6)
                sKredit = New String(" "c, 6)
                ' First total line: the debit total with "+", written in both the amount field and
                ' the debit column.
                sRecord = sRecordPeriod & sIntAccountName & sExtAccountCode & sKst7 & sSecurity & sDate & sAmount & sOperator & sDebet & sKredit & "x"
                PrintLine(1, sRecord)

                ' Second total line: the credit total with "-", written in the amount field and
                ' the credit column.
                sOperator = "-"
                sAmount = CStr(dTotKredit)
                sAmount = Right(New String("0"c, 15) & sAmount, 15)
                sKredit = CStr(dTotKredit)
                sKredit = Right(New String(" "c, 6) & sKredit, 6)
                sDebet = New String(" "c, 6)
                sRecord = sRecordPeriod & sIntAccountName & sExtAccountCode & sKst7 & sSecurity & sDate & sAmount & sOperator & sDebet & sKredit & "x"
                PrintLine(1, sRecord)

                ' This dashed line separates the account lines from the report pages written next.
                sRecord = " ----------------------------------------------------------------------------------------"
                PrintLine(1, sRecord)
            Else
                ' With no approved rows, only a message is shown here; the report call, the form
                ' feed and the Ansvar update below still run.
                MsgBox(LoadResString(506), CType(11, MsgBoxStyle), LoadResString(272))
            End If

            ' The reports get the period label, the 6-character cost center and the 10-character
            ' one. Each report shows the 10-character value in its header.
            SkapaExpRapporter(sPeriod, sKst6, sKst10)
            ' Chr(12) is a form feed, which starts a new page when the file is printed.
            sRecord = Chr(12)
            PrintLine(1, sRecord)

            rs.Close()
            rs = Nothing

            ' Repeats the label computation on the current sPeriod and gives the same label as
            ' above. On the branch without rows, sPeriod is still "", so Left gives "" and
            ' Ansvar.Period becomes "-1".
            If sFinansYear = "" Then
                sPeriod = Left(sPeriod, 6) & "-1"
            Else
                If Left(sFinansYear, 6) <> Left(sPeriod, 6) Then
                    sPeriod = Left(sPeriod, 6) & "-1"
                Else
                    Dim iDashIndex As Short
                    iDashIndex = InStr(sFinansYear, "-")
                    If iDashIndex > 0 Then
                        sPeriod = Left(sFinansYear, 6)
                        sPeriod = sPeriod & "-" & CStr(Val(Right(sFinansYear, Len(sFinansYear) - iDashIndex)) + 1)
                    Else
                        sPeriod = Left(sFinansYear, 6) & "-2"
                    End If
                End If
            End If

            '-- Uppdat. Ansvar.Period

            sQuery = "UPDATE Ansvar SET Period = '"
            ' Ansvar.Period receives the label (for example "yyyymm-1"). A later call in the same
            ' month can build the next number from this kind of value.
            sQuery = sQuery & sPeriod & "' WHERE Business_ID = " & gsBusiness_ID

            ConnOpus.Execute(sQuery)
            OngoingTransaction = False

            rs = Nothing

            FileClose(1)
            ' True as Short is -1; callers test for non-zero.
            SkapaExportLANVIVIO = True
            Exit Function
errHandler:
            ' Shows the error, closes the grouped recordset and returns 0. File 1 is not closed on
            ' this path.
            MsgBox(Str(Err.Number) & " " & Err.Description, CType(11, MsgBoxStyle), LoadResString(272))

            rs.Close()
            rs = Nothing

            SkapaExportLANVIVIO = 0
        End Function

        ''' <summary>
        ''' Checks for a file by trying to open it for input as file number 2, so file number 2 must
        ''' be free when this is called.
        ''' </summary>
        Public Function FileExists(ByRef Filnamn As Object) As Boolean

            On Error GoTo Err_Exists
            ' Success means the file exists and can be read; it is closed again at once.
            FileOpen(2, Filnamn, OpenMode.Input) 'Throws "File not found" exception.
            FileClose(2)
            FileExists = True
            Exit Function
Err_Exists:
            ' Error 53 is "file not found". Any other failure also returns False, because the
            ' function result keeps its default value.
            If Err.Number = 53 Then FileExists = False
        End Function

        ''' <summary>
        ''' Makes sure gsEkonfilPath exists: if ChDir fails, the folder is created and the user is
        ''' told. A successful ChDir also changes the process's current directory.
        ''' </summary>
        Public Sub SkapaBibl()

            On Error GoTo CheckDirErrorKop
            ' ChDir is used only as an existence test; a failure jumps to CheckDirErrorKop.
            ChDir(gsEkonfilPath)
            Exit Sub
SkapaKatalog:
            On Error GoTo CreateDirErrorKop
            ' Creates only the last folder level, so MkDir fails if a parent folder is missing;
            ' that failure goes to CreateDirErrorKop.
            MkDir(gsEkonfilPath)
            MsgBox(LoadResString(662) & gsEkonfilPath, MsgBoxStyle.Information, LoadResString(452))
Avsluta:
            Exit Sub
CheckDirErrorKop:
            ' Resume clears the current error before moving on. Without it, the second On Error
            ' GoTo could not take effect, because a handler was still active.
            Resume SkapaKatalog
CreateDirErrorKop:
            ' A failed MkDir ends the sub silently; the caller finds out only when its FileOpen
            ' fails.
            Resume Avsluta

        End Sub

        ''' <summary>
        ''' Books one cash item and one account item under a single new EcoExport header, all in one
        ''' transaction on ConnTempOpus. It returns True after commit and False after a rollback.
        ''' </summary>
        Public Function WriteEcoExport(ByRef iCashAccount As Integer, ByRef sCashAmount As String, ByRef iAccount As Integer, ByRef sAmount As String, ByRef sText As String, internalTransID As Integer, externalTransID As Integer) As Boolean
            On Error GoTo errHandler
            ' The order matters: the connection must exist before BeginTransaction, and every Save
            ' helper below writes through ConnTempOpus.
            InitTempConnection()
            BeginTransaction()

            Dim ecoExportID As Integer

            ' The header is inserted first because its identity value ties both items to it.
            ecoExportID = SaveEcoExport()
            ' The cash account number goes through HentExternNo before it is stored. The account
            ' names come from HentKontoNavn, which reads through ConnTemp and not through the
            ' transaction's connection.
            SaveAccountExportItem(ecoExportID, HentExternNo(iCashAccount), sCashAmount, sText, internalTransID)
            SaveAccountExportItem(ecoExportID, iAccount, sAmount, sText, externalTransID)
            ' Both items and the header become visible together at commit.
            CommitTransaction()
            WriteEcoExport = True

ExitFn:
            ' Reached after success and, through Resume, after an error. It only drops the
            ' ConnTempOpus reference.
            CloseConnection()
            Exit Function

errHandler:
            ' ErrorToString gives the current error's text, shown with its number.
            MsgBox(ErrorToString() & " " & Err.Number, MsgBoxStyle.Critical, LoadResString(1902))
            RollbackTransaction()
            WriteEcoExport = False

            ' Resume clears the error state, so the cleanup in ExitFn runs without an active
            ' error.
            Resume ExitFn
        End Function

        ''' <summary>
        ''' This works like the overload above, but RegDate comes from regDate, and both items get
        ''' TransEvlevan_ID -1.
        ''' </summary>
        Public Function WriteEcoExport(ByRef iCashAccount As Integer, ByRef sCashAmount As String, ByRef iAccount As Integer, ByRef sAmount As String, ByRef sText As String, ByRef regDate As String) As Boolean
            On Error GoTo errHandler
            InitTempConnection()
            BeginTransaction()

            Dim ecoExportID As Integer

            ' Header and both items use ConnTempOpus, which InitTempConnection has just replaced
            ' with a new connection.
            ecoExportID = SaveEcoExport()
            ' The regDate string passed on here is later formatted with a date pattern by
            ' SaveAccountExportItem.
            SaveAccountExportItem(ecoExportID, HentExternNo(iCashAccount), sCashAmount, sText, regDate, -1)
            SaveAccountExportItem(ecoExportID, iAccount, sAmount, sText, regDate, -1)
            CommitTransaction()
            WriteEcoExport = True

ExitFn:
            CloseConnection()
            Exit Function

errHandler:
            MsgBox(ErrorToString() & " " & Err.Number, MsgBoxStyle.Critical, LoadResString(1902))
            RollbackTransaction()
            WriteEcoExport = False

            Resume ExitFn
        End Function


        ''' <summary>
        ''' Works on a connection supplied by the caller and neither begins nor commits a
        ''' transaction; any transaction on con belongs to the caller. The cleanup and the handler
        ''' below still act on ConnTempOpus and not on con.
        ''' </summary>
        Public Function WriteEcoExport(ByRef con As ADODB.Connection, ByRef iCashAccount As Integer, ByRef sCashAmount As String, ByRef iAccount As Integer, ByRef sAmount As String, ByRef sText As String) As Boolean
            On Error GoTo errHandler

            Dim ecoExportID As Integer

            ' The header and its ExportNo lookup both go through con, so they are inside any
            ' transaction the caller has open on it.
            ecoExportID = SaveEcoExport(con)
            ' Unlike the other overloads, the cash account number is passed as it is. That
            ' SaveAccountExportItem overload finds it as an internal account number (internNo).
            SaveAccountExportItem(con, ecoExportID, iCashAccount, sCashAmount, sText)
            SaveAccountExportItem(con, ecoExportID, iAccount, sAmount, sText)
            WriteEcoExport = True

ExitFn:
            ' Sets ConnTempOpus to Nothing even though this overload never used it.
            CloseConnection()
            Exit Function

errHandler:
            MsgBox(ErrorToString() & " " & Err.Number, MsgBoxStyle.Critical, LoadResString(1902))
            ' The rollback targets ConnTempOpus; the caller's con is left as it is.
            RollbackTransaction()
            WriteEcoExport = False

            Resume ExitFn
        End Function

        Private Function SaveEcoExport() As Integer
            Dim sPayoutGroupCode As New VB6.FixedLengthString(1)
            Dim sPayoutGroupText As New VB6.FixedLengthString(50)
            Dim rs As ADODB.Recordset
            Dim dToDate As Date

            ' GetFinancialYearTo reads through ConnOpus. It returns either the stored date or Now,
            ' and it is called again below for the value itself.
            dToDate = GetFinancialYearTo()

            sSql = "INSERT INTO EcoExport ([User_ID], [Company_ID], [ExportDate], [ExportNo], [FinancialYearFrom]"

            ' The column list includes FinancialYearTo only when dToDate differs from the default
            ' Date value. The VALUES part below follows the same test so that the column and value
            ' counts match.
            If dToDate <> Nothing Then
                sSql = sSql & ", [FinancialYearTo])"
            Else
                sSql = sSql & ")"
            End If

            sSql = sSql & "VALUES ("
            sSql = sSql & OPUS.Global.OpusGlobal.Instance().ActiveUser.UserID & ","
            sSql = sSql & gsBusinessLicenseID & ","
            sSql = sSql & "'" & VB6.Format(Now, "yyyy-mm-dd") & "',"
            ' The sSql on the left is read before GetNextExportNo runs and reassigns the field, so
            ' this statement keeps the partial INSERT. Calling GetNextExportNo into a separate
            ' variable first, before this line, gives the same result.
            sSql = sSql & GetNextExportNo() & ","
            ' The financial year start comes from AccountingSystem for gsBusinessLicenseID, or Now
            ' if that row or value is missing.
            sSql = sSql & "'" & VB6.Format(GetFinancialYearFrom(), "yyyy-mm-dd") & "'"

            If dToDate <> Nothing Then
                sSql = sSql & ",'" & VB6.Format(GetFinancialYearTo(), "yyyy-mm-dd") & "')"
            Else
                sSql = sSql & ")"
            End If

            ' The header insert runs inside the transaction that BeginTransaction opened on
            ' ConnTempOpus.
            ConnTempOpus.Execute(sSql)

            ' @@identity is the last identity value generated on this connection, so nothing else
            ' may insert through ConnTempOpus between these two calls.
            rs = ConnTempOpus.Execute("select @@identity as EcoExportID")
            SaveEcoExport = rs.Fields("EcoExportID").Value
            rs.Close()
            rs = Nothing

        End Function

        ''' <summary>
        ''' Same header insert as the overload above, but both the next ExportNo and the identity
        ''' value are read through con.
        ''' </summary>
        Private Function SaveEcoExport(ByRef con As ADODB.Connection) As Integer
            Dim sPayoutGroupCode As New VB6.FixedLengthString(1)
            Dim sPayoutGroupText As New VB6.FixedLengthString(50)
            Dim rs As ADODB.Recordset
            Dim dToDate As Date

            dToDate = GetFinancialYearTo()

            sSql = "INSERT INTO EcoExport ([User_ID], [Company_ID], [ExportDate], [ExportNo], [FinancialYearFrom]"

            If dToDate <> Nothing Then
                sSql = sSql & ", [FinancialYearTo])"
            Else
                sSql = sSql & ")"
            End If

            sSql = sSql & "VALUES ("
            sSql = sSql & OPUS.Global.OpusGlobal.Instance().ActiveUser.UserID & ","
            sSql = sSql & gsBusinessLicenseID & ","
            sSql = sSql & "'" & VB6.Format(Now, "yyyy-mm-dd") & "',"
            ' The left-to-right evaluation noted in the other overload also protects the partial
            ' INSERT held in sSql here.
            sSql = sSql & GetNextExportNo(con) & ","
            sSql = sSql & "'" & VB6.Format(GetFinancialYearFrom(), "yyyy-mm-dd") & "'"

            If dToDate <> Nothing Then
                sSql = sSql & ",'" & VB6.Format(GetFinancialYearTo(), "yyyy-mm-dd") & "')"
            Else
                sSql = sSql & ")"
            End If

            con.Execute(sSql)

            ' The identity query uses the same con as the insert, which @@identity requires.
            rs = con.Execute("select @@identity as EcoExportID")
            SaveEcoExport = rs.Fields("EcoExportID").Value
            rs.Close()
            rs = Nothing

        End Function

        ''' <summary>
        ''' Adds the cash item (internal account 100) to a header. The Account_ID, type, name and
        ''' external number come from the Account table.
        ''' </summary>
        Private Sub SaveCashExportItem(ByRef EcoEcportID As Integer, ByRef sCashAmount As String, ByRef sText As String)

            Dim accountID As Integer
            Dim accountType As String = ""
            Dim accountName As String = ""
            Dim externNo As Integer

            ' GetAccountID finds the account by gsBusinessLicenseID and internal number 100. It
            ' has no empty-result check, so a missing account raises an error to the caller's
            ' handler.
            accountID = GetAccountID(gsBusinessLicenseID, (100))
            GetAccountInfo(accountID, accountType, accountName, externNo)
            ' The amount is passed ByRef, so the caller's string is changed too: "1 234,50"
            ' becomes "1234.50", which is then inserted as an unquoted numeric literal.
            sCashAmount = Replace(sCashAmount, " ", "")
            sCashAmount = Replace(sCashAmount, ",", ".")
            sSql = "INSERT INTO EcoExportItem ([EcoExport_ID], [Account_ID], [AccountType], [AccountName], [AccountIsExternal], [InternalAccount], [ExternalAccount], [Amount], [RegDate], [RegBy], [Text], [TransEvlevan_ID])"
            sSql = sSql & "VALUES ("
            sSql = sSql & EcoEcportID & ","
            sSql = sSql & accountID & ","
            sSql = sSql & "'" & Replace(Trim(accountType), "'", "''") & "',"
            sSql = sSql & "'" & Replace(Trim(accountName), "'", "''") & "',"
            ' AccountIsExternal is 0 for the cash item and 1 for the account items below.
            sSql = sSql & 0 & ","
            sSql = sSql & (100) & ","   'Kassan har alltid internkod 100
            sSql = sSql & externNo & ","
            sSql = sSql & sCashAmount & ","
            sSql = sSql & "'" & VB6.Format(Now, "YYYY-MM-DD") & "',"
            sSql = sSql & "'" & "KassaDagbok" & "',"
            sSql = sSql & "'" & Replace(sText, "'", "''") & "',"
            ' TransEvlevan_ID is -1, as in the other items that carry no transaction id.
            sSql = sSql & -1 & ")"

            ConnTempOpus.Execute(sSql)
        End Sub

        ''' <summary>
        ''' Same cash item as above, with the account lookups and the insert all running through
        ''' con.
        ''' </summary>
        Private Sub SaveCashExportItem(ByRef con As ADODB.Connection, ByRef EcoEcportID As Integer, ByRef sCashAmount As String, ByRef sText As String)

            Dim accountID As Integer
            Dim accountType As String = ""
            Dim accountName As String = ""
            Dim externNo As Integer

            ' In this overload GetAccountID returns 0 and shows a message when account 100 is
            ' missing. GetAccountInfo then finds no row, and reading its fields raises an error.
            accountID = GetAccountID(con, gsBusinessLicenseID, (100))
            GetAccountInfo(con, accountID, accountType, accountName, externNo)
            sCashAmount = Replace(sCashAmount, " ", "")
            sCashAmount = Replace(sCashAmount, ",", ".")
            sSql = "INSERT INTO EcoExportItem ([EcoExport_ID], [Account_ID], [AccountType], [AccountName], [AccountIsExternal], [InternalAccount], [ExternalAccount], [Amount], [RegDate], [RegBy], [Text], [TransEvlevan_ID])"
            sSql = sSql & "VALUES ("
            sSql = sSql & EcoEcportID & ","
            sSql = sSql & accountID & ","
            sSql = sSql & "'" & Replace(Trim(accountType), "'", "''") & "',"
            sSql = sSql & "'" & Replace(Trim(accountName), "'", "''") & "',"
            sSql = sSql & 0 & ","
            sSql = sSql & (100) & ","   'Kassan har alltid internkod 100
            sSql = sSql & externNo & ","
            sSql = sSql & sCashAmount & ","
            sSql = sSql & "'" & VB6.Format(Now, "YYYY-MM-DD") & "',"
            sSql = sSql & "'" & "KassaDagbok" & "',"
            sSql = sSql & "'" & Replace(sText, "'", "''") & "',"
            sSql = sSql & -1 & ")"

            con.Execute(sSql)
        End Sub

        ''' <summary>
        ''' Adds an item for an external account number: the name comes from HentKontoNavn, and the
        ''' same number fills both InternalAccount and ExternalAccount. RegDate is today.
        ''' </summary>
        Private Sub SaveAccountExportItem(ByRef EcoEcportID As Integer, ByRef iAccount As Integer, ByRef sAmount As String, ByRef sText As String, transID As Integer)
            sAmount = Replace(sAmount, " ", "")
            sAmount = Replace(sAmount, ",", ".")
            sSql = "INSERT INTO EcoExportItem ([EcoExport_ID], [AccountName], [AccountIsExternal], [InternalAccount], [ExternalAccount], [Amount], [RegDate], [RegBy], [Text], [TransEvlevan_ID])"
            sSql = sSql & "VALUES ("
            sSql = sSql & EcoEcportID & ","
            ' Single quotes in the account name are doubled so that the SQL string literal stays
            ' closed.
            sSql = sSql & "'" & Replace(HentKontoNavn(iAccount), "'", "''") & "',"
            ' AccountIsExternal 1 marks an item whose account number was passed in directly rather
            ' than looked up as account 100.
            sSql = sSql & 1 & ","
            sSql = sSql & iAccount & ","
            sSql = sSql & iAccount & ","
            sSql = sSql & sAmount & ","
            sSql = sSql & "'" & VB6.Format(Now, "YYYY-MM-DD") & "',"
            sSql = sSql & "'" & "KassaDagbok" & "',"
            sSql = sSql & "'" & Replace(sText, "'", "''") & "',"
            sSql = sSql & transID & ")"

            ' Runs on ConnTempOpus inside the caller's transaction.
            ConnTempOpus.Execute(sSql)
        End Sub

        ''' <summary>
        ''' Same as the overload above, except that RegDate comes from regDate instead of today.
        ''' </summary>
        Private Sub SaveAccountExportItem(ByRef EcoEcportID As Integer, ByRef iAccount As Integer, ByRef sAmount As String, ByRef sText As String, ByRef regDate As String, transID As Integer)
            sAmount = Replace(sAmount, " ", "")
            sAmount = Replace(sAmount, ",", ".")
            sSql = "INSERT INTO EcoExportItem ([EcoExport_ID], [AccountName], [AccountIsExternal], [InternalAccount], [ExternalAccount], [Amount], [RegDate], [RegBy], [Text], [TransEvlevan_ID])"
            sSql = sSql & "VALUES ("
            sSql = sSql & EcoEcportID & ","
            sSql = sSql & "'" & Replace(HentKontoNavn(iAccount), "'", "''") & "',"
            sSql = sSql & 1 & ","
            sSql = sSql & iAccount & ","
            sSql = sSql & iAccount & ","
            sSql = sSql & sAmount & ","
            ' VB6.Format with "YYYY-MM-DD" expects regDate to be a string it can read as a date;
            ' the result is stored as text.
            sSql = sSql & "'" & VB6.Format(regDate, "YYYY-MM-DD") & "',"
            sSql = sSql & "'" & "KassaDagbok" & "',"
            sSql = sSql & "'" & Replace(sText, "'", "''") & "',"
            sSql = sSql & transID & ")"

            ConnTempOpus.Execute(sSql)
        End Sub

        ''' <summary>
        ''' Treats iAccount as an internal account number. It resolves Account_ID, type, name and
        ''' external number through con, stores iAccount as InternalAccount and the looked-up number
        ''' as ExternalAccount.
        ''' </summary>
        Private Sub SaveAccountExportItem(ByRef con As ADODB.Connection, ByRef EcoEcportID As Integer, ByRef iAccount As Integer, ByRef sAmount As String, ByRef sText As String)
            Dim accountID As Integer
            Dim accountType As String = ""
            Dim accountName As String = ""
            Dim externNo As Integer

            ' Returns 0 and shows a message when the internal number is missing; the next lookup
            ' then has no row to read.
            accountID = GetAccountID(con, gsBusinessLicenseID, iAccount)
            GetAccountInfo(con, accountID, accountType, accountName, externNo)
            sAmount = Replace(sAmount, " ", "")
            sAmount = Replace(sAmount, ",", ".")
            sSql = "INSERT INTO EcoExportItem ([EcoExport_ID], [Account_ID], [AccountType], [AccountName], [AccountIsExternal], [InternalAccount], [ExternalAccount], [Amount], [RegDate], [RegBy], [Text], [TransEvlevan_ID])"
            sSql = sSql & "VALUES ("
            sSql = sSql & EcoEcportID & ","
            sSql = sSql & accountID & ","
            sSql = sSql & "'" & Replace(Trim(accountType), "'", "''") & "',"
            sSql = sSql & "'" & Replace(Trim(accountName), "'", "''") & "',"
            sSql = sSql & 1 & ","
            sSql = sSql & iAccount & ","
            ' externNo keeps its initial 0 when the Account row has NULL in that column.
            sSql = sSql & externNo & ","
            sSql = sSql & sAmount & ","
            sSql = sSql & "'" & VB6.Format(Now, "YYYY-MM-DD") & "',"
            sSql = sSql & "'" & "KassaDagbok" & "',"
            sSql = sSql & "'" & Replace(sText, "'", "''") & "',"
            sSql = sSql & -1 & ")"

            con.Execute(sSql)
        End Sub

        ''' <summary>
        ''' Reads AccountID for an accounting and internal account number. An empty result raises an
        ''' error as soon as the field is read.
        ''' </summary>
        Private Function GetAccountID(ByRef accounting_ID As Integer, ByRef internNo As Object) As Integer
            Dim sQuerry As String
            Dim rs As ADODB.Recordset

            sQuerry = "Select AccountID from Account where Accounting_ID = " & accounting_ID & " and internNo = " & internNo
            rs = ConnTempOpus.Execute(sQuerry)
            ' The field name is matched regardless of case, so "accountID" finds the AccountID
            ' column.
            GetAccountID = rs.Fields("accountID").Value
            rs = Nothing
        End Function

        ''' <summary>
        ''' The connection-based lookup returns 0 and shows a message naming the internal number
        ''' when no row matches.
        ''' </summary>
        Private Function GetAccountID(ByRef con As ADODB.Connection, ByRef accounting_ID As Integer, ByRef internNo As Object) As Integer
            Dim sQuerry As String
            Dim rs As ADODB.Recordset

            sQuerry = "Select AccountID from Account where Accounting_ID = " & accounting_ID & " and internNo = " & internNo
            rs = con.Execute(sQuerry)

            ' The EOF check keeps the field read away from an empty recordset.
            If Not rs.EOF Then
                GetAccountID = rs.Fields("accountID").Value
            Else
                GetAccountID = 0
                MsgBox("Konto " & internNo & " saknas i databasen")

            End If
            rs.Close()
            rs = Nothing
        End Function

        ''' <summary>
        ''' Returns the account name for an ExternNo in the active BLID accounting. It reads through
        ''' ConnTemp, which must be open when this runs, and it fails on a missing account.
        ''' </summary>
        Private Function HentKontoNavn(ByRef kontoNo As Integer) As String
            Dim sQuerry As String
            Dim rs As ADODB.Recordset

            sQuerry = "Select AccountName from Account where Accounting_ID = '" & CStr(OPUS.Global.OpusGlobal.Instance().ActiveBusiness.BLID) & "' AND ExternNo = " & kontoNo
            ' ConnTemp is not the ConnTempOpus transaction connection, so this read is not part of
            ' that transaction.
            rs = ConnTemp.Execute(sQuerry)
            HentKontoNavn = rs.Fields("AccountName").Value
            rs.Close()
            rs = Nothing
        End Function

        ''' <summary>
        ''' Fills the three ByRef outputs from the Account row. Columns that are NULL leave the
        ''' caller's values untouched, which in this module are "" and 0.
        ''' </summary>
        Private Function GetAccountInfo(ByRef accountID As Integer, ByRef accountType As Object, ByRef accountName As Object, ByRef externNo As Object) As Boolean
            Dim sQuerry As String
            Dim rs As ADODB.Recordset

            sQuerry = "Select * from Account where Accounting_ID = '" & CStr(OPUS.Global.OpusGlobal.Instance().ActiveBusiness.BLID) & "' AND AccountID = " & accountID
            rs = ConnTempOpus.Execute(sQuerry)

            ' There is no EOF check, so an accountID with no row raises an error at this first
            ' field read.
            If IsDBNull(rs.Fields("accountType").Value) = False Then
                accountType = rs.Fields("accountType").Value
            End If

            If IsDBNull(rs.Fields("accountName").Value) = False Then
                accountName = rs.Fields("accountName").Value
            End If

            If IsDBNull(rs.Fields("externNo").Value) = False Then
                externNo = rs.Fields("externNo").Value
            End If

            ' Returns True whenever it gets this far; the outputs carry the actual information.
            GetAccountInfo = True

            rs.Close()
            rs = Nothing

        End Function

        Private Function GetAccountInfo(ByRef con As ADODB.Connection, ByRef accountID As Integer, ByRef accountType As Object, ByRef accountName As Object, ByRef externNo As Object) As Boolean
            Dim sQuerry As String
            Dim rs As ADODB.Recordset

            sQuerry = "Select * from Account where Accounting_ID = '" & CStr(OPUS.Global.OpusGlobal.Instance().ActiveBusiness.BLID) & "' AND AccountID = " & accountID
            rs = con.Execute(sQuerry)

            If IsDBNull(rs.Fields("accountType").Value) = False Then
                accountType = rs.Fields("accountType").Value
            End If

            If IsDBNull(rs.Fields("accountName").Value) = False Then
                accountName = rs.Fields("accountName").Value
            End If

            If IsDBNull(rs.Fields("externNo").Value) = False Then
                externNo = rs.Fields("externNo").Value
            End If

            GetAccountInfo = True

            rs.Close()
            rs = Nothing

        End Function

        ''' <summary>
        ''' Creates a new ConnTempOpus with the same connection string as ConnOpus, replacing any
        ''' earlier reference. It must run before BeginTransaction.
        ''' </summary>
        Private Sub InitTempConnection()
            ConnTempOpus = New ADODB.Connection
            With ConnTempOpus
                ' Copying the string gives the same database through a separate connection, so the
                ' transaction does not include other work on ConnOpus.
                .ConnectionString = ConnOpus.ConnectionString
                .Open()
            End With
        End Sub

        ''' <summary>
        ''' BeginTransaction, CommitTransaction and RollbackTransaction all act on whatever
        ''' connection ConnTempOpus currently refers to.
        ''' </summary>
        Private Sub BeginTransaction()
            ConnTempOpus.BeginTrans()
        End Sub

        Private Sub CommitTransaction()
            ConnTempOpus.CommitTrans()
        End Sub

        Private Sub RollbackTransaction()
            ConnTempOpus.RollbackTrans()
        End Sub

        ''' <summary>
        ''' Only drops the reference; Close is not called on the connection.
        ''' </summary>
        Private Sub CloseConnection()
            ConnTempOpus = Nothing
        End Sub

        ''' <summary>
        ''' Returns the financial year start for gsBusinessLicenseID, or Now when there is no row or
        ''' the value is NULL. The local sSql hides the module field, so calling this in the middle
        ''' of SaveEcoExport leaves the INSERT being built intact.
        ''' </summary>
        Private Function GetFinancialYearFrom() As Date
            Dim sSql As String
            Dim rs As ADODB.Recordset

            sSql = "select FinancialYearFrom from AccountingSystem where Accounting_ID = " & gsBusinessLicenseID
            rs = ConnOpus.Execute(sSql)
            ' Both BOF and EOF are checked so that an empty result takes the Now fallback.
            If (rs.BOF = False And rs.EOF = False) Then
                If IsDBNull(rs.Fields("FinancialYearFrom").Value) = False Then
                    GetFinancialYearFrom = CDate(rs.Fields("FinancialYearFrom").Value)
                Else
                    ' A NULL start date falls back to the current date and time, which
                    ' SaveEcoExport then formats as today.
                    GetFinancialYearFrom = Now
                End If
            Else
                GetFinancialYearFrom = Now
            End If

            rs.Close()
            rs = Nothing
        End Function

        Private Function GetFinancialYearTo() As Date
            Dim sSql As String
            Dim rs As ADODB.Recordset

            sSql = "select FinancialYearTo from AccountingSystem where Accounting_ID = " & gsBusinessLicenseID
            rs = ConnOpus.Execute(sSql)
            If (rs.BOF = False And rs.EOF = False) Then
                If IsDBNull(rs.Fields("FinancialYearTo").Value) = False Then
                    GetFinancialYearTo = CDate(rs.Fields("FinancialYearTo").Value)
                Else
                    GetFinancialYearTo = Now
                End If
            Else
                GetFinancialYearTo = Now
            End If

            rs.Close()
            rs = Nothing
        End Function

        ''' <summary>
        ''' Returns one more than the highest ExportNo in the whole EcoExport table, with no filter
        ''' per company, and 1 when the table is empty. It reads through ConnOpus, not through the
        ''' transaction's connection.
        ''' </summary>
        Private Function GetNextExportNo() As Integer
            ' Assigns the module field sSql; see SaveEcoExport for why that is harmless there.
            sSql = "Select max(ExportNo)+1 as NextExportNo from EcoExport"

            Dim rs As ADODB.Recordset
            rs = ConnOpus.Execute(sSql)

            ' MAX over an empty table gives NULL, and NULL plus 1 is still NULL, which maps to 1.
            If IsDBNull(rs.Fields("NextExportNo").Value) Then
                GetNextExportNo = 1
            Else
                GetNextExportNo = rs.Fields("NextExportNo").Value
            End If

            rs.Close()
            rs = Nothing
        End Function

        ''' <summary>
        ''' Same as the overload above, but it reads through the caller's connection.
        ''' </summary>
        Private Function GetNextExportNo(ByRef con As ADODB.Connection) As Integer
            sSql = "Select max(ExportNo)+1 as NextExportNo from EcoExport"

            Dim rs As ADODB.Recordset
            rs = con.Execute(sSql)

            If IsDBNull(rs.Fields("NextExportNo").Value) Then
                GetNextExportNo = 1
            Else
                GetNextExportNo = rs.Fields("NextExportNo").Value
            End If

            rs.Close()
            rs = Nothing
        End Function

        ''' <summary>
        ''' Books a single cash-account item under a new EcoExport header in one transaction and
        ''' returns True on commit or False after a rollback.
        ''' </summary>
        Public Function WriteEcoExportSaldo(ByRef sCashAmount As String, ByRef sText As String) As Boolean
            On Error GoTo errHandler
            InitTempConnection()
            BeginTransaction()

            Dim ecoExportID As Integer

            ' The header comes first so that the cash item can refer to its identity value.
            ecoExportID = SaveEcoExport()
            ' sCashAmount is passed ByRef and comes back normalized with spaces removed and a
            ' period as the separator.
            SaveCashExportItem(ecoExportID, sCashAmount, sText)
            CommitTransaction()
            WriteEcoExportSaldo = True

ExitFn:
            CloseConnection()
            Exit Function

errHandler:
            MsgBox(ErrorToString() & " " & Err.Number, MsgBoxStyle.Critical, LoadResString(1902))
            RollbackTransaction()
            WriteEcoExportSaldo = False

            Resume ExitFn
        End Function


        ''' <summary>
        ''' Writes the five report sections one after another to file 1. Each section gets the
        ''' period label and the 10-character cost center, and file 1 must already be open for
        ''' output.
        ''' </summary>
        Public Sub SkapaExpRapporter(ByVal sPeriod As String, ByVal sKst6 As String, ByVal sKst10 As String)
            'Skriv ut kontoförteckning
            ExpRapp1(sPeriod, sKst10)
            'Skriv ut grundbok
            ExpRapp2(sPeriod, sKst10)
            'Skriv ut specifikation av kassatransaktioner
            'för det aktuella året.
            ExpRapp3(sPeriod, sKst10)
            'Skriv ut specifikation av
            'behållningstransaktioner under det aktuella året.

            ExpRapp4(sPeriod, sKst10)
            'Skriv ut specifikation av övriga transaktioner
            'under det aktuella året.
            ExpRapp5(sPeriod, sKst10)
        End Sub


        ''' <summary>
        ''' Account list: one line per account with its approved sum up to gsTomdatum in a debit or
        ''' credit column, followed by totals and a signature line.
        ''' </summary>
        Public Sub ExpRapp1(ByVal sPeriod As String, ByVal sKst As String)
            'Kontoförteckning (mandatorisk)
            On Error GoTo errHandler
            Dim FinBelopp, ExtraktBelopp As Double
            Dim rsTR, rsExtrakt As ADODB.Recordset
            Dim sql1, sKontoNr, sKontoBenamn, sDebet, sKredit As String
            Dim sTotKredit As String = ""
            Dim sTotDebet As String = ""
            Dim recKonto, recNamn As String
            '-------------------- HÄMTA KONTON --------------------------
            sql1 = "SELECT DISTINCT Account.* FROM Account"
            ' Lists each account of the active accounting that has approved rows for this
            ' business. The ORDER BY puts rows with the same ExternNo next to each other, which
            ' the 1480 grouping below relies on.
            sql1 = sql1 & " INNER JOIN transreg ON Account.ExternNo = "
            sql1 = sql1 & "transreg.kontoid"
            sql1 = sql1 & " where Accounting_ID = '" & CStr(OPUS.Global.OpusGlobal.Instance().ActiveBusiness.BLID) & "' AND ExternNo <> 0 and transreg.status = 'A'"
            sql1 = sql1 & " and Business_ID=" & gsBusiness_ID

            ' AccountName is the second sort key, so several Account rows with one ExternNo come
            ' out in name order.
            sql1 = sql1 & " ORDER BY  ExternNo, AccountName"

            ' A static cursor supports MovePrevious, which the 1480 grouping below needs.
            rsTR = New ADODB.Recordset
            rsTR.Open(sql1, Evlevan.ConnOpus, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)
            FinBelopp = 0
            ExtraktBelopp = 0

            ' Each header line is a 40-character label, a 16-character caption ending in ":" and
            ' then a value.
            recNamn = LoadResString(545) 'Kursnamn
            recNamn = Left(recNamn & New String(" "c, 30), 40)
            sKontoBenamn = LoadResString(137) & ":" 'Kontonr
            sKontoBenamn = Left(sKontoBenamn & New String(" "c, 20), 16)
            recKonto = recNamn & sKontoBenamn & sKst
            PrintLine(1, recKonto)

            recNamn = LoadResString(434) 'Fakturatittel
            recNamn = Left(recNamn & New String(" "c, 30), 40)
            sKontoBenamn = LoadResString(194) & ":" 'Namn
            sKontoBenamn = Left(sKontoBenamn & New String(" "c, 20), 16)
            recKonto = recNamn & sKontoBenamn & gsName
            PrintLine(1, recKonto)

            recNamn = New String(" "c, 30)
            recNamn = Left(recNamn & New String(" "c, 30), 40)
            sKontoBenamn = LoadResString(549) & ":" 'Utskriftdatum
            sKontoBenamn = Left(sKontoBenamn & New String(" "c, 20), 16)
            recKonto = recNamn & sKontoBenamn & VB6.Format(Now, "Short Date")
            PrintLine(1, recKonto)

            recNamn = New String(" "c, 30)
            recNamn = Left(recNamn & New String(" "c, 30), 40)
            sKontoBenamn = LoadResString(260) & ":" 'Period
            sKontoBenamn = Left(sKontoBenamn & New String(" "c, 20), 16)
            recKonto = recNamn & sKontoBenamn & sPeriod
            PrintLine(1, recKonto)

            recNamn = New String(" "c, 30)
            recNamn = Left(recNamn & New String(" "c, 30), 40)
            sKontoBenamn = LoadResString(276) & ":" 'Senast utförd
            sKontoBenamn = Left(sKontoBenamn & New String(" "c, 20), 16)
            recKonto = recNamn & sKontoBenamn & VB6.Format(gsTomdatum, "Short Date")
            PrintLine(1, recKonto)

            recKonto = "  "
            PrintLine(1, recKonto)

            ' Column header: 27 characters for the name, 11 for the number, then 20-character
            ' right-aligned debit and credit captions.
            recKonto = Left(LoadResString(552) & New String(" "c, 20), 27) 'Konto
            recKonto = recKonto & Left(LoadResString(553) & New String(" "c, 40), 11) 'Num
            recKonto = recKonto & Right(New String(" "c, 30) & "Debet", 20) '"Debet"
            recKonto = recKonto & Right(New String(" "c, 30) & LoadResString(554), 20) 'Kredit
            PrintLine(1, recKonto)

            ' Underscore rule: one blank plus 88 underscores, the same width used by all five
            ' reports.
            recKonto = " " & New String("_"c, 88)
            PrintLine(1, recKonto)
            ' Each pass prints at most one line. Consecutive 1480 rows are merged into a single
            ' line below.
            While rsTR.EOF = False
                If rsTR.Fields("Kontonr").Value <> 0 Then

                    ' Sums by Kontonr, so a number shared by several Account rows gets the same
                    ' total on each of its lines.
                    sql1 = "SELECT SUM(belopp) FROM TransReg WHERE Status = 'A' and kontoid = "
                    sql1 = sql1 & rsTR.Fields("Kontonr").Value & " and Business_ID = " & gsBusiness_ID
                    sql1 = sql1 & " and datum  <= '" & VB6.Format(gsTomdatum, "yyyymmdd") & "' "

                    rsExtrakt = New ADODB.Recordset
                    rsExtrakt.Open(sql1, Evlevan.ConnOpus, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)
                    ' The account number is left-justified in 11 characters.
                    sKontoNr = rsTR.Fields("Kontonr").Value
                    sKontoNr = Left(sKontoNr & New String(" "c, 10), 11)
                    ' Account 1480 gets resource string 503 as its name and a single line. The
                    ' inner loop skips every following 1480 row.
                    If rsTR.Fields("Kontonr").Value = "1480" Then
                        sKontoBenamn = LoadResString(503)
                        sKontoBenamn = Left(sKontoBenamn & New String(" "c, 30), 27)
                        ' Walks forward to the first row after the 1480 group, or to EOF.
                        Do While rsTR.Fields("Kontonr").Value = "1480"
                            rsTR.MoveNext()
                            If rsTR.EOF = True Then Exit Do
                        Loop
                        ' Steps back one row so that the outer MoveNext lands on the first
                        ' non-1480 row. For rows 1480, 1480, 1910 the cursor ends on the second
                        ' 1480, and the outer MoveNext reaches 1910.
                        rsTR.MovePrevious()
                    Else
                        sKontoBenamn = rsTR.Fields("Benamning").Value
                        sKontoBenamn = Left(sKontoBenamn & New String(" "c, 30), 27)
                    End If
                    ' A zero or positive sum is printed as debit and added to FinBelopp; a
                    ' negative sum is printed as its absolute value in the credit column and added
                    ' to ExtraktBelopp.
                    If rsExtrakt.Fields(0).Value >= 0 Then
                        sDebet = VB6.Format(rsExtrakt.Fields(0).Value, "### ### ### ##0.00")
                        FinBelopp = FinBelopp + rsExtrakt.Fields(0).Value
                        sKredit = ""
                    Else
                        If rsExtrakt.Fields(0).Value < 0 Then
                            sKredit = VB6.Format(-rsExtrakt.Fields(0).Value, "### ### ### ##0.00")
                            ExtraktBelopp = ExtraktBelopp + rsExtrakt.Fields(0).Value
                            sDebet = ""
                        Else
                            sKredit = ""
                            sDebet = VB6.Format("0", "### ### ### ##0.00")
                        End If
                    End If
                    ' The running totals are reformatted after each account, so the closing line
                    ' shows the sums up to the last account.
                    sTotDebet = VB6.Format(FinBelopp, "### ### ### ##0.00")
                    sTotKredit = VB6.Format(-ExtraktBelopp, "### ### ### ##0.00")

                    ' Right keeps the last 20 characters, aligning amounts to the right edge of
                    ' each column.
                    sDebet = Right(New String(" "c, 20) & sDebet, 20)
                    sKredit = Right(New String(" "c, 20) & sKredit, 20)

                    recKonto = sKontoBenamn & sKontoNr & sDebet & sKredit
                    ' Account 1240 gets no line, but its sum is already in the totals above.
                    If Trim(sKontoNr) <> "1240" Then
                        PrintLine(1, recKonto)
                    End If

                    rsExtrakt.Close()
                    rsExtrakt = Nothing
                Else
                    ' Rows with Kontonr 0 print nothing but keep the formatted totals current.
                    sTotDebet = VB6.Format(FinBelopp, "### ### ### ##0.00")
                    sTotKredit = VB6.Format(-ExtraktBelopp, "### ### ### ##0.00")
                End If
                rsTR.MoveNext()
            End While

            recKonto = " " & New String("_"c, 88)
            PrintLine(1, recKonto)
            sTotDebet = Right(New String(" "c, 20) & sTotDebet, 20)
            sTotKredit = Right(New String(" "c, 20) & sTotKredit, 20)
            ' The total line puts a blank 27-character name field and the label from resource
            ' string 56 before the two formatted totals.
            recKonto = New String(" "c, 27) & Left(LoadResString(56) & ":" & New String(" "c, 40), 11) & sTotKredit & sTotDebet '"Summa debet/kredit = "
            PrintLine(1, recKonto)

            recKonto = " "
            PrintLine(1, recKonto)
            PrintLine(1, recKonto)
            PrintLine(1, recKonto)
            ' Signature line: blanks, "Attest" padded to 10 characters and a 40-character rule to
            ' sign on.
            recKonto = New String(" "c, 20) & Left("Attest" & New String(" "c, 20), 10) & New String("_"c, 40)
            PrintLine(1, recKonto)
            recKonto = " "
            PrintLine(1, recKonto)
            recKonto = " " & New String("-"c, 88)
            PrintLine(1, recKonto)

            rsTR.Close()
            rsTR = Nothing

            Exit Sub

' Shows the error, then closes both recordsets.
errHandler:
            MsgBox(Str(Err.Number) & " " & Err.Description, CType(11, MsgBoxStyle), LoadResString(560))
            rsTR.Close()
            rsExtrakt.Close()
            rsTR = Nothing
            rsExtrakt = Nothing
        End Sub

        ''' <summary>
        ''' Day book: approved sums grouped by date and account, each date followed by its debit and
        ''' credit subtotals, then grand totals.
        ''' </summary>
        Public Sub ExpRapp2(ByVal sPeriod As String, ByVal sKst As String)
            'Grundbok (mandatorisk)
            'I den avdelas de tillgång-, skuld-, eget kapital-, & intäktskonton.
            On Error GoTo errHandler
            Dim FinBelopp, ExtraktBelopp, ExtraktBeloppDelsumma, FinBeloppDelsumma As Double
            Dim rsTR As ADODB.Recordset
            Dim sql3, sKonto, sBenamning, sdatum, sSaveDate, sFinBelopp, sExtraktBelopp As String
            Dim sTotKredit As String = ""
            Dim sTotDebet As String = ""
            Dim recKonto, recNamn, sKontoBenamn As String
            Dim sKvitto As String = ""
            Dim sOpusKvitto As String = ""

            ' Konto is joined to TransReg by name (kontobenamning = benamning), not by account
            ' number, so rows whose name has no Konto match do not appear.
            sql3 = "SELECT transreg.datum, transreg.kontoid, konto.benamning, sum(belopp) as sbelopp from transreg INNER JOIN Konto"
            ' A name that appears more than once in Konto multiplies the matching TransReg amounts
            ' in the sum.
            sql3 = sql3 & " on transreg.kontobenamning = Konto.benamning"
            sql3 = sql3 & " where "
            sql3 = sql3 & "datum  <= '" & VB6.Format(gsTomdatum, "yyyymmdd") & "' "
            sql3 = sql3 & "and status = 'A' and Business_ID = " & gsBusiness_ID
            ' The date-break logic below compares each row's datum with the previous row's, so all
            ' rows of one date must come one after another. The query has GROUP BY but no ORDER
            ' BY.
            sql3 = sql3 & " GROUP BY datum, transreg.kontoID, konto.benamning"

            rsTR = New ADODB.Recordset
            rsTR.Open(sql3, Evlevan.ConnOpus, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)

            ' FinBelopp and ExtraktBelopp are grand totals. ExtraktBeloppDelsumma (positive
            ' amounts) and FinBeloppDelsumma (negative amounts) are per-date subtotals.
            FinBelopp = 0
            ExtraktBelopp = 0
            ExtraktBeloppDelsumma = 0
            FinBeloppDelsumma = 0
            sSaveDate = ""

            recNamn = LoadResString(545) 'Kursnamn
            recNamn = Left(recNamn & New String(" "c, 30), 40)
            sKontoBenamn = LoadResString(137) & ":" 'Kontonr
            sKontoBenamn = Left(sKontoBenamn & New String(" "c, 20), 16)
            recKonto = recNamn & sKontoBenamn & sKst
            PrintLine(1, recKonto)

            recNamn = LoadResString(439) 'Fakturatittel
            recNamn = Left(recNamn & New String(" "c, 30), 40)
            sKontoBenamn = LoadResString(194) & ":" 'Namn
            sKontoBenamn = Left(sKontoBenamn & New String(" "c, 20), 16)
            recKonto = recNamn & sKontoBenamn & gsName
            PrintLine(1, recKonto)

            recNamn = New String(" "c, 30)
            recNamn = Left(recNamn & New String(" "c, 30), 40)
            sKontoBenamn = LoadResString(549) & ":" 'Utskriftdatum
            sKontoBenamn = Left(sKontoBenamn & New String(" "c, 20), 16)
            recKonto = recNamn & sKontoBenamn & VB6.Format(Now, "Short Date")
            PrintLine(1, recKonto)

            recNamn = New String(" "c, 30)
            recNamn = Left(recNamn & New String(" "c, 30), 40)
            sKontoBenamn = LoadResString(260) & ":" 'Period
            sKontoBenamn = Left(sKontoBenamn & New String(" "c, 20), 16)
            recKonto = recNamn & sKontoBenamn & sPeriod
            PrintLine(1, recKonto)

            recNamn = New String(" "c, 30)
            recNamn = Left(recNamn & New String(" "c, 30), 40)
            sKontoBenamn = LoadResString(276) & ":" 'Senast utförd
            sKontoBenamn = Left(sKontoBenamn & New String(" "c, 20), 16)
            recKonto = recNamn & sKontoBenamn & VB6.Format(gsTomdatum, "Short Date")
            PrintLine(1, recKonto)

            recKonto = "  "
            PrintLine(1, recKonto)

            ' A second header line places the receipt captions above the receipt columns.
            recKonto = New String(" "c, 9)
            recKonto = recKonto & LoadResString(568) & New String(" "c, 5)
            recKonto = recKonto & LoadResString(569) '"Opuskvitto"
            PrintLine(1, recKonto)

            ' Column header widths: date 9, receipt 12, Opus receipt 12, account name 23, number
            ' 5, and 14 each for debit and credit.
            recKonto = Left(LoadResString(9) & New String(" "c, 20), 9) 'datum
            recKonto = recKonto & Left(LoadResString(573) & New String(" "c, 40), 12) 'Kvitto
            recKonto = recKonto & Left(LoadResString(573) & New String(" "c, 40), 12) 'Opuskvitto
            recKonto = recKonto & Left(LoadResString(552) & New String(" "c, 30), 23) 'Konto
            recKonto = recKonto & Left(LoadResString(553) & New String(" "c, 30), 5) 'Num
            recKonto = recKonto & Right(New String(" "c, 30) & LoadResString(583), 14) 'Debet
            recKonto = recKonto & Right(New String(" "c, 30) & LoadResString(554), 14) 'Kredit
            PrintLine(1, recKonto)

            recKonto = " " & New String("_"c, 88)
            PrintLine(1, recKonto)
            ' Each pass prints one account line and, when the date changes, first closes the
            ' previous date's block.
            Do While rsTR.EOF = False
                ' A row on the same date as the previous one gets blank date and receipt columns.
                If sSaveDate = rsTR.Fields("datum").Value Then
                    sdatum = ""
                    sKvitto = ""
                    sOpusKvitto = ""
                Else
                    ' A new date: its receipt range and interval are fetched before anything is
                    ' printed for it.
                    sdatum = rsTR.Fields("datum").Value
                    ' Fills sKvitto with the min-max receipt range and sOpusKvitto with the
                    ' largest receipt interval for this date.
                    Call ExpRapp2Konto(sdatum, sKvitto, sOpusKvitto)
                    ' sSaveDate is "" only before the first row, so for the first date no previous
                    ' subtotal is printed.
                    If sSaveDate <> "" Then
                        recKonto = New String(" "c, 62)
                        recKonto = recKonto & Right(New String("_"c, 30), 13) & " "
                        recKonto = recKonto & Right(New String("_"c, 30), 13)
                        PrintLine(1, recKonto)

                        ' ExtraktBeloppDelsumma holds the positive amounts and prints as the debit
                        ' subtotal; FinBeloppDelsumma holds the negative amounts and prints
                        ' negated as credit. For +100 and -40 on one date, this gives 100 and 40.
                        sTotDebet = VB6.Format(ExtraktBeloppDelsumma, "### ### ### ##0.00")
                        sTotKredit = VB6.Format(-FinBeloppDelsumma, "### ### ### ##0.00")

                        recKonto = New String(" "c, 50) & LoadResString(636) & ":"
                        recKonto = recKonto & Right(New String(" "c, 30) & sTotDebet, 14)
                        recKonto = recKonto & Right(New String(" "c, 30) & sTotKredit, 14)
                        PrintLine(1, recKonto)

                        recKonto = " " & New String("_"c, 88)
                        PrintLine(1, recKonto)
                        ' The new date's header line: date, receipt range and Opus receipt, nine
                        ' characters each.
                        recKonto = Left(sdatum & New String(" "c, 20), 9)
                        recKonto = recKonto & Left(sKvitto & New String(" "c, 40), 9)
                        recKonto = recKonto & Left(sOpusKvitto & New String(" "c, 40), 9)
                        PrintLine(1, recKonto)
                        ' The subtotals are cleared after printing and before the current row's
                        ' amount is added, so the new date starts from zero.
                        FinBeloppDelsumma = 0
                        ExtraktBeloppDelsumma = 0

                    Else
                        ' The first date gets its header without a subtotal block above it.
                        recKonto = Left(sdatum & New String(" "c, 20), 9)
                        recKonto = recKonto & Left(sKvitto & New String(" "c, 40), 9)
                        recKonto = recKonto & Left(sOpusKvitto & New String(" "c, 40), 9)
                        PrintLine(1, recKonto)

                    End If
                End If

                ' Each account line begins with 33 blanks, leaving room for the date columns.
                sKonto = rsTR.Fields("KontoID").Value
                sBenamning = rsTR.Fields("benamning").Value
                ' Zero or positive sums go to the debit column and negative sums by absolute value
                ' to the credit column; both the subtotal and the grand total are updated.
                If rsTR.Fields("sbelopp").Value >= 0 Then
                    sFinBelopp = VB6.Format(rsTR.Fields("sbelopp").Value, "### ### ### ##0.00")
                    ExtraktBeloppDelsumma = ExtraktBeloppDelsumma + rsTR.Fields("sbelopp").Value
                    FinBelopp = FinBelopp + rsTR.Fields("sbelopp").Value
                    sExtraktBelopp = ""
                Else
                    ' For a numeric sum this test completes the negative case; the branch after it
                    ' handles a value that is neither zero-or-more nor below zero.
                    If rsTR.Fields("sbelopp").Value < 0 Then
                        sExtraktBelopp = VB6.Format(-rsTR.Fields("sbelopp").Value, "### ### ### ##0.00")
                        FinBeloppDelsumma = FinBeloppDelsumma + rsTR.Fields("sbelopp").Value
                        ExtraktBelopp = ExtraktBelopp + rsTR.Fields("sbelopp").Value
                        sFinBelopp = ""
                    Else
                        sExtraktBelopp = ""
                        sFinBelopp = VB6.Format("0", "currency")
                    End If
                End If
                ' These two values are overwritten before use, both at the next date break and
                ' after the loop.
                sTotDebet = VB6.Format(FinBelopp, "### ### ### ##0.00")
                sTotKredit = VB6.Format(-ExtraktBelopp, "### ### ### ##0.00")

                ' The 33 blanks line up with the date and receipt columns of the header.
                recKonto = New String(" "c, 33)

                recKonto = recKonto & Left(sBenamning & New String(" "c, 30), 22) & " "
                recKonto = recKonto & Left(sKonto & New String(" "c, 30), 5) 'sNum
                recKonto = recKonto & Right(New String(" "c, 30) & sFinBelopp, 14)
                recKonto = recKonto & Right(New String(" "c, 30) & sExtraktBelopp, 14)
                PrintLine(1, recKonto)
                ' The date is saved before MoveNext, so the next pass can compare against it.
                If Not rsTR.EOF Then
                    sSaveDate = rsTR.Fields("datum").Value
                End If
                rsTR.MoveNext()
            Loop
            ' The loop prints a subtotal only when the date changes, so the subtotal of the last
            ' date is printed here. With no rows it shows zero.
            recKonto = New String(" "c, 62)
            recKonto = recKonto & Right(New String("_"c, 30), 13) & " "
            recKonto = recKonto & Right(New String("_"c, 30), 13)

            PrintLine(1, recKonto)

            ' Same debit and credit roles as inside the loop: positives as debit, negated
            ' negatives as credit.
            sTotDebet = VB6.Format(ExtraktBeloppDelsumma, "### ### ### ##0.00")
            sTotKredit = VB6.Format(-FinBeloppDelsumma, "### ### ### ##0.00")

            recKonto = New String(" "c, 50)
            recKonto = recKonto & "Delsumma:  "
            recKonto = recKonto & Right(New String(" "c, 30) & sTotDebet, 14)
            recKonto = recKonto & Right(New String(" "c, 30) & sTotKredit, 14)
            PrintLine(1, recKonto)

            recKonto = " " & New String("_"c, 88)
            PrintLine(1, recKonto)

            ' Grand total line, using resource string 56 as the label.
            recKonto = New String(" "c, 53)
            recKonto = recKonto & LoadResString(56) & ":" 'Summa debet/kredit =

            ' FinBelopp is the sum of all positive amounts and ExtraktBelopp the sum of all
            ' negative ones, printed negated.
            sTotDebet = VB6.Format(FinBelopp, "### ### ### ##0.00")
            sTotKredit = VB6.Format(-ExtraktBelopp, "### ### ### ##0.00")

            recKonto = recKonto & Right(New String(" "c, 30) & sTotDebet, 14)
            recKonto = recKonto & Right(New String(" "c, 30) & sTotKredit, 14)
            PrintLine(1, recKonto)

            recKonto = " "
            PrintLine(1, recKonto)

            recKonto = " " & New String("-"c, 88)
            PrintLine(1, recKonto)


            rsTR.Close()
            rsTR = Nothing

            Exit Sub

' Shows the error and closes the recordset.
errHandler:
            MsgBox(Str(Err.Number) & " " & Err.Description, CType(11, MsgBoxStyle), LoadResString(590))
            rsTR.Close()
            rsTR = Nothing
        End Sub

        ''' <summary>
        ''' For one date, sets sKvitto to "min-max" of the approved positive receipt ids and
        ''' sOpusKvitto to the largest Kvittointervall. Both come back as "" when the values are
        ''' NULL.
        ''' </summary>
        Public Sub ExpRapp2Konto(ByVal Datum As String, ByRef sKvitto As String, ByRef sOpusKvitto As String)

            Dim rsTRKvitto, rsTRIntervall As ADODB.Recordset
            Dim sql2 As String
            Dim sql4 As String

            On Error GoTo errHandler
            ' Datum is inserted as text, so it must have the same yyyymmdd form that is stored in
            ' the column.
            sql2 = "SELECT min(KvittoID) as minKvitto, max(KvittoID) as maxKvitto"
            sql2 = sql2 & " from transreg where "
            sql2 = sql2 & " datum  = '" & Datum & "' "
            sql2 = sql2 & "and status = 'A' and Business_ID = " & gsBusiness_ID
            ' Receipt ids of 0 or below are excluded, so rows without a receipt do not widen the
            ' range.
            sql2 = sql2 & " and KvittoID > 0"
            rsTRKvitto = New ADODB.Recordset
            rsTRKvitto.Open(sql2, Evlevan.ConnOpus, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)
            If Not rsTRKvitto.EOF Then
                ' gvTemp is a shared global used as scratch space; any earlier value in it is
                ' overwritten here.
                gvTemp = rsTRKvitto.Fields("minKvitto").Value
                Dim mvTemp2 As Object
                mvTemp2 = rsTRKvitto.Fields("maxKvitto").Value
                ' With min 101 and max 118 the range reads "101-118". A date with no receipts
                ' gives NULL for both, and so "".
                If Not IsDBNull(gvTemp) And Not IsDBNull(mvTemp2) Then
                    sKvitto = gvTemp & "-" & mvTemp2
                Else
                    sKvitto = ""
                End If

            End If
            rsTRKvitto.Close()
            rsTRKvitto = Nothing

            ' The interval query has no KvittoID filter and covers every approved row of the date.
            sql4 = "SELECT max(Kvittointervall) as maxKvittointervall"
            sql4 = sql4 & " from transreg where "
            sql4 = sql4 & " datum  = '" & Datum & "' "
            sql4 = sql4 & "and status = 'A' and Business_ID = " & gsBusiness_ID

            rsTRIntervall = New ADODB.Recordset
            rsTRIntervall.Open(sql4, Evlevan.ConnOpus, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)
            If Not rsTRIntervall.EOF Then
                ' MAX over text is a string maximum, so "9" ranks above "10".
                gvTemp = rsTRIntervall.Fields("maxKvittointervall").Value
                If Not IsDBNull(gvTemp) Then
                    sOpusKvitto = gvTemp
                Else
                    sOpusKvitto = ""
                End If
            End If

            rsTRIntervall.Close()
            rsTRIntervall = Nothing
            Exit Sub
' Shows the error, then closes both recordsets.
errHandler:
            MsgBox(Str(Err.Number) & " " & Err.Description, CType(11, MsgBoxStyle), LoadResString(593))
            rsTRKvitto.Close()
            rsTRIntervall.Close()
            rsTRKvitto = Nothing
            rsTRIntervall = Nothing

        End Sub

        ''' <summary>
        ''' Cash specification: totals the approved amounts up to gsTomdatum per payment type. Each
        ''' type is shown with its total, its deposited part and the remainder after deposits.
        ''' </summary>
        Public Sub ExpRapp3(ByVal sPeriod As String, ByVal sKst As String)
            'Specifikation kassatransaktioner
            On Error GoTo errHandler
            ' These totals are declared As Object, so the additions below are late-bound and take
            ' the numeric type of the field values.
            Dim curKassa, curPost As Object
            Dim dtmBank As Double
            Dim curCash As Object
            Dim dtmBetal As Double
            Dim curDagskKassa, curPostInbetalt As Object
            Dim dtmBankInbetalt As Double
            Dim curCashInbetalt As Object
            Dim dtmBetalInbetalt As Double
            Dim curTotalCash As Object
            Dim dtmTotalInbetalt As Double
            Dim dtmSumKassa, dtmSumPost, dtmSumBank, dtmSumCash, dtmSumBetal As Double
            Dim dtmInbKassa, dtmInbPost, dtmInbBank, dtmInbCash, dtmInbBetal As Double
            Dim dtmSaldoKassa, dtmSaldoPost, dtmSaldoBank, dtmSaldoCash, dtmSaldoBetal As Double
            Dim dtmTotal, dtmTotalInb, dtmTotalSaldo As Double
            Dim sSumKassa, sSumPost, sSumBank, sSumCash As String
            Dim sSumBetal As Object
            Dim sInbKassa, sInbPost, sInbBank, sInbCash, sInbBetal As String
            Dim sSaldoKassa, sSaldoPost, sSaldoBank, sSaldoCash, sSaldoBetal As String
            Dim sTotal, sTotalInb, sTotalSaldo As String
            Dim rsTR As ADODB.Recordset
            Dim sql3 As String
            Dim recNamn, recKonto, sKontoBenamn As String

            ' Selects individual rows, not sums, because the loop below routes each amount by its
            ' kontobenamning text.
            sql3 = "SELECT * from transreg where status = 'A' and "

            sql3 = sql3 & "datum  <= '" & VB6.Format(gsTomdatum, "yyyymmdd") & "' "

            ' gsKund "NO" uses the name 'Kasse' for the cash account, and every other value uses
            ' 'Kassa'; the loop below makes the same choice.
            Select Case gsKund
                Case "NO" 'kund i Norge Kasse istället för Kassa
                    sql3 = sql3 & " and (kontobenamning = 'Kasse' or "
                Case Else 'Kund i Sverige
                    sql3 = sql3 & " and (kontobenamning = 'Kassa' or "
            End Select

            ' The names are matched exactly. Any other spelling or case stored in kontobenamning
            ' is left out of the report.
            sql3 = sql3 & "kontobenamning = 'Postgiro' or "
            sql3 = sql3 & "kontobenamning = 'Bankgiro' or "
            sql3 = sql3 & "kontobenamning = 'Cashkort' or "
            sql3 = sql3 & "kontobenamning = 'Betalkort' or "
            sql3 = sql3 & "kontobenamning = 'Dagskassa inbetalt post' or "
            sql3 = sql3 & "kontobenamning = 'Dagskassa inbetalt bank' or "
            sql3 = sql3 & "kontobenamning = 'Postgiro inbetalt' or "
            sql3 = sql3 & "kontobenamning = 'Bankgiro inbetalt' or "
            sql3 = sql3 & "kontobenamning = 'Cashkort inbetalt' or "
            sql3 = sql3 & "kontobenamning = 'Betalkort inbetalt') "
            sql3 = sql3 & "and Business_ID = " & gsBusiness_ID
            sql3 = sql3 & " ORDER BY datum"

            rsTR = New ADODB.Recordset
            rsTR.Open(sql3, Evlevan.ConnOpus, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)
            ' All accumulators start at zero, so an empty result prints zeros throughout.
            curKassa = 0 : curPost = 0 : dtmBank = 0 : curCash = 0 : dtmBetal = 0
            curDagskKassa = 0 : curPostInbetalt = 0 : dtmBankInbetalt = 0 : curCashInbetalt = 0
            dtmBetalInbetalt = 0 : curTotalCash = 0 : dtmTotalInbetalt = 0

            ' Each row adds its Belopp to one type's accumulator, chosen by exact name.
            Do While rsTR.EOF = False
                ' The Norwegian and Swedish branches differ only in the cash name they test.
                Select Case gsKund
                    Case "NO" 'kund i Norge Kasse istället för Kassa
                        ' Besides each type's own sum, curTotalCash and dtmTotalInbetalt receive
                        ' running values; the printed totals below are worked out separately.
                        If rsTR.Fields("kontoBenamning").Value = "Kasse" Then
                            curKassa = curKassa + rsTR.Fields("Belopp").Value
                            curTotalCash = curTotalCash + curKassa
                        ElseIf rsTR.Fields("kontoBenamning").Value = "Postgiro" Then
                            curPost = curPost + rsTR.Fields("Belopp").Value
                            curTotalCash = curTotalCash + curPost
                        ElseIf rsTR.Fields("kontoBenamning").Value = "Bankgiro" Then
                            dtmBank = dtmBank + rsTR.Fields("Belopp").Value
                            curTotalCash = curTotalCash + dtmBank
                        ElseIf rsTR.Fields("kontoBenamning").Value = "Cashkort" Then
                            curCash = curCash + rsTR.Fields("Belopp").Value
                            curTotalCash = curTotalCash + curCash
                        ElseIf rsTR.Fields("kontoBenamning").Value = "Betalkort" Then
                            dtmBetal = dtmBetal + rsTR.Fields("Belopp").Value
                            curTotalCash = curTotalCash + dtmBetal
                        ElseIf rsTR.Fields("kontoBenamning").Value = "Dagskassa inbetalt post" Then
                            ' Both "Dagskassa inbetalt post" and "Dagskassa inbetalt bank" add to
                            ' curDagskKassa, so deposits of the day's takings count only against
                            ' the cash row.
                            curDagskKassa = curDagskKassa + rsTR.Fields("Belopp").Value
                            dtmTotalInbetalt = dtmTotalInbetalt + curDagskKassa
                        ElseIf rsTR.Fields("kontoBenamning").Value = "Dagskassa inbetalt bank" Then
                            ' Same accumulator as the branch above.
                            curDagskKassa = curDagskKassa + rsTR.Fields("Belopp").Value
                            dtmTotalInbetalt = dtmTotalInbetalt + curDagskKassa
                        ElseIf rsTR.Fields("kontoBenamning").Value = "Postgiro inbetalt" Then
                            curPostInbetalt = curPostInbetalt + rsTR.Fields("Belopp").Value
                            dtmTotalInbetalt = dtmTotalInbetalt + curPostInbetalt
                        ElseIf rsTR.Fields("kontoBenamning").Value = "Bankgiro inbetalt" Then
                            dtmBankInbetalt = dtmBankInbetalt + rsTR.Fields("Belopp").Value
                            dtmTotalInbetalt = dtmTotalInbetalt + dtmBankInbetalt
                        ElseIf rsTR.Fields("kontoBenamning").Value = "Cashkort inbetalt" Then
                            curCashInbetalt = curCashInbetalt + rsTR.Fields("Belopp").Value
                            dtmTotalInbetalt = dtmTotalInbetalt + curCashInbetalt
                        ElseIf rsTR.Fields("kontoBenamning").Value = "Betalkort inbetalt" Then
                            dtmBetalInbetalt = dtmBetalInbetalt + rsTR.Fields("Belopp").Value
                            dtmTotalInbetalt = dtmTotalInbetalt + dtmBetalInbetalt
                        End If

                    ' Same routing as the Norwegian branch, with 'Kassa' as the cash name.
                    Case Else 'Kund i Sverige kassa istället för Kasse
                        If rsTR.Fields("kontoBenamning").Value = "Kassa" Then
                            curKassa = curKassa + rsTR.Fields("Belopp").Value
                            curTotalCash = curTotalCash + curKassa
                        ElseIf rsTR.Fields("kontoBenamning").Value = "Postgiro" Then
                            curPost = curPost + rsTR.Fields("Belopp").Value
                            curTotalCash = curTotalCash + curPost
                        ElseIf rsTR.Fields("kontoBenamning").Value = "Bankgiro" Then
                            dtmBank = dtmBank + rsTR.Fields("Belopp").Value
                            curTotalCash = curTotalCash + dtmBank
                        ElseIf rsTR.Fields("kontoBenamning").Value = "Cashkort" Then
                            curCash = curCash + rsTR.Fields("Belopp").Value
                            curTotalCash = curTotalCash + curCash
                        ElseIf rsTR.Fields("kontoBenamning").Value = "Betalkort" Then
                            dtmBetal = dtmBetal + rsTR.Fields("Belopp").Value
                            curTotalCash = curTotalCash + dtmBetal
                        ElseIf rsTR.Fields("kontoBenamning").Value = "Dagskassa inbetalt post" Then
                            curDagskKassa = curDagskKassa + rsTR.Fields("Belopp").Value
                            dtmTotalInbetalt = dtmTotalInbetalt + curDagskKassa
                        ElseIf rsTR.Fields("kontoBenamning").Value = "Dagskassa inbetalt bank" Then
                            curDagskKassa = curDagskKassa + rsTR.Fields("Belopp").Value
                            dtmTotalInbetalt = dtmTotalInbetalt + curDagskKassa
                        ElseIf rsTR.Fields("kontoBenamning").Value = "Postgiro inbetalt" Then
                            curPostInbetalt = curPostInbetalt + rsTR.Fields("Belopp").Value
                            dtmTotalInbetalt = dtmTotalInbetalt + curPostInbetalt
                        ElseIf rsTR.Fields("kontoBenamning").Value = "Bankgiro inbetalt" Then
                            dtmBankInbetalt = dtmBankInbetalt + rsTR.Fields("Belopp").Value
                            dtmTotalInbetalt = dtmTotalInbetalt + dtmBankInbetalt
                        ElseIf rsTR.Fields("kontoBenamning").Value = "Cashkort inbetalt" Then
                            curCashInbetalt = curCashInbetalt + rsTR.Fields("Belopp").Value
                            dtmTotalInbetalt = dtmTotalInbetalt + curCashInbetalt
                        ElseIf rsTR.Fields("kontoBenamning").Value = "Betalkort inbetalt" Then
                            dtmBetalInbetalt = dtmBetalInbetalt + rsTR.Fields("Belopp").Value
                            dtmTotalInbetalt = dtmTotalInbetalt + dtmBetalInbetalt
                        End If
                End Select
                rsTR.MoveNext()
            Loop
            ' The type total is its own amounts plus its deposits: Kassa 500 and day-takings
            ' deposits 300 give 800.
            dtmSumKassa = curKassa + curDagskKassa
            dtmSumPost = curPost + curPostInbetalt
            dtmSumBank = dtmBank + dtmBankInbetalt
            dtmSumCash = curCash + curCashInbetalt
            dtmSumBetal = dtmBetal + dtmBetalInbetalt
            ' The middle column shows the deposits alone: 300 in that example.
            dtmInbKassa = curDagskKassa
            dtmInbPost = curPostInbetalt
            dtmInbBank = dtmBankInbetalt
            dtmInbCash = curCashInbetalt
            dtmInbBetal = dtmBetalInbetalt
            ' The last column is the total minus the deposits, which gives back the type's own
            ' amount: 800 - 300 = 500.
            dtmSaldoKassa = dtmSumKassa - dtmInbKassa
            dtmSaldoPost = dtmSumPost - dtmInbPost
            dtmSaldoBank = dtmSumBank - dtmInbBank
            dtmSaldoCash = dtmSumCash - dtmInbCash
            dtmSaldoBetal = dtmSumBetal - dtmInbBetal
            ' The grand total adds all ten accumulators: the five types and the five deposit
            ' groups.
            dtmTotal = curKassa + curPost + dtmBank + curCash + dtmBetal + curDagskKassa + curPostInbetalt + dtmBankInbetalt + curCashInbetalt + dtmBetalInbetalt
            ' The deposit total adds the five deposit accumulators.
            dtmTotalInb = curDagskKassa + curPostInbetalt + dtmBankInbetalt + curCashInbetalt + dtmBetalInbetalt
            ' The remainder total is the grand total minus the deposits, the sum of the five
            ' types' own amounts.
            dtmTotalSaldo = dtmTotal - dtmTotalInb

            ' All fifteen cells and the three totals use the same number mask, so the columns line
            ' up.
            sSumKassa = VB6.Format(dtmSumKassa, "### ### ### ##0.00")
            sSumPost = VB6.Format(dtmSumPost, "### ### ### ##0.00")
            sSumBank = VB6.Format(dtmSumBank, "### ### ### ##0.00")
            sSumCash = VB6.Format(dtmSumCash, "### ### ### ##0.00")
            sSumBetal = VB6.Format(dtmSumBetal, "### ### ### ##0.00")
            sInbKassa = VB6.Format(dtmInbKassa, "### ### ### ##0.00")
            sInbPost = VB6.Format(dtmInbPost, "### ### ### ##0.00")
            sInbBank = VB6.Format(dtmInbBank, "### ### ### ##0.00")
            sInbCash = VB6.Format(dtmInbCash, "### ### ### ##0.00")
            sInbBetal = VB6.Format(dtmInbBetal, "### ### ### ##0.00")
            sSaldoKassa = VB6.Format(dtmSaldoKassa, "### ### ### ##0.00")
            sSaldoPost = VB6.Format(dtmSaldoPost, "### ### ### ##0.00")
            sSaldoBank = VB6.Format(dtmSaldoBank, "### ### ### ##0.00")
            sSaldoCash = VB6.Format(dtmSaldoCash, "### ### ### ##0.00")
            sSaldoBetal = VB6.Format(dtmSaldoBetal, "### ### ### ##0.00")
            sTotal = VB6.Format(dtmTotal, "### ### ### ##0.00")
            sTotalInb = VB6.Format(dtmTotalInb, "### ### ### ##0.00")
            sTotalSaldo = VB6.Format(dtmTotalSaldo, "### ### ### ##0.00")

            recKonto = LoadResString(545) 'Kursnamn
            recKonto = Left(recKonto & New String(" "c, 30), 40)
            sKontoBenamn = LoadResString(137) & ":" 'Kontonr
            sKontoBenamn = Left(sKontoBenamn & New String(" "c, 20), 16)
            recNamn = recKonto & sKontoBenamn & sKst
            PrintLine(1, recNamn)

            recKonto = LoadResString(438) 'Fakturatittel
            recKonto = Left(recKonto & New String(" "c, 30), 40)
            sKontoBenamn = LoadResString(194) & ":" 'Namn
            sKontoBenamn = Left(sKontoBenamn & New String(" "c, 20), 16)
            recNamn = recKonto & sKontoBenamn & gsName
            PrintLine(1, recNamn)

            recKonto = New String(" "c, 30)
            recKonto = Left(recKonto & New String(" "c, 30), 40)
            sKontoBenamn = LoadResString(549) & ":" 'Utskriftdatum
            sKontoBenamn = Left(sKontoBenamn & New String(" "c, 20), 16)
            recNamn = recKonto & sKontoBenamn & VB6.Format(Now, "Short Date")
            PrintLine(1, recNamn)

            recKonto = New String(" "c, 30)
            recKonto = Left(recKonto & New String(" "c, 30), 40)
            sKontoBenamn = LoadResString(260) & ":" 'Period
            sKontoBenamn = Left(sKontoBenamn & New String(" "c, 20), 16)
            recNamn = recKonto & sKontoBenamn & sPeriod
            PrintLine(1, recNamn)

            recKonto = New String(" "c, 30)
            recKonto = Left(recKonto & New String(" "c, 30), 40)
            sKontoBenamn = LoadResString(276) & ":" 'Senast utförd
            sKontoBenamn = Left(sKontoBenamn & New String(" "c, 20), 16)
            recNamn = recKonto & sKontoBenamn & VB6.Format(gsTomdatum, "Short Date")
            PrintLine(1, recNamn)

            recNamn = "  "
            PrintLine(1, recNamn)

            ' Three 25-character right-aligned column captions follow a 14-character blank first
            ' column.
            recNamn = New String(" "c, 14)
            recNamn = recNamn & Right(New String(" "c, 30) & LoadResString(601), 25) 'Avstid
            recNamn = recNamn & Right(New String(" "c, 30) & LoadResString(602), 25) 'Kontanter
            recNamn = recNamn & Right(New String(" "c, 30) & LoadResString(54), 25) 'Giro
            PrintLine(1, recNamn)

            recNamn = " " & New String("_"c, 88)
            PrintLine(1, recNamn)

            ' Each type line is a 14-character label from the resource file, then total, deposits
            ' and remainder at 25 characters each.
            recNamn = Left(LoadResString(50) & New String(" "c, 20), 14) 'Kassa
            recNamn = recNamn & Right(New String(" "c, 30) & sSumKassa, 25)
            recNamn = recNamn & Right(New String(" "c, 30) & sInbKassa, 25)
            recNamn = recNamn & Right(New String(" "c, 30) & sSaldoKassa, 25)
            PrintLine(1, recNamn)

            recNamn = " "
            PrintLine(1, recNamn)

            recNamn = Left(LoadResString(53) & New String(" "c, 20), 14) 'Post
            recNamn = recNamn & Right(New String(" "c, 30) & sSumPost, 25)
            recNamn = recNamn & Right(New String(" "c, 30) & sInbPost, 25)
            recNamn = recNamn & Right(New String(" "c, 30) & sSaldoPost, 25)
            PrintLine(1, recNamn)

            recNamn = " "
            PrintLine(1, recNamn)

            recNamn = Left(LoadResString(51) & New String(" "c, 20), 14) 'Bank
            recNamn = recNamn & Right(New String(" "c, 30) & sSumBank, 25)
            recNamn = recNamn & Right(New String(" "c, 30) & sInbBank, 25)
            recNamn = recNamn & Right(New String(" "c, 30) & sSaldoBank, 25)
            PrintLine(1, recNamn)

            recNamn = " "
            PrintLine(1, recNamn)

            recNamn = Left(LoadResString(55) & New String(" "c, 20), 14) 'CashKort
            recNamn = recNamn & Right(New String(" "c, 30) & sSumCash, 25)
            recNamn = recNamn & Right(New String(" "c, 30) & sInbCash, 25)
            recNamn = recNamn & Right(New String(" "c, 30) & sSaldoCash, 25)
            PrintLine(1, recNamn)

            recNamn = " "
            PrintLine(1, recNamn)

            recNamn = Left(LoadResString(615) & New String(" "c, 20), 14) 'BetalKort
            recNamn = recNamn & Right(New String(" "c, 30) & sSumBetal, 25)
            recNamn = recNamn & Right(New String(" "c, 30) & sInbBetal, 25)
            recNamn = recNamn & Right(New String(" "c, 30) & sSaldoBetal, 25)
            PrintLine(1, recNamn)

            recNamn = " "
            PrintLine(1, recNamn)

            ' Underscores of 19 characters sit under each of the three number columns.
            recNamn = New String(" "c, 14)
            recNamn = recNamn & Right(New String(" "c, 30) & New String("_"c, 19), 25)
            recNamn = recNamn & Right(New String(" "c, 30) & New String("_"c, 19), 25)
            recNamn = recNamn & Right(New String(" "c, 30) & New String("_"c, 19), 25)
            PrintLine(1, recNamn)

            'Summa
            recNamn = New String(" "c, 14)
            ' The totals line uses the same widths as the type lines.
            recNamn = recNamn & Right(New String(" "c, 30) & sTotal, 25)
            recNamn = recNamn & Right(New String(" "c, 30) & sTotalInb, 25)
            recNamn = recNamn & Right(New String(" "c, 30) & sTotalSaldo, 25)
            PrintLine(1, recNamn)

            recNamn = " "
            PrintLine(1, recNamn)


            recNamn = " " & New String("-"c, 88)
            PrintLine(1, recNamn)


            rsTR.Close()
            rsTR = Nothing

            Exit Sub
' Shows the error and closes the recordset.
errHandler:
            MsgBox(Str(Err.Number) & " " & Err.Description, CType(11, MsgBoxStyle), LoadResString(617))
            rsTR.Close()
            rsTR = Nothing
        End Sub

        ''' <summary>
        ''' Holdings specification: uses the day-book layout of ExpRapp2 for account 1480 and the
        ''' six deposit names only, with per-date subtotals and grand totals.
        ''' </summary>
        Public Sub ExpRapp4(ByVal sPeriod As String, ByVal sKst As String)
            'Specifikation kassabehållning
            On Error GoTo errHandler
            Dim FinBelopp, ExtraktBelopp, ExtraktBeloppDelsumma, FinBeloppDelsumma As Double
            Dim rsTR As ADODB.Recordset
            Dim sql3, sKonto, sBenamning, sdatum, sSaveDate, sFinBelopp, sExtraktBelopp As String
            Dim sTotKredit As String = ""
            Dim sTotDebet As String = ""
            Dim recKonto, recNamn, sKontoBenamn As String
            Dim sKvitto As String = ""
            Dim sOpusKvitto As String = ""

            ' The same name-based join as ExpRapp2, so only TransReg rows whose kontobenamning
            ' matches a Konto name are included.
            sql3 = "SELECT transreg.datum, transreg.kontoid, konto.benamning, sum(belopp) as sbelopp from transreg INNER JOIN Konto"
            sql3 = sql3 & " on transreg.kontobenamning = Konto.benamning"
            sql3 = sql3 & " where "
            sql3 = sql3 & "datum  <= '" & VB6.Format(gsTomdatum, "yyyymmdd") & "' "
            ' Limited to account 1480, the account that ExpRapp1 and SkapaExportLANVIVIO give a
            ' fixed name.
            sql3 = sql3 & "and transreg.kontoid = 1480 "
            ' Only the six deposit names are listed; the day-takings, Postgiro, Bankgiro,
            ' cash-card and payment-card deposits.
            sql3 = sql3 & "and (konto.benamning = 'Dagskassa inbetalt post' or "
            sql3 = sql3 & "konto.benamning = 'Dagskassa inbetalt bank' or "
            sql3 = sql3 & "konto.benamning = 'Postgiro inbetalt' or "
            sql3 = sql3 & "konto.benamning = 'Bankgiro inbetalt' or "
            sql3 = sql3 & "konto.benamning = 'Cashkort inbetalt' or "
            sql3 = sql3 & "konto.benamning = 'Betalkort inbetalt') "
            sql3 = sql3 & "and status = 'A' and Business_ID = " & gsBusiness_ID
            sql3 = sql3 & " GROUP BY datum, transreg.kontoID, konto.benamning"

            rsTR = New ADODB.Recordset
            rsTR.Open(sql3, Evlevan.ConnOpus, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)
            FinBelopp = 0
            ExtraktBelopp = 0
            ExtraktBeloppDelsumma = 0
            FinBeloppDelsumma = 0
            sSaveDate = ""

            recNamn = LoadResString(545) 'Kursnamn
            recNamn = Left(recNamn & New String(" "c, 30), 40)
            sKontoBenamn = LoadResString(137) & ":" 'Kontonr
            sKontoBenamn = Left(sKontoBenamn & New String(" "c, 20), 16)
            recKonto = recNamn & sKontoBenamn & sKst
            PrintLine(1, recKonto)

            recNamn = LoadResString(439) 'Fakturatittel
            recNamn = Left(recNamn & New String(" "c, 30), 40)
            sKontoBenamn = LoadResString(194) & ":" 'Namn
            sKontoBenamn = Left(sKontoBenamn & New String(" "c, 20), 16)
            recKonto = recNamn & sKontoBenamn & gsName
            PrintLine(1, recKonto)

            recNamn = LoadResString(622) 'Datum
            recNamn = Left(recNamn & New String(" "c, 30), 40)
            sKontoBenamn = LoadResString(549) & ":" 'Utskriftdatum
            sKontoBenamn = Left(sKontoBenamn & New String(" "c, 20), 16)
            recKonto = recNamn & sKontoBenamn & VB6.Format(Now, "Short Date")
            PrintLine(1, recKonto)

            recNamn = New String(" "c, 30)
            recNamn = Left(recNamn & New String(" "c, 30), 40)
            sKontoBenamn = LoadResString(260) & ":" 'Period
            sKontoBenamn = Left(sKontoBenamn & New String(" "c, 20), 16)
            recKonto = recNamn & sKontoBenamn & sPeriod
            PrintLine(1, recKonto)

            recNamn = New String(" "c, 30)
            recNamn = Left(recNamn & New String(" "c, 30), 40)
            sKontoBenamn = LoadResString(276) & ":" 'Senast utförd
            sKontoBenamn = Left(sKontoBenamn & New String(" "c, 20), 16)
            recKonto = recNamn & sKontoBenamn & VB6.Format(gsTomdatum, "Short Date")
            PrintLine(1, recKonto)

            recKonto = "  "
            PrintLine(1, recKonto)

            recKonto = Left(LoadResString(9) & New String(" "c, 20), 23) 'datum
            recKonto = recKonto & Left(LoadResString(552) & New String(" "c, 30), 25) 'Konto
            recKonto = recKonto & Left(LoadResString(553) & New String(" "c, 30), 6) 'Num
            recKonto = recKonto & Right(New String(" "c, 30) & LoadResString(583), 17) 'Debet
            recKonto = recKonto & Right(New String(" "c, 30) & LoadResString(554), 17) 'Kredit
            PrintLine(1, recKonto)

            recKonto = " " & New String("_"c, 88)
            PrintLine(1, recKonto)
            ' The same date-break logic as ExpRapp2: consecutive rows with the same datum form one
            ' block.
            Do While rsTR.EOF = False
                If sSaveDate = rsTR.Fields("datum").Value Then
                    sdatum = ""
                    sKvitto = ""
                    sOpusKvitto = ""
                Else
                    ' A new date starts a new block.
                    sdatum = rsTR.Fields("datum").Value
                    ' ExpRapp4Konto fills sKvitto and sOpusKvitto; the date header printed in this
                    ' report shows only the date.
                    Call ExpRapp4Konto(sdatum, sKvitto, sOpusKvitto)
                    ' Before the first date nothing is printed; after that, the previous date's
                    ' subtotal block comes first.
                    If sSaveDate <> "" Then
                        recKonto = New String(" "c, 56)
                        recKonto = recKonto & Right(New String("_"c, 30), 16) & " "
                        recKonto = recKonto & Right(New String("_"c, 30), 16)
                        PrintLine(1, recKonto)

                        sTotDebet = VB6.Format(ExtraktBeloppDelsumma, "### ### ### ##0.00")
                        sTotKredit = VB6.Format(-FinBeloppDelsumma, "### ### ### ##0.00")

                        recKonto = New String(" "c, 46)
                        recKonto = recKonto & LoadResString(636) & ":"
                        recKonto = recKonto & Right(New String(" "c, 30) & sTotDebet, 17)
                        recKonto = recKonto & Right(New String(" "c, 30) & sTotKredit, 17)
                        PrintLine(1, recKonto)

                        recKonto = " " & New String("_"c, 88)
                        PrintLine(1, recKonto)

                        ' The date header is the date alone, padded to nine characters.
                        recKonto = Left(sdatum & New String(" "c, 20), 9)
                        PrintLine(1, recKonto)
                        FinBeloppDelsumma = 0
                        ExtraktBeloppDelsumma = 0

                    Else
                        ' The first date's header, printed without a subtotal above it.
                        recKonto = Left(sdatum & New String(" "c, 20), 9)
                        PrintLine(1, recKonto)

                    End If
                End If

                sKonto = rsTR.Fields("KontoID").Value
                sBenamning = rsTR.Fields("benamning").Value
                ' Positive sums go to debit and to ExtraktBeloppDelsumma; negative sums go to
                ' credit and to FinBeloppDelsumma, the same roles as in ExpRapp2.
                If rsTR.Fields("sbelopp").Value >= 0 Then
                    sFinBelopp = VB6.Format(rsTR.Fields("sbelopp").Value, "### ### ### ##0.00")
                    ExtraktBeloppDelsumma = ExtraktBeloppDelsumma + rsTR.Fields("sbelopp").Value
                    FinBelopp = FinBelopp + rsTR.Fields("sbelopp").Value
                    sExtraktBelopp = ""
                Else
                    If rsTR.Fields("sbelopp").Value < 0 Then
                        sExtraktBelopp = VB6.Format(-rsTR.Fields("sbelopp").Value, "### ### ### ##0.00")
                        FinBeloppDelsumma = FinBeloppDelsumma + rsTR.Fields("sbelopp").Value
                        ExtraktBelopp = ExtraktBelopp + rsTR.Fields("sbelopp").Value
                        sFinBelopp = ""
                    Else
                        sExtraktBelopp = ""
                        sFinBelopp = VB6.Format("0", "currency")
                    End If
                End If
                sTotDebet = VB6.Format(FinBelopp, "### ### ### ##0.00")
                sTotKredit = VB6.Format(-ExtraktBelopp, "### ### ### ##0.00")

                recKonto = New String(" "c, 23)

                recKonto = recKonto & Left(sBenamning & New String(" "c, 30), 25)
                recKonto = recKonto & Left(sKonto & New String(" "c, 30), 6) 'sNum
                recKonto = recKonto & Right(New String(" "c, 30) & sFinBelopp, 17)
                recKonto = recKonto & Right(New String(" "c, 30) & sExtraktBelopp, 17)
                PrintLine(1, recKonto)
                If Not rsTR.EOF Then
                    sSaveDate = rsTR.Fields("datum").Value
                End If
                rsTR.MoveNext()
            Loop
            ' The last date's subtotal is printed here because the loop only prints one when the
            ' date changes.
            recKonto = New String(" "c, 56)
            recKonto = recKonto & Right(New String("_"c, 30), 16) & " "
            recKonto = recKonto & Right(New String("_"c, 30), 16)
            PrintLine(1, recKonto)

            sTotDebet = VB6.Format(ExtraktBeloppDelsumma, "### ### ### ##0.00")
            sTotKredit = VB6.Format(-FinBeloppDelsumma, "### ### ### ##0.00")

            recKonto = New String(" "c, 46)
            recKonto = recKonto & LoadResString(636) & ":"
            recKonto = recKonto & Right(New String(" "c, 30) & sTotDebet, 17)
            recKonto = recKonto & Right(New String(" "c, 30) & sTotKredit, 17)
            PrintLine(1, recKonto)

            recKonto = " " & New String("_"c, 88)
            PrintLine(1, recKonto)

            ' Grand totals: all positive sums as debit, all negative sums negated as credit.
            recKonto = New String(" "c, 49)
            recKonto = recKonto & LoadResString(56) & ":" 'Summa debet/kredit =

            sTotDebet = VB6.Format(FinBelopp, "### ### ### ##0.00")
            sTotKredit = VB6.Format(-ExtraktBelopp, "### ### ### ##0.00")

            recKonto = recKonto & Right(New String(" "c, 30) & sTotDebet, 17)
            recKonto = recKonto & Right(New String(" "c, 30) & sTotKredit, 17)
            PrintLine(1, recKonto)

            recKonto = " " & New String("-"c, 88)
            PrintLine(1, recKonto)


            rsTR.Close()
            rsTR = Nothing

            Exit Sub
' This handler has no statements, so an error ends the report with no message, and the report
' stops partway through in the file.
errHandler:
        End Sub

        ''' <summary>
        ''' Fills sKvitto with the "min-max" receipt range and sOpusKvitto with the largest receipt
        ''' interval for one date, using the same queries as ExpRapp2Konto.
        ''' </summary>
        Public Sub ExpRapp4Konto(ByVal Datum As String, ByRef sKvitto As String, ByRef sOpusKvitto As String)

            Dim rsTRKvitto, rsTRIntervall As ADODB.Recordset
            Dim sql2 As String
            Dim sql4 As String

            On Error GoTo errHandler
            ' Only approved rows with a positive receipt id count toward the range.
            sql2 = "SELECT min(KvittoID) as minKvitto, max(KvittoID) as maxKvitto"
            sql2 = sql2 & " from transreg where "
            sql2 = sql2 & " datum  = '" & Datum & "' "
            sql2 = sql2 & "and status = 'A' and Business_ID = " & gsBusiness_ID
            sql2 = sql2 & " and KvittoID > 0"
            rsTRKvitto = New ADODB.Recordset
            rsTRKvitto.Open(sql2, Evlevan.ConnOpus, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)
            ' An aggregate query returns one row even when nothing matches; with no receipts, its
            ' values are NULL.
            If Not rsTRKvitto.EOF Then
                If Not IsDBNull(rsTRKvitto.Fields("minKvitto").Value) And Not IsDBNull(rsTRKvitto.Fields("minKvitto").Value) Then
                    sKvitto = rsTRKvitto.Fields("minKvitto").Value & "-" & rsTRKvitto.Fields("maxkvitto").Value
                Else
                    sKvitto = ""
                End If

            End If
            rsTRKvitto.Close()
            rsTRKvitto = Nothing

            ' The interval is the string maximum of Kvittointervall over the date's approved rows.
            sql4 = "SELECT max(Kvittointervall) as maxKvittointervall"
            sql4 = sql4 & " from transreg where "
            sql4 = sql4 & " datum  = '" & Datum & "' "
            sql4 = sql4 & "and status = 'A' and Business_ID = " & gsBusiness_ID

            rsTRIntervall = New ADODB.Recordset
            rsTRIntervall.Open(sql4, Evlevan.ConnOpus, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)
            If Not rsTRIntervall.EOF Then
                gvTemp = rsTRIntervall.Fields("maxKvittointervall").Value
                If Not IsDBNull(gvTemp) Then
                    sOpusKvitto = gvTemp
                Else
                    sOpusKvitto = ""
                End If
            End If

            rsTRIntervall.Close()
            rsTRIntervall = Nothing
            Exit Sub
errHandler:
            MsgBox(Str(Err.Number) & " " & Err.Description, CType(11, MsgBoxStyle), LoadResString(643))
            rsTRKvitto.Close()
            rsTRIntervall.Close()
            rsTRKvitto = Nothing
            rsTRIntervall = Nothing

        End Sub

        ''' <summary>
        ''' Lists every approved transaction on account 3899 up to gsTomdatum, one line each with
        ''' date, account, text and amount, followed by debit and credit totals.
        ''' </summary>
        Public Sub ExpRapp5(ByVal sPeriod As String, ByVal sKst As String)
            'Övriga specifikationer
            'Specifikation överfört kassan till 3899
            On Error GoTo errHandler
            Dim FinBelopp, ExtraktBelopp As Double
            Dim rsTR As ADODB.Recordset
            Dim sql1 As String
            Dim sKonto, sText, sDatum, sDebet, sKredit, sTotKredit, sTotDebet, recKonto As String
            Dim recNamn, sKontoBenamn As String

            ' Reads single rows rather than sums, so each transfer appears on its own line. With
            ' no ORDER BY, the line order is whatever the database returns.
            sql1 = "SELECT * from transreg where kontoid = 3899 and "
            sql1 = sql1 & "Status = 'A' and Business_ID = " & gsBusiness_ID
            sql1 = sql1 & " and datum  <= '" & VB6.Format(gsTomdatum, "yyyymmdd") & "' "
            rsTR = New ADODB.Recordset
            rsTR.Open(sql1, Evlevan.ConnOpus, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)
            ' FinBelopp collects positive amounts and ExtraktBelopp negative ones; both start at
            ' zero, so an empty list prints zero totals.
            FinBelopp = 0
            ExtraktBelopp = 0
            recNamn = LoadResString(545) 'Kursnamn
            recNamn = Left(recNamn & New String(" "c, 30), 40)
            sKontoBenamn = LoadResString(137) & ":" 'Kontonr
            sKontoBenamn = Left(sKontoBenamn & New String(" "c, 20), 16)
            recKonto = recNamn & sKontoBenamn & sKst
            PrintLine(1, recKonto)

            recNamn = LoadResString(439) 'Fakturatittel
            recNamn = Left(recNamn & New String(" "c, 30), 40)
            sKontoBenamn = LoadResString(194) & ":" 'Namn
            sKontoBenamn = Left(sKontoBenamn & New String(" "c, 20), 16)
            recKonto = recNamn & sKontoBenamn & gsName
            PrintLine(1, recKonto)


            recNamn = LoadResString(648) 'Datum
            recNamn = Left(recNamn & New String(" "c, 30), 40)
            sKontoBenamn = LoadResString(549) & ":" 'Utskriftdatum
            sKontoBenamn = Left(sKontoBenamn & New String(" "c, 20), 16)
            recKonto = recNamn & sKontoBenamn & VB6.Format(Now, "Short Date")
            PrintLine(1, recKonto)

            recNamn = New String(" "c, 30)
            recNamn = Left(recNamn & New String(" "c, 30), 40)
            sKontoBenamn = LoadResString(260) & ":" 'Period
            sKontoBenamn = Left(sKontoBenamn & New String(" "c, 20), 16)
            recKonto = recNamn & sKontoBenamn & sPeriod
            PrintLine(1, recKonto)

            recNamn = New String(" "c, 30)
            recNamn = Left(recNamn & New String(" "c, 30), 40)
            sKontoBenamn = LoadResString(276) & ":" 'Senast utförd
            sKontoBenamn = Left(sKontoBenamn & New String(" "c, 20), 16)
            recKonto = recNamn & sKontoBenamn & VB6.Format(gsTomdatum, "Short Date")
            PrintLine(1, recKonto)

            recKonto = "  "
            PrintLine(1, recKonto)
            PrintLine(1, recKonto)

            ' Column widths: date 10, account 10, text 27, then debit and credit right-aligned in
            ' 18 characters each, separated by a blank.
            recKonto = Left(LoadResString(9) & New String(" "c, 20), 10) 'datum
            recKonto = recKonto & Left(LoadResString(553) & New String(" "c, 30), 10) 'Num
            recKonto = recKonto & Left(LoadResString(654) & New String(" "c, 30), 27) 'Text
            recKonto = recKonto & Right(New String(" "c, 30) & LoadResString(583), 18) & " " 'Debet
            recKonto = recKonto & Right(New String(" "c, 30) & LoadResString(554), 18) 'Kredit
            PrintLine(1, recKonto)

            recKonto = " " & New String("_"c, 88)
            PrintLine(1, recKonto)
            ' One printed line per transaction row.
            Do While rsTR.EOF = False
                sDatum = rsTR.Fields("datum").Value
                sKonto = rsTR.Fields("KontoID").Value
                ' Text is assigned to a String; a NULL Text cannot be converted and sends control
                ' to errHandler.
                sText = rsTR.Fields("Text").Value
                ' Zero or positive amounts go to debit; negative amounts go by absolute value to
                ' credit and the negative total.
                If rsTR.Fields("Belopp").Value >= 0 Then
                    sDebet = VB6.Format(rsTR.Fields("Belopp").Value, "### ### ### ##0.00")
                    FinBelopp = FinBelopp + rsTR.Fields("Belopp").Value
                    sKredit = ""
                Else
                    If rsTR.Fields("Belopp").Value < 0 Then
                        sKredit = VB6.Format(-rsTR.Fields("Belopp").Value, "### ### ### ##0.00")
                        ExtraktBelopp = ExtraktBelopp + rsTR.Fields("Belopp").Value
                        sDebet = ""
                    Else
                        sKredit = ""
                        sDebet = VB6.Format("0", "currency")
                    End If
                End If

                ' The text is cut to 27 characters, so longer descriptions are shortened in the
                ' report.
                recKonto = Left(sDatum & New String(" "c, 20), 10)
                recKonto = recKonto & Left(sKonto & New String(" "c, 30), 10) 'sNum
                recKonto = recKonto & Left(sText & New String(" "c, 30), 27)
                recKonto = recKonto & Right(New String(" "c, 30) & sDebet, 18) & " " 'Debet
                recKonto = recKonto & Right(New String(" "c, 30) & sKredit, 18) 'Kredit
                PrintLine(1, recKonto)
                rsTR.MoveNext()
            Loop
            ' The closing rule separates the lines from the totals.
            recKonto = " " & New String("_"c, 88)
            PrintLine(1, recKonto)

            ' The credit total is ExtraktBelopp negated, so it prints as a positive figure, like
            ' the credit cells.
            sTotDebet = VB6.Format(FinBelopp, "### ### ### ##0.00")
            sTotKredit = VB6.Format(-ExtraktBelopp, "### ### ### ##0.00")

            recKonto = New String(" "c, 40)
            recKonto = recKonto & LoadResString(56) & ":" 'Summa debet/kredit =
            recKonto = recKonto & Right(New String(" "c, 30) & sTotDebet, 18) & " " 'Debet
            recKonto = recKonto & Right(New String(" "c, 30) & sTotKredit, 18) 'Kredit
            PrintLine(1, recKonto)

            rsTR.Close()
            rsTR = Nothing

            Exit Sub
' Shows the error and closes the recordset.
errHandler:
            MsgBox(Str(Err.Number) & " " & Err.Description, CType(11, MsgBoxStyle), LoadResString(658))
            rsTR.Close()
            rsTR = Nothing
        End Sub

    End Module
End Namespace
