' Carries one payment line read from a file: amount, payment date, OCR reference, raw record text,
' a success flag, a code, a rejected-payment flag and optional customer details, plus several IDs.
' The two CreateRecord factories build records and ask DBAutoRead whether the OCR and date match a
' rejected payment. SaveData in BAutoReadHeaders later passes the payment fields, the customer
' fields, Code and RejectedPayment to AddNewRecord. The ID properties are not part of that call.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
<System.Runtime.InteropServices.ProgId("BAutoReadRecord_NET.BAutoReadRecord")> Public Class BAutoReadRecord

    Private mlngInvoicePaymentRecordID As Integer
    Private mlngInvoicePaymentSection_ID As Integer
    Private mlngBetaling_ID As Integer
    Private mlngJournal_ID As Integer
    Private mdblAmount As Double
    Private mdtmPayDate As Date
    Private mbSuccess As Boolean
    Private mstrRecordText As String
    ''' <summary>
    ''' The first CreateRecord also copies this into RecordText. Together with PayDate, it is the
    ''' key that IsRejectedPayment receives.
    ''' </summary>
    Private mstrOCR As String
    Private mstrCustomerInfo As String
    Private mstrCustomerName As String
    Private mstrCustomerAddress As String
    Private mstrCustomerPostalCode As String
    Private mstrCustomerCity As String
    Private mstrCustomerOrgNo As String
    ''' <summary>
    ''' Set by CreateRecord to either the caller's code or 2200, and passed to AddNewRecord
    ''' unchanged.
    ''' </summary>
    Private _code As Short
    ''' <summary>
    ''' Filled once from DBAutoRead.IsRejectedPayment when the record is created. Nothing in this
    ''' class recomputes it if OCR or PayDate change later.
    ''' </summary>
    Private _rejectedPayment As Boolean

    Public ReadOnly Property InvoicePaymentRecordID() As Integer
        Get
            InvoicePaymentRecordID = mlngInvoicePaymentRecordID
        End Get
    End Property

    Public Property InvoicePaymentSection_ID() As Integer
        Get
            InvoicePaymentSection_ID = mlngInvoicePaymentSection_ID
        End Get
        Set(ByVal Value As Integer)
            mlngInvoicePaymentSection_ID = Value
        End Set
    End Property

    Public Property Betaling_ID() As Integer
        Get
            Betaling_ID = mlngBetaling_ID
        End Get
        Set(ByVal Value As Integer)
            mlngBetaling_ID = Value
        End Set
    End Property

    Public Property Journal_ID() As Integer
        Get
            Journal_ID = mlngJournal_ID
        End Get
        Set(ByVal Value As Integer)
            mlngJournal_ID = Value
        End Set
    End Property

    Public Property Amount() As Double
        Get
            Amount = mdblAmount
        End Get
        Set(ByVal Value As Double)
            mdblAmount = Value
        End Set
    End Property

    Public Property PayDate() As Date
        Get
            PayDate = mdtmPayDate
        End Get
        Set(ByVal Value As Date)
            mdtmPayDate = Value
        End Set
    End Property

    Public Property Success() As Boolean
        Get
            Success = mbSuccess
        End Get
        Set(ByVal Value As Boolean)
            mbSuccess = Value
        End Set
    End Property

    Public Property RecordText() As String
        Get
            RecordText = mstrRecordText
        End Get
        Set(ByVal Value As String)
            mstrRecordText = Value
        End Set
    End Property

    Public Property OCR() As String
        Get
            OCR = mstrOCR
        End Get
        Set(ByVal Value As String)
            mstrOCR = Value
        End Set
    End Property

    Public Property CustomerInfo() As String
        Get
            CustomerInfo = mstrCustomerInfo
        End Get
        Set(ByVal Value As String)
            mstrCustomerInfo = Value
        End Set
    End Property

    Public Property CustomerName() As String
        Get
            CustomerName = mstrCustomerName
        End Get
        Set(ByVal Value As String)
            mstrCustomerName = Value
        End Set
    End Property

    Public Property CustomerAddress() As String
        Get
            CustomerAddress = mstrCustomerAddress
        End Get
        Set(ByVal Value As String)
            mstrCustomerAddress = Value
        End Set
    End Property

    Public Property CustomerPostalCode() As String
        Get
            CustomerPostalCode = mstrCustomerPostalCode
        End Get
        Set(ByVal Value As String)
            mstrCustomerPostalCode = Value
        End Set
    End Property

    Public Property CustomerCity() As String
        Get
            CustomerCity = mstrCustomerCity
        End Get
        Set(ByVal Value As String)
            mstrCustomerCity = Value
        End Set
    End Property

    Public Property CustomerOrgNo() As String
        Get
            CustomerOrgNo = mstrCustomerOrgNo
        End Get
        Set(ByVal Value As String)
            mstrCustomerOrgNo = Value
        End Set
    End Property

    Public Property Code() As Short
        Get
            Code = _code
        End Get
        Set(ByVal Value As Short)
            _code = Value
        End Set
    End Property

    Public Property RejectedPayment() As Boolean
        Get
            RejectedPayment = _rejectedPayment
        End Get
        Set(ByVal Value As Boolean)
            _rejectedPayment = Value
        End Set
    End Property

    ''' <summary>
    ''' Builds a record for a line that carries customer address data. The OCR doubles as RecordText
    ''' and Code is fixed at 2200. RejectedPayment is looked up through dbAutoRead, so dbAutoRead
    ''' must be an instance, and every call makes that lookup. CustomerInfo and CustomerOrgNo are
    ''' not set, so they reach AddNewRecord as Nothing.
    ''' </summary>
    Public Shared Function CreateRecord(ByVal amount As Double, ByVal payDate As Date, ByVal ocr As String, ByVal success As Boolean, ByVal customerName As String, ByVal customerAddress As String, ByVal customerPostalCode As String, ByVal customerCity As String, ByVal dbAutoRead As DBAutoRead) As BAutoReadRecord
        Return New BAutoReadRecord() With { _
          .Amount = amount, _
          .PayDate = payDate, _
          .OCR = ocr, _
          .RecordText = ocr, _
          .Success = success, _
          .Code = 2200S, _
          .RejectedPayment = dbAutoRead.IsRejectedPayment(ocr, payDate), _
          .CustomerName = customerName, _
          .CustomerAddress = customerAddress, _
          .CustomerPostalCode = customerPostalCode, _
          .CustomerCity = customerCity _
         }
    End Function

    ''' <summary>
    ''' Builds a record whose text and code come from the caller, leaving every customer field as
    ''' Nothing. The rejected flag comes from the same ocr and payDate lookup as in the other
    ''' overload.
    ''' </summary>
    Public Shared Function CreateRecord(ByVal amount As Double, ByVal payDate As Date, ByVal ocr As String, ByVal recordText As String, ByVal success As Boolean, ByVal code As Short, ByVal dbAutoRead As DBAutoRead) As BAutoReadRecord
        Return New BAutoReadRecord() With { _
         .Amount = amount, _
         .PayDate = payDate, _
         .OCR = ocr, _
         .RecordText = recordText, _
         .Success = success, _
         .Code = code, _
         .RejectedPayment = dbAutoRead.IsRejectedPayment(ocr, payDate) _
        }
    End Function
End Class
