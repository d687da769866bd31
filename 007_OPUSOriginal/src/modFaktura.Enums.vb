' Enums of modFaktura, named as its callers use them.
Partial Public Module modFaktura

    ''' <summary>
    ''' Kind of printout PrintInvoice makes.
    ''' </summary>
    Public Enum EnumInvoiceType
        opEnumSpec
        opEnumSpecCopy
        opEnumUnSpec
        opEnumUnSpecCopy
        opEnumPartial
        opEnumPartialCopy
        opEnumDeposit
        opEnumDepositCopy
        opEnumSpecReceipt
        opEnumSpecReceiptCopy
        opEnumUnSpecReceipt
        opEnumUnSpecReceiptCopy
        opEnumSpecCreditNote
        opEnumSpecCreditNoteCopy
        opEnumUnSpecCreditNote
        opEnumUnSpecCreditNoteCopy
        opEnumPartialCreditNote
        opEnumPartialCreditNoteCopy
        opEnumReminder
        opEnumReminderCopy
        opEnumInterest
        opEnumReceiptOriginal
        opEnumReceiptOriginalSpecified
        opEnumReceiptCopy
        opEnumReceiptCopySpecified
        opEnumReceipt11
        opEnumReceipt11Specified
        InvoiceAndReceipt
        opDFaktura
        opPurrering
    End Enum

    ''' <summary>
    ''' How an invoice was paid.
    ''' </summary>
    Public Enum EnumPaymentType
        opEnumOther
        opEnumCash
        opEnumCard
        opEnumCashCard
    End Enum

    ''' <summary>
    ''' A HELFO/NAV message's receipt (AppRec) state, as Sykemelding.SjekkStatus and cls_HELFO.SjekkRegningStatus give it
    ''' (Journal.ProcessJournalRow's sick-note icon, frm_NAV0807/frm_NAV0807_2019's lock); the values are those of the
    ''' AppRecStatus that 023's and 062's cls_HELFO/Sykemelding declare.
    ''' </summary>
    Public Enum AppRecStatus
        Manuell = -2
        Sendt = -1
        Ingen = 0
        OK = 1
        Avvist = 2
        Feil = 3
    End Enum

End Module
