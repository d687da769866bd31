' rptPurring, the reminder that modFaktura.PrintPurring and PrintPurringIs fill and print. rptIsPurring holds every
' member both printers set (header, dates, clinic lines C1-C6 and G1-G4, patient lines, giro fields, OCR, logo,
' tmpADOCon, objReminderItem) and its own Format code; the reminder is that report under the name its callers use.
Public Class rptPurring
    Inherits rptIsPurring
End Class
