Option Strict Off
Option Explicit On

''' <summary>
''' The whole incoming file: its sections in mCol and, separately, the outstanding payments gathered
''' for an outgoing file in mColPayments.
''' </summary>
<System.Runtime.InteropServices.ProgId("BAutoReadHeaders_NET.BAutoReadHeaders")> Partial Public Class BAutoReadHeaders
	Implements System.Collections.IEnumerable
	
	''' <summary>
	''' Payments for an outgoing file. GetRecordForOutputToFile swaps in a new Collection on each
	''' call, so payments added earlier through AddPaymentsToFile are gone after that call.
	''' </summary>
	Private mColPayments As Collection
	''' <summary>
	''' Sections of the incoming file. Items are added without keys, so Item and Remove use 1-based
	''' positions.
	''' </summary>
	Private mCol As Collection
	
	Private mintSystem As Short
	Public Property System_Renamed() As Short
		Get
			System_Renamed = mintSystem
		End Get
		Set(ByVal Value As Short)
			mintSystem = Value
		End Set
	End Property
	
	Private mstrFileNo As String
	Public Property FileNo() As String
		Get
			FileNo = mstrFileNo
		End Get
		Set(ByVal Value As String)
			mstrFileNo = Value
		End Set
	End Property
	
	Private mdtmFileCreatedDate As Date
	Public Property FileCreatedDate() As Date
		Get
			FileCreatedDate = mdtmFileCreatedDate
		End Get
		Set(ByVal Value As Date)
			mdtmFileCreatedDate = Value
		End Set
	End Property
	
	Private mdtmFileReadDate As Date
	Public Property FileReadDate() As Date
		Get
			FileReadDate = mdtmFileReadDate
		End Get
		Set(ByVal Value As Date)
			mdtmFileReadDate = Value
		End Set
	End Property
	
	Public ReadStatus As String
	Public StatusType As BusinessLogic.Enums.AutoReadStatusType = BusinessLogic.Enums.AutoReadStatusType.Ingen
	Public FileName As String
	Public InvoicePaymentFileID As Integer
	
	''' <summary>
	''' The index goes straight to Collection.Item, so an index below 1 or above Count raises an
	''' error rather than returning Nothing.
	''' </summary>
	Default Public ReadOnly Property Item(ByVal vntIndexKey As Object) As BAutoReadHeader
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
		
	End Function
	
	
	Public ReadOnly Property ItemPaymentsToFile(ByVal vntIndexKey As Object) As BPayment
		Get
			ItemPaymentsToFile = mColPayments.Item(vntIndexKey)
		End Get
	End Property
	
	Public ReadOnly Property CountPaymentsToFile() As Integer
		Get
			CountPaymentsToFile = mColPayments.Count()
		End Get
	End Property
	
	
	''' <summary>
	''' The header is appended at the end. After two earlier adds, the new header sits at position
	''' 3.
	''' </summary>
	Public Function Add(ByRef objHeader As BAutoReadHeader) As BAutoReadHeader
		
		mCol.Add(objHeader)
		
	End Function
	
	''' <summary>
	''' Removing a section moves every later section down one place, so a stored position can point
	''' to a different header afterwards.
	''' </summary>
	Public Sub Remove(ByRef vntIndexKey As Object)
		mCol.Remove(vntIndexKey)
	End Sub
	
	''' <summary>
	''' Called from New, so both collections exist before any Item, Count or Add call.
	''' </summary>
	Private Sub Class_Initialize_Renamed()
		mCol = New Collection
		mColPayments = New Collection
	End Sub
	Public Sub New()
		MyBase.New()
		Class_Initialize_Renamed()
	End Sub
	
	Private Sub Class_Terminate_Renamed()
		mCol = Nothing
		mColPayments = Nothing
	End Sub
	
	''' <summary>
	''' Appends in call order, just as Add does for sections, but to the payment list.
	''' </summary>
	Public Function AddPaymentsToFile(ByRef objPayment As BPayment) As BPayment
		
		mColPayments.Add(objPayment)
		
	End Function
	
	Public Sub RemovePaymentsToFile(ByRef vntIndexKey As Object)
		
		mColPayments.Remove(vntIndexKey)
		
	End Sub
	
	''' <summary>
	''' Replaces any earlier payment list on each call. Returns True only when the query yields at
	''' least one row. On error it shows the message and returns False.
	''' </summary>
	Public Function GetRecordForOutputToFile(ByRef lngCreditorNr As Integer, ByRef intTop As Short) As Boolean
		Dim objPayment As BPayment
		Dim objDBAutoRead As DBAutoRead
		Dim Rst As ADODB.Recordset
		
		On Error GoTo ERROR_Renamed
		
		' The list is reset before the query, so a failed query leaves an empty or partial list,
		' never the previous one.
		mColPayments = Nothing
		mColPayments = New Collection
		
		objDBAutoRead = New DBAutoRead
		
		' Both arguments are passed on unchanged, so the row filter and the limit are decided in
		' DBAutoRead.
		Rst = objDBAutoRead.GetRecordForOutputToFile(lngCreditorNr, intTop)
		
		' With no rows, the loop is skipped and the function keeps its default False.
		If Not Rst.EOF Then
			Do While Not Rst.EOF
				
				objPayment = New BPayment
				objPayment.OCR = modGeneral.IfNullString(Rst.Fields("OCR").Value)
				' Each row becomes one BPayment whose Amount comes from the RestBel column.
				objPayment.Amount = modGeneral.IfNullDouble(Rst.Fields("RestBel").Value)
				
				' Payments keep the recordset order, so ItemPaymentsToFile(1) is the first row
				' returned.
				AddPaymentsToFile(objPayment)
				objPayment = Nothing
				
				Rst.MoveNext()
			Loop 
			
			GetRecordForOutputToFile = True
		End If
		
		Rst = Nothing
		objDBAutoRead = Nothing
		
		Exit Function
		
ERROR_Renamed: 
		
		' The error is reported with status Systemfeil, and any payments added before the failure
		' stay in mColPayments.
		DisplayErrorMessage(Err.Number & " " & Err.Description & ", BAutoReadHeaders.GetRecordForOutputToFile", False, BusinessLogic.Enums.AutoReadStatusType.Systemfeil)
		
	End Function
	
	' VB6's enumerator type stdole.IUnknown: the stdole assembly has no IUnknown; .NET's IEnumerator is what GetEnumerator gives.
	Public ReadOnly Property NewEnumPaymentsToFile() As System.Collections.IEnumerator
		Get
			' Enumerates the live payment collection, so it reflects the most recent
			' GetRecordForOutputToFile or AddPaymentsToFile call.
			NewEnumPaymentsToFile = mColPayments.GetEnumerator
		End Get
	End Property
End Class
