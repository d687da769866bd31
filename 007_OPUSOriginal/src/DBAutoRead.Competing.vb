' Competing copy: 007's older RegisterPayments, MarkInvoiceAsCanceled and MarkInvoiceAsLoss of DBAutoRead; 017's
' Rallavik.AutoReader.DBAutoRead holds the ones frmAutoRead's reading runs (through 017's ReadFile and
' BAutoReadHeaders.SaveData). Left out of the build (README).
Option Strict Off
Option Explicit On
Imports OPUS.Global
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Class DBAutoRead
    ''' <summary>
    ''' Walks every payment record of the given file and places each record's amount against the
    ''' invoices its reference text names. It writes rest amounts in BETALING, journal lines through
    ''' AddToJournal and DividePayment, and the outcome fields on the record row. It also moves
    ''' frmAutoRead's progress bar and, when the interest-invoice box is checked, hands the paid
    ''' lines to RaiseEventCreateInvoice2 at the end.
    ''' </summary>
    Public Sub RegisterPayments(ByRef InvoicePaymentFile_ID As Integer, ByRef autoRead As frmAutoRead)

        ' Any runtime error jumps to ErrorHandler, which only shows a message: the remaining
        ' records, the Close and the interest-invoice event are then skipped.
        On Error GoTo ErrorHandler

        Dim blnWantedInvoice As Boolean
        Dim strTextTemp As String
        Dim dblInvoiceAmountInvoiced As Double
        Dim dblDepositAmount As Double
        Dim dblRestBel As Double
        Dim dblDelta As Double
        Dim blnFakturert As Boolean
        Dim lngBetID As Integer
        Dim lngPID As Integer
        Dim lngBID As Integer
        Dim lngRID As Integer
        Dim intPurreStatus As Short
        Dim lngNo As Integer
        Dim intNoX As Short
        Dim lngCodeX As Integer
        Dim lngCodeY As Integer
        Dim intPL As Short
        Dim lngJournalID As Integer
        Dim strSQL As String
        Dim tmpAdoRs As ADODB.Recordset
        Dim tmpSystem As PaymentFileSystem
        Dim strStatus As String
        Dim strInvoiceText As String
        Dim strJournalText As String

        Dim bFirstRecord As Boolean
        Dim colInterestInvoice As OPUS.Original.clsUOAutoReader.InterestInvoice2
        Dim intE As Integer, intT As Integer, blnFoundStatus As Boolean
        Dim arrInterestInvoice() As OPUS.Original.clsUOAutoReader.InterestInvoice2

        Dim blnFoundWantedInvoice As Boolean
        Dim blnMoreRecords As Boolean = False

        ' bWarning starts False on each call and is set only when a successful single-reference
        ' record matches no invoice.
        bWarning = False

        ' The record rows are joined to their section and file so that each row carries System and
        ' FileSectionType; only rows of this file are read.
        strSQL = "SELECT I.*, System, FileSectionType FROM InvoicePaymentRecord AS I LEFT JOIN (InvoicePaymentSection AS IPS LEFT JOIN InvoicePaymentFile AS IPF ON IPS.InvoicePaymentFile_ID = IPF.InvoicePaymentFileID) ON I.InvoicePaymentSection_ID = IPS.InvoicePaymentSectionID WHERE InvoicePaymentFileID = " & InvoicePaymentFile_ID

        tmpAdoRs = New ADODB.Recordset
        ' A static, optimistically locked recordset lets each row's fields be written and saved
        ' with Update before MoveNext.
        tmpAdoRs.Open(strSQL, AdoCon, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)

        If Not tmpAdoRs.EOF Then

            ' The payment code for every journal line of the file is read once from the first row:
            ' 2300 for opSEPostGiro, 2200 for any other system. DividePayment is always given
            ' 2200.
            If tmpAdoRs.Fields("System").Value = PaymentFileSystem.opSEPostGiro Then
                lngCodeY = 2300
            Else
                lngCodeY = 2200
            End If

            Do While Not tmpAdoRs.EOF

                ' Per-record values are cleared so that an invoice matched for the previous record
                ' cannot carry over into this one.
                lngCodeX = 0
                dblDepositAmount = 0
                dblInvoiceAmountInvoiced = 0
                intNoX = 0
                lngBetID = 0
                lngPID = 0
                lngBID = 0
                lngRID = 0
                dblRestBel = 0
                intPurreStatus = 0
                intPL = 0
                strStatus = ""
                ' strSQL is reused here to hold the record text; GetOCR takes the reference from
                ' it by section type and system.
                intE = tmpAdoRs.Fields("FileSectionType").Value
                tmpSystem = tmpAdoRs.Fields("System").Value
                strSQL = tmpAdoRs.Fields("RecordText").Value
                strTextTemp = GetOCR(intE, tmpSystem, strSQL)

                ' dblDelta is the part of the record's amount still to place; the inner loop runs
                ' until it reaches zero, one reference per pass.
                dblDelta = tmpAdoRs.Fields("Amount").Value
                ' Only the first pass over a record writes most of the record's result fields, so
                ' those fields describe the first invoice matched.
                bFirstRecord = True
                Dim strTextOCR As String = ""
                Dim strTextContRest As String = ""
                Do While dblDelta <> 0

                    ' A BGMax record may carry several references separated by spaces or commas.
                    ' With "1234 5678,90" the passes take "1234", then "5678", then "90".
                    ' blnMoreRecords stays True while a separator remains in the text.
                    If tmpSystem = PaymentFileSystem.opSEBGMax Then
                        If Trim(strTextContRest) = "" Then
                            strTextContRest = strTextTemp
                        End If
                        ' The space split keeps the space at the start of the rest and trims it
                        ' off; the comma split below starts after the comma.
                        If Trim(strTextContRest).Contains(" ") Then
                            blnMoreRecords = True
                            Dim intSeparatorPos As Integer = Trim(strTextContRest).IndexOf(" ")
                            strTextOCR = Trim(strTextContRest).Substring(0, intSeparatorPos)
                            strTextContRest = Trim(Trim(strTextContRest).Substring(intSeparatorPos, Trim(strTextContRest).Length - intSeparatorPos))
                            strTextTemp = strTextOCR
                        ElseIf Trim(strTextContRest).Contains(",") Then
                            blnMoreRecords = True
                            Dim intSeparatorPos As Integer = Trim(strTextContRest).IndexOf(",")
                            strTextOCR = Trim(strTextContRest).Substring(0, intSeparatorPos)
                            strTextContRest = Trim(strTextContRest).Substring(intSeparatorPos + 1, Trim(strTextContRest).Length - intSeparatorPos - 1)
                            strTextTemp = strTextOCR
                        Else
                            ' The last reference takes the rest of the text, which is then
                            ' emptied.
                            blnMoreRecords = False
                            strTextTemp = Trim(strTextContRest)
                            strTextContRest = ""
                        End If
                    ElseIf tmpSystem = PaymentFileSystem.opTotalIN Then
                        If Trim(strTextContRest) = "" Then
                            strTextContRest = strTextTemp
                        End If
                        If Trim(strTextContRest).Contains(" ") Then
                            blnMoreRecords = True
                            Dim intSeparatorPos As Integer = Trim(strTextContRest).IndexOf(" ")
                            strTextOCR = Trim(strTextContRest).Substring(0, intSeparatorPos)
                            strTextContRest = Trim(Trim(strTextContRest).Substring(intSeparatorPos, Trim(strTextContRest).Length - intSeparatorPos))
                            strTextTemp = strTextOCR
                        ElseIf Trim(strTextContRest).Contains(",") Then
                            blnMoreRecords = True
                            Dim intSeparatorPos As Integer = Trim(strTextContRest).IndexOf(",")
                            strTextOCR = Trim(strTextContRest).Substring(0, intSeparatorPos)
                            strTextContRest = Trim(strTextContRest).Substring(intSeparatorPos + 1, Trim(strTextContRest).Length - intSeparatorPos - 1)
                            strTextTemp = strTextOCR
                        Else
                            blnMoreRecords = False
                            strTextTemp = Trim(strTextContRest)
                            strTextContRest = ""
                        End If
                    Else
                        ' Any other system has a single reference per record.
                        blnMoreRecords = False
                    End If

                    ' A customer reference is looked up with FindFirstInvoiceInPaymentTable. If
                    ' that finds nothing, FindCustomerProviderBusiness is given the reference and
                    ' the record's amount together with lngPID, lngBID and lngRID, and the deposit
                    ' branch later tests lngPID.
                    If IsCustomerReferenceNumber(strTextTemp) Then
                        blnWantedInvoice = True
                        blnFoundWantedInvoice = FindFirstInvoiceInPaymentTable(strTextTemp, intNoX, lngBetID, lngPID, lngBID, lngRID, dblRestBel, intPL, intPurreStatus, lngNo)

                        If Not blnFoundWantedInvoice Then FindCustomerProviderBusiness(strTextTemp, DataKonv.IkkeNullTall(tmpAdoRs.Fields("Amount").Value), lngPID, lngBID, lngRID)

                    Else
                        blnWantedInvoice = False

                        ' Any other reference goes to FoundInPaymentTable first.
                        ' FindFirstInvoiceInPaymentTable is tried only while more references
                        ' remain in the text.
                        blnFoundWantedInvoice = FoundInPaymentTable(strTextTemp, intNoX, lngBetID, lngPID, lngBID, lngRID, dblRestBel, intPL, intPurreStatus, lngNo)

                        If blnFoundWantedInvoice = False Then
                            If blnMoreRecords Then
                                blnFoundWantedInvoice = FindFirstInvoiceInPaymentTable(strTextTemp, intNoX, lngBetID, lngPID, lngBID, lngRID, dblRestBel, intPL, intPurreStatus, lngNo)
                            End If
                        End If
                    End If

                    If blnFoundWantedInvoice Then
                        ' blnFoundStatus and strStatus come from the journal for the matched
                        ' invoice; only a match with a status posts against the invoice below.
                        blnFoundStatus = FoundInJournalTable(lngBetID, strStatus)
                    End If

                    ' The journal line is marked as not invoiced for a claim (intNoX above 0 and
                    ' intPL set) and for status P; every other line is marked invoiced.
                    If intNoX > 0 And intPL <> 0 Then
                        blnFakturert = False
                    ElseIf strStatus = "P" Then 'Multiple customer references on the same bankrecord. Status P = inactive
                        blnFakturert = False
                    Else
                        blnFakturert = True
                    End If

                    ' Customer-reference and multi-reference records pay each invoice up to its
                    ' rest and carry the remainder to the next reference. A single plain reference
                    ' is handled in the Else branch, which settles the whole record in one pass.
                    If blnWantedInvoice Or blnMoreRecords Then
                        ' A record whose Success is not set gets zero amounts in its result
                        ' fields, and the loop ends.
                        If IfNullBool(tmpAdoRs.Fields("Success").Value) Then

                            If blnFoundWantedInvoice And blnFoundStatus Then
                                ' Claims get code 1 and resource 10031, invoices resource 10032,
                                ' each with number, intNoX and pay date; without intNoX the text
                                ' is the number and pay date.
                                If intNoX > 0 Then
                                    If intPL <> 0 Then
                                        lngCodeX = 1
                                        strInvoiceText = LoadResString(10031) & "-" & lngNo & "-" & intNoX & ", " & tmpAdoRs.Fields("PayDate").Value 'Krav
                                    Else
                                        strInvoiceText = LoadResString(10032) & "-" & lngNo & "-" & intNoX & ", " & tmpAdoRs.Fields("PayDate").Value 'faktura
                                    End If
                                Else
                                    strInvoiceText = lngNo & ", " & tmpAdoRs.Fields("PayDate").Value
                                End If

                                ' Full payment: with rest 300 and 500 left, the invoice is marked
                                ' paid, a 300 line is journaled, and 200 goes on to the next
                                ' reference.
                                If dblRestBel <= dblDelta Then
                                    dblInvoiceAmountInvoiced = dblRestBel
                                    dblDelta = dblDelta - dblInvoiceAmountInvoiced

                                    ' Betalt is written as -1, the Visual Basic value of True.
                                    strSQL = "UPDATE BETALING SET RestBel = 0, Betalt = " & CShort(-1) & " WHERE ID = " & lngBetID
                                    AdoCon.Execute(strSQL)

                                    strJournalText = GetRecordText(tmpSystem, PaymentType.opFull) & strInvoiceText

                                    lngJournalID = AddToJournal(lngCodeX, lngCodeY, blnFakturert, lngBID, lngRID, CDate(tmpAdoRs.Fields("PayDate").Value), dblInvoiceAmountInvoiced, lngPID, lngBetID, strJournalText)

                                    If lngJournalID <> 0 Then
                                        ' DividePayment gets the paid amount negated, the journal
                                        ' line both as its own and as its reference, and the
                                        ' invoice.
                                        DividePayment(lngJournalID, dblInvoiceAmountInvoiced * -1, 2200, lngJournalID, lngBetID)
                                    End If

                                    If autoRead.chkInterestInvoice.CheckState = CheckState.Checked Then
                                        ' ReDim Preserve grows the interest list by one entry for
                                        ' each paid journal line.
                                        ReDim Preserve arrInterestInvoice(intT)
                                        colInterestInvoice.lngJournalID = lngJournalID
                                        colInterestInvoice.lngBetID = lngBetID
                                        colInterestInvoice.lngPID = lngPID
                                        colInterestInvoice.lngBID = lngBID
                                        colInterestInvoice.lngRID = lngRID
                                        arrInterestInvoice(intT) = colInterestInvoice
                                        intT = intT + 1
                                    End If

                                ElseIf dblRestBel > dblDelta Then

                                    ' Partial payment: with rest 800 and 500 left, the rest
                                    ' becomes 300 and nothing is left for further references.
                                    dblInvoiceAmountInvoiced = dblDelta
                                    dblRestBel = dblRestBel - dblInvoiceAmountInvoiced
                                    dblDelta = dblDelta - dblInvoiceAmountInvoiced

                                    ' The comma is replaced by a dot so the rest is read as a
                                    ' decimal number under a comma-decimal locale.
                                    strSQL = "UPDATE BETALING SET RestBel = " & Replace(dblRestBel, ",", ".") & " WHERE ID = " & lngBetID
                                    AdoCon.Execute(strSQL)

                                    strJournalText = GetRecordText(tmpSystem, PaymentType.opPartial) & strInvoiceText

                                    lngJournalID = AddToJournal(lngCodeX, lngCodeY, blnFakturert, lngBID, lngRID, CDate(tmpAdoRs.Fields("PayDate").Value), dblInvoiceAmountInvoiced, lngPID, lngBetID, strJournalText)
                                    If lngJournalID <> 0 Then
                                        DividePayment(lngJournalID, dblInvoiceAmountInvoiced * -1, 2200, lngJournalID, lngBetID)
                                    End If

                                    If autoRead.chkLoss.CheckState = CheckState.Checked Then
                                        ' With the loss box checked, the remaining rest is passed
                                        ' to MarkInvoiceAsLoss for this invoice.
                                        MarkInvoiceAsLoss(intNoX, intPL, lngPID, lngBetID, dblRestBel, lngRID, strInvoiceText, blnFakturert, lngBID, DataKonv.IkkeNullTall(tmpAdoRs.Fields("InvoicePaymentRecordID").Value))
                                    End If

                                    If autoRead.chkInterestInvoice.CheckState = CheckState.Checked Then
                                        ReDim Preserve arrInterestInvoice(intT)
                                        colInterestInvoice.lngJournalID = lngJournalID
                                        colInterestInvoice.lngBetID = lngBetID
                                        colInterestInvoice.lngPID = lngPID
                                        colInterestInvoice.lngBID = lngBID
                                        colInterestInvoice.lngRID = lngRID
                                        arrInterestInvoice(intT) = colInterestInvoice
                                        intT = intT + 1
                                    End If
                                End If

                                ' The row keeps the first pass's invoice, journal line and split;
                                ' later passes change only BETALING and the journal.
                                If bFirstRecord Then
                                    tmpAdoRs.Fields("Betaling_ID").Value = lngBetID
                                    tmpAdoRs.Fields("Journal_ID").Value = lngJournalID
                                    tmpAdoRs.Fields("Amount").Value = dblInvoiceAmountInvoiced
                                    tmpAdoRs.Fields("AmountAgainstInvoice").Value = dblInvoiceAmountInvoiced
                                    tmpAdoRs.Fields("AmountAgainstDeposit").Value = dblDepositAmount
                                End If

                            ElseIf blnFoundWantedInvoice Then
                                ' An invoice found without a journal status gets the record's
                                ' whole amount as a deposit line with code 1, no invoice and not
                                ' invoiced.
                                dblDepositAmount = tmpAdoRs.Fields("Amount").Value
                                strJournalText = GetRecordText(tmpSystem, PaymentType.opAKonto) & ", " & tmpAdoRs.Fields("PayDate").Value

                                lngJournalID = AddToJournal(1, lngCodeY, False, lngBID, lngRID, CDate(tmpAdoRs.Fields("PayDate").Value), dblDepositAmount, lngPID, DBNull.Value, strJournalText)
                                If bFirstRecord Then
                                    tmpAdoRs.Fields("AmountAgainstInvoice").Value = 0
                                    tmpAdoRs.Fields("AmountAgainstDeposit").Value = dblDepositAmount
                                End If
                            Else 'akonto
                                ' No invoice matched: the amount less dblRestBel is posted as a
                                ' deposit, but only when a patient was found. Betaling_ID -1 marks
                                ' the row as a deposit.
                                dblInvoiceAmountInvoiced = tmpAdoRs.Fields("Amount").Value - dblRestBel
                                dblDelta = dblDelta - dblInvoiceAmountInvoiced

                                If lngPID <> 0 Then
                                    dblDepositAmount = dblInvoiceAmountInvoiced
                                    strJournalText = GetRecordText(tmpSystem, PaymentType.opAKonto) & ", " & tmpAdoRs.Fields("PayDate").Value

                                    lngJournalID = AddToJournal(1, lngCodeY, False, lngBID, lngRID, CDate(tmpAdoRs.Fields("PayDate").Value), dblDepositAmount, lngPID, DBNull.Value, strJournalText)
                                    If lngJournalID <> 0 Then
                                        DividePayment(lngJournalID, dblDepositAmount * -1, 2200, lngJournalID)
                                    End If
                                    tmpAdoRs.Fields("AmountAgainstDeposit").Value = dblDepositAmount
                                    tmpAdoRs.Fields("Betaling_ID").Value = -1
                                End If

                            End If
                        Else
                            ' Only the matched invoice is noted on an unsuccessful record;
                            ' dblDelta is then set to 0, so no further references are tried.
                            If bFirstRecord Then
                                If blnFoundWantedInvoice Then
                                    tmpAdoRs.Fields("Betaling_ID").Value = lngBetID
                                    tmpAdoRs.Fields("AmountAgainstInvoice").Value = 0
                                    tmpAdoRs.Fields("AmountAgainstDeposit").Value = 0
                                Else
                                    tmpAdoRs.Fields("AmountAgainstInvoice").Value = 0
                                    tmpAdoRs.Fields("AmountAgainstDeposit").Value = 0
                                End If
                            End If
                            dblDelta = 0
                        End If
                    Else

                        ' Single plain reference: the record is settled in one pass, and dblDelta
                        ' is set to 0 at the end of this branch.
                        If IfNullBool(tmpAdoRs.Fields("Success").Value) Then

                            If blnFoundWantedInvoice And blnFoundStatus Then
                                If intNoX > 0 Then
                                    If intPL <> 0 Then
                                        lngCodeX = 1
                                        strInvoiceText = LoadResString(10031) & "-" & lngNo & "-" & intNoX & ", " & tmpAdoRs.Fields("PayDate").Value 'Krav
                                    Else
                                        strInvoiceText = LoadResString(10032) & "-" & lngNo & "-" & intNoX & ", " & tmpAdoRs.Fields("PayDate").Value 'faktura
                                    End If
                                Else
                                    strInvoiceText = lngNo & ", " & tmpAdoRs.Fields("PayDate").Value
                                End If

                                ' Exact payment: rest 500 and amount 500 mark the invoice paid
                                ' with one 500 line.
                                If dblRestBel = dblDelta Then
                                    dblInvoiceAmountInvoiced = dblRestBel
                                    dblDelta = dblDelta - dblInvoiceAmountInvoiced

                                    strSQL = "UPDATE BETALING SET RestBel = 0, Betalt = " & CShort(-1) & " WHERE ID = " & lngBetID
                                    AdoCon.Execute(strSQL)

                                    strJournalText = GetRecordText(tmpSystem, PaymentType.opFull) & strInvoiceText

                                    lngJournalID = AddToJournal(lngCodeX, lngCodeY, blnFakturert, lngBID, lngRID, CDate(tmpAdoRs.Fields("PayDate").Value), dblInvoiceAmountInvoiced, lngPID, lngBetID, strJournalText)

                                    If lngJournalID <> 0 Then
                                        DividePayment(lngJournalID, dblInvoiceAmountInvoiced * -1, 2200, lngJournalID, lngBetID)
                                    End If

                                    If autoRead.chkInterestInvoice.CheckState = CheckState.Checked Then
                                        ReDim Preserve arrInterestInvoice(intT)
                                        colInterestInvoice.lngJournalID = lngJournalID
                                        colInterestInvoice.lngBetID = lngBetID
                                        colInterestInvoice.lngPID = lngPID
                                        colInterestInvoice.lngBID = lngBID
                                        colInterestInvoice.lngRID = lngRID
                                        arrInterestInvoice(intT) = colInterestInvoice
                                        intT = intT + 1
                                    End If

                                ElseIf dblRestBel > dblDelta Or (dblRestBel <> dblDelta AndAlso dblRestBel < 0) Then

                                    '===========================================================
                                    'When the payment contains the whole value of restbel for an invoice
                                    'and amount is larger than the value of the restbel for the invoices, the invoice is not updated.
                                    'This happened when more money has been returned on an invoice.
                                    '===========================================================

                                    dblInvoiceAmountInvoiced = tmpAdoRs.Fields("Amount").Value
                                    ' The record's whole amount is posted as partial: rest 800 and
                                    ' amount 500 leave 300. This case also applies when the rest
                                    ' is negative and differs from the amount.
                                    dblRestBel = dblRestBel - dblInvoiceAmountInvoiced
                                    dblDelta = dblDelta - dblInvoiceAmountInvoiced

                                    strSQL = "UPDATE BETALING SET RestBel = " & Replace(dblRestBel, ",", ".") & " WHERE ID = " & lngBetID
                                    AdoCon.Execute(strSQL)

                                    strJournalText = GetRecordText(tmpSystem, PaymentType.opPartial) & strInvoiceText

                                    lngJournalID = AddToJournal(lngCodeX, lngCodeY, blnFakturert, lngBID, lngRID, CDate(tmpAdoRs.Fields("PayDate").Value), dblInvoiceAmountInvoiced, lngPID, lngBetID, strJournalText)
                                    If lngJournalID <> 0 Then
                                        DividePayment(lngJournalID, dblInvoiceAmountInvoiced * -1, 2200, lngJournalID, lngBetID)
                                    End If

                                    If autoRead.chkLoss.CheckState = CheckState.Checked Then
                                        ' With the loss box checked, the remaining rest goes to
                                        ' MarkInvoiceAsLoss.
                                        MarkInvoiceAsLoss(intNoX, intPL, lngPID, lngBetID, dblRestBel, lngRID, strInvoiceText, blnFakturert, lngBID, DataKonv.IkkeNullTall(tmpAdoRs.Fields("InvoicePaymentRecordID").Value))
                                    End If

                                    If autoRead.chkInterestInvoice.CheckState = CheckState.Checked Then
                                        ReDim Preserve arrInterestInvoice(intT)
                                        colInterestInvoice.lngJournalID = lngJournalID
                                        colInterestInvoice.lngBetID = lngBetID
                                        colInterestInvoice.lngPID = lngPID
                                        colInterestInvoice.lngBID = lngBID
                                        colInterestInvoice.lngRID = lngRID
                                        arrInterestInvoice(intT) = colInterestInvoice
                                        intT = intT + 1
                                    End If
                                Else

                                    dblInvoiceAmountInvoiced = dblRestBel
                                    ' Overpayment: with amount 700 and rest 500, a 200 deposit
                                    ' line is journaled first, then the invoice is marked paid
                                    ' with a 500 line, leaving dblDelta at 0.
                                    dblDepositAmount = tmpAdoRs.Fields("Amount").Value - dblRestBel
                                    strJournalText = GetRecordText(tmpSystem, PaymentType.opAKonto) & ", " & tmpAdoRs.Fields("PayDate").Value

                                    lngJournalID = AddToJournal(1, lngCodeY, False, lngBID, lngRID, CDate(tmpAdoRs.Fields("PayDate").Value), dblDepositAmount, lngPID, DBNull.Value, strJournalText)
                                    If lngJournalID <> 0 Then
                                        DividePayment(lngJournalID, dblDepositAmount * -1, 2200, lngJournalID)
                                    End If

                                    dblDelta = dblDelta - dblDepositAmount
                                    dblDelta = dblDelta - dblInvoiceAmountInvoiced

                                    strSQL = "UPDATE BETALING SET RestBel = 0, Betalt = " & CShort(-1) & " WHERE ID = " & lngBetID
                                    AdoCon.Execute(strSQL)

                                    strJournalText = GetRecordText(tmpSystem, PaymentType.opFull) & strInvoiceText

                                    'Inserted in order to mark the invoice as fakturert.
                                    If intNoX > 0 And intPL <> 0 Then
                                        ' Invoiced is set again here from the claim test alone, so
                                        ' status P does not apply to this full-payment line.
                                        blnFakturert = False
                                    Else
                                        blnFakturert = True
                                    End If

                                    lngJournalID = AddToJournal(lngCodeX, lngCodeY, blnFakturert, lngBID, lngRID, CDate(tmpAdoRs.Fields("PayDate").Value), dblInvoiceAmountInvoiced, lngPID, lngBetID, strJournalText)
                                    If lngJournalID <> 0 Then
                                        DividePayment(lngJournalID, dblInvoiceAmountInvoiced * -1, 2200, lngJournalID, lngBetID)
                                    End If

                                    If autoRead.chkInterestInvoice.CheckState = CheckState.Checked Then
                                        ReDim Preserve arrInterestInvoice(intT)
                                        colInterestInvoice.lngJournalID = lngJournalID
                                        colInterestInvoice.lngBetID = lngBetID
                                        colInterestInvoice.lngPID = lngPID
                                        colInterestInvoice.lngBID = lngBID
                                        colInterestInvoice.lngRID = lngRID
                                        arrInterestInvoice(intT) = colInterestInvoice
                                        intT = intT + 1
                                    End If
                                End If

                                If bFirstRecord Then
                                    ' Journal_ID gets the invoice line; in the overpayment case
                                    ' the deposit line written before it is not stored on the row.
                                    tmpAdoRs.Fields("Betaling_ID").Value = lngBetID
                                    tmpAdoRs.Fields("Journal_ID").Value = lngJournalID
                                    tmpAdoRs.Fields("AmountAgainstInvoice").Value = dblInvoiceAmountInvoiced
                                    tmpAdoRs.Fields("AmountAgainstDeposit").Value = dblDepositAmount
                                End If

                            ElseIf blnFoundWantedInvoice Then
                                ' An invoice found without a journal status gets the whole amount
                                ' as a deposit line.
                                dblDepositAmount = tmpAdoRs.Fields("Amount").Value
                                strJournalText = GetRecordText(tmpSystem, PaymentType.opAKonto) & ", " & tmpAdoRs.Fields("PayDate").Value

                                lngJournalID = AddToJournal(1, lngCodeY, False, lngBID, lngRID, CDate(tmpAdoRs.Fields("PayDate").Value), dblDepositAmount, lngPID, DBNull.Value, strJournalText)
                                If bFirstRecord Then
                                    tmpAdoRs.Fields("AmountAgainstInvoice").Value = 0
                                    tmpAdoRs.Fields("AmountAgainstDeposit").Value = dblDepositAmount
                                End If
                            Else
                                ' Nothing matched: the record is left unposted and bWarning is
                                ' raised.
                                bWarning = True

                                If bFirstRecord Then
                                    tmpAdoRs.Fields("AmountAgainstInvoice").Value = 0
                                    tmpAdoRs.Fields("AmountAgainstDeposit").Value = 0
                                End If
                            End If

                        Else
                            If bFirstRecord Then
                                If blnFoundWantedInvoice Then
                                    tmpAdoRs.Fields("Betaling_ID").Value = lngBetID
                                    tmpAdoRs.Fields("AmountAgainstInvoice").Value = 0
                                    tmpAdoRs.Fields("AmountAgainstDeposit").Value = 0
                                Else
                                    tmpAdoRs.Fields("AmountAgainstInvoice").Value = 0
                                    tmpAdoRs.Fields("AmountAgainstDeposit").Value = 0
                                End If
                            End If
                        End If

                        dblDelta = 0 'for the final if statement

                    End If

                    bFirstRecord = False
                Loop

                ' Writes this row's result fields before moving on.
                tmpAdoRs.Update()

                ' The bar is capped at its maximum, so a file with more rows than SaveData counted
                ' cannot push Value past Maximum.
                autoRead.ProgressBar1.Value = Math.Min(autoRead.ProgressBar1.Value + 1, autoRead.ProgressBar1.Maximum)

                tmpAdoRs.MoveNext()

            Loop
        End If

        tmpAdoRs.Close()
        tmpAdoRs = Nothing

        If autoRead.chkInterestInvoice.CheckState = CheckState.Checked Then
            ' The list holds one entry per paid journal line. When none was added, the array
            ' passed is still Nothing.
            objUOAutoReader.RaiseEventCreateInvoice2(arrInterestInvoice)
        End If
        Exit Sub

ErrorHandler:

        MsgBox(Err.Number & " " & Err.Description & " AutoReader: DBAutoRead: RegisterPayments")

    End Sub

    ''' <summary>
    ''' Reverses the patient's 3200 journal lines for the invoice, newest first, until their Hon
    ''' reaches dblBel. It then marks the invoice settled and journals a 2400 line carrying the
    ''' amount. Only lines whose Hon is not above dblBel and that RolledBackRecord does not report
    ''' as rolled back are reversed.
    ''' </summary>
    Private Sub MarkInvoiceAsCanceled(ByVal lngPID As Integer, ByVal lngFaktID As Integer, ByVal strTextTemp As String, ByVal bFakturert As Boolean, ByVal lngBID As Integer, ByVal lngRID As Integer, ByVal dblBel As Double, ByVal lngBetID As Integer, ByVal lngInvoicePaymentRecordID As Integer)
        Dim strSQL As String
        Dim tmpAdoRs As ADODB.Recordset
        Dim strTextValue As String
        Dim lngJournalID As Integer
        Dim dblDebetal As Double
        Dim lngJournalIDTemp As Integer
        Dim tmpAdoCon As ADODB.Connection

        strSQL = "SELECT ID, Hon FROM Journal WHERE PID = " & lngPID & " AND FaktID = " & lngFaktID & " AND Kode = 3200 ORDER BY Dato DESC"
        tmpAdoRs = New ADODB.Recordset
        tmpAdoRs.Open(strSQL, AdoCon, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
        Do While Not tmpAdoRs.EOF
            ' With dblBel 300 and lines of 200, 150 and 100, the 200 and 150 lines are reversed,
            ' giving 350. The 100 line is not, because the sum is no longer below 300.
            If dblDebetal < dblBel Then
                If DataKonv.IkkeNullTall(tmpAdoRs.Fields("Hon").Value) <= dblBel Then
                    If Not RolledBackRecord(tmpAdoRs.Fields("ID").Value, tmpAdoCon) Then
                        lngJournalIDTemp = tmpAdoRs.Fields("ID").Value
                        pAterforJournal(lngJournalIDTemp, lngInvoicePaymentRecordID)

                        dblDebetal = dblDebetal + DataKonv.IkkeNullTall(tmpAdoRs.Fields("Hon").Value) ' herfra flyttet
                    End If
                End If
            End If
            tmpAdoRs.MoveNext()
        Loop
        tmpAdoRs.Close()

        'mark as canceled
        ' Update all invoices as cancelled.

        sqlExecute("Update betaling set Betalt = 1,RestBel = 0 where ID = " & lngFaktID, 0, True)

        strTextValue = LoadResString(10103) & " - " & LoadResString(10104) & " " & strTextTemp & ". " & LoadResString(10105) & ": " & LoadResString(10046) ' Purregebyr - krediterte - Autoleser

        ' The line itself carries amount 0; the credited amount goes in through DividePayment,
        ' negated, with code 2400.
        lngJournalID = AddToJournal(0, 2400, bFakturert, lngBID, lngRID, Now, 0, lngPID, lngBetID, strTextValue)
        If lngJournalID <> 0 Then
            DividePayment(lngJournalID, dblBel * -1, 2400, lngJournalID, lngBetID)
        End If


    End Sub

    ''' <summary>
    ''' Acts only when OKToMarkAsLoss agrees for this invoice and rest. A claim is cancelled through
    ''' MarkInvoiceAsCanceled, passing the invoice ID both as the invoice and as the payment. Any
    ''' other invoice is marked paid and credited with a 2400 journal line for the rest.
    ''' </summary>
    Private Sub MarkInvoiceAsLoss(ByVal intNoX As Short, ByVal intPL As Short, ByVal lngPID As Integer, ByVal lngBetID As Integer, ByVal dblBel As Double, ByVal lngRID As Integer, ByVal strTextTemp As String, ByVal bFakturert As Boolean, ByVal lngBID As Integer, ByVal lngInvoicePaymentRecordID As Integer)
        Dim tmpLngPurrestatus As Integer
        Dim strSQL As String
        Dim lngJournalID As Integer
        Dim strTextValue As String

        If OKToMarkAsLoss(lngPID, lngBetID, dblBel, lngRID) Then

            'Mark as NoX to trigger setting journal record as bad debt
            If intNoX > 0 And intPL <> 0 Then
                ' tmpLngPurrestatus starts at 0, so only a claim (intNoX above 0 and intPL set)
                ' takes the cancel path.
                tmpLngPurrestatus = -1
            End If

            If tmpLngPurrestatus <> 0 Then
                MarkInvoiceAsCanceled(lngPID, lngBetID, strTextTemp, bFakturert, lngBID, lngRID, dblBel, lngBetID, lngInvoicePaymentRecordID)
            Else
                'mark as paid
                strSQL = "UPDATE BETALING SET RestBel = 0, Betalt = " & CShort(-1) & " WHERE ID = " & lngBetID

                AdoCon.Execute(strSQL)

                'add credit to journal
                strTextValue = LoadResString(10046) & " " & LoadResString(10051) & ": " & strTextTemp ' innbetaling - tapsstemplet

                ' The credit line carries dblBel, and DividePayment gets it negated with code
                ' 2400.
                lngJournalID = AddToJournal(0, 2400, bFakturert, lngBID, lngRID, Now, dblBel, lngPID, lngBetID, strTextValue)
                If lngJournalID <> 0 Then
                    DividePayment(lngJournalID, dblBel * -1, 2400, lngJournalID, lngBetID)
                End If
            End If

        End If

    End Sub
End Class
