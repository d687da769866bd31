' Carries two integers, InvoiceNumber and InvoicedLineId, as read-write properties over private
' fields with no checks, so each reads zero until set.
Namespace Forms
''' <summary>
''' Friend limits use to code in the same assembly.
''' </summary>
Friend Class SjukraInvoiceCreationResult
    Private _InvoiceNumber As Integer
    Public Property InvoiceNumber() As Integer
        Get
            Return Me._InvoiceNumber
        End Get
        Set(ByVal Value As Integer)
            Me._InvoiceNumber = Value
        End Set
    End Property
    Private _InvoicedLineId As Integer
    Public Property InvoicedLineId() As Integer
        Get
            Return Me._InvoicedLineId
        End Get
        Set(ByVal Value As Integer)
            Me._InvoicedLineId = Value
        End Set
    End Property
End Class
End Namespace
