Option Strict On
Option Explicit On


Partial Public Class ProjectResources

    '<summary>
    '  Tilsvarer eigenskapen PrescriptionForm_lblFiAboutProhibitionOfRenewal for en lokalisert
    '  streng.
    '</summary>
    Public Shared ReadOnly Property PrescriptionForm_lblFiAboutProhibitionOfRenewal() As String
        Get
            Return ResourceManager.GetString("PrescriptionForm_lblFiAboutProhibitionOfRenewal", resourceCulture)
        End Get
    End Property

    '<summary>
    '  Tilsvarer eigenskapen PrescriptionForm_lblFiAboutStartUsing for en lokalisert streng.
    '</summary>
    Public Shared ReadOnly Property PrescriptionForm_lblFiAboutStartUsing() As String
        Get
            Return ResourceManager.GetString("PrescriptionForm_lblFiAboutStartUsing", resourceCulture)
        End Get
    End Property

    '<summary>
    '  Tilsvarer eigenskapen PrescriptionForm_lblFiReason for en lokalisert streng.
    '</summary>
    Public Shared ReadOnly Property PrescriptionForm_lblFiReason() As String
        Get
            Return ResourceManager.GetString("PrescriptionForm_lblFiReason", resourceCulture)
        End Get
    End Property

    '<summary>
    '  Look up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Public Shared ReadOnly Property Print() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Print", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '<summary>
    '  Tilsvarer eigenskapen PrintKelaNoRemiss for en lokalisert streng.
    '</summary>
    Public Shared ReadOnly Property PrintKelaNoRemiss() As String
        Get
            Return ResourceManager.GetString("PrintKelaNoRemiss", resourceCulture)
        End Get
    End Property

    '<summary>
    '  Tilsvarer eigenskapen Question_NumberOfEKelaToReturn for en lokalisert streng.
    '</summary>
    Public Shared ReadOnly Property Question_NumberOfEKelaToReturn() As String
        Get
            Return ResourceManager.GetString("Question_NumberOfEKelaToReturn", resourceCulture)
        End Get
    End Property

    '<summary>
    '  Tilsvarer eigenskapen RegBet_ExportedWarning for en lokalisert streng.
    '</summary>
    Public Shared ReadOnly Property RegBet_ExportedWarning() As String
        Get
            Return ResourceManager.GetString("RegBet_ExportedWarning", resourceCulture)
        End Get
    End Property

    '<summary>
    '  Tilsvarer eigenskapen RegBet_InvoiceAmount for en lokalisert streng.
    '</summary>
    Public Shared ReadOnly Property RegBet_InvoiceAmount() As String
        Get
            Return ResourceManager.GetString("RegBet_InvoiceAmount", resourceCulture)
        End Get
    End Property

    '<summary>
    '  Tilsvarer eigenskapen RegBet_RegisterRegress for en lokalisert streng.
    '</summary>
    Public Shared ReadOnly Property RegBet_RegisterRegress() As String
        Get
            Return ResourceManager.GetString("RegBet_RegisterRegress", resourceCulture)
        End Get
    End Property

    '<summary>
    '  Tilsvarer eigenskapen RegBet_RegisterRejectedPayment for en lokalisert streng.
    '</summary>
    Public Shared ReadOnly Property RegBet_RegisterRejectedPayment() As String
        Get
            Return ResourceManager.GetString("RegBet_RegisterRejectedPayment", resourceCulture)
        End Get
    End Property

    '<summary>
    '  Tilsvarer eigenskapen RegBet_RegressAmount for en lokalisert streng.
    '</summary>
    Public Shared ReadOnly Property RegBet_RegressAmount() As String
        Get
            Return ResourceManager.GetString("RegBet_RegressAmount", resourceCulture)
        End Get
    End Property

    '<summary>
    '  Tilsvarer eigenskapen RegBet_RegressAmountMustBeNegative for en lokalisert streng.
    '</summary>
    Public Shared ReadOnly Property RegBet_RegressAmountMustBeNegative() As String
        Get
            Return ResourceManager.GetString("RegBet_RegressAmountMustBeNegative", resourceCulture)
        End Get
    End Property

    '<summary>
    '  Tilsvarer eigenskapen RegBet_RegressRegistrationJournalText for en lokalisert streng.
    '</summary>
    Public Shared ReadOnly Property RegBet_RegressRegistrationJournalText() As String
        Get
            Return ResourceManager.GetString("RegBet_RegressRegistrationJournalText", resourceCulture)
        End Get
    End Property

    '<summary>
    '  Tilsvarer eigenskapen RegBet_RejectedPayment for en lokalisert streng.
    '</summary>
    Public Shared ReadOnly Property RegBet_RejectedPayment() As String
        Get
            Return ResourceManager.GetString("RegBet_RejectedPayment", resourceCulture)
        End Get
    End Property

    '<summary>
    '  Tilsvarer eigenskapen ResText_Active for en lokalisert streng.
    '</summary>
    Public Shared ReadOnly Property ResText_Active() As String
        Get
            Return ResourceManager.GetString("ResText_Active", resourceCulture)
        End Get
    End Property

    '<summary>
    '  Tilsvarer eigenskapen ResText_NotActive for en lokalisert streng.
    '</summary>
    Public Shared ReadOnly Property ResText_NotActive() As String
        Get
            Return ResourceManager.GetString("ResText_NotActive", resourceCulture)
        End Get
    End Property

    '<summary>
    '  Tilsvarer eigenskapen ResText_PaymentSurvey2 for en lokalisert streng.
    '</summary>
    Public Shared ReadOnly Property ResText_PaymentSurvey2() As String
        Get
            Return ResourceManager.GetString("ResText_PaymentSurvey2", resourceCulture)
        End Get
    End Property

    '<summary>
    '  Tilsvarer eigenskapen ResText_ProductID for en lokalisert streng.
    '</summary>
    Public Shared ReadOnly Property ResText_ProductID() As String
        Get
            Return ResourceManager.GetString("ResText_ProductID", resourceCulture)
        End Get
    End Property

    '<summary>
    '  Tilsvarer eigenskapen ResText_ReferencePrice for en lokalisert streng.
    '</summary>
    Public Shared ReadOnly Property ResText_ReferencePrice() As String
        Get
            Return ResourceManager.GetString("ResText_ReferencePrice", resourceCulture)
        End Get
    End Property

    '<summary>
    '  Tilsvarer eigenskapen ResText_TreatmentDate for en lokalisert streng.
    '</summary>
    Public Shared ReadOnly Property ResText_TreatmentDate() As String
        Get
            Return ResourceManager.GetString("ResText_TreatmentDate", resourceCulture)
        End Get
    End Property

    '<summary>
    '  Tilsvarer eigenskapen RestoreClaimWarningMessage for en lokalisert streng.
    '</summary>
    Public Shared ReadOnly Property RestoreClaimWarningMessage() As String
        Get
            Return ResourceManager.GetString("RestoreClaimWarningMessage", resourceCulture)
        End Get
    End Property

    '<summary>
    '  Tilsvarer eigenskapen RetrieveDentist for en lokalisert streng.
    '</summary>
    Public Shared ReadOnly Property RetrieveDentist() As String
        Get
            Return ResourceManager.GetString("RetrieveDentist", resourceCulture)
        End Get
    End Property

    '<summary>
    '  Tilsvarer eigenskapen RetrieveSpecialist for en lokalisert streng.
    '</summary>
    Public Shared ReadOnly Property RetrieveSpecialist() As String
        Get
            Return ResourceManager.GetString("RetrieveSpecialist", resourceCulture)
        End Get
    End Property

    '<summary>
    '  Look up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Public Shared ReadOnly Property Right() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Right", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '<summary>
    '  Tilsvarer eigenskapen rpt_CreditInoivce_Text for en lokalisert streng.
    '</summary>
    Public Shared ReadOnly Property rpt_CreditInoivce_Text() As String
        Get
            Return ResourceManager.GetString("rpt_CreditInoivce_Text", resourceCulture)
        End Get
    End Property

    '<summary>
    '  Tilsvarer eigenskapen rpt_TextToParentOf for en lokalisert streng.
    '</summary>
    Public Shared ReadOnly Property rpt_TextToParentOf() As String
        Get
            Return ResourceManager.GetString("rpt_TextToParentOf", resourceCulture)
        End Get
    End Property

    '<summary>
    '  Tilsvarer eigenskapen rptJournal_AuditEvent4210 for en lokalisert streng.
    '</summary>
    Public Shared ReadOnly Property rptJournal_AuditEvent4210() As String
        Get
            Return ResourceManager.GetString("rptJournal_AuditEvent4210", resourceCulture)
        End Get
    End Property

    '<summary>
    '  Tilsvarer eigenskapen rptJournal_lblJournalID for en lokalisert streng.
    '</summary>
    Public Shared ReadOnly Property rptJournal_lblJournalID() As String
        Get
            Return ResourceManager.GetString("rptJournal_lblJournalID", resourceCulture)
        End Get
    End Property

    '<summary>
    '  Tilsvarer eigenskapen rptJournal_lblUserID for en lokalisert streng.
    '</summary>
    Public Shared ReadOnly Property rptJournal_lblUserID() As String
        Get
            Return ResourceManager.GetString("rptJournal_lblUserID", resourceCulture)
        End Get
    End Property

    '<summary>
    '  Tilsvarer eigenskapen rptJournal_PrintedBy for en lokalisert streng.
    '</summary>
    Public Shared ReadOnly Property rptJournal_PrintedBy() As String
        Get
            Return ResourceManager.GetString("rptJournal_PrintedBy", resourceCulture)
        End Get
    End Property

    '<summary>
    '  Tilsvarer eigenskapen rptKjOrtSpes_PaymentPlan for en lokalisert streng.
    '</summary>
    Public Shared ReadOnly Property rptKjOrtSpes_PaymentPlan() As String
        Get
            Return ResourceManager.GetString("rptKjOrtSpes_PaymentPlan", resourceCulture)
        End Get
    End Property

    '<summary>
    '  Tilsvarer eigenskapen rptOverfor_BellarenId for en lokalisert streng.
    '</summary>
    Public Shared ReadOnly Property rptOverfor_BellarenId() As String
        Get
            Return ResourceManager.GetString("rptOverfor_BellarenId", resourceCulture)
        End Get
    End Property

    '<summary>
    '  Tilsvarer eigenskapen rptOverfor_lblAccount for en lokalisert streng.
    '</summary>
    Public Shared ReadOnly Property rptOverfor_lblAccount() As String
        Get
            Return ResourceManager.GetString("rptOverfor_lblAccount", resourceCulture)
        End Get
    End Property

    '<summary>
    '  Tilsvarer eigenskapen rptOverfor_lblAccountId for en lokalisert streng.
    '</summary>
    Public Shared ReadOnly Property rptOverfor_lblAccountId() As String
        Get
            Return ResourceManager.GetString("rptOverfor_lblAccountId", resourceCulture)
        End Get
    End Property

    '<summary>
    '  Tilsvarer eigenskapen rptOverfor_lblBalanceAccountId for en lokalisert streng.
    '</summary>
    Public Shared ReadOnly Property rptOverfor_lblBalanceAccountId() As String
        Get
            Return ResourceManager.GetString("rptOverfor_lblBalanceAccountId", resourceCulture)
        End Get
    End Property

    '<summary>
    '  Tilsvarer eigenskapen rptOverfor_lblBalanceAmount for en lokalisert streng.
    '</summary>
    Public Shared ReadOnly Property rptOverfor_lblBalanceAmount() As String
        Get
            Return ResourceManager.GetString("rptOverfor_lblBalanceAmount", resourceCulture)
        End Get
    End Property

    '<summary>
    '  Tilsvarer eigenskapen rptOverfor_lblComment for en lokalisert streng.
    '</summary>
    Public Shared ReadOnly Property rptOverfor_lblComment() As String
        Get
            Return ResourceManager.GetString("rptOverfor_lblComment", resourceCulture)
        End Get
    End Property

    '<summary>
    '  Tilsvarer eigenskapen rptOverfor_lblCompany for en lokalisert streng.
    '</summary>
    Public Shared ReadOnly Property rptOverfor_lblCompany() As String
        Get
            Return ResourceManager.GetString("rptOverfor_lblCompany", resourceCulture)
        End Get
    End Property

    '<summary>
    '  Tilsvarer eigenskapen rptOverfor_lblCreated for en lokalisert streng.
    '</summary>
    Public Shared ReadOnly Property rptOverfor_lblCreated() As String
        Get
            Return ResourceManager.GetString("rptOverfor_lblCreated", resourceCulture)
        End Get
    End Property

    '<summary>
    '  Tilsvarer eigenskapen rptOverfor_lblDocumentId for en lokalisert streng.
    '</summary>
    Public Shared ReadOnly Property rptOverfor_lblDocumentId() As String
        Get
            Return ResourceManager.GetString("rptOverfor_lblDocumentId", resourceCulture)
        End Get
    End Property

    '<summary>
    '  Tilsvarer eigenskapen rptOverfor_lblFinanceYear for en lokalisert streng.
    '</summary>
    Public Shared ReadOnly Property rptOverfor_lblFinanceYear() As String
        Get
            Return ResourceManager.GetString("rptOverfor_lblFinanceYear", resourceCulture)
        End Get
    End Property

    '<summary>
    '  Tilsvarer eigenskapen rptOverfor_lblHeader for en lokalisert streng.
    '</summary>
    Public Shared ReadOnly Property rptOverfor_lblHeader() As String
        Get
            Return ResourceManager.GetString("rptOverfor_lblHeader", resourceCulture)
        End Get
    End Property

    '<summary>
    '  Tilsvarer eigenskapen rptOverfor_lblRequestId for en lokalisert streng.
    '</summary>
    Public Shared ReadOnly Property rptOverfor_lblRequestId() As String
        Get
            Return ResourceManager.GetString("rptOverfor_lblRequestId", resourceCulture)
        End Get
    End Property

    '<summary>
    '  Tilsvarer eigenskapen rptOverfor_lblStatus for en lokalisert streng.
    '</summary>
    Public Shared ReadOnly Property rptOverfor_lblStatus() As String
        Get
            Return ResourceManager.GetString("rptOverfor_lblStatus", resourceCulture)
        End Get
    End Property

    '<summary>
    '  Tilsvarer eigenskapen rptOverfor_lblTransactionDate for en lokalisert streng.
    '</summary>
    Public Shared ReadOnly Property rptOverfor_lblTransactionDate() As String
        Get
            Return ResourceManager.GetString("rptOverfor_lblTransactionDate", resourceCulture)
        End Get
    End Property

    '<summary>
    '  Tilsvarer eigenskapen RPTRegn_PrintWithAddress for en lokalisert streng.
    '</summary>
    Public Shared ReadOnly Property RPTRegn_PrintWithAddress() As String
        Get
            Return ResourceManager.GetString("RPTRegn_PrintWithAddress", resourceCulture)
        End Get
    End Property

    '<summary>
    '  Tilsvarer eigenskapen RPTRegn_PrintWithNames for en lokalisert streng.
    '</summary>
    Public Shared ReadOnly Property RPTRegn_PrintWithNames() As String
        Get
            Return ResourceManager.GetString("RPTRegn_PrintWithNames", resourceCulture)
        End Get
    End Property

    '<summary>
    '  Look up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Public Shared ReadOnly Property Save() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Save", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '<summary>
    '  Tilsvarer eigenskapen SendFileToKela for en lokalisert streng.
    '</summary>
    Public Shared ReadOnly Property SendFileToKela() As String
        Get
            Return ResourceManager.GetString("SendFileToKela", resourceCulture)
        End Get
    End Property

    '<summary>
    '  Look up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Public Shared ReadOnly Property Settings() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Settings", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '<summary>
    '  Tilsvarer eigenskapen Sidexis_QuestionIncompleteSSN for en lokalisert streng.
    '</summary>
    Public Shared ReadOnly Property Sidexis_QuestionIncompleteSSN() As String
        Get
            Return ResourceManager.GetString("Sidexis_QuestionIncompleteSSN", resourceCulture)
        End Get
    End Property

    '<summary>
    '  Tilsvarer eigenskapen Sidexis_WarningIncompleteSSN for en lokalisert streng.
    '</summary>
    Public Shared ReadOnly Property Sidexis_WarningIncompleteSSN() As String
        Get
            Return ResourceManager.GetString("Sidexis_WarningIncompleteSSN", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1() As String
        Get
            Return ResourceManager.GetString("str1", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str10() As String
        Get
            Return ResourceManager.GetString("str10", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str100() As String
        Get
            Return ResourceManager.GetString("str100", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1000() As String
        Get
            Return ResourceManager.GetString("str1000", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str10000() As String
        Get
            Return ResourceManager.GetString("str10000", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str10001() As String
        Get
            Return ResourceManager.GetString("str10001", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str10002() As String
        Get
            Return ResourceManager.GetString("str10002", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str10003() As String
        Get
            Return ResourceManager.GetString("str10003", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str10004() As String
        Get
            Return ResourceManager.GetString("str10004", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str10005() As String
        Get
            Return ResourceManager.GetString("str10005", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str10006() As String
        Get
            Return ResourceManager.GetString("str10006", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str10007() As String
        Get
            Return ResourceManager.GetString("str10007", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str10008() As String
        Get
            Return ResourceManager.GetString("str10008", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str10009() As String
        Get
            Return ResourceManager.GetString("str10009", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1001() As String
        Get
            Return ResourceManager.GetString("str1001", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str10010() As String
        Get
            Return ResourceManager.GetString("str10010", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str10011() As String
        Get
            Return ResourceManager.GetString("str10011", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str10012() As String
        Get
            Return ResourceManager.GetString("str10012", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str10013() As String
        Get
            Return ResourceManager.GetString("str10013", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str10014() As String
        Get
            Return ResourceManager.GetString("str10014", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str10015() As String
        Get
            Return ResourceManager.GetString("str10015", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str10016() As String
        Get
            Return ResourceManager.GetString("str10016", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str10017() As String
        Get
            Return ResourceManager.GetString("str10017", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str10018() As String
        Get
            Return ResourceManager.GetString("str10018", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str10019() As String
        Get
            Return ResourceManager.GetString("str10019", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1002() As String
        Get
            Return ResourceManager.GetString("str1002", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str10020() As String
        Get
            Return ResourceManager.GetString("str10020", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str10021() As String
        Get
            Return ResourceManager.GetString("str10021", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str10022() As String
        Get
            Return ResourceManager.GetString("str10022", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str10023() As String
        Get
            Return ResourceManager.GetString("str10023", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str10024() As String
        Get
            Return ResourceManager.GetString("str10024", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str10025() As String
        Get
            Return ResourceManager.GetString("str10025", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str10026() As String
        Get
            Return ResourceManager.GetString("str10026", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str10027() As String
        Get
            Return ResourceManager.GetString("str10027", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str10028() As String
        Get
            Return ResourceManager.GetString("str10028", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str10029() As String
        Get
            Return ResourceManager.GetString("str10029", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1003() As String
        Get
            Return ResourceManager.GetString("str1003", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str10030() As String
        Get
            Return ResourceManager.GetString("str10030", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str10031() As String
        Get
            Return ResourceManager.GetString("str10031", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str10032() As String
        Get
            Return ResourceManager.GetString("str10032", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str10033() As String
        Get
            Return ResourceManager.GetString("str10033", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str10034() As String
        Get
            Return ResourceManager.GetString("str10034", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str10035() As String
        Get
            Return ResourceManager.GetString("str10035", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str10036() As String
        Get
            Return ResourceManager.GetString("str10036", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str10037() As String
        Get
            Return ResourceManager.GetString("str10037", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str10038() As String
        Get
            Return ResourceManager.GetString("str10038", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str10039() As String
        Get
            Return ResourceManager.GetString("str10039", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1004() As String
        Get
            Return ResourceManager.GetString("str1004", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str10040() As String
        Get
            Return ResourceManager.GetString("str10040", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str10041() As String
        Get
            Return ResourceManager.GetString("str10041", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str10042() As String
        Get
            Return ResourceManager.GetString("str10042", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str10043() As String
        Get
            Return ResourceManager.GetString("str10043", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str10044() As String
        Get
            Return ResourceManager.GetString("str10044", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str10045() As String
        Get
            Return ResourceManager.GetString("str10045", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str10046() As String
        Get
            Return ResourceManager.GetString("str10046", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str10047() As String
        Get
            Return ResourceManager.GetString("str10047", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str10048() As String
        Get
            Return ResourceManager.GetString("str10048", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str10049() As String
        Get
            Return ResourceManager.GetString("str10049", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1005() As String
        Get
            Return ResourceManager.GetString("str1005", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str10050() As String
        Get
            Return ResourceManager.GetString("str10050", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str10051() As String
        Get
            Return ResourceManager.GetString("str10051", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str10052() As String
        Get
            Return ResourceManager.GetString("str10052", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str10053() As String
        Get
            Return ResourceManager.GetString("str10053", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str10054() As String
        Get
            Return ResourceManager.GetString("str10054", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str10055() As String
        Get
            Return ResourceManager.GetString("str10055", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str10056() As String
        Get
            Return ResourceManager.GetString("str10056", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str10057() As String
        Get
            Return ResourceManager.GetString("str10057", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1006() As String
        Get
            Return ResourceManager.GetString("str1006", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1007() As String
        Get
            Return ResourceManager.GetString("str1007", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1008() As String
        Get
            Return ResourceManager.GetString("str1008", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1009() As String
        Get
            Return ResourceManager.GetString("str1009", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str101() As String
        Get
            Return ResourceManager.GetString("str101", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1010() As String
        Get
            Return ResourceManager.GetString("str1010", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str10100() As String
        Get
            Return ResourceManager.GetString("str10100", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str10101() As String
        Get
            Return ResourceManager.GetString("str10101", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str10102() As String
        Get
            Return ResourceManager.GetString("str10102", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str10103() As String
        Get
            Return ResourceManager.GetString("str10103", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str10104() As String
        Get
            Return ResourceManager.GetString("str10104", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str10105() As String
        Get
            Return ResourceManager.GetString("str10105", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str10106() As String
        Get
            Return ResourceManager.GetString("str10106", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str10107() As String
        Get
            Return ResourceManager.GetString("str10107", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str10108() As String
        Get
            Return ResourceManager.GetString("str10108", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str10109() As String
        Get
            Return ResourceManager.GetString("str10109", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1011() As String
        Get
            Return ResourceManager.GetString("str1011", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str10110() As String
        Get
            Return ResourceManager.GetString("str10110", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str10111() As String
        Get
            Return ResourceManager.GetString("str10111", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str10112() As String
        Get
            Return ResourceManager.GetString("str10112", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str10113() As String
        Get
            Return ResourceManager.GetString("str10113", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str10114() As String
        Get
            Return ResourceManager.GetString("str10114", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1012() As String
        Get
            Return ResourceManager.GetString("str1012", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1013() As String
        Get
            Return ResourceManager.GetString("str1013", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1014() As String
        Get
            Return ResourceManager.GetString("str1014", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1015() As String
        Get
            Return ResourceManager.GetString("str1015", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1016() As String
        Get
            Return ResourceManager.GetString("str1016", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1017() As String
        Get
            Return ResourceManager.GetString("str1017", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1018() As String
        Get
            Return ResourceManager.GetString("str1018", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1019() As String
        Get
            Return ResourceManager.GetString("str1019", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str102() As String
        Get
            Return ResourceManager.GetString("str102", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1020() As String
        Get
            Return ResourceManager.GetString("str1020", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1021() As String
        Get
            Return ResourceManager.GetString("str1021", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1022() As String
        Get
            Return ResourceManager.GetString("str1022", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1023() As String
        Get
            Return ResourceManager.GetString("str1023", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1024() As String
        Get
            Return ResourceManager.GetString("str1024", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1025() As String
        Get
            Return ResourceManager.GetString("str1025", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1026() As String
        Get
            Return ResourceManager.GetString("str1026", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1027() As String
        Get
            Return ResourceManager.GetString("str1027", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1028() As String
        Get
            Return ResourceManager.GetString("str1028", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1029() As String
        Get
            Return ResourceManager.GetString("str1029", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str103() As String
        Get
            Return ResourceManager.GetString("str103", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1030() As String
        Get
            Return ResourceManager.GetString("str1030", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1031() As String
        Get
            Return ResourceManager.GetString("str1031", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1032() As String
        Get
            Return ResourceManager.GetString("str1032", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1033() As String
        Get
            Return ResourceManager.GetString("str1033", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1034() As String
        Get
            Return ResourceManager.GetString("str1034", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1035() As String
        Get
            Return ResourceManager.GetString("str1035", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1036() As String
        Get
            Return ResourceManager.GetString("str1036", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1037() As String
        Get
            Return ResourceManager.GetString("str1037", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1038() As String
        Get
            Return ResourceManager.GetString("str1038", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1039() As String
        Get
            Return ResourceManager.GetString("str1039", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str104() As String
        Get
            Return ResourceManager.GetString("str104", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1040() As String
        Get
            Return ResourceManager.GetString("str1040", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1041() As String
        Get
            Return ResourceManager.GetString("str1041", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1042() As String
        Get
            Return ResourceManager.GetString("str1042", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1043() As String
        Get
            Return ResourceManager.GetString("str1043", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1044() As String
        Get
            Return ResourceManager.GetString("str1044", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1045() As String
        Get
            Return ResourceManager.GetString("str1045", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1046() As String
        Get
            Return ResourceManager.GetString("str1046", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1047() As String
        Get
            Return ResourceManager.GetString("str1047", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1048() As String
        Get
            Return ResourceManager.GetString("str1048", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1049() As String
        Get
            Return ResourceManager.GetString("str1049", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str105() As String
        Get
            Return ResourceManager.GetString("str105", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1050() As String
        Get
            Return ResourceManager.GetString("str1050", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1051() As String
        Get
            Return ResourceManager.GetString("str1051", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1052() As String
        Get
            Return ResourceManager.GetString("str1052", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1053() As String
        Get
            Return ResourceManager.GetString("str1053", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1054() As String
        Get
            Return ResourceManager.GetString("str1054", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1055() As String
        Get
            Return ResourceManager.GetString("str1055", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1056() As String
        Get
            Return ResourceManager.GetString("str1056", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1057() As String
        Get
            Return ResourceManager.GetString("str1057", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1058() As String
        Get
            Return ResourceManager.GetString("str1058", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1059() As String
        Get
            Return ResourceManager.GetString("str1059", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str106() As String
        Get
            Return ResourceManager.GetString("str106", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1060() As String
        Get
            Return ResourceManager.GetString("str1060", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1061() As String
        Get
            Return ResourceManager.GetString("str1061", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1062() As String
        Get
            Return ResourceManager.GetString("str1062", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1063() As String
        Get
            Return ResourceManager.GetString("str1063", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1064() As String
        Get
            Return ResourceManager.GetString("str1064", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1065() As String
        Get
            Return ResourceManager.GetString("str1065", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1066() As String
        Get
            Return ResourceManager.GetString("str1066", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1067() As String
        Get
            Return ResourceManager.GetString("str1067", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1068() As String
        Get
            Return ResourceManager.GetString("str1068", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1069() As String
        Get
            Return ResourceManager.GetString("str1069", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str107() As String
        Get
            Return ResourceManager.GetString("str107", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1070() As String
        Get
            Return ResourceManager.GetString("str1070", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1071() As String
        Get
            Return ResourceManager.GetString("str1071", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1072() As String
        Get
            Return ResourceManager.GetString("str1072", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1073() As String
        Get
            Return ResourceManager.GetString("str1073", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1074() As String
        Get
            Return ResourceManager.GetString("str1074", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1075() As String
        Get
            Return ResourceManager.GetString("str1075", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1076() As String
        Get
            Return ResourceManager.GetString("str1076", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1077() As String
        Get
            Return ResourceManager.GetString("str1077", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1078() As String
        Get
            Return ResourceManager.GetString("str1078", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1079() As String
        Get
            Return ResourceManager.GetString("str1079", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str108() As String
        Get
            Return ResourceManager.GetString("str108", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1080() As String
        Get
            Return ResourceManager.GetString("str1080", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1081() As String
        Get
            Return ResourceManager.GetString("str1081", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1082() As String
        Get
            Return ResourceManager.GetString("str1082", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1083() As String
        Get
            Return ResourceManager.GetString("str1083", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1084() As String
        Get
            Return ResourceManager.GetString("str1084", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1085() As String
        Get
            Return ResourceManager.GetString("str1085", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1086() As String
        Get
            Return ResourceManager.GetString("str1086", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1087() As String
        Get
            Return ResourceManager.GetString("str1087", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1088() As String
        Get
            Return ResourceManager.GetString("str1088", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1089() As String
        Get
            Return ResourceManager.GetString("str1089", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str109() As String
        Get
            Return ResourceManager.GetString("str109", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1090() As String
        Get
            Return ResourceManager.GetString("str1090", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1091() As String
        Get
            Return ResourceManager.GetString("str1091", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1092() As String
        Get
            Return ResourceManager.GetString("str1092", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1093() As String
        Get
            Return ResourceManager.GetString("str1093", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1094() As String
        Get
            Return ResourceManager.GetString("str1094", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1095() As String
        Get
            Return ResourceManager.GetString("str1095", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1096() As String
        Get
            Return ResourceManager.GetString("str1096", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1097() As String
        Get
            Return ResourceManager.GetString("str1097", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1098() As String
        Get
            Return ResourceManager.GetString("str1098", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1099() As String
        Get
            Return ResourceManager.GetString("str1099", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str11() As String
        Get
            Return ResourceManager.GetString("str11", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str110() As String
        Get
            Return ResourceManager.GetString("str110", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1100() As String
        Get
            Return ResourceManager.GetString("str1100", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1101() As String
        Get
            Return ResourceManager.GetString("str1101", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1102() As String
        Get
            Return ResourceManager.GetString("str1102", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1103() As String
        Get
            Return ResourceManager.GetString("str1103", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1104() As String
        Get
            Return ResourceManager.GetString("str1104", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1105() As String
        Get
            Return ResourceManager.GetString("str1105", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1106() As String
        Get
            Return ResourceManager.GetString("str1106", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1107() As String
        Get
            Return ResourceManager.GetString("str1107", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1108() As String
        Get
            Return ResourceManager.GetString("str1108", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1109() As String
        Get
            Return ResourceManager.GetString("str1109", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str111() As String
        Get
            Return ResourceManager.GetString("str111", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1110() As String
        Get
            Return ResourceManager.GetString("str1110", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1111() As String
        Get
            Return ResourceManager.GetString("str1111", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1112() As String
        Get
            Return ResourceManager.GetString("str1112", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1113() As String
        Get
            Return ResourceManager.GetString("str1113", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1114() As String
        Get
            Return ResourceManager.GetString("str1114", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1115() As String
        Get
            Return ResourceManager.GetString("str1115", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1116() As String
        Get
            Return ResourceManager.GetString("str1116", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1117() As String
        Get
            Return ResourceManager.GetString("str1117", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1118() As String
        Get
            Return ResourceManager.GetString("str1118", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1119() As String
        Get
            Return ResourceManager.GetString("str1119", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str112() As String
        Get
            Return ResourceManager.GetString("str112", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1120() As String
        Get
            Return ResourceManager.GetString("str1120", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1121() As String
        Get
            Return ResourceManager.GetString("str1121", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1122() As String
        Get
            Return ResourceManager.GetString("str1122", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1123() As String
        Get
            Return ResourceManager.GetString("str1123", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1124() As String
        Get
            Return ResourceManager.GetString("str1124", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1125() As String
        Get
            Return ResourceManager.GetString("str1125", resourceCulture)
        End Get
    End Property

End Class
