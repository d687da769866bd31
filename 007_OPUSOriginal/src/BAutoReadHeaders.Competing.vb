' Competing copy: 007's older SaveData of BAutoReadHeaders; 017's Rallavik.AutoReader.BAutoReadHeaders.SaveData is the
' one frmAutoRead's reading runs. Left out of the build (README).
Option Strict Off
Option Explicit On

Partial Class BAutoReadHeaders
	''' <summary>
	''' Stores the read file through AddNewFile in one transaction. When AddNewFile returns False it
	''' also stores every header and its records, commits, and runs RegisterPayments on the stored
	''' file. It returns True only after the headers and records are committed.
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
			
			' AddNewFile's result picks the path below: True commits and stops with the 10017
			' warning, False goes on to store the sections. The value lngFileIdentity holds after
			' the call goes into InvoicePaymentFileID either way.
			success = objDBAutoRead.AddNewFile(lngFileIdentity, objHeaders.System_Renamed, objHeaders.FileNo, objHeaders.FileCreatedDate, objHeaders.FileReadDate, objHeader.AccountingID, fileStr, sectionList)
			objHeaders.InvoicePaymentFileID = lngFileIdentity

			' With onlySaveFile no headers are stored and AddNewFile's result is returned; the
			' commit runs only when that result is False.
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
				System.Windows.Forms.Application.DoEvents()
				
				' The progress maximum is one plus the number of records. Two headers of 3 and 4
				' records give 8, and RegisterPayments advances the bar one step per record,
				' capped at this maximum.
				lngRecordCount = 1
				For intHeaderCount = 1 To objHeaders.Count
					Dim c As BAutoReadHeader = objHeaders.Item(intHeaderCount)
					For intRecordCount = 1 To c.Count
						lngRecordCount = lngRecordCount + 1
					Next intRecordCount
				Next intHeaderCount
				
				autoRead.ProgressBar1.Maximum = lngRecordCount
				For intHeaderCount = 1 To objHeaders.Count
					Dim c As BAutoReadHeader = objHeaders.Item(intHeaderCount)
					' The same lngHeaderIdentity variable goes to AddNewHeader and then to each
					' AddNewRecord of that header's records.
					objDBAutoRead.AddNewHeader(lngFileIdentity, lngHeaderIdentity, c.FileSectionType, c.AccountingID)
					
					For intRecordCount = 1 To c.Count
						Dim cSub As BAutoReadRecord = c.Item(intRecordCount)
						DBAutoRead.AddNewRecord(lngHeaderIdentity, cSub.Amount, cSub.PayDate, cSub.Success, cSub.RecordText, cSub.CustomerInfo, cSub.CustomerName, cSub.CustomerAddress, cSub.CustomerPostalCode, cSub.CustomerCity, cSub.CustomerOrgNo)
					Next intRecordCount
				Next intHeaderCount
				
				'transaksjonsavslutning
				objDBAutoRead.CommitTransaction()
				
				' Set before RegisterPayments, so an error from there on skips the rollback in the
				' Catch, since the stored rows are already committed.
				SaveData = True
				
				autoRead.ProgressBar1.Value = 1
				objDBAutoRead.RegisterPayments(lngFileIdentity, autoRead)
				
				autoRead.ProgressBar1.Visible = False
				autoRead.Frame1.Visible = True
				
			End If
			
			objDBAutoRead = Nothing
			
		Catch 
			' While SaveData is still False, the transaction is rolled back and the file alone is
			' stored again. If that also throws, InvoicePaymentFileID is set to 0.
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
