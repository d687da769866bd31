' Creates rounding and late-payment interest rows in the Journal table, drives the creation and
' printing of interest invoices, and fills a few combo boxes depending on OpusLang.
' CreateInterestInvoice walks an array of payment entries. For each one it loads state through
' PasVelgRS and WkrPrint, calls CreateInterestRecord to insert the interest rows, opens
' frmInterestInvoice, and keeps the invoice ID that is left in the shared prnFaktId. Printing
' happens only in a second pass, after every entry has been processed. CreateRecordRound uses
' RoundedAmount to find a rounding difference and stores that difference as its own Journal row.
Option Strict Off
Option Explicit On

Imports ADODB
Imports Rallavik.AutoReader
Imports OPUS.UI.General
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Partial Module modFaktura
    ''' <summary>
    ''' Stores the gap between dblAmount and its rounded value as a new Journal row when the gap is
    ''' nonzero. The difference comes back in dblNewRecordAmount, the row text in strNewRecordText
    ''' and the new row's ID in lngNewRecordID. On the early exit for a zero difference,
    ''' lngNewRecordID keeps the value the caller passed in.
    ''' </summary>
    Public Sub CreateRecordRound(ByRef dblAmount As Double, ByRef lngNewRecordID As Integer, ByRef strNewRecordText As String, ByRef dblNewRecordAmount As Double)
        On Error GoTo VisFeil
        Dim rsJournal As ADODB.Recordset = Nothing
        Dim intNextRec As Integer
        intNextRec = HentOgSettNr(1, 1, Nothing, Nothing, 0) + 1
        strNewRecordText = LoadResString(7079) & ", " & LoadResString(4045) & " " & intNextRec
        'UPGRADE_WARNING: Couldn't resolve default property of object OpusLang. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
        If OpusLang = 1 Then
            ' OpusLang 1 rounds to whole units and OpusLang 3 rounds to the nearest 0.05 (Factor
            ' 20). For any other value, dblNewRecordAmount still holds what the caller passed in,
            ' and the difference below is taken against that.
            dblNewRecordAmount = RoundedAmount(dblAmount, 1)
            'UPGRADE_WARNING: Couldn't resolve default property of object OpusLang. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
        ElseIf OpusLang = 3 Then
            dblNewRecordAmount = RoundedAmount(dblAmount, 20)
        End If
        ' For example, with dblAmount 123.46 under OpusLang 1 the rounded value is 123 and the
        ' difference is -0.46; under OpusLang 3 it rounds to 123.45 and the difference is -0.01.
        ' Formatting with "#.00" and converting back keeps only two decimals.
        dblNewRecordAmount = CDbl(VB6.Format(dblNewRecordAmount - dblAmount, "#.00"))
        ' A zero difference writes no row.
        If dblNewRecordAmount = 0 Then Exit Sub

        rsJournal = New ADODB.Recordset
        ' The FaktID = -1 filter opens an empty keyset, optimistic-lock recordset that is used
        ' only to get the columns for AddNew.
        rsJournal.Open("SELECT TOP 1 * FROM Journal WHERE FaktID = -1", AdoCon, 1, 3)
        rsJournal.AddNew()
        rsJournal.Fields("Tekst").Value = strNewRecordText
        rsJournal.Fields("BID").Value = pubWID
        rsJournal.Fields("RID").Value = pubCID
        rsJournal.Fields("Dato").Value = Now
        rsJournal.Fields("Kode").Value = CShort(2600)
        rsJournal.Fields("Hon").Value = dblNewRecordAmount
        rsJournal.Fields("Status").Value = "U"
        rsJournal.Fields("PID").Value = GLBPID
        rsJournal.Fields("User_ID").Value = [Global].OpusGlobal.Instance().ActiveUser.UserID
        rsJournal.Update()
        ' The ID is read after Update, once the provider has filled in the new row's key.
        lngNewRecordID = rsJournal.Fields("ID").Value
        rsJournal.Close()
        rsJournal = Nothing

        Exit Sub
VisFeil:
        ' Errors are shown to the user and not raised further; the ByRef outputs keep whatever was
        ' set before the failure.
        UserMessage.ShowError(Err.Number & " " & Err.Description & " modFaktura: CreateRecordRound")
    End Sub
    ''' <summary>
    ''' Rounds to the nearest 1/Factor with halves going away from zero: half a unit is added in x's
    ''' sign and Fix truncates toward zero. For example, 2.5 gives 3, -2.5 gives -3, and with Factor
    ''' 20, 1.03 gives Fix(21.1)/20 = 1.05. Factor must be nonzero.
    ''' </summary>
    Public Function RoundedAmount(ByVal x As Double, Optional ByVal Factor As Double = 1) As Double
        RoundedAmount = Fix(x * Factor + 0.5 * System.Math.Sign(x)) / Factor
    End Function
    ''' <summary>
    ''' The combo is filled only when OpusLang is 2; for any other value it stays empty after Clear.
    ''' The optional blank item carries ItemData 0, "71" carries 1 and "75" carries 2.
    ''' </summary>
    Public Sub FillCboInvoiceType(ByRef cboInvoiceType As System.Windows.Forms.ComboBox, Optional ByRef bUseEmpty As Boolean = True)
        With cboInvoiceType
            .Items.Clear()
            'UPGRADE_WARNING: Couldn't resolve default property of object OpusLang. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            Select Case OpusLang
                Case 2
                    If bUseEmpty Then
                        .Items.Add(CType(New VB6.ListBoxItem("", 0), Object))
                    End If
                    .Items.Add(CType(New VB6.ListBoxItem("71", 1), Object))
                    .Items.Add(CType(New VB6.ListBoxItem("75", 2), Object))
            End Select
        End With
    End Sub
    Private Function FormatSpaceDash(ByRef strText As String) As String

        ' Removes every dash and space, so "12 34-56" becomes "123456".
        FormatSpaceDash = Replace(Replace(strText, "-", ""), " ", "")

    End Function
    ''' <summary>
    ''' Follows the same pattern as FillCboInvoiceType, but fills only for OpusLang 1, with "Firma"
    ''' as 1 and "Organisation" as 2.
    ''' </summary>
    Public Sub FillCboPaymReceiver(ByRef cboPaymR As System.Windows.Forms.ComboBox, Optional ByRef bUseEmpty As Boolean = True)
        '20060706 Skapas idag, 20060630 Strukturert
        With cboPaymR
            .Items.Clear()
            'UPGRADE_WARNING: Couldn't resolve default property of object OpusLang. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            Select Case OpusLang
                Case 1
                    If bUseEmpty Then
                        .Items.Add(CType(New VB6.ListBoxItem("", 0), Object))
                    End If
                    .Items.Add(CType(New VB6.ListBoxItem("Firma", 1), Object))
                    .Items.Add(CType(New VB6.ListBoxItem("Organisation", 2), Object))
            End Select
        End With
    End Sub
    ''' <summary>
    ''' Classifies the journal row lngID using two flags that both start False. If any Journal row
    ''' for the current GLBPID refers to it through BetID, both stay False. Otherwise the row itself
    ''' is read: a null FaktID sets bDelbet, and any non-null FaktID sets bBetFakt.
    ''' </summary>
    Public Sub TypeOfReceipt(ByRef lngID As Integer, ByRef bDelbet As Boolean, ByRef bBetFakt As Boolean)
        '20100607 Kan skapas idag

        Dim rsJournal As ADODB.Recordset
        rsJournal = New ADODB.Recordset
        bDelbet = False
        bBetFakt = False


        ' Uses a forward-only, read-only cursor. Only EOF is tested, so the ordering and the
        ' selected columns do not affect the result.
        rsJournal.Open("Select ID,Takst From Journal Where  BetID=" & lngID & " AND PID = " & GLBPID & " Order By Dato", AdoCon, 0, 1)
        If rsJournal.EOF Then
            rsJournal.Close()
            ' The same recordset object is reopened with a new query, which is why it was closed
            ' just before.
            rsJournal.Open("Select * From Journal Where  ID=" & lngID, AdoCon, 0, 1)
            'UPGRADE_WARNING: Use of Null/IsNull() detected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="2EED02CB-5C0E-4DC1-AE94-4FAA3A30F51A"'
            If IsDBNull(rsJournal.Fields("FaktID").Value) Then
                '** Del beel to
                bDelbet = True
            Else
                bBetFakt = True
            End If
        End If
        rsJournal.Close()
        rsJournal = Nothing

    End Sub
    'Denne rutinen må oppdateres samtidig som modInvoice.CreateRentRecord
    Private Function CreateInterestRecord(ByRef bAutoReader As Boolean, ByRef lngFaktID As Integer, ByRef lngPid As Integer, ByRef lngJRID As Integer, ByVal lngJournalID As Integer) As Boolean
        ' Computes late-payment interest for one journal row of payment lngFaktID. If the total
        ' exceeds WkrPrint.MinRenteBel, it writes interest rows to Journal and returns True, and
        ' lngJRID receives the ID of the last row written. A failure is reported through VisErr
        ' and the result stays False.
        On Error GoTo VisFeil
        Dim dblRentebel As Double
        Dim rsJournal As ADODB.Recordset = New ADODB.Recordset
        Dim strSQL As String = ""
        Dim intFakturanr As Integer

        Dim strAutoReader As String = ""
        CreateInterestRecord = False
        ' In automatic mode the row text starts with "[a]", and the below-minimum message is not
        ' shown.
        If bAutoReader Then strAutoReader = "[a]"

        'UPGRADE_WARNING: Couldn't resolve default property of object FinnFakturanr(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
        intFakturanr = FinnFakturanr(lngFaktID)

        Dim strDatePart As String = "d"
        ' Dagar is the day count from Betaling.Forfall to Journal.refdato. Only rows with codes
        ' 2000 to 2300 that match both this payment and this journal ID are read.
        strSQL = "SELECT Betaling.Bel, " & "Betaling.RestBel, " & "Betaling.Rentesats, " & "Journal.Kode, " & "Journal.Hon, " & "DATEDIFF(" & strDatePart & ", " & "betaling.Forfall,Journal.refdato) AS Dagar " & "FROM Journal INNER JOIN Betaling ON Journal.FaktID = Betaling.ID " & "WHERE Journal.Kode >= 2000 And Journal.Kode <=2300 AND Betaling.ID = " & lngFaktID & " And Journal.ID = " & lngJournalID


        'Hovedsql

        rsJournal.Open(strSQL, AdoCon, 3, 1)
        Do Until rsJournal.EOF
            ' The first pass totals interest only for days beyond the grace period RenteKarens,
            ' using the negated value of Hon × (Dagar − RenteKarens)/365 × MoraRenteSats/100. For
            ' example, Hon −1000, Dagar 40, RenteKarens 10 and a rate of 8 give 1000 × 30/365 ×
            ' 0.08 ≈ 6.58.
            If IkkeNullTall(rsJournal.Fields("Dagar").Value) - WkrPrint.RenteKarens > 0 Then
                dblRentebel = dblRentebel + rsJournal.Fields("Hon").Value * ((rsJournal.Fields("Dagar").Value - WkrPrint.RenteKarens) / 365) * (CDec(WkrPrint.MoraRenteSats / 100)) * -1
            End If
            rsJournal.MoveNext()
        Loop

        ' A total at or below MinRenteBel writes nothing, and the function returns False.
        If dblRentebel > WkrPrint.MinRenteBel Then
            ' MoveFirst works here because the recordset was opened with a static cursor (3).
            rsJournal.MoveFirst()
            Do Until rsJournal.EOF
                ' This pass tests Dagar > 0 rather than the grace-adjusted day count, and it
                ' recomputes each row's amount with the same formula as the first pass.
                If rsJournal.Fields("Dagar").Value > 0 Then

                    'Her oppdateres journal
                    Dim rsNew As ADODB.Recordset
                    rsNew = New ADODB.Recordset
                    ' The ID = -1 filter gives an empty recordset that is used only for AddNew.
                    rsNew.Open("SELECT * FROM Journal WHERE ID = -1", AdoCon, 1, 3)
                    rsNew.AddNew()
                    rsNew.Fields("FaktID").Value = lngFaktID
                    rsNew.Fields("Kode").Value = 2500
                    rsNew.Fields("CodeX").Value = 1
                    'UPGRADE_WARNING: Couldn't resolve default property of object rsJournal.Fields(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                    'UPGRADE_WARNING: Couldn't resolve default property of object rsJournal.Fields(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                    rsNew.Fields("Tekst").Value = Trim(strAutoReader & " " & LoadResString(4274) & ": " & LoadResString(4275) & ". " & intFakturanr & " (" & LoadResString(19) & " " & -1 * rsJournal.Fields("Hon").Value & " " & Utils.GetCurrencyString(Utils.TypeOfCoin.OpusCurrencyPound) & "  " & LoadResString(4276) & ": " & WkrPrint.MoraRenteSats & "% " & LoadResString(4277) & " " & rsJournal.Fields("Dagar").Value - WkrPrint.RenteKarens & ")")
                    rsNew.Fields("BID").Value = WkrPrint.ID
                    rsNew.Fields("RID").Value = WkrPrint.RID
                    rsNew.Fields("Dato").Value = Now
                    rsNew.Fields("Hon").Value = -1 * rsJournal.Fields("Hon").Value * ((rsJournal.Fields("Dagar").Value - WkrPrint.RenteKarens) / 365) * (CDec(WkrPrint.MoraRenteSats / 100))
                    rsNew.Fields("Status").Value = "U"
                    rsNew.Fields("PID").Value = lngPid
                    rsNew.Fields("Fakturert").Value = False
                    rsNew.Fields("User_ID").Value = [Global].OpusGlobal.Instance().ActiveUser.UserID
                    rsNew.Update()
                    ' lngJRID is overwritten for each row written, so only the last ID reaches the
                    ' caller.
                    lngJRID = rsNew.Fields("ID").Value
                    rsNew.Close()
                    rsNew = Nothing
                End If
                rsJournal.MoveNext()
            Loop
            CreateInterestRecord = True
        ElseIf Not bAutoReader Then
            ' Only an interactive run tells the user that no interest was charged.
            UserMessage.ShowInformation(LoadResString(4278))
        End If

        rsJournal.Close()
        rsJournal = Nothing
        Exit Function

VisFeil:
        VisErr("modFaktura, CreateInterestRecord")
        ' Closes the recordset only if it is still open, then clears the error so the caller sees
        ' just the False result.
        If rsJournal.State <> ADODB.ObjectStateEnum.adStateClosed Then rsJournal.Close()
        Err.Clear()
    End Function
    ''' <summary>
    ''' Handles each entry of arrBet in two passes: the first creates the interest rows and invoice,
    ''' and the second prints them. Each invoice ID is written back into arrBet(x).lngInvoiceID,
    ''' which the caller sees because the array is passed ByRef; entries without an ID are not
    ''' printed.
    ''' </summary>
    Public Sub CreateInterestInvoice(ByRef bAutoReader As Boolean, ByRef arrBet() As Rallavik.AutoReader.clsUOAutoReader.InterestInvoice2)
        On Error GoTo VisFeil
        Dim frmIntFaktura As frmInterestInvoice
        Dim lngIntFaktID As Integer
        Dim lngPid As Integer
        Dim lngBID As Integer
        Dim lngRid As Integer
        Dim lngBetID As Integer
        Dim lngJournalID As Integer
        Dim i As Integer
        'Sendes denne inn har man bare en betaling
        If arrBet Is Nothing Then
            ' With no array, i is -1 and both loops run zero times.
            i = -1
        Else
            i = UBound(arrBet)
        End If

        For x As Integer = 0 To i
            With arrBet(x)
                lngPid = .lngPID
                lngBID = .lngBID
                lngRid = .lngRID
                lngBetID = .lngBetID
                lngJournalID = .lngJournalID


            End With

            ' PasVelgRS loads the entry's state into objPasRS. Code1 values -32000 and -32001 skip
            ' the entry without charging interest.
            PasVelgRS(lngPid)
            If objPasRS.Code1 = -32000 Or objPasRS.Code1 = -32001 Then Continue For
            'UPGRADE_WARNING: Couldn't resolve default property of object WkrPrint. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            If WkrPrint.ID <> lngBID Or WkrPrint.RID <> lngRid Then
                'UPGRADE_WARNING: Couldn't resolve default property of object WkrPrint. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                WkrPrint.IniWorker(lngBID, lngRid) 'Needs information in order to create record
            End If
            'UPGRADE_WARNING: Couldn't resolve default property of object WkrPrint.MoraRenteSats. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            If IkkeNullTall(WkrPrint.MoraRenteSats) <= 0 Then Continue For 'No charge
            ' lngIntFaktID receives the journal row ID from CreateInterestRecord, but the printing
            ' pass takes its ID from lngInvoiceID instead.
            If CreateInterestRecord(bAutoReader, lngBetID, lngPid, lngIntFaktID, lngJournalID) Then
                frmIntFaktura = New frmInterestInvoice
                FakturaOption = "Rente"
                frmIntFaktura.bAutoReader = bAutoReader
                frmIntFaktura.lngBID = lngBID
                frmIntFaktura.lngRID = lngRid
                frmIntFaktura.lngPid = lngPid
                ' In automatic mode the form is shown modelessly and Fakturer is called directly.
                ' Otherwise the user works through the form as a modal dialog.
                If bAutoReader Then
                    frmIntFaktura.Show()
                    frmIntFaktura.Fakturer()
                Else
                    frmIntFaktura.ShowDialog()
                End If
                ' The invoice ID is whatever the shared prnFaktId holds after the form has run.
                arrBet(x).lngInvoiceID = prnFaktId
                frmIntFaktura = Nothing
                '**********************************
            End If
        Next x
        ' Clears prnFaktId so that the print routines reading it see only the ID set in each case
        ' below.
        prnFaktId = 0
        For x As Integer = 0 To i
            With arrBet(x)
                lngIntFaktID = .lngInvoiceID
                ' Entries that got no invoice ID are skipped.
                If lngIntFaktID <= 0 Then Continue For 'No charge no invoice
                lngPid = .lngPID
                lngBID = .lngBID
                lngRid = .lngRID
                lngBetID = .lngBetID
            End With
            'UPGRADE_WARNING: Couldn't resolve default property of object OpusLang. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            Select Case OpusLang
                ' OpusLang chooses the print routine. Cases 2 and 3 pass the ID as an argument,
                ' while the others set prnFaktId first. WkrPrint still holds the worker set up for
                ' the last entry handled in the first loop.
                Case 1
                    prnFaktId = lngIntFaktID
                    ' The first argument follows bSpecifiedPrintOut, and the fourth argument is
                    ' True only when WkrPrint.UtsPG is False.
                    If bSpecifiedPrintOut Then
                        'UPGRADE_WARNING: Couldn't resolve default property of object WkrPrint. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                        If WkrPrint.UtsPG Then
                            PrintSFaktura(True, False, bSSNInPrintout, False, False, False) 'Definere ikke ember og forside
                        Else
                            PrintSFaktura(True, False, bSSNInPrintout, True, False, False)
                        End If
                    Else
                        'UPGRADE_WARNING: Couldn't resolve default property of object WkrPrint. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                        If WkrPrint.UtsPG Then
                            PrintSFaktura(False, False, bSSNInPrintout, False, False, False)
                        Else
                            PrintSFaktura(False, False, bSSNInPrintout, True, False, False)
                        End If
                    End If

                Case 2
                    PrintDFaktura(lngIntFaktID, 1, "", Nothing, Nothing, 0, False, Nothing)
                Case 3
                    PrintInvoice(lngIntFaktID, EnumInvoiceType.opEnumInterest, EnumPaymentType.opEnumOther, Nothing, 0, Nothing)
                Case 4
                    prnFaktId = lngIntFaktID
                    PrintFakturaIs(lngPid, 0, False, False)
                Case 5
                    prnFaktId = lngIntFaktID
                    PrintKwtInvoice()
                Case Else
                    prnFaktId = lngIntFaktID
                    PrintFaktura(lngPid, False)
            End Select
        Next x
        Exit Sub

VisFeil:
        ' An error stops the remaining entries; it is reported and then cleared.
        VisErr("modFaktura, CreateInterestInvoice")
        Err.Clear()
    End Sub

End Module
