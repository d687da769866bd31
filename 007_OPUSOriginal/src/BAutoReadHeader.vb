' Groups BAutoReadRecord objects under one header that also carries a section ID, file ID, section
' type and accounting ID. Indexing, counting, enumeration, adding and removing all pass straight
' to one Collection. The constructor creates that Collection, so these members work as soon as the
' object exists.
Option Strict Off
Option Explicit On

<System.Runtime.InteropServices.ProgId("BAutoReadHeader_NET.BAutoReadHeader")> Public Class BAutoReadHeader
	Implements System.Collections.IEnumerable
	
	Private mCol As Collection
	
	Private mlngInvoicePaymentSectionID As Integer
	Public ReadOnly Property InvoicePaymentSectionID() As Integer
		Get
			InvoicePaymentSectionID = mlngInvoicePaymentSectionID
		End Get
	End Property
	
	Private mlngInvoicePaymentFile_ID As Integer
	Public Property InvoicePaymentFile_ID() As Integer
		Get
			InvoicePaymentFile_ID = mlngInvoicePaymentFile_ID
		End Get
		Set(ByVal Value As Integer)
			mlngInvoicePaymentFile_ID = Value
		End Set
	End Property
	
	Private mintFileSectionType As Short
	Public Property FileSectionType() As Short
		Get
			FileSectionType = mintFileSectionType
		End Get
		Set(ByVal Value As Short)
			mintFileSectionType = Value
		End Set
	End Property
	
	Private mstrAccountingID As String
	
	Public Property AccountingID() As String
		Get
			AccountingID = mstrAccountingID
		End Get
		Set(ByVal Value As String)
			mstrAccountingID = Value
		End Set
	End Property
	
	''' <summary>
	''' The index follows Collection rules, so a number is a 1-based position. Add stores records
	''' without keys, so only positions find anything here.
	''' </summary>
	Default Public ReadOnly Property Item(ByVal vntIndexKey As Object) As BAutoReadRecord
		Get
			Item = mCol.Item(vntIndexKey)
		End Get
	End Property
	
	Public ReadOnly Property Count() As Integer
		Get
			Count = mCol.Count()
		End Get
	End Property
	
	Public Function GetEnumerator() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
		GetEnumerator = mCol.GetEnumerator
	End Function
	
	Public Sub Add(ByRef objRecord As BAutoReadRecord)
		mCol.Add(objRecord)
	End Sub
	
	''' <summary>
	''' Removing by position moves every later record down one place, which changes the positions
	''' used by Item.
	''' </summary>
	Public Sub Remove(ByRef vntIndexKey As Object)
		mCol.Remove(vntIndexKey)
	End Sub
	
	Private Sub Class_Initialize_Renamed()
		mCol = New Collection
	End Sub
	Public Sub New()
		MyBase.New()
		Class_Initialize_Renamed()
	End Sub
	
	Private Sub Class_Terminate_Renamed()
		mCol = Nothing
	End Sub
End Class
