' The languages frmUtskriftFakturor chooses the invoice print by (OpusLang): DK, NO, SE and fi are
' OpusLang's indexes (Denmark 0, Norway 1, Sweden 2, Finland 3, as RallavikLangType); us and FR have no index in this
' version: new values that OpusLang never gives (4 is Holland, 5 all languages, 6 Iceland), so their branches do not run.
Friend Enum EnumOpusLang As Short
    DK = 0
    NO = 1
    SE = 2
    fi = 3
    us = 7 ' new
    FR = 8 ' new
End Enum

' The form's constructor, which runs the designer's InitializeComponent (Designer.vb); Service.GetPrintInvoicesList
' creates the form with New.
Partial Friend Class frmUtskriftFakturor
    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub
End Class

' What frmUtskriftFakturor's export to Svea Finans uses: the invoice export it calls unqualified,
' 022's controller that Facade.Economy.InvoiceExport holds (as InngGiro2's), and the actor type it compares a customer's with.
Partial Friend Class frmUtskriftFakturor
    Private ReadOnly Property InvoiceExport As OPUS.BusinessLogic.Controllers.InvoiceExportController
        Get
            Return OPUS.BusinessLogic.Facade.Economy.InvoiceExport
        End Get
    End Property

    Private Enum ActorTypeEnum
        PATIENT = OPUS.Data.Main.ActorType.Patient
    End Enum
End Class
