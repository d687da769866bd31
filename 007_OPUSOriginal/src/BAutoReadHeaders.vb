Option Strict Off
Option Explicit On

''' <summary>
''' The whole incoming file: its sections in mCol and, separately, the outstanding payments gathered
''' for an outgoing file in mColPayments.
''' </summary>
<System.Runtime.InteropServices.ProgId("BAutoReadHeaders_NET.BAutoReadHeaders")> Public Class BAutoReadHeaders
	Implements System.Collections.IEnumerable
	
	Private mColPayments As Collection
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
	
	Public ReadOnly Property NewEnumPaymentsToFile() As stdole.IUnknown
		Get
			NewEnumPaymentsToFile = mColPayments.GetEnumerator
		End Get
	End Property
	
	Public Function Add(ByRef objHeader As BAutoReadHeader) As BAutoReadHeader
		
		mCol.Add(objHeader)
		
	End Function
	
	Public Sub Remove(ByRef vntIndexKey As Object)
		mCol.Remove(vntIndexKey)
	End Sub
	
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
		
		mColPayments = Nothing
		mColPayments = New Collection
		
		objDBAutoRead = New DBAutoRead
		
		Rst = objDBAutoRead.GetRecordForOutputToFile(lngCreditorNr, intTop)
		
		If Not Rst.EOF Then
			Do While Not Rst.EOF
				
				objPayment = New BPayment
				objPayment.OCR = modGeneral.IfNullString(Rst.Fields("OCR").Value)
				objPayment.Amount = modGeneral.IfNullDouble(Rst.Fields("RestBel").Value)
				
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
		
		DisplayErrorMessage(Err.Number & " " & Err.Description & ", BAutoReadHeaders.GetRecordForOutputToFile", False, BusinessLogic.Enums.AutoReadStatusType.Systemfeil)
		
	End Function
	
	''' <summary>
	''' Writes the file row, then every section and record, in one transaction, then books the
	''' payments. When AddNewFile returns True, only the file row is committed, a warning is shown
	''' and the result is False. Sections and records are written only when it returns False.
	''' </summary>
	Public Function SaveData(ByRef objHeaders As BAutoReadHeaders, ByRef lngFileIdentity As Integer, ByRef autoRead As frmAutoRead, ByRef strAccountingID As String, ByVal fileStr As String, ByVal sectionList As ArrayList, ByVal Optional onlySaveFile As Boolean = False) As Boolean
		Dim lngHeaderIdentity As Integer
		Dim bolTransAktiv As Boolean
		Dim success As Boolean
		Dim intHeaderCount As Short
		Dim intRecordCount As Short
		Dim lngRecordCount As Integer

		Dim objDBAutoRead As DBAutoRead
		Dim objHeader As BAutoReadHeader
		Dim objSubHeader As BAutoReadRecord
		
		objDBAutoRead = New DBAutoRead
		objHeader = New BAutoReadHeader
		objHeader.AccountingID = strAccountingID
		
		Try
			
			'transaksjonsstart
			objDBAutoRead.BeginTransaction()
			
			success = objDBAutoRead.AddNewFile(lngFileIdentity, objHeaders.System_Renamed, objHeaders.FileNo, objHeaders.FileCreatedDate, objHeaders.FileReadDate, objHeader.AccountingID, fileStr, sectionList)
			' Takes whatever value AddNewFile left in lngFileIdentity, so the caller can see the
			' file ID.
			objHeaders.InvoicePaymentFileID = lngFileIdentity

			' With onlySaveFile the result of AddNewFile is returned as is, and no section or
			' record is written.
			If onlySaveFile Then
				If Not success Then
					'transaksjonsavslutning
					objDBAutoRead.CommitTransaction()
				End If
				SaveData = success
				Exit Function
			End If
			
			If success Then
				'transaksjonsavslutning
				objDBAutoRead.CommitTransaction()
				DisplayErrorMessage(UpgradeSupport.LoadResString(10017), True, BusinessLogic.Enums.AutoReadStatusType.Advarsel)
				SaveData = False
			Else
				
				autoRead.Frame1.Visible = False
				autoRead.ProgressBar1.Visible = True
				' Lets the form repaint so the frame hides and the progress bar shows before the
				' loops below hold the UI thread.
				System.Windows.Forms.Application.DoEvents()
				
				' Starts at 1 so the maximum is one more than the record count. For example,
				' sections with 3 and 4 records give a maximum of 8.
				lngRecordCount = 1
				' The Short counters limit sections, and records per section, to 32767.
				For intHeaderCount = 1 To objHeaders.Count
					Dim c As BAutoReadHeader = objHeaders.Item(intHeaderCount)
					For intRecordCount = 1 To c.Count
						lngRecordCount = lngRecordCount + 1
					Next intRecordCount
				Next intHeaderCount
				
				autoRead.ProgressBar1.Maximum = lngRecordCount
				For intHeaderCount = 1 To objHeaders.Count
					Dim c As BAutoReadHeader = objHeaders.Item(intHeaderCount)
					objDBAutoRead.AddNewHeader(lngFileIdentity, lngHeaderIdentity, c.FileSectionType, c.AccountingID)
					
					For intRecordCount = 1 To c.Count
						Dim cSub As BAutoReadRecord = c.Item(intRecordCount)
						' lngHeaderIdentity is whatever AddNewHeader left for the section just
						' written, so each record attaches to its own section.
						DBAutoRead.AddNewRecord(lngHeaderIdentity, cSub.Amount, cSub.PayDate, cSub.Success, cSub.RecordText, cSub.CustomerInfo, cSub.CustomerName, cSub.CustomerAddress, cSub.CustomerPostalCode, cSub.CustomerCity, cSub.CustomerOrgNo)
					Next intRecordCount
				Next intHeaderCount
				
				'transaksjonsavslutning
				objDBAutoRead.CommitTransaction()
				
				' Set only after the commit, so the Catch block can tell whether the data was
				' already stored.
				SaveData = True
				
				autoRead.ProgressBar1.Value = 1
				' Booking runs after the commit. A failure here leaves the saved data in place and
				' SaveData still returns True.
				objDBAutoRead.RegisterPayments(lngFileIdentity, autoRead)
				
				autoRead.ProgressBar1.Visible = False
				autoRead.Frame1.Visible = True
				
			End If
			
			objDBAutoRead = Nothing
			
		Catch 
			' A failure before the commit rolls everything back. It then tries to save the file
			' row alone, and sets the file ID to 0 if that attempt fails too.
			If Not SaveData Then
				Try
					objDBAutoRead.RollBackTransaction()
					success = objDBAutoRead.AddNewFile(lngFileIdentity, objHeaders.System_Renamed, objHeaders.FileNo, objHeaders.FileCreatedDate, objHeaders.FileReadDate, objHeader.AccountingID, fileStr, sectionList)
					objHeaders.InvoicePaymentFileID = lngFileIdentity
					If Not success Then
						objDBAutoRead.CommitTransaction()
					End If
				Catch
					objHeaders.InvoicePaymentFileID = 0
				End Try
			End If

			DisplayErrorMessage(UpgradeSupport.LoadResString(10018) & " " & Err.Description & ", " & Err.Source & " BAutoReadHeaders.SaveData", False, BusinessLogic.Enums.AutoReadStatusType.Feil)
		End Try
		
		
	End Function
End Class
