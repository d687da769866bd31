' Gathers invoice and reminder data from the Betaling, Journal and Pasient tables and prints it.
' GetInvoiceInfo fills a set of ByRef outputs, and the query it runs depends on the invoice type.
' PrintDPurring builds a reminder report from a clsReminderItem and matching database rows, then
' hands it to PrintUI.PrintReport. PrintInvoice checks the invoice ID and passes the work to
' PrintFInvoice, but only when OpusLang is 3. The module-level prnFaktId is set while a print is
' running and reset to 0 once it is done.
Imports OPUS.UI.General
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Public Module modFaktura

    ' Brukes som input til BackwardMenu.
  

    Private Function GetInvoiceInfo(ByRef tmpAdoCon As ADODB.Connection, ByVal lngInvoiceID As Integer, _
    ByVal opEnumInvoiceType As EnumInvoiceType, _
    ByRef lngBID As Integer, ByRef lngRID As Integer, ByRef lngPid As Integer, ByRef dtmForFall As Date, _
    ByRef dtmInvoiceDate As Date, ByRef strInvoiceNo As String, ByRef strInvoiceNoX As String, _
    ByRef strOCRRef As String, ByRef dblHon As Double, ByRef lngReceiptNr As Integer, _
    ByRef bMainWithTermInvoices As Boolean, Optional ByRef objReminderItem As clsReminderItem = Nothing) As Boolean

        Dim tmpGetRec As New ADODB.Recordset
        Dim strSql As String = "", sSqlTerm As String = ""
        Dim bIsTermin As Boolean

        ' The function returns False unless the chosen branch finds a row, and
        ' bMainWithTermInvoices is cleared first so a caller never keeps a True from an earlier
        ' call.
        GetInvoiceInfo = False
        bMainWithTermInvoices = False

        tmpGetRec.CursorLocation = ADODB.CursorLocationEnum.adUseClient

        ' Enum values of 8 and above count as term types; this only decides which due-date column
        ' the Betaling branch reads.
        bIsTermin = (CInt(opEnumInvoiceType) >= 8)

        Select Case opEnumInvoiceType
            Case EnumInvoiceType.opEnumReminder
                ' For reminders, only NoX comes from Betaling and every other output comes from
                ' objReminderItem, so that argument must be supplied for this type even though it
                ' is Optional.
                strSql = "select [NoX] from Betaling where Betaling.ID = " & lngInvoiceID
                tmpGetRec.Open(strSql, tmpAdoCon)
                If Not tmpGetRec.EOF Then
                    dtmForFall = objReminderItem.DueDate
                    strInvoiceNo = objReminderItem.FaktNo
                    lngPid = objReminderItem.PID
                    lngRID = objReminderItem.RID
                    lngBID = objReminderItem.BID
                    strOCRRef = DataKonv.IkkeNull(objReminderItem.OCR)
                    dtmInvoiceDate = objReminderItem.InvoiceDate
                    strInvoiceNoX = DataKonv.IkkeNull(tmpGetRec.Fields("NoX").Value)

                    ' Pads NoX to at least two characters: "" becomes "00", "7" becomes "07", and
                    ' "12" or anything longer is kept as is.
                    Select Case Len(strInvoiceNoX)
                        Case 0 : strInvoiceNoX = "00"
                        Case 1 : strInvoiceNoX = "0" & strInvoiceNoX
                        Case Else
                    End Select
                    GetInvoiceInfo = True
                End If
                tmpGetRec.Close()

            Case EnumInvoiceType.opEnumSpec, EnumInvoiceType.opEnumUnSpec, EnumInvoiceType.opEnumPartial, _
            EnumInvoiceType.opEnumSpecCopy, EnumInvoiceType.opEnumUnSpecCopy, EnumInvoiceType.opEnumPartialCopy
                strSql = "SELECT ID, BID, RID, Forfall, Dato, PID, [No], [NoX], OCR, RestBel, OriginalDueDate FROM Betaling WHERE Betaling.ID = " & lngInvoiceID
                tmpGetRec.Open(strSql, tmpAdoCon)
                If Not tmpGetRec.EOF Then
                    lngBID = tmpGetRec.Fields("BID").Value
                    lngRID = tmpGetRec.Fields("RID").Value
                    lngPid = tmpGetRec.Fields("PID").Value
                    dblHon = tmpGetRec.Fields("RestBel").Value
                    dtmInvoiceDate = tmpGetRec.Fields("Dato").Value
                    ' Term types take the current Forfall and the others take OriginalDueDate; the
                    ' value is formatted with GLBDateFormat and turned back into a Date on
                    ' assignment.
                    If bIsTermin Then
                        dtmForFall = VB6.Format(tmpGetRec.Fields("Forfall").Value, GLBDateFormat)
                    Else
                        dtmForFall = VB6.Format(tmpGetRec.Fields("OriginalDueDate").Value, GLBDateFormat)
                    End If
                    strOCRRef = DataKonv.IkkeNull(tmpGetRec.Fields("OCR").Value)
                    strInvoiceNo = DataKonv.IkkeNull(tmpGetRec.Fields("No").Value)
                    strInvoiceNoX = DataKonv.IkkeNull(tmpGetRec.Fields("NoX").Value)

                    Select Case Len(strInvoiceNoX)
                        Case 0 : strInvoiceNoX = "00"
                        Case 1 : strInvoiceNoX = "0" & strInvoiceNoX
                        Case Else
                    End Select

                    ' Looks for Kode 22000 Journal rows whose RefTBID points at this invoice's own
                    ' Kode 22000 Journal row; any match marks it as a main invoice that has term
                    ' invoices.
                    sSqlTerm = "SELECT * FROM Journal WHERE RefTBID = (SELECT ID From Journal Where FaktID = " & tmpGetRec.Fields("ID").Value & " AND Kode = 22000) AND Kode = 22000"

                    Dim tmpGetTermRec As New ADODB.Recordset
                    tmpGetTermRec.Open(sSqlTerm, tmpAdoCon)
                    If Not tmpGetTermRec.EOF Then
                        bMainWithTermInvoices = True
                    End If
                    tmpGetTermRec.Close()
                    GetInvoiceInfo = True
                End If
                tmpGetRec.Close()

            Case Else
                ' All remaining types read Journal instead of Betaling, so their invoice date is
                ' now and their due date is today plus objWkr.DgForfall days (for example, 14
                ' gives a date two weeks ahead).
                dtmInvoiceDate = System.DateTime.Now
                dtmForFall = VB6.Format(DateAdd(Microsoft.VisualBasic.DateInterval.Day, objWkr.DgForfall, Now), "Short Date")
                ' The left join to J2 can return several rows, but only fields of J1 on the first
                ' row are read.
                strSql = "SELECT J1.BID, J1.RID, J1.Hon, J1.KvittNr, J1.PID FROM Journal as J1 left join " & _
                        "Journal As J2 On J1.ID = J2.BetID Where J1.ID = " & lngInvoiceID

                tmpGetRec.Open(strSql, tmpAdoCon)
                If Not tmpGetRec.EOF Then
                    lngBID = tmpGetRec.Fields("BID").Value
                    lngRID = tmpGetRec.Fields("RID").Value
                    lngPid = tmpGetRec.Fields("PID").Value
                    dblHon = DataKonv.IkkeNullTall(tmpGetRec.Fields("Hon").Value)
                    lngReceiptNr = DataKonv.IkkeNullTall(tmpGetRec.Fields("KvittNr").Value)
                    GetInvoiceInfo = True
                End If
                tmpGetRec.Close()

        End Select
        tmpGetRec = Nothing
    End Function

    ' Gets the specified invoice based on information on the table "Betaling".
    ' This ctl_SkrivUt1.PrintInvoice.

    Public Sub PrintDPurring(ByRef tmpAdoCon As ADODB.Connection, ByRef lngID As Integer, ByRef objReminderItem As clsReminderItem)
        Dim objRptPurring As New rptDPurring

        ' From here on, any runtime error is skipped and the next statement runs, so a failed
        ' lookup leaves a label blank instead of stopping the print.
        On Error Resume Next

        Dim PurringDB As ADODB.Recordset
        Dim Selstr As String = ""
        Dim lngDPurringID As Integer
        Dim lngPatID As Integer
        Dim lngBID, lngRID As Integer
        Dim strOCR As String = ""
        Dim strNoX As String = ""
        Dim PasientDB As ADODB.Recordset
        Dim PayDate, RCDate As Date
        Dim tmpAddress As String
        Dim strRminderNo As String = ""

        ' prnFaktId holds the reminder's ID until the report has been printed and is set back to 0
        ' after PrintReport.
        prnFaktId = objReminderItem.ID

        With objRptPurring   'her settes printdata
            PurringDB = New ADODB.Recordset
            PurringDB.CursorLocation = ADODB.CursorLocationEnum.adUseClient
            ' The Betaling row only proves that the invoice exists and supplies NoX; the number,
            ' IDs, OCR and due date all come from objReminderItem, as in the reminder branch of
            ' GetInvoiceInfo.
            Selstr = "SELECT ID, BID, RID, Forfall, PID, [No], [NoX], OCR FROM Betaling WHERE Betaling.ID = " & lngID

            PurringDB.Open(Selstr, tmpAdoCon)

            If Not PurringDB.EOF Then
                RCDate = objReminderItem.DueDate  'Forfallsdato

                strRminderNo = objReminderItem.FaktNo
                lngPatID = objReminderItem.PID
                lngRID = objReminderItem.RID
                lngBID = objReminderItem.BID
                strOCR = DataKonv.IkkeNull(objReminderItem.OCR)
                strNoX = DataKonv.IkkeNull(PurringDB.Fields("NoX").Value)

                Select Case Len(strNoX)
                    Case 0 : strNoX = "00"
                    Case 1 : strNoX = "0" & strNoX
                    Case Else
                End Select

            Else
                ' When no row is found, the sub restores the cursor, shows the "could not print"
                ' message and leaves without building the report.
                PurringDB.Close()
                Cursor.Current = Cursors.Default
                UserMessage.ShowInformation(LoadResString(4008))  'Utskrift kunde ej utföras.
                Exit Sub
            End If

            PurringDB.Close()

            .lblInvNrData.Text = strRminderNo
            .lblTermin.Text = strNoX

            ' WkrPrint has to be set up for this BID and RID before its OCR settings, account
            ' number and print lines are read below.
            WkrPrint.IniWorker(lngBID, lngRID)

            ' Status selects the reminder text, the payment type and the pay date: pPurring and
            ' pInkasso pay today plus objWkr.DaysReminder days (for example, 10 gives ten days
            ' from today), while pBGFalsk keeps the reminder's own due date.
            Select Case objReminderItem.Status
                Case pPurring
                    .lblPurringText.Text = FinnTekst(1)
                    .lblPayType.Text = LoadResString(1072)
                    PayDate = VB6.Format(System.Date.FromOADate(Today.ToOADate() + objWkr.DaysReminder), "Short Date")

                Case pInkasso
                    .lblPurringText.Text = FinnTekst(2)
                    .lblPayType.Text = LoadResString(1074)
                    PayDate = VB6.Format(System.Date.FromOADate(Today.ToOADate() + objWkr.DaysReminder), "Short Date")

                Case pBGFalsk
                    .lblPurringText.Text = FinnTekst(3)
                    .lblPayType.Text = LoadResString(1076)
                    PayDate = objReminderItem.DueDate
            End Select

            .tmpAdoCon = tmpAdoCon

            ' The pay date is split into two-digit day, month and year fields, so a date on the
            ' 5th of March prints "05", "03" and the last two digits of the year.
            .lblPayDateDay.Text = VB6.Format(PayDate, "dd")
            .lblPayDateMonth.Text = VB6.Format(PayDate, "mm")
            .lblPayDateYear.Text = VB6.Format(PayDate, "yy")

            ' The reference passed to MakeDKOCR is the invoice number followed by the padded NoX;
            ' for example, "1234" and "07" give "123407".
            If WkrPrint.UseOCR Then
                .lblOCR.Visible = True
                If Len(strOCR) <> 15 Then
                    strOCR = MakeDKOCR(WkrPrint.OCRID, .lblInvNrData.Text & .lblTermin.Text, WkrPrint.KtoNr, strOCR, WkrPrint.InvoiceType)
                Else
                    strOCR = MakeDKOCR(WkrPrint.OCRID, .lblInvNrData.Text & .lblTermin.Text, WkrPrint.KtoNr, strOCR, WkrPrint.InvoiceType)
                End If
                .lblOCR.Text = strOCR
                ' Stores the reference from position 6 of the generated OCR line (15 characters,
                ' up to the "+" for type 75) back on the reminder item, which is then handed to the
                ' report.
                objReminderItem.OCR = Mid(strOCR, 6, If(WkrPrint.InvoiceType = InvoiceDesignType.OpusDK75, InStr(6, strOCR, "+") - 6, 15))
            End If

            .C1.Text = WkrPrint.PrintLine_Renamed(1)
            .C2.Text = WkrPrint.PrintLine_Renamed(2)
            .C3.Text = WkrPrint.PrintLine_Renamed(3)
            .C4.Text = WkrPrint.PrintLine_Renamed(4)
            .C5.Text = WkrPrint.PrintLine_Renamed(5)
            .C6.Text = WkrPrint.PrintLine_Renamed(6)

            PasientDB = New ADODB.Recordset
            PasientDB.CursorLocation = ADODB.CursorLocationEnum.adUseClient

            PasientDB.Open("SELECT Sikringstype2, Fornavn, Navn, Adr1, Adr2, Postnr, FDato,PersNr, Regning2, Foresatt2, F2Adr1, f2Postnr, Kommune, Code1 FROM Pasient WHERE ID = " & lngPatID, tmpAdoCon)

            If Not PasientDB.EOF Then
                ' Name and address are appended to the text lblPatient already holds, and each
                ' address line is added only when it is not empty.
                .lblPatient.Text = .lblPatient.Text & PasientDB.Fields("Fornavn").Value & " " & PasientDB.Fields("Navn").Value

                If DataKonv.IkkeNull(PasientDB.Fields("Adr1").Value) <> "" Then
                    .lblPatient.Text = .lblPatient.Text & vbCrLf & PasientDB.Fields("Adr1").Value
                End If
                If DataKonv.IkkeNull(PasientDB.Fields("Adr2").Value) <> "" Then
                    .lblPatient.Text = .lblPatient.Text & vbCrLf & PasientDB.Fields("Adr2").Value
                End If
                If Not IsDBNull(PasientDB.Fields("Postnr").Value) Then
                    ' The postal line is the postal code followed by the place name that
                    ' FinnPoststed looks up for it.
                    .lblPatient.Text = .lblPatient.Text & vbCrLf & PasientDB.Fields("Postnr").Value & " " & FinnPoststed(PasientDB.Fields("Postnr").Value)
                End If

                If Not IsDBNull(PasientDB.Fields("FDato").Value) Then
                    .lblFdato.Text = VB6.Format(PasientDB.Fields("FDato").Value, "Short date")
                End If

                ' The payer block always opens with the invoice number line and the Code1 line,
                ' before any name or address.
                .lblPayer.Text = .lblPayer.Text & vbCrLf & LoadResString(4244) & ": " & .lblInvNrData.Text

                .lblPayer.Text = .lblPayer.Text & vbCrLf & LoadResString(11) & ": " & DataKonv.IkkeNull(PasientDB.Fields("Code1").Value)

                ' When Regning2 is false the patient is also the payer and gets the same address
                ' lines; when it is true, the Foresatt2 name and the F2 address are used after an
                ' extra blank line.
                If Not PasientDB.Fields("Regning2").Value Then
                    .lblPayer.Text = .lblPayer.Text & vbCrLf & PasientDB.Fields("Fornavn").Value & " " & PasientDB.Fields("Navn").Value
                    If DataKonv.IkkeNull(PasientDB.Fields("Adr1").Value) <> "" Then
                        .lblPayer.Text = .lblPayer.Text & vbCrLf & PasientDB.Fields("Adr1").Value
                    End If
                    If DataKonv.IkkeNull(PasientDB.Fields("Adr2").Value) <> "" Then
                        .lblPayer.Text = .lblPayer.Text & vbCrLf & PasientDB.Fields("Adr2").Value
                    End If
                    If Not IsDBNull(PasientDB.Fields("Postnr").Value) Then
                        .lblPayer.Text = .lblPayer.Text & vbCrLf & PasientDB.Fields("Postnr").Value & " " & FinnPoststed(PasientDB.Fields("Postnr").Value)
                    End If
                Else
                    .lblPayer.Text = .lblPayer.Text & vbCrLf & vbCrLf & PasientDB.Fields("Foresatt2").Value
                    If PasientDB.Fields("F2Adr1").Value <> "" Then
                        .lblPayer.Text = .lblPayer.Text & vbCrLf & PasientDB.Fields("F2Adr1").Value
                    End If
                    .lblPayer.Text = .lblPayer.Text & vbCrLf & PasientDB.Fields("f2Postnr").Value & " " & FinnPoststed(PasientDB.Fields("f2Postnr").Value)
                End If
            End If

            PurringDB = Nothing
            PasientDB.Close()
            PasientDB = Nothing

            .Document.Name = LoadResString(41)

            ' The report receives the reminder item, including the OCR reference written back to
            ' it above.
            .objReminderItem = objReminderItem
            Cursor.Current = Cursors.Default 'setter standard pekar
            PrintUI.PrintReport(objRptPurring) 'viser oversikt
            prnFaktId = 0
        End With

        objRptPurring = Nothing

    End Sub

    Public Function PrintInvoice(ByVal lngInvoiceID As Integer, ByVal opEnumInvoiceType As EnumInvoiceType, Optional ByRef opEnumPaymentType As EnumPaymentType = EnumPaymentType.opEnumOther, Optional ByRef tmpAdoCon As ADODB.Connection = Nothing, _
    Optional ByRef MunicipalityAmount As Double = 0, Optional ByVal objReminderItem As clsReminderItem = Nothing) As Boolean
        Dim dblHon As Double
        Dim bIdentified As Boolean = False

        ' Deposit types are accepted with any ID, including 0; every other type needs a positive
        ' invoice ID.
        Select Case opEnumInvoiceType
            Case EnumInvoiceType.opEnumDeposit, EnumInvoiceType.opEnumDepositCopy
                bIdentified = True
            Case Else
                If lngInvoiceID > 0 Then
                    bIdentified = True
                End If
        End Select

        If bIdentified Then
            ' Printing happens only when OpusLang is 3, and only then does the function return
            ' True; any other value returns False without a message.
            Select Case OpusLang
                Case 3
                    PrintFInvoice(lngInvoiceID, opEnumInvoiceType, opEnumPaymentType, tmpAdoCon, objReminderItem)
                    prnFaktId = 0
                    PrintInvoice = True
                Case Else
                    ' Do nothing
            End Select
        Else
            ' This message is shown only when the ID check fails, not when OpusLang skips
            ' printing.
            UserMessage.ShowInformation(LoadResString(4008)) 'Utskrift kunde ej utföras.
        End If

    End Function

End Module
