' For modP27Norway, modP27Ocr, modP27Sweden and modP27SEB: the section type that
' a read P27 section is stored with (InvoicePaymentSection.FileSectionType; 1 is the payment section
' of every file system, see modAutoReader.ReadSection) and the journal code of a read customer
' payment (2200, as BAutoReadRecord.CreateRecord gives it).
Partial Public Class BAutoReadHeader

    Public Enum AutoReadFileSectionType As Short
        PaymentData = 1
        DETAILS = 1
        Report = 1
    End Enum

End Class

Public Enum BAutoReadCustomerRecordCodes As Short
    Payment = 2200
End Enum
