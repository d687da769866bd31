' Prints invoice documents from shared module state and removes payment rows linked to a journal
' line. PrintDelFaktura takes its invoice id from prnFaktId, or from AKontoBelop when that is
' nonzero, and for type 2 its journal row from GLBLong; callers must set these before the call. It
' then reads a Journal or Betaling row, fills the report's header, sender, customer, recipient,
' date, account and OCR fields, prints it, and resets prnFaktId, AKontoBelop and GLBLong.
' PrintFakturaOversikt prints an overview report from a recordset the caller has already opened.
Imports Microsoft.VisualBasic.Compatibility
Imports OPUS.UI.General

Partial Public Module modFaktura
    Public Const oDgForfall As Short = 14
    Public opEnumPaymentType As Integer

    ''' <summary>
    ''' Invoice id read by PrintDelFaktura: a positive value prints a stored invoice, a negative
    ''' value prints a pending one with today's dates, and zero only shows a message. It is set back
    ''' to 0 after each print.
    ''' </summary>
    Public prnFaktId As Integer
    ''' <summary>
    ''' When AKontoBelop is nonzero it overrides prnFaktId at the start of PrintDelFaktura, and it
    ''' is cleared on every exit path.
    ''' </summary>
    Public AKontoBelop, FaktSum As Double
    Public TkSum As Double
    ''' <summary>
    ''' prnDelFaktID receives the ID of the row that was printed. DelFakturaType receives the FType
    ''' of the last call.
    ''' </summary>
    Public prnDelFaktID As Integer
    Public DelFakturaType As Short
    Public bSpecifiedPrintOut As Boolean
    Public bSSNInPrintout As Boolean
    Public fileWriterSE As System.IO.StreamWriter
    ''' <summary>
    ''' Copied from printOriginal; when set, the due date comes from OriginalDueDate instead of
    ''' Forfall.
    ''' </summary>
    Public _isOriginal As Boolean
    Public _dueDate As Date
    Dim patientID As Integer
    Dim _firstBelrirexReceipt As Boolean

    ''' <summary>
    ''' Deletes every payments row whose Trigger_ID equals the journal line id. It returns True only
    ''' when Execute raised no error and otherwise keeps the default False.
    ''' </summary>
    Public Function DeleteDivisionPayment(ByRef lngJRID As Integer, Optional ByRef tmpAdoCon As ADODB.Connection = Nothing) As Boolean
        ' lngJRID er Journal linjens id

        On Error Resume Next
        ' Clearing first makes Err.Number reflect only the Execute below, because Resume Next
        ' would otherwise carry over an earlier error.
        Err.Clear()
        ' Falls back to the module connection AdoCon when no usable connection is passed.
        If Not IsReference(tmpAdoCon) Or IsNothing(tmpAdoCon) Then
            tmpAdoCon = AdoCon
        End If
        tmpAdoCon.Execute("Delete from payments where Trigger_ID = " & lngJRID)
        If Err.Number = 0 Then
            DeleteDivisionPayment = True
        End If
    End Function



    ''' <summary>
    ''' FType picks the header text and the source table: 2 reads Journal, and any other value reads
    ''' Betaling. printOriginal switches both the address history and the due date to the stored
    ''' originals.
    ''' </summary>
    Public Sub PrintDelFaktura(ByVal FType As Short, ByVal lngPid As Integer, Optional ByVal printOriginal As Boolean = False)
        On Error Resume Next
        Dim rptDelFaktura As rptDelFaktura
        Dim rs As New ADODB.Recordset
        Dim sOCR As String = ""
        Dim sID As String = ""
        Dim bPrepaid As Boolean
        Dim prepaidRS As ADODB.Recordset = Nothing
        Dim prepaidSQL As String = ""

        ' For example, an AKontoBelop of 1234 makes prnFaktId 1234, so the Betaling row with ID
        ' 1234 is printed.
        If AKontoBelop <> 0 Then
            prnFaktId = Val(AKontoBelop)
        End If
        _isOriginal = printOriginal
        If Not prnFaktId = 0 Then
            rptDelFaktura = New rptDelFaktura
            rs.CursorLocation = ADODB.CursorLocationEnum.adUseClient
            ' Type 2 looks up the journal row whose ID is GLBLong. GLBLong is then zeroed so a
            ' later call cannot reuse a stale id.
            If FType = 2 Then
                rs.Open("Select * From Journal Where PID = " & lngPid & " AND ID=" & GLBLong, AdoCon, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)
                ' Reset GLBLong
                GLBLong = 0
            Else
                rs.Open("Select * From Betaling Where PID = " & lngPid & " AND ID=" & prnFaktId, AdoCon, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)
            End If
            ' With a client-side cursor, detaching the connection keeps the fetched rows readable
            ' while the report is filled.
            rs.ActiveConnection = Nothing
            DelFakturaType = FType
            With rptDelFaktura
                ' The row's BID and RID select the sender data; an empty result falls back to
                ' pubWID and pubCID.
                If Not rs.EOF Then
                    WkrPrint.IniWorker(rs.Fields("BID").Value, rs.Fields("RID").Value)
                Else
                    WkrPrint.IniWorker(pubWID, pubCID)
                End If
                ' Type 4 changes Label14 rather than the header, and any value outside 1 to 4
                ' leaves the header as designed.
                Select Case DelFakturaType
                    Case 1
                        .lblHeader.Text = LoadResString(6323)
                    Case 2
                        .lblHeader.Text = LoadResString(7073)
                    Case 3
                        ' Purremelding
                        .lblHeader.Text = LoadResString(33)
                    Case 4
                        .Label14.Text = ProjectResources.modFaktura_Label14_Text
                End Select
                If Not rs.EOF Then
                    ' The Termin field appears only when NoX is nonzero and the invoice id is
                    ' positive.
                    If Not IkkeNullTall(rs.Fields("NoX").Value) = 0 Then
                        If prnFaktId > 0 Then
                            .lblTermin.Visible = True
                            .Termin.Text = rs.Fields("NoX").Value
                        End If
                    End If
                End If
                .C1.Text = WkrPrint.PrintLine_Renamed(1)
                .C2.Text = WkrPrint.PrintLine_Renamed(2)
                .C3.Text = WkrPrint.PrintLine_Renamed(3)
                .C4.Text = WkrPrint.PrintLine_Renamed(4)
                .C5.Text = WkrPrint.PrintLine_Renamed(5)
                .C6.Text = WkrPrint.PrintLine_Renamed(6)
                If Not WkrPrint.LogoType Is Nothing Then
                    .Logo.Image = WkrPrint.LogoType
                End If

                ' Check if this invoice is a prepaid invoice
                prepaidSQL = "SELECT * FROM Journal WHERE RefTBID = (SELECT ID From Journal Where FaktID = " & prnFaktId & " AND Kode = 22000) AND Kode = 22000"
                ' Any Kode 22000 journal row whose RefTBID points at this invoice's own Kode 22000
                ' row marks it as prepaid. A prepaid invoice gets no OCR and no account number,
                ' and the report's bMainInvoice flag is set.
                prepaidRS = New ADODB.Recordset
                prepaidRS.Open(prepaidSQL, AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
                If Not prepaidRS.EOF Then
                    bPrepaid = True
                End If
                prepaidRS.Close()
                prepaidRS = Nothing

                Dim ar As OPUS.Data.Main.ICustomerSimple
                If WkrPrint.UseOCR Then
                    If Not bPrepaid Then
                        If prnFaktId > 0 Then
                            ' An OCR string is built from the stored OCR value, WkrPrint.OCRID,
                            ' the invoice number and NoX. It is saved with SaveOCR only when the
                            ' row had none stored, so later reprints start from the saved value.
                            sOCR = MakeNoX(prnFaktId)
                            sID = IkkeNull(rs.Fields("OCR").Value)
                            If Len(sID) = 0 Then
                                sID = MakeNOCR(sID, WkrPrint.OCRID, FinnFakturanr(prnFaktId) & sOCR)
                                SaveOCR(prnFaktId, sID)
                            Else
                                sID = MakeNOCR(sID, WkrPrint.OCRID, FinnFakturanr(prnFaktId) & sOCR)
                            End If
                            .txtOCR.Visible = True
                            .txtOCR.Text = sID
                        End If
                    End If
                End If

                .bMainInvoice = bPrepaid

                If Not rs.EOF Then prnDelFaktID = rs.Fields("ID").Value
                ar = PasVelgSimple(rs.Fields("PID").Value).DataSimple
                ' An ActorID of 0 skips the whole customer, date and account block, but the report
                ' below is still printed.
                If ar.ActorID <> 0 Then
                    .Pasientnr.Text = ar.CustomerNumber
                    .gPasientnr.Text = ar.CustomerNumber

                    Dim dueDate As DateTime = rs.Fields("Dato").Value
                    Dim historicalDate As Nullable(Of DateTime)
                    historicalDate = Nothing
                    ' Only original prints pass the invoice date, so the address history resolves
                    ' names as they stood then; otherwise Nothing is passed.
                    If printOriginal Then
                        historicalDate = rs.Fields("Dato").Value
                    End If

                    'this call (AddressHistory) doesn't work if ar.CustomerNumberHistory is not populated. Date is crucial to load customer number from history
                    Dim nameorder As AddressHistory.NameOrder = AddressHistory.NameOrder.FirstnameLastname
                    Dim ah As New AddressHistory(ar, historicalDate, nameorder)
                    .PNavn.Text = ah.PatientName
                    .PAdr1.Text = ah.PatientAddress1
                    .PAdr2.Text = ah.PatientAddress2
                    .PPost.Text = ah.PatientPostalCode
                    .PSted.Text = ah.PatientCity

                    .GNavn.Text = ah.InvoiceRecipientName
                    .GAdr1.Text = ah.InvoiceAdress1
                    .GAdr2.Text = ah.InvoiceAdress2
                    .GPost.Text = ah.InvoicePostalCode
                    .GSted.Text = ah.InvoiceCity
                    ' For a minor, the patient name set from the history above is replaced by the
                    ' parent prefix text plus the displayed name.
                    If ah.IsMinor Then
                        .PNavn.Text = ProjectResources.rpt_TextToParentOf & ar.DisplayedName 'Gjelder:
                    Else
                        .PNavn.Text = ar.DisplayedName
                    End If
                    ' A positive id shows the stored date and the prefixed invoice number. A
                    ' negative id hides the number and shows today's date.
                    If prnFaktId > 0 Then
                        .FakturaDato.Text = VB6.Format(rs.Fields("Dato").Value, "Short Date")
                        .Fakturanr.Text = GetPrefixP(rs) & FinnFakturanr(prnFaktId)
                    ElseIf prnFaktId < 0 Then
                        .Fakturanr.Visible = False
                        .FakturaDato.Text = VB6.Format(Now, "Short Date")
                    End If
                    Dim forfallsdato, lagringsdato As Date
                    forfallsdato = rs.Fields("Forfall").Value
                    lagringsdato = VB6.Format(rs.Fields("Dato").Value, "Short Date")
                    If _isOriginal Then
                        forfallsdato = rs.Fields("OriginalDueDate").Value
                    End If
                    If prnFaktId > 0 Then
                        .FakturaDato.Text = lagringsdato
                    End If
                    .Forfallsdato.Text = forfallsdato.ToShortDateString
                    ' A stored due date is shown only for positive ids and years after 1980. For a
                    ' pending invoice, the due date is today plus objWkr.DgForfall days; for
                    ' example, 14 days from the 1st gives the 15th.
                    If prnFaktId > 0 And forfallsdato.Year > 1980 Then
                        .Forfallsdato.Text = forfallsdato.ToShortDateString
                        .GForfallsdato.Text = forfallsdato.ToShortDateString
                    ElseIf prnFaktId < 0 Then ' Vente
                        .Forfallsdato.Text = VB6.Format(DateAdd(DateInterval.Day, objWkr.DgForfall, Now), "Short Date")
                        .GForfallsdato.Text = VB6.Format(DateAdd(DateInterval.Day, objWkr.DgForfall, Now), "Short Date")
                    End If

                    ' GlbSuperBin makes pubO the sender name instead of the company name.
                    If GlbSuperBin Then
                        .g1.Text = pubO
                    Else
                        .g1.Text = WkrPrint.CompName
                    End If
                    .G2.Text = WkrPrint.Adr1
                    .G3.Text = WkrPrint.Adr2
                    .G4.Text = WkrPrint.PostNo & " " & WkrPrint.PostAdr

                    .mKonto.Text = WkrPrint.KtoNr
                    Dim TKonto As String
                    ' Separators are stripped before reformatting, so "1234.56.78901" becomes
                    ' "12345678901" and then "1234 56 78901".
                    TKonto = Replace(WkrPrint.KtoNr, "-", "")
                    TKonto = Replace(TKonto, ".", "")
                    TKonto = Replace(TKonto, " ", "")
                    TKonto = VB6.Format(TKonto, "0000 00 00000")
                    ' The OCR layout uses gKonto and the plain layout uses gKonto2; a prepaid
                    ' invoice leaves both blank.
                    If WkrPrint.UseOCR And prnFaktId > 0 Then
                        If Not bPrepaid Then
                            .gKonto.Text = TKonto
                        End If
                    Else
                        If Not bPrepaid Then
                            .gKonto2.Text = TKonto
                        End If
                    End If

                    .gPasientnr.Text = ar.CustomerNumber

                    If Not rs.EOF Then .Tekst.Text = FinnTekst(rs.Fields("PurreStatus").Value)

                    ' When objNet.Utg1 is 4, the customer-number and installment captions are
                    ' replaced with fixed Norwegian text.
                    If objNet.Utg1 = 4 Then
                        .lblPasientnr.Text = "Kundenummer:"
                        .Label12.Text = "Kundenummer:"
                        .Label14.Text = "Terminbeløp"
                    End If

                End If
                PrintUI.PrintReport(rptDelFaktura, PrintType.VisiblePrinting)
            End With
            rptDelFaktura = Nothing
            ' Zeroing the shared ids means the next print needs a freshly set invoice id.
            prnFaktId = 0
            AKontoBelop = 0
        Else
            UserMessage.ShowInformation(LoadResString(4008))
        End If
        ' The recordset is closed only if it is still open, since Close on a closed recordset
        ' raises an error.
        If Not (rs.State = ADODB.ObjectStateEnum.adStateClosed) Then
            rs.Close()
        End If
        rs = Nothing
        AKontoBelop = 0
    End Sub

    ''' <summary>
    ''' The caller's recordset is attached to the report before seven sender lines and the logo are
    ''' filled. Any error is reported through VisErr and cleared rather than passed back to the
    ''' caller.
    ''' </summary>
    Public Sub PrintFakturaOversikt(ByRef rs As ADODB.Recordset)
        On Error GoTo ErrPrintFakturaOversikt
        Dim rpt As New rptFakturaOversikt
        With rpt
            WkrPrint.IniWorker(pubWID, pubCID)
            .rs = rs
            .C1.Text = WkrPrint.PrintLine_Renamed(1)
            .C2.Text = WkrPrint.PrintLine_Renamed(2)
            .C3.Text = WkrPrint.PrintLine_Renamed(3)
            .C4.Text = WkrPrint.PrintLine_Renamed(4)
            .C5.Text = WkrPrint.PrintLine_Renamed(5)
            .C6.Text = WkrPrint.PrintLine_Renamed(6)
            .C7.Text = WkrPrint.PrintLine_Renamed(7)
            If Not WkrPrint.LogoType Is Nothing Then
                .Logo.Image = WkrPrint.LogoType
            End If
            PrintUI.PrintReport(rpt, PrintType.Setup)
        End With
        Exit Sub
ErrPrintFakturaOversikt:
        VisErr("modFaktura, PrintFakturaOversikt")
        Err.Clear()
    End Sub

End Module
