Partial Friend Class InngGiro2
    Inherits OPUS.UI.General.frmBase

    Public WithEvents rdioBtnAllInvoicesOpt As OPUS.UI.General.OpusRadioButton
    Public WithEvents rdioBtnPatientInvoicesOpt As OPUS.UI.General.OpusRadioButton

    Private Enum Cols
        ''' <summary>
        ''' F0: Id as Integer
        ''' </summary>
        ID = 0
        ''' <summary>
        ''' F1: VID as Integer
        ''' </summary>
        BID = 1
        ''' <summary>
        ''' F2: Invoice Number as String: "00001234"
        ''' </summary>
        Invoice = 2 'InvoiceNumber
        ''' <summary>
        ''' F3: Patient Journalnummer as Integer
        ''' </summary>
        PatNo = 3
        ''' <summary>
        ''' F4: OCR as String "12345678901231234567890123"
        ''' </summary>
        OCR = 4
        ''' <summary>
        ''' F5: Pasientnavnet som last name first person name: "LASTNAME, FIRSTNAME"
        ''' </summary>
        PatName = 5   'LastName, FirstName
        ''' <summary>
        ''' F6: Dead person
        ''' </summary>
        Dead = 6
        ''' <summary>
        ''' F7: FakturaDato format as Date "YYMMDD"
        ''' </summary>
        InvoiceDate = 7   'Format is "YYMMDD"
        ''' <summary>
        ''' F8: DueAmount as Double 1 234.00  - formatted with normal formatting:  F, F2 and N2 except true thousand separator is used.
        ''' </summary>
        DueAmount = 8
        ''' <summary>
        ''' F9: TextStatus display value as String: "Status"
        ''' </summary>
        Status = 9
        ''' <summary>
        ''' F10: Exportstatus as Integer
        ''' </summary>
        Exp = 10
        ''' <summary>
        ''' F11: Betaling sid as Integer
        ''' </summary>
        BetID = 11
        ''' <summary>
        ''' F12: ForfallsDato as Date "YYMMDD"
        ''' </summary>
        DueDate = 12
        ''' <summary>
        ''' F13: FakturaFallt as String: "XX Dager": "test"
        ''' </summary>
        PastDueDate = 13
        ''' <summary>
        ''' F14: Reminder "X. Purring"
        ''' </summary>
        Reminder = 14
        ''' <summary>
        ''' F15: UnitId as Integer
        ''' </summary>
        RID = 15
        ''' <summary>
        ''' F16:PatientId as Integer 
        ''' </summary>
        PID = 16
        ''' <summary>
        ''' F17: FirstName as String
        ''' </summary>
        PatFirstName = 17
        ''' <summary>
        ''' F18: LastName as String
        ''' </summary>
        PatLastName = 18
        ''' <summary>
        ''' F19: Adress as String
        ''' </summary>
        PatAdr1 = 19
        ''' <summary>
        ''' F20: Adress2 as String
        ''' </summary>
        PatAdr2 = 20
        ''' <summary>
        ''' F21: PostOff as String
        ''' </summary>
        PatPostalOfficeNo = 21
        ''' <summary>
        ''' F22: InvoiceAmount as Double 1 234.00  - formatted with normal formatting:  F, F2 and N2 except true thousand separator is used.
        ''' </summary>
        InvoiceAmount = 22
        ''' <summary>
        ''' F23: purring planlagt false, or true
        ''' </summary>
        Planned = 23
        ''' <summary>
        ''' F24: Serial number  - same as GridrowNumber: "1, 2 ..." Can be used as a sorting column instead of InvoiceNumber
        ''' </summary>
        No = 24
        ''' <summary>
        ''' F25: Delivered serial number: OPUS: "1/1, ...3/22 ", SVEA ..."
        ''' </summary>
        NoX = 25
        ''' <summary>
        ''' F26: Leveres etter injisert tekst fra: Opus, Boost...
        ''' </summary>
        ExportedTo = 26
    End Enum

    Public ElderixIds As List(Of Integer)
    Public ElderixFunction As String
    Public ElderixParameter As String
    Public IsStartedFromElderix As Boolean

 


End Class
