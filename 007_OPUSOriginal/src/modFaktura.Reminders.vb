' pPurring, pInkasso, pBGFalsk (modFaktura.PrintInvoice's Danish reminder print) and TypeAvRykk
' (modFaktura.SDelBankFaktura's Finnish reminder print) name a reminder item's status, the invoice's reminder level
' (Betaling.PurreStatus) that InngGiro2.PrintReminders raises: 1 the first reminder, 2 the second (the collection
' notice), 3 the third; each reads the report texts of that type (rptTekster.Type 1-3) as the other reminder prints
' (modFaktura.PrintPurring) do.
' PrintPatientDetails (modFaktura.SDelBankFaktura/.SwedishInvoices' Swedish part invoices, and PrintSFaktura's invoice):
' the patient's own name and address on the report, from the address history as of the invoice's date, before the
' invoice's recipient is set (as modFaktura.PrintFaktura does).
Partial Public Module modFaktura
    Public Const pPurring As Short = 1
    Public Const pInkasso As Short = 2
    Public Const pBGFalsk As Short = 3

    Public Enum TypeAvRykk As Short
        PurringTatt = 1
        FrstePurr = 2
        AndrePurr = 3
    End Enum

    Private Sub PrintPatientDetails(ByVal rpt As rptSDelfaktura, ByVal history As AddressHistory)
        rpt.PNavn.Text = history.PatientName
        rpt.PAdr1.Text = history.PatientAddress1
        rpt.PAdr2.Text = history.PatientAddress2
        rpt.PPost.Text = history.PatientPostalCode
        rpt.PSted.Text = history.PatientCity
    End Sub

    ' The same for the Swedish invoice (PrintSFaktura, modFaktura.SFaktura.vb).
    Private Sub PrintPatientDetails(ByVal rpt As rptSFaktura, ByVal history As AddressHistory)
        rpt.PNavn.Text = history.PatientName
        rpt.PAdr1.Text = history.PatientAddress1
        rpt.PAdr2.Text = history.PatientAddress2
        rpt.PPost.Text = history.PatientPostalCode
        rpt.PSted.Text = history.PatientCity
    End Sub
End Module

' PrintDFaktura (its callers: the payment list's reminder run with the reminder item,
' the receipts of MainOpus.LagKvittering, the payment plan, the interest invoice, the invoice list, which pass the invoice or
' receipt ID, the layout, the payment text, the connection, the reminder run's invoice row, the municipality's amount, the
' giro-slip flag and the reminder item). Layout 7 with a reminder item is the Danish reminder (rptDPurring through
' PrintDPurring, which reads the invoice again by its ID); every other layout is rptDFaktura's own (its ReportStart reads the
' invoice or receipt of prnFaktId by intType).
Partial Public Module modFaktura
    Public Sub PrintDFaktura(ByVal lngFaktID As Integer, ByVal intType As Integer, ByVal strPayType As String, ByVal tmpAdoCon As ADODB.Connection, ByVal rsFaktura As ADODB.Recordset, ByVal municipalityAmount As Double, ByVal bPayingInForm As Boolean, ByVal objReminderItem As clsReminderItem)
        If intType = 7 AndAlso objReminderItem IsNot Nothing Then
            PrintDPurring(tmpAdoCon, lngFaktID, objReminderItem)
            Exit Sub
        End If
        Dim rpt As New rptDFaktura
        prnFaktId = lngFaktID
        rpt.intType = intType
        rpt.strPayType = strPayType
        rpt.tmpADOCon = If(tmpAdoCon, AdoCon)
        rpt.MunicipalityAmount = municipalityAmount
        rpt.bPayingInForm = bPayingInForm
        PrintUI.PrintReport(rpt, PrintType.Invoice)
    End Sub
End Module

' PrintSPurring: the Swedish reminder that the payment list's reminder run prints outside the
' Kredittinformasjon install (where PrintSPurringKI prints it). The one Swedish reminder print of the module is
' PrintSBankPurring (rptSPurring on the bank-giro slip), which nothing else calls; it prints the reminder.
Partial Public Module modFaktura
    Public Sub PrintSPurring(ByRef tmpAdoCon As ADODB.Connection, ByRef objReminderItem As clsReminderItem)
        PrintSBankPurring(tmpAdoCon, objReminderItem)
    End Sub
End Module
