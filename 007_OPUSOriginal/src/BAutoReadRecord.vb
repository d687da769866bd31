Option Strict Off
Option Explicit On
''' <summary>
''' One payment record in a section. SaveData stores only the amount, pay date, success flag, text
''' and customer fields. OCR, Betaling_ID, Journal_ID and InvoicePaymentSection_ID are not passed on
''' there.
''' </summary>
<System.Runtime.InteropServices.ProgId("BAutoReadRecord_NET.BAutoReadRecord")> Public Class BAutoReadRecord
	
	''' <summary>
	''' This field is never assigned here, so it keeps the Integer default of 0.
	''' </summary>
	Private mlngInvoicePaymentRecordID As Integer
	''' <summary>
	''' Read-only, and nothing in this class writes the backing field, so it reads 0.
	''' </summary>
	Public ReadOnly Property InvoicePaymentRecordID() As Integer
		Get
			InvoicePaymentRecordID = mlngInvoicePaymentRecordID
		End Get
	End Property
	
	''' <summary>
	''' Every setter in this class stores its value as given, with no range or null check. A
	''' negative ID or a Nothing string is kept as is.
	''' </summary>
	Private mlngInvoicePaymentSection_ID As Integer
	Public Property InvoicePaymentSection_ID() As Integer
		Get
			InvoicePaymentSection_ID = mlngInvoicePaymentSection_ID
		End Get
		Set(ByVal Value As Integer)
			mlngInvoicePaymentSection_ID = Value
		End Set
	End Property
	
	''' <summary>
	''' Holds whatever the caller sets. Nothing in this class reads it.
	''' </summary>
	Private mlngBetaling_ID As Integer
	Public Property Betaling_ID() As Integer
		Get
			Betaling_ID = mlngBetaling_ID
		End Get
		Set(ByVal Value As Integer)
			mlngBetaling_ID = Value
		End Set
	End Property
	
	''' <summary>
	''' Like Betaling_ID, this value is only stored and returned.
	''' </summary>
	Private mlngJournal_ID As Integer
	Public Property Journal_ID() As Integer
		Get
			Journal_ID = mlngJournal_ID
		End Get
		Set(ByVal Value As Integer)
			mlngJournal_ID = Value
		End Set
	End Property
	
	
	''' <summary>
	''' Double is binary floating point, so an amount such as 0.1 is held approximately. Sums of
	''' many amounts can drift in the last digits.
	''' </summary>
	Private mdblAmount As Double
	Public Property Amount() As Double
		Get
			Amount = mdblAmount
		End Get
		Set(ByVal Value As Double)
			mdblAmount = Value
		End Set
	End Property
	
	''' <summary>
	''' Until it is set, this holds the default Date value, not the current date.
	''' </summary>
	Private mdtmPayDate As Date
	Public Property PayDate() As Date
		Get
			PayDate = mdtmPayDate
		End Get
		Set(ByVal Value As Date)
			mdtmPayDate = Value
		End Set
	End Property
	
	''' <summary>
	''' Defaults to False, so a record reads as unsuccessful until a caller sets it.
	''' </summary>
	Private mbSuccess As Boolean
	Public Property Success() As Boolean
		Get
			Success = mbSuccess
		End Get
		Set(ByVal Value As Boolean)
			mbSuccess = Value
		End Set
	End Property
	
	''' <summary>
	''' Like every String field here, this is Nothing until it is set.
	''' </summary>
	Private mstrRecordText As String
	Public Property RecordText() As String
		Get
			RecordText = mstrRecordText
		End Get
		Set(ByVal Value As String)
			mstrRecordText = Value
		End Set
	End Property
	
	''' <summary>
	''' Kept on the record but not passed on by SaveData, so a changed value here is not stored by
	''' that call.
	''' </summary>
	Private mstrOCR As String
	Public Property OCR() As String
		Get
			OCR = mstrOCR
		End Get
		Set(ByVal Value As String)
			mstrOCR = Value
		End Set
	End Property
	
	''' <summary>
	''' The customer fields below are independent strings, and no method here checks that they
	''' agree.
	''' </summary>
	Private mstrCustomerInfo As String
	Public Property CustomerInfo() As String
		Get
			CustomerInfo = mstrCustomerInfo
		End Get
		Set(ByVal Value As String)
			mstrCustomerInfo = Value
		End Set
	End Property
	
	Private mstrCustomerName As String
	Public Property CustomerName() As String
		Get
			CustomerName = mstrCustomerName
		End Get
		Set(ByVal Value As String)
			mstrCustomerName = Value
		End Set
	End Property
	
	Private mstrCustomerAddress As String
	Public Property CustomerAddress() As String
		Get
			CustomerAddress = mstrCustomerAddress
		End Get
		Set(ByVal Value As String)
			mstrCustomerAddress = Value
		End Set
	End Property
	
	''' <summary>
	''' The postal code is held as a String, so leading zeros are kept exactly as set.
	''' </summary>
	Private mstrCustomerPostalCode As String
	Public Property CustomerPostalCode() As String
		Get
			CustomerPostalCode = mstrCustomerPostalCode
		End Get
		Set(ByVal Value As String)
			mstrCustomerPostalCode = Value
		End Set
	End Property
	
	Private mstrCustomerCity As String
	Public Property CustomerCity() As String
		Get
			CustomerCity = mstrCustomerCity
		End Get
		Set(ByVal Value As String)
			mstrCustomerCity = Value
		End Set
	End Property
	
	''' <summary>
	''' Stored as text with no format check.
	''' </summary>
	Private mstrCustomerOrgNo As String
	Public Property CustomerOrgNo() As String
		Get
			CustomerOrgNo = mstrCustomerOrgNo
		End Get
		Set(ByVal Value As String)
			mstrCustomerOrgNo = Value
		End Set
	End Property
End Class
