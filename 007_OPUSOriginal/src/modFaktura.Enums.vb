' Enums of modFaktura that its callers use and no file holds, written from their uses.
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

End Module
