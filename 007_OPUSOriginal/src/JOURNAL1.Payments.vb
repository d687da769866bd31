' Recomputes and clears part-payment data for invoices (the Betaling table) using rows of the
' Journal table that point at them through FaktID. GetPayments sums the signed amounts of
' qualifying journal rows, and ReCalculateRestAmount uses that sum to reset the remaining amount.
' DeletePartialInvoice first runs every delete check over the affected rows. It then deletes them
' on a separate connection inside one transaction and calls ReCalculateRestAmount on that same
' connection before committing. A missing connection argument falls back to the shared AdoCon.
Imports Microsoft.VisualBasic.Compatibility

Partial Public Module JOURNAL1




    Private Function GetPayments(ByVal lngJRID As Integer, Optional ByVal tmpAdoCon As ADODB.Connection = Nothing) As Double

        Dim rs As ADODB.Recordset
        Dim SQL As String

        ' Any connection passed in is used as is, so a caller inside a transaction has its
        ' uncommitted changes counted.
        If Not IsReference(tmpAdoCon) Or tmpAdoCon Is Nothing Then
            tmpAdoCon = AdoCon
        End If
        rs = New ADODB.Recordset
        ' Two groups are ORed. One is the FaktID group restricted by the Kode lists, with CodeY
        ' excluded only for the 2100/2000 and 2200/2300 codes. The other is Kode 2500 with CodeX 1
        ' or 3 for the same FaktID.
        SQL = "DECLARE @FAKT int "
        SQL = SQL & " SET @FAKT = (SELECT FaktID FROM Journal WHERE ID = " & lngJRID & ")"
        SQL = SQL & " SELECT Hon FROM Journal WHERE "
        SQL = SQL & " (FaktID = @FAKT "
        SQL = SQL & " AND (Kode IN (2600, 2400, 3200)  OR (NOT CodeY IN (2, 3) AND Kode IN (2100, 2000))"
        SQL = SQL & " OR (NOT CodeY IN (1, 2, 3) AND Kode IN (2200, 2300)))) OR (Kode = 2500 AND CodeX IN (1, 3) "
        SQL = SQL & " AND FaktID = @FAKT )"

        rs.Open(SQL, tmpAdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
        ' The sum starts at 0 so an empty result yields 0. Null and zero Hon values are skipped.
        GetPayments = 0
        While Not rs.EOF
            If Not IsDBNull(rs.Fields("Hon").Value) AndAlso Not rs.Fields("Hon").Value = 0 Then _
                GetPayments += rs.Fields("Hon").Value
            rs.MoveNext()
        End While
        rs.Close()
        rs = Nothing

    End Function


    ''' <summary>
    ''' Returns True when any journal row for this FaktID and PID with Kode 32003 is dated today,
    ''' and False otherwise, including when no row exists.
    ''' </summary>
    Public Function CheckOtherPayer(ByVal lngFaktID As Integer, ByVal lngPid As Integer) As Boolean

        Dim rs As ADODB.Recordset
        Dim SQL As String

        SQL = "SELECT AnBetID, ID, Dato FROM Journal WHERE FaktID = " & lngFaktID & " AND PID = " & lngPid & " AND Kode = " & 32003

        rs = New ADODB.Recordset

        rs.Open(SQL, AdoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)

        If Not rs.EOF Then
            While Not rs.EOF
                ' Both dates are formatted as short date strings, so the time of day is ignored.
                ' The loop does not stop at the first match, but the result is the same.
                If VB6.Format(rs.Fields("Dato").Value, "Short Date") = VB6.Format(Now, "Short Date") Then CheckOtherPayer = True

                rs.MoveNext()
            End While
        End If


        rs.Close()
        rs = Nothing

    End Function


    ''' <summary>
    ''' Sets Betaling.RestBel to Bel plus the GetPayments sum for the invoice of journal row
    ''' lngJRID. For example, Bel 1000 and a sum of -250 give RestBel 750. Returns True on success
    ''' and False after an error.
    ''' </summary>
    Public Function ReCalculateRestAmount(ByVal lngJRID As Integer, Optional ByVal tmpAdoCon As ADODB.Connection = Nothing) As Boolean

        Dim strSQL As String
        Dim lngPayments As Double
        Dim rstFrom As ADODB.Recordset

        On Error GoTo EndeloseRutine


        If Not IsReference(tmpAdoCon) Or tmpAdoCon Is Nothing Then
            tmpAdoCon = AdoCon
        End If

        strSQL = "SELECT RestBel,Bel FROM Betaling WHERE ID = (SELECT FaktID FROM Journal WHERE ID = " & lngJRID & ")"

        rstFrom = New ADODB.Recordset

        rstFrom.Open(strSQL, tmpAdoCon, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)

        If Not rstFrom.EOF Then
            ' The payments are read on the same connection as the update, so inside
            ' DeletePartialInvoice's transaction they already leave out the rows deleted there.
            lngPayments = GetPayments(lngJRID, tmpAdoCon)
            ' RestBel is first reset to Bel, so repeated calls give the same result instead of
            ' adding the payments twice.
            rstFrom.Fields("RestBel").Value = rstFrom.Fields("Bel").Value
            If lngPayments <> 0 Then
                rstFrom.Fields("RestBel").Value += lngPayments
            End If
            rstFrom.Update()
        End If

        rstFrom.Close()
        rstFrom = Nothing

        ReCalculateRestAmount = True

        Exit Function

' On any error the message is shown and the function returns its default False, which makes
' DeletePartialInvoice roll back.
EndeloseRutine:
        ErrMod.VisErr("Journal1, ReCalculateRestAmounts")
        Err.Clear()

        Exit Function


    End Function

    ''' <summary>
    ''' Removes the part-payment rows belonging to journal row lngJRID in two passes over the same
    ''' query. The check pass aborts on the first failed check. The delete pass runs in one
    ''' transaction that is committed only if every step succeeds.
    ''' </summary>
    Public Sub DeletePartialInvoice(ByVal lngJRID As Integer, ByVal lngFaktID As Integer)

        On Error GoTo ErrorRutine

        Dim rstFrom As ADODB.Recordset = Nothing
        Dim rstTo As ADODB.Recordset = Nothing
        Dim rstBetaling As ADODB.Recordset
        Dim TotAmount As Double

        Dim StrSQL As String
        Dim Success As Boolean
        Dim ErrorString As Object = Nothing

        Dim adoTran As ADODB.Connection = Nothing
        Dim lngDivFaktID As Integer
        Dim lngNewText As String = ""

        Dim lngDBFaktNr As String = ""

        Dim intCntr As Short
        Dim intTotCnt As Short
        ' Collects the IDs of FORSKUDDSBETALING rows so DeleteDivisionPayment can run for them
        ' again after the commit. intCntr stays 0 while no ID has been collected.
        Dim intDIV() As Integer ' lngDivFaktID
        ReDim intDIV(0)

        Cursor.Current = Cursors.WaitCursor

        'Naar faktura ikke er avregnet, er summen = 0.  - provisorisk.
        'Denne rutinen slettes maaske etterhvert, om det viser seg at nyttjandegrad er laag...

        StrSQL = "SELECT [No], Bel from Betaling WHERE ID IN(SELECT FaktID FROm Journal WHERE ID = " & lngJRID & ")"
        rstBetaling = New ADODB.Recordset

        ' The invoice number and total are read only to build the journal text written after the
        ' deletion.
        rstBetaling.Open(StrSQL, AdoCon)
        If Not rstBetaling.EOF Then
            lngDBFaktNr = DataKonv.IkkeNull(rstBetaling.Fields("No").Value)
            TotAmount = DataKonv.IkkeNullTall(rstBetaling.Fields("Bel").Value)
        End If
        rstBetaling.Close()
        rstBetaling = Nothing

        'Sjekk først at alle poster kan slettes.
        StrSQL = "SELECT * FROM Journal WHERE (Kode = 2500 AND CodeX IN (1, 3)" & _
                 " AND FaktID = " & lngFaktID & " AND RefTBID = " & lngJRID & ")" & _
                 " OR (KODE IN (3200, 2400, 22000, 2600)" & _
                 " AND FaktID IN (SELECT FaktID From Journal WHERE Kode = 22000 AND RefTBID = " & lngJRID & "))" & _
                " ORDER BY Kode DESC" 'For aa unngaa aa slette Terminfaktura foer 2400 trangsbokser er slettet, heiter det seg.

        ' StrSQL picks the Kode 2500 rows with CodeX 1 or 3 that refer to lngJRID, plus rows with
        ' the listed codes on any invoice that has a Kode 22000 row referring to lngJRID. Both
        ' passes process them highest Kode first.
        Success = True

        If Success Then
            ' The payment check runs once for the whole journal row, before any per-row check.
            Success = CheckDeletePayments(lngJRID, Nothing)
        End If

        If Success Then
            rstFrom = New ADODB.Recordset
            rstFrom.CursorLocation = ADODB.CursorLocationEnum.adUseClient
            rstFrom.Open(StrSQL, AdoCon, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
            If Not rstFrom.EOF Then
                ' Which checks run depends on UpgradeSupport.OpusLang. Other values get only the
                ' common checks below.
                Do While Not rstFrom.EOF And Success
                    Select Case UpgradeSupport.OpusLang
                        Case 0, 4 'Norge
                            If Success Then
                                Success = CheckDeleteTrygde(DataKonv.IkkeNullTall(rstFrom.Fields("TVRID").Value), DataKonv.IkkeNullTall(rstFrom.Fields("Kode").Value))
                            End If
                        Case 1    'Sverige
                            Select Case DataKonv.IkkeNullTall(rstFrom.Fields("Kode").Value)
                                ' Under this setting the SBID check is skipped for these two
                                ' codes, but the TVR check still runs.
                                Case EKSTERN_AVREGNING, 2500

                                Case Else
                                    If Success Then
                                        Success = CheckDeleteSign(DataKonv.IkkeNull(rstFrom.Fields("SBID").Value))
                                    End If
                            End Select
                            If Success Then
                                    Success = CheckDeleteTVR(rstFrom.Fields("Dato").Value, DataKonv.IkkeNullTall(rstFrom.Fields("TVRID").Value), DataKonv.IkkeNullTall(rstFrom.Fields("Kode").Value))
                            End If
                    End Select

                    If Success Then
                            Success = CheckDeleteEconomicSoftware(rstFrom.Fields("ID").Value, DataKonv.IkkeNullTall(rstFrom.Fields("Kode").Value), DataKonv.IkkeNullTall(rstFrom.Fields("Hon").Value), DataKonv.IkkeNullTall(rstFrom.Fields("FaktID").Value), DataKonv.IkkeNull(rstFrom.Fields("Status").Value))
                    End If

                    If Success Then
                        Success = CheckDeleteProvider(rstFrom.Fields("BID").Value)
                    End If

                    If Success Then
                        Success = CheckDeleteDate(rstFrom.Fields("Dato").Value)
                    End If

                    If Success Then
                            Success = CheckDeleteInvoice(rstFrom.Fields("ID").Value, DataKonv.IkkeNullTall(rstFrom.Fields("Kode").Value), DataKonv.IkkeNullTall(rstFrom.Fields("TVRID").Value), DataKonv.IkkeNullTall(rstFrom.Fields("FaktID").Value), DataKonv.IkkeNull(rstFrom.Fields("Status").Value))
                    End If

                    rstFrom.MoveNext()
                Loop
            End If

            rstFrom.Close()
            rstFrom = Nothing
        End If

        If Success Then 'Naa sletter vi.

            ' A new connection with AdoCon's connection string holds the transaction, so the
            ' deletions stay separate from work on AdoCon.
            adoTran = New ADODB.Connection

            adoTran.CursorLocation = ADODB.CursorLocationEnum.adUseClient
            adoTran.ConnectionString = AdoCon.ConnectionString

            ' ADO measures CommandTimeout in seconds.
            adoTran.CommandTimeout = 200

            adoTran.Open()
            adoTran.BeginTrans()

            rstFrom = New ADODB.Recordset
            rstFrom.CursorLocation = ADODB.CursorLocationEnum.adUseClient
            ' The query is re-run inside the transaction instead of reusing the check pass's
            ' recordset, which was opened on AdoCon.
            rstFrom.Open(StrSQL, adoTran, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
            If Not rstFrom.EOF Then
                Do While Not rstFrom.EOF And Success

                        lngDivFaktID = rstFrom.Fields("ID").Value

                        Select Case DataKonv.IkkeNullTall(rstFrom.Fields("Kode").Value)
                            ' Deletes the Betaling row for this row's FaktID. OpusLang 2 and 3
                            ' also delete dependent journal rows, and 3 also deletes the rptFIKela
                            ' row and clears TVRID references.
                            Case EKSTERN_AVREGNING
                                adoTran.Execute("DELETE FROM Betaling WHERE ID = " & rstFrom.Fields("FaktID").Value)

                                Select Case UpgradeSupport.OpusLang
                                    Case 2
                                        adoTran.Execute("Delete from journal WHERE TVRID = " & lngDivFaktID & " and KODE = " & 32000)
                                    Case 3
                                        If Not IsDBNull(rstFrom.Fields("TVRID").Value) Then
                                            adoTran.Execute("Delete from journal WHERE TVRID = " & rstFrom.Fields("TVRID").Value & " and (KODE = " & 32000 & " Or KODE = " & 32001 & ")")
                                            adoTran.Execute("Delete from rptFIKela WHERE rptFIKelaID = " & rstFrom.Fields("TVRID").Value)
                                            adoTran.Execute("Update journal set TVRID = null where TVRID = " & rstFrom.Fields("TVRID").Value)
                                        End If
                                End Select
                            ' The first collected ID resets intDIV to a single slot and sets
                            ' intCntr to 1 as a flag. Later IDs grow the array by one. Three such
                            ' rows leave indexes 0 to 2.
                            Case FORSKUDDSBETALING
                                If intCntr = 0 Then
                                    ReDim intDIV(0)
                                    intCntr = 1
                                Else
                                    ReDim Preserve intDIV(UBound(intDIV) + 1)
                                End If
                                intDIV(UBound(intDIV)) = lngDivFaktID
                        End Select

                        ' Restore-link rows pointing at this journal row from either side are
                        ' removed before the row itself.
                        If RolledBackRecord(lngDivFaktID, adoTran) Then
                            adoTran.Execute("DELETE FROM JrRestored WHERE JrOrg_ID = " & lngDivFaktID & " OR JrRestored_ID = " & lngDivFaktID)
                        End If

                        'Slett oevrige poster:

                        If UpgradeSupport.OpusLang = 2 Then
                            adoTran.Execute("Delete from DKdanmarkJournal where Journal_ID = " & rstFrom.Fields("ID").Value)
                        End If

                        ' The row is deleted through the recordset on adoTran, so it falls under
                        ' the same commit or rollback.
                        rstFrom.Delete()

                        ' A failed division-payment delete ends the loop and rolls everything
                        ' back.
                        If Not modFaktura.DeleteDivisionPayment(lngDivFaktID, adoTran) Then
                            Success = False
                        End If

                        rstFrom.MoveNext()
                    Loop
            End If

            If Success Then
                ' Sets Type to 0 and nulls the listed columns on the invoice of lngJRID.
                adoTran.Execute("UPDATE Betaling SET Type = 0, Rentesats = NULL, termingebyr = NULL, AntAvdrag = NULL, AvdragsHyppighet = NULL, ForfDag = NULL, FørsteForf = NULL WHERE ID = (SELECT FaktID FROM Journal WHERE ID = " & lngJRID & ")")

                ' The text is capped at 5000 characters and single quotes are doubled, because it
                ' is placed inside the SQL string literal.
                lngNewText = LoadResString(4375) & " " & LoadResString(33) & ". " & LoadResString(36) & ". " & lngDBFaktNr & ", " & ErrorString & " " & VB6.Format(TotAmount, "Fixed")
                If Len(lngNewText) > 5000 Then lngNewText = Left(lngNewText, 5000)
                adoTran.Execute("UPDATE Journal SET Tekst = '" & Replace(lngNewText, "'", "''") & "' WHERE ID = " & lngJRID)
            End If


            If Success Then
                ' The remaining amount is recomputed on adoTran, so the committed RestBel matches
                ' the rows deleted here.
                Success = ReCalculateRestAmount(lngJRID, adoTran)
            End If

            If Success Then
                adoTran.CommitTrans()
            Else
                adoTran.RollbackTrans()
            End If

            adoTran.Close()
            adoTran = Nothing

            ' This second call for the collected IDs runs only after a commit and passes Nothing
            ' as the connection, so it is not part of the transaction.
            If Success Then
                If intCntr > 0 Then
                    intTotCnt = UBound(intDIV)
                    intCntr = 0
                    Do While intCntr <= intTotCnt
                        Success = modFaktura.DeleteDivisionPayment(intDIV(intCntr), Nothing)
                        intCntr = intCntr + 1
                    Loop
                End If
            End If

            ' Both audit records are added whenever the delete pass ran, whether it committed or
            ' rolled back.
            MainOpus.Audit.AddRecord(UpgradeSupport.pubWID, UpgradeSupport.pubCID, UpgradeSupport.GLBPID, clsAudit.AuditTable.Record, 0, 0, _
                clsAudit.AuditType.Update, clsAudit.AuditEvent.DeleteDentalRecord, clsAudit.AuditSeverity.High, _
                "Delete Part Paym PatientID " & UpgradeSupport.GLBPID & " due to JrID " & lngJRID, False)

            MainOpus.Audit.AddRecord(UpgradeSupport.pubWID, UpgradeSupport.pubCID, UpgradeSupport.GLBPID, clsAudit.AuditTable.Record, lngJRID, 0, clsAudit.AuditType.Update, _
                clsAudit.AuditEvent.UpdateDentalRecord, clsAudit.AuditSeverity.High, _
                "Update Record PatientID " & UpgradeSupport.GLBPID, False)
        End If

        Cursor.Current = Cursors.Default

        Exit Sub

ErrorRutine:
        OPUS.UI.General.UserMessage.ShowError(Err.Number & " " & Err.Description & vbCrLf & "Journal1: DeletePartialInvoice")

        ' Errors are ignored from here on, so cleanup continues even if adoTran was never opened
        ' or no transaction is pending.
        On Error Resume Next

        adoTran.RollbackTrans()
        adoTran.Close()
        adoTran = Nothing

        Cursor.Current = Cursors.Default

    End Sub
End Module
