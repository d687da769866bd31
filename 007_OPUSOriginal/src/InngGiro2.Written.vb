' Written from its callers: InngGiro2's organisation and export members call InvoiceExport unqualified (InngGiro2.5.vb imports
' OPUS.BusinessLogic.Facade.Economy); in this build that is 022's invoice export controller that Facade.Economy.InvoiceExport holds.
Partial Friend Class InngGiro2
    Private ReadOnly Property InvoiceExport As OPUS.BusinessLogic.Controllers.InvoiceExportController
        Get
            Return OPUS.BusinessLogic.Facade.Economy.InvoiceExport
        End Get
    End Property
End Class
