' Fills and prints invoice-type reports. It also decides when a second, gathered printout is
' needed. PrintGatheredFinnishInvoices acts only when OpusLang is 3. It always prints the SV3
' gathered invoice, and first prints the SV132 one when InvoiceHasSv132Items finds matching
' journal rows. PrintFInvoice loads one invoice through GetInvoiceInfo, then fills the report:
' captions chosen by invoice type, clinic header lines, patient and payer addresses, an optional
' card-terminal receipt and an optional OCR reference with barcode. It then prints to an A5 or A4
' bill printer. It sets the module-level _isOriginal flag on every call.
Imports System.Data.SqlClient
Imports TSystem.Common
Imports OPUS.UI.General
Imports OPUS.ActionLog.Log
Imports OPUS.ActionLog
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Imports OPUS.Data.Main
Imports OPUS.Data.Main.Extensions
Imports OPUS.Data.Main.Invoice
Imports OPUS.Data.Main.RoundUp
Imports OPUS.Data.Main.Sv3Receipt

Partial Public Module modFaktura



    ''' <summary>
    ''' Returns True when at least one Journal row has TakstIDText set, no Sv3TreatmentId and a
    ''' nonzero FKHon. Only rows whose TVRID belongs to this invoice's journal rows count, and the
    ''' invoice's rows with Kode 22000 are left out when collecting those TVRIDs. Only existence
    ''' matters, so a forward-only, read-only reader is enough.
    ''' </summary>
    Private Function InvoiceHasSv132Items(ByVal lngFaktID As Integer)
        Dim rs As ADODB.Recordset = New ADODB.Recordset
        Dim strSql As String

        strSql = " SELECT Id FROM Journal "   'Checks if 132 but not covered by sv3
        strSql = strSql & " WHERE TakstIDText Is Not NULL And Sv3TreatmentId Is NULL And FKHon Is Not NULL And FKHon <> 0 "
        ' The match is by TVRID, not by FaktID. If invoice 100 has rows with TVRID 5 and 7, any
        ' qualifying Journal row with TVRID 5 or 7 makes the result True, even one billed on
        ' another invoice.
        strSql = strSql & " AND TVRID IN (SELECT DISTINCT TVRID FROM Journal WHERE Faktid = " & lngFaktID & " AND Kode <> 22000); "

        rs.Open(strSql, AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)

        ' Not EOF means the query returned at least one row; the row's Id itself is never read.
        InvoiceHasSv132Items = Not rs.EOF

        rs.Close()
    End Function


    ''' <summary>
    ''' bSwedish is passed by reference to both printers, so a change made by either one reaches the
    ''' caller.
    ''' </summary>
    Public Sub PrintGatheredFinnishInvoices(ByVal lngFaktID As Integer, Optional ByRef bSwedish As Boolean = False)
        ' For any OpusLang value other than 3 this does nothing and prints nothing.
        Select Case OpusLang
            Case 3
                If InvoiceHasSv132Items(lngFaktID) Then
                    ' The SV132 printout always comes before the SV3 one, and only when the
                    ' journal lookup finds qualifying rows.
                    Call PrintFGatheredInvoices_SV132(lngFaktID, bSwedish)
                End If
                Call PrintFGatheredInvoices_SV3(lngFaktID, bSwedish)
        End Select
    End Sub
    ''' <summary>
    ''' Builds one rptFFaktura for the invoice and prints it. A reminder needs objReminderItem,
    ''' because its Status and DueDate are read and its OCR is written back. Because of On Error
    ''' Resume Next, a failing statement is skipped and the rest still runs through to printing.
    ''' </summary>
    Private Sub PrintFInvoice(ByVal lngInvoiceID As Integer, _
                              ByVal opEnumInvoiceType As EnumInvoiceType, _
                              Optional ByVal opEnumPaymentType As EnumPaymentType = EnumPaymentType.opEnumOther, _
                              Optional ByRef tmpAdoCon As ADODB.Connection = Nothing, _
                              Optional ByRef objReminderItem As clsReminderItem = Nothing)
        Dim rptFFin As New rptFFaktura     'Initializerar rapporten

        Dim lngWorkerID As Integer = 0
        Dim lngClinicID As Integer = 0
        Dim lngFKPers As Integer = 0
        Dim lngInvoiceNumber As Integer
        Dim dtmInvoiceDate As DateTime
        Dim dtmDueDate As DateTime
        Dim PatientNumber As String = String.Empty
        Dim ICR3 As String = String.Empty
        Dim TotAmount As Double = 0.0#
        Dim Patient As String = String.Empty
        Dim Text As String = String.Empty
        Dim bIsPayingInFinnish As Boolean
        Dim bIsPayingInNorway As Boolean = False
        Dim InvoiceNr As String = ""
        Dim OCRStr As String = String.Empty
        Dim OCRToLong As String = String.Empty
        Dim iOCRToInt As Short

        On Error Resume Next
        ' _isOriginal starts True and is cleared for spec and unspec copies; the later type switch
        ' sets it again for opEnumSpec and opEnumSpecCopy.
        _isOriginal = True

        If opEnumInvoiceType = EnumInvoiceType.opEnumSpecCopy OrElse opEnumInvoiceType = EnumInvoiceType.opEnumUnSpecCopy Then
            _isOriginal = False
        End If

        ' Adding ADO connection
        If tmpAdoCon Is Nothing Then
            ' tmpAdoCon is ByRef, so a caller that passed Nothing also gets back the shared
            ' AdoCon.
            tmpAdoCon = AdoCon
        End If

        ' IN VB.NET THE LABEL CAPTIONS (LBLcAPTION) MUST BE INITIALIZED HERE.
        ' Get invoice data
        If GetInvoiceInfo(tmpAdoCon, lngInvoiceID, opEnumInvoiceType, lngWorkerID, lngClinicID, lngFKPers, dtmDueDate, dtmInvoiceDate, InvoiceNr, PatientNumber, OCRStr, TotAmount, lngInvoiceNumber, bIsPayingInNorway, objReminderItem) Then

            ' Reached only when GetInvoiceInfo returns True; by then it has filled the worker,
            ' clinic and person IDs, the dates, the numbers, the OCR string, the amount and the
            ' Norway flag.
            With rptFFin
                ' Sets the line-item column captions. Reminders show date and description, with
                ' description moved to the left edge. The four specified types show all six
                ' captions. Every other type only shifts the description column slightly.
                Select Case opEnumInvoiceType
                    Case EnumInvoiceType.opEnumReminder
                        .lblDateCaption.Visible = True
                        .lblDescriptionCaption.Visible = True
                        .lblDescriptionCaption.Left = 1
                        .txtDescription.Left = 1
                        .txtDescription.Width = 5
                        .lblDateCaption.Text = LoadResString(4998)
                        .lblDescriptionCaption.Text = LoadResString(396)

                    Case EnumInvoiceType.opEnumSpecReceipt, EnumInvoiceType.opEnumSpecReceiptCopy, EnumInvoiceType.opEnumSpec, EnumInvoiceType.opEnumSpecCopy
                        .lblDateCaption.Visible = True
                        .lblToothCaption.Visible = True
                        .lblsurfaceCaption.Visible = True
                        .lblRateNoCaption.Visible = True
                        .lblMinuteCaption.Visible = True
                        .lblDescriptionCaption.Visible = True
                        .lblDateCaption.Text = LoadResString(4998)
                        .lblToothCaption.Text = LoadResString(391)
                        .lblsurfaceCaption.Text = LoadResString(392)
                        .lblRateNoCaption.Text = LoadResString(393)
                        .lblMinuteCaption.Text = LoadResString(395)
                        .lblDescriptionCaption.Text = LoadResString(396)
                    Case Else
                        .txtDescription.Left = 0.98
                End Select

                Dim paidForDate As Date? = Nothing

                ' Only enum values below 8 pass the invoice date on. For higher values paidForDate
                ' stays Nothing when AddressHistory is built.
                If opEnumInvoiceType < 8 Then
                    paidForDate = dtmInvoiceDate
                End If

                ' Sets the header captions and the payment-form flag. The receipt types leave
                ' bIsPayingInFinnish False, so a receipt never gets a payment form.
                Select Case opEnumInvoiceType
                    Case EnumInvoiceType.opEnumSpecReceipt
                        .lblInvoiceDateCaption.Visible = True
                        .lblInvoiceNoCaption.Text = Replace(LoadResString(387), ":", "") & ":"
                        .lblInvoiceDateCaption.Text = LoadResString(9) & ":"
                    Case EnumInvoiceType.opEnumUnSpecReceipt, EnumInvoiceType.opEnumSpecReceiptCopy, EnumInvoiceType.opEnumUnSpecReceiptCopy
                        .lblInvoiceDateCaption.Visible = True
                        .lblInvoiceNoCaption.Text = Replace(LoadResString(387), ":", "") & ":"
                        .lblInvoiceDateCaption.Text = LoadResString(9) & ":"
                    Case EnumInvoiceType.opEnumDeposit, EnumInvoiceType.opEnumDepositCopy
                        bIsPayingInFinnish = True
                        .lblInvoiceNoCaption.Visible = False
                        .lblInvoiceDateCaption.Visible = True
                        .lblInvoiceDateCaption.Text = LoadResString(2102) & ":"
                    Case EnumInvoiceType.opEnumReminder
                        bIsPayingInFinnish = True
                        .lblInvoiceDateCaption.Visible = True
                        .lblInvoiceNoCaption.Text = LoadResString(2103) & ":"
                        .lblInvoiceDateCaption.Text = LoadResString(7078)
                    Case EnumInvoiceType.opEnumSpec
                        bIsPayingInFinnish = True
                        .lblInvoiceDateCaption.Visible = True
                        .lblInvoiceNoCaption.Text = LoadResString(2103) & ":"
                        .lblInvoiceDateCaption.Text = LoadResString(2102) & ":"
                        _isOriginal = True
                    Case EnumInvoiceType.opEnumSpecCopy
                        bIsPayingInFinnish = True
                        .lblInvoiceDateCaption.Visible = True
                        .lblInvoiceNoCaption.Text = LoadResString(2103) & ":"
                        .lblInvoiceDateCaption.Text = LoadResString(2102) & ":"
                        _isOriginal = False
                    Case Else
                        bIsPayingInFinnish = True
                        .lblInvoiceDateCaption.Visible = True
                        .lblInvoiceNoCaption.Text = LoadResString(2103) & ":"
                        .lblInvoiceDateCaption.Text = LoadResString(2102) & ":"
                End Select

                ' This condition, "paying in" and not Norway, also decides the due-date text, the
                ' payer block and whether the page footer stays visible.
                If bIsPayingInFinnish = True And bIsPayingInNorway = False Then
                    .bPayingInForm = True

                    .lblDueDateCaption.Visible = True
                    .lblDueDate.Visible = True
                    .lblDueDate2.Visible = True
                    .txtInvoiceText.Visible = True

                    .lblDueDateCaption.Text = LoadResString(2104) & ":"
                End If

                .lblPageCaption.Text = LoadResString(1115) & ":"
                .lblPatNoCaption.Text = LoadResString(2108) & ":"
                .lblBirthDateCaption.Text = LoadResString(16) & ":"
                .lblAmountCaption.Text = LoadResString(397)
                .lblTotalGroupCatpion.Text = LoadResString(35)
                .lblTotalGroupPreKela.Text = LoadResString(35)
                .lblTotalCaption.Text = LoadResString(385)

                'Setter brukervalg fra skjermbildet
                .opEnumInvoiceType = opEnumInvoiceType
                .lngInvoiceID = lngInvoiceID

                ' Deposits and reminders show the numeric invoice number; every other type shows
                ' the InvoiceNr string.
                Select Case opEnumInvoiceType
                    Case EnumInvoiceType.opEnumDeposit, EnumInvoiceType.opEnumReminder, EnumInvoiceType.opEnumDepositCopy, EnumInvoiceType.opEnumReminderCopy
                        .lblInvoiceNr.Text = CStr(lngInvoiceNumber)
                    Case Else
                        .lblInvoiceNr.Text = InvoiceNr
                End Select

                If opEnumInvoiceType = EnumInvoiceType.opEnumReminder Then

                    .tmpAdoCon = tmpAdoCon

                    ' The reminder Status is passed on as a Short, with IkkeNullTall turning a
                    ' missing value into a number.
                    .lblPayType.Text = GetInvoiceText(opEnumInvoiceType, Text, opEnumPaymentType, TotAmount, lngInvoiceNumber, PatientNumber, CType(DataKonv.IkkeNullTall(objReminderItem.Status), Short))

                    ' Statuses 1 and 2 set a fresh due date of today plus objWkr.DaysReminder.
                    ' Status 3 keeps the item's own DueDate. Any other status keeps the date from
                    ' GetInvoiceInfo.
                    Select Case objReminderItem.Status
                        Case 1
                            .txtInvoiceText.Text = FinnTekst(1)

                            ' Adding days through OA dates moves whole days. With DaysReminder =
                            ' 14, the due date is 14 days after today, at midnight, after passing
                            ' through Short Date text.
                            Dim TmpRem1 As String = VB6.Format(Date.FromOADate(Today.ToOADate + objWkr.DaysReminder), "Short Date")

                            dtmDueDate = TmpRem1
                        Case 2
                            .txtInvoiceText.Text = FinnTekst(2)

                            Dim TmpRem1 As String = VB6.Format(Date.FromOADate(Today.ToOADate + objWkr.DaysReminder), "Short Date")

                            dtmDueDate = TmpRem1

                        Case 3
                            .txtInvoiceText.Text = FinnTekst(3)

                            dtmDueDate = objReminderItem.DueDate
                    End Select
                Else
                    ' lblHeader later shows Text, which stays empty unless GetInvoiceText fills
                    ' it.
                    .lblPayType.Text = GetInvoiceText(opEnumInvoiceType, Text, opEnumPaymentType, TotAmount, lngInvoiceNumber, PatientNumber)


                    .txtInvoiceText.Text = FinnTekst(0)
                End If


                .lblTermin.Text = PatientNumber        ' Save edited Patient # in Label


                .lblInvoiceDate.Text = dtmInvoiceDate.ToShortDateString()               ' Faktura Dato

                If bIsPayingInFinnish = True And bIsPayingInNorway = False Then
                    'betalingsinformasjon_starts
                    If dtmDueDate <> CDate("00:00:00") Then
                        ' Reached only when dtmDueDate differs from CDate("00:00:00"), the value
                        ' of an unset DateTime. lblDueDate uses the default conversion, and
                        ' lblDueDate2 uses the fixed day.month.year pattern.
                        .lblDueDate.Text = CStr(dtmDueDate)
                        .lblDueDate2.Text = VB6.Format(dtmDueDate, "dd.mm.yyyy")
                    End If
                End If

                .lblHeader.Text = Text             ' Overskrift
                UpgradeSupport.WkrPrint.IniWorker(lngWorkerID, lngClinicID)

                .C1.Text = UpgradeSupport.WkrPrint.PrintLine_Renamed(1)
                .C2.Text = UpgradeSupport.WkrPrint.PrintLine_Renamed(2)
                .C3.Text = UpgradeSupport.WkrPrint.PrintLine_Renamed(3)
                .C4.Text = UpgradeSupport.WkrPrint.PrintLine_Renamed(4)
                .C5.Text = UpgradeSupport.WkrPrint.PrintLine_Renamed(5)
                .C6.Text = UpgradeSupport.WkrPrint.PrintLine_Renamed(6)
                .C7.Text = UpgradeSupport.WkrPrint.PrintLine_Renamed(7)
                If Not UpgradeSupport.WkrPrint.LogoType Is Nothing Then
                    .Logo.Image = UpgradeSupport.WkrPrint.LogoType
                End If

                ' The worker name goes into the first empty line from C2 to C7, or into Dentist
                ' when all are filled. For example, if C2 and C3 have text and C4 is empty, the
                ' name lands in C4. C1 is never checked.
                If .C2.Text = "" Then
                    .C2.Text = UpgradeSupport.WkrPrint.WkrName
                ElseIf .C3.Text = "" Then
                    .C3.Text = UpgradeSupport.WkrPrint.WkrName
                ElseIf .C4.Text = "" Then
                    .C4.Text = UpgradeSupport.WkrPrint.WkrName
                ElseIf .C5.Text = "" Then
                    .C5.Text = UpgradeSupport.WkrPrint.WkrName
                ElseIf .C6.Text = "" Then
                    .C6.Text = UpgradeSupport.WkrPrint.WkrName
                ElseIf .C7.Text = "" Then
                    .C7.Text = UpgradeSupport.WkrPrint.WkrName
                Else
                    .Dentist.Text = UpgradeSupport.WkrPrint.WkrName
                End If
                ' For card payments, the terminal receipt text comes from the CAT row whose RefID
                ' is the current record of MainOpus.objJr, not from lngInvoiceID.
                If opEnumPaymentType = EnumPaymentType.opEnumCard OrElse opEnumPaymentType = EnumPaymentType.opEnumCashCard Then

                    '*** get the CAT record
                    Dim strSQL As String = "SELECT ID, CustomerReceipt, ShopReceipt, Status FROM CAT WHERE RefID = " & MainOpus.objJr.rs.Fields("ID").Value
                    Dim Catrs As ADODB.Recordset
                    Dim Kvitto As String
                    Dim Status As String
                    Dim ReceiptID As String

                    Catrs = New ADODB.Recordset
                    Catrs.Open(strSQL, AdoCon, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)

                    If Not Catrs.EOF Then
                        Status = DataKonv.IkkeNull(Catrs.Fields("Status").Value)
                        Kvitto = DataKonv.IkkeNull(Catrs.Fields("CustomerReceipt").Value)
                        ReceiptID = DataKonv.IkkeNull(Catrs.Fields("ShopReceipt").Value)

                        .txtTerminalReceipt.Text = Kvitto
                    End If
                    Catrs.Close()
                    Catrs = Nothing

                End If

                ' Patient data is loaded by lngFKPers. AddressHistory gets paidForDate, so name
                ' and address reflect that date when one was set.
                Dim pasVelg = PasVelgSimple(lngFKPers)
                Dim customerSimple = pasVelg.DataSimple

                Dim addressHistory = New DTB.AddressHistory(customerSimple, paidForDate, DTB.AddressHistory.NameOrder.LastnameFirstname)

                .lblPatNo.Text = CStr(customerSimple.CustomerNumber)
                .lblBirthDate.Text = addressHistory.PatientPersonNumber
                .lblPatient.Text = addressHistory.PatientName
                ' Each address line is added only when it is non-empty. The postal line is added
                ' when either the postal code or the city is not blank.
                If addressHistory.PatientAddress1 <> "" Then
                    .lblPatient.Text = .lblPatient.Text & Environment.NewLine & addressHistory.PatientAddress1
                End If
                If addressHistory.PatientAddress2 <> "" Then
                    .lblPatient.Text = .lblPatient.Text & Environment.NewLine & addressHistory.PatientAddress2
                End If
                If (Not String.IsNullOrWhiteSpace(addressHistory.PatientPostalCode) OrElse Not String.IsNullOrWhiteSpace(addressHistory.PatientCity)) Then
                    .lblPatient.Text &= Environment.NewLine & addressHistory.PatientPostalCode & " " & addressHistory.PatientCity
                End If


                ' The info line and the payer address are filled only for payment-form invoices.
                If bIsPayingInFinnish = True And bIsPayingInNorway = False Then
                    Select Case opEnumInvoiceType
                        ' Partial invoices and their copies also show the pay-type text after the
                        ' invoice number.
                        Case EnumInvoiceType.opEnumPartial, EnumInvoiceType.opEnumPartialCopy
                            .lblInfo.Text = LoadResString(4244) & ": " & .lblInvoiceNr.Text & " " & .lblPayType.Text
                        Case Else
                            .lblInfo.Text = LoadResString(4244) & ": " & .lblInvoiceNr.Text
                    End Select

                    .lblInfo.Text = .lblInfo.Text & Environment.NewLine & LoadResString(11) & ": " & Patient
                    .lblInfo.Text = .lblInfo.Text & CStr(customerSimple.CustomerNumber)
                    .lblPayer.Text = addressHistory.InvoiceRecipientName
                    If addressHistory.InvoiceAdress1 <> "" Then
                        .lblPayer.Text = .lblPayer.Text & Environment.NewLine & addressHistory.InvoiceAdress1
                    End If
                    If addressHistory.InvoiceAdress2 <> "" Then
                        .lblPayer.Text = .lblPayer.Text & Environment.NewLine & addressHistory.InvoiceAdress2
                    End If
                    If (Not String.IsNullOrWhiteSpace(addressHistory.InvoicePostalCode) OrElse Not String.IsNullOrWhiteSpace(addressHistory.InvoiceCity)) Then
                        .lblPayer.Text &= Environment.NewLine & addressHistory.InvoicePostalCode & " " & addressHistory.InvoiceCity
                    End If

                End If

                ' An OCR reference is built only when the worker uses OCR and the type is a
                ' reminder or one of the spec, unspec or partial types, or their copies. Other
                ' types show no barcode.
                If UpgradeSupport.WkrPrint.UseOCR Then
                    Select Case opEnumInvoiceType
                        Case EnumInvoiceType.opEnumReminder
                            .Barcode1.Visible = True
                            If Len(OCRStr) = 0 Then
                                MakeFIOCR(OCRStr, Patient, .lblInvoiceNr.Text, .lblTermin.Text, ICR3, (UpgradeSupport.WkrPrint.IBAN), TotAmount, dtmDueDate)
                            Else
                                MakeFIOCR(OCRStr, Patient, .lblInvoiceNr.Text, .lblTermin.Text, ICR3, (UpgradeSupport.WkrPrint.IBAN), TotAmount, dtmDueDate)
                            End If

                            ' The generated reference is written back to the reminder item before
                            ' it is split into groups for display.
                            objReminderItem.OCR = OCRStr

                            ' Groups the reference into five-character blocks from the right. For
                            ' example, "123456789012" (length 12) takes blocks at positions 8 and
                            ' 3, which gives "34567 89012". The leftover "12" (iOCRToInt = -2) is
                            ' placed in front, giving "12 34567 89012". A length that is a
                            ' multiple of five ends at -4 and adds no leading block.
                            OCRToLong = VB6.Format(OCRStr, "####################")
                            iOCRToInt = Len(OCRToLong) - 4
                            OCRStr = ""
                            Do While iOCRToInt >= 1
                                If OCRStr = "" Then
                                    OCRStr = Mid(OCRToLong, iOCRToInt, 5)
                                Else
                                    OCRStr = Mid(OCRToLong, iOCRToInt, 5) & " " & OCRStr
                                End If
                                iOCRToInt = iOCRToInt - 5
                            Loop
                            If iOCRToInt > -4 Then
                                If OCRStr = "" Then
                                    OCRStr = Mid(OCRToLong, 1, iOCRToInt + 4)
                                Else
                                    OCRStr = Mid(OCRToLong, 1, iOCRToInt + 4) & " " & OCRStr
                                End If
                            End If

                            .lblOCRIdentity.Text = OCRStr


                            ' ICR3 starts empty here, and the barcode shows whatever MakeFIOCR
                            ' leaves in it.
                            .Barcode1.Text = ICR3
                        Case EnumInvoiceType.opEnumSpec, EnumInvoiceType.opEnumUnSpec, EnumInvoiceType.opEnumPartial, EnumInvoiceType.opEnumSpecCopy, EnumInvoiceType.opEnumUnSpecCopy, EnumInvoiceType.opEnumPartialCopy
                            .Barcode1.Visible = True
                            If Len(OCRStr) = 0 Then
                                MakeFIOCR(OCRStr, Patient, .lblInvoiceNr.Text, .lblTermin.Text, ICR3, (UpgradeSupport.WkrPrint.IBAN.ToString), TotAmount, dtmDueDate)
                                ' The OCR reference is saved to the invoice only when none came
                                ' from GetInvoiceInfo, so a stored reference is never overwritten.
                                SaveOCR(lngInvoiceID, OCRStr)
                            Else
                                MakeFIOCR(OCRStr, Patient, .lblInvoiceNr.Text, .lblTermin.Text, ICR3, (UpgradeSupport.WkrPrint.IBAN.ToString), TotAmount, dtmDueDate)
                            End If

                            ' Same right-to-left grouping into five-character blocks as in the
                            ' reminder branch.
                            OCRToLong = VB6.Format(OCRStr, "####################")
                            iOCRToInt = Len(OCRToLong) - 4
                            OCRStr = ""
                            Do While iOCRToInt >= 1
                                If OCRStr = "" Then
                                    OCRStr = Mid(OCRToLong, iOCRToInt, 5)
                                Else
                                    OCRStr = Mid(OCRToLong, iOCRToInt, 5) & " " & OCRStr
                                End If
                                iOCRToInt = iOCRToInt - 5
                            Loop
                            If iOCRToInt > -4 Then
                                If OCRStr = "" Then
                                    OCRStr = Mid(OCRToLong, 1, iOCRToInt + 4)
                                Else
                                    OCRStr = Mid(OCRToLong, 1, iOCRToInt + 4) & " " & OCRStr
                                End If
                            End If

                            .lblOCRIdentity.Text = OCRStr
                            .Barcode1.Text = ICR3

                    End Select
                End If


                ' Footer missing for copies
                If bIsPayingInFinnish = True And bIsPayingInNorway = False Then
                Else
                    ' The page footer is hidden whenever no payment form is printed, which covers
                    ' receipts and Norway payers.
                    .PageFooter.Visible = False
                End If

                .opEnumInvoiceType = opEnumInvoiceType

                If opEnumInvoiceType = EnumInvoiceType.opEnumReminder Then
                    ' Only reminders hand the report their reminder item.
                    .objReminderItem = objReminderItem
                End If

                ' Resets the wait cursor before the print step.
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

                'Kun for kvitteringer
                If opEnumInvoiceType = EnumInvoiceType.opEnumSpecReceipt Or opEnumInvoiceType = EnumInvoiceType.opEnumUnSpecReceipt Or opEnumInvoiceType = EnumInvoiceType.opEnumSpecReceiptCopy Or opEnumInvoiceType = EnumInvoiceType.opEnumUnSpecReceiptCopy Then
                    ' The four receipt types go to the A5 bill printer; every other type goes to
                    ' A4.
                    PrintUI.PrintReport(rptFFin, OPUS.UI.General.PrintType.BillPrinterStandardA5)
                Else
                    PrintUI.PrintReport(rptFFin, OPUS.UI.General.PrintType.BillPrinterStandardA4)
                End If

            End With
        Else
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            ' When GetInvoiceInfo fails, no report is printed and only an information message is
            ' shown.
            Call UserMessage.ShowInformation(LoadResString(4008))
        End If       ' If the invoice data can be loaded

    End Sub

End Module
