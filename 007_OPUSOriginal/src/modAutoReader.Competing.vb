' Competing copy: 007's older ReadFile of modAutoReader. The payment reader that frmAutoRead runs is 017's
' Rallavik.AutoReader.modAutoReader.ReadFile (its own ReadFile calls it, with the interest invoices and the info log);
' this one nothing calls. Left out of the build (README).
Imports System.IO
Imports log4net.Config
Imports log4net
Imports log4net.Layout
Imports log4net.Appender
Imports Microsoft.VisualBasic.Compatibility
Imports OPUS.UI.General
Imports OPUS.BusinessLogic
Imports OPUS.BusinessLogic.Enums
Imports OPUS.BusinessLogic.Entities

Partial Module modAutoReader
    ''' <summary>
    '''   Les in hele filen.
    ''' </summary>
    ''' <param name="strFilePath">File Path</param>
    ''' <returns>
    '''   1         Duplikat
    '''   2         OK
    '''   3         Feil
    ''' </returns>
    Public Function ReadFile(ByVal strFilePath As String, ByRef autoRead As frmAutoRead, Optional ByVal remitFile As RemitFile = Nothing) As Integer
        ' Any runtime error from here on jumps to PROC_ERR, which reports it and ends the method.
        ' That handler also serves as the exit for a file that reads badly, through the GoTo after
        ' saving.
        On Error GoTo PROC_ERR
        Dim strMessage As String
        Dim objHeader As BAutoReadHeader
        Dim objHeaders As BAutoReadHeaders
        Dim objRecord As BAutoReadRecord
        Dim numID As Integer
        ' A value of -1 means no outcome yet. PROC_ERR turns a -1 into 3. Otherwise status 1 means
        ' the file was a duplicate, 2 means it was read and saved, and 3 means it failed.
        Dim intStatus As Integer = -1
        Dim intFileSystem As Short
        Dim intFileSectionType As Short
        Dim strAccountingID As String
        Dim dtmFileCreatedDate, dtmFilePayDate As Date
        Dim strFileNo As String
        Dim strOCR As String
        Dim bSuccess As Boolean
        Dim dblAmount As Double
        Dim blnDuplication As Boolean
        Dim blnBeginRecords As Boolean
        Dim blnError As Boolean
        Dim strLine As String
        Dim strData As String
        Dim strReaderMsg As String
        Dim arrPayType As ArrayList
        Dim strSuccessMsg As String

        ' When the path is empty, the lines come from remitFile. It must then be non-null, because
        ' its Id is read here and in the FileName below. In background mode remitFile also gets
        ' the final status at both exits.
        If BackgroundMode Then
            If String.IsNullOrWhiteSpace(strFilePath) Then
                LogInfo("Starting auto reading record id: " & remitFile.Id.ToString)
            Else
                LogInfo("Starting auto reading file: " & strFilePath)
            End If
        End If

        Cursor.Current = Cursors.WaitCursor

        objHeaders = New BAutoReadHeaders
        ' The header collection is shared through _currentObjHeaders. The success branch sets its
        ' StatusType and ReadStatus through that reference, not through objHeaders.
        _currentObjHeaders = objHeaders
        If String.IsNullOrWhiteSpace(strFilePath) Then
            objHeaders.FileName = remitFile.Id.ToString
        Else
            objHeaders.FileName = strFilePath
        End If

        strReaderMsg = ""

        arrPayType = New ArrayList


        ' Whether the lines come from the file at strFilePath or from remitFile is left to
        ' GetRemitFileLines. The loop below treats both the same.
        Dim remitFileLines As List(Of String) = GetRemitFileLines(strFilePath, remitFile)
        For Each remitFileLine As String In remitFileLines
            strLine = remitFileLine
            ' A failure is flagged while a line is handled, after that line has been added to
            ' strReaderMsg. So the saved reader text ends with the failing line, and no later line
            ' is read.
            If blnError Then
                Exit For
            End If

            ' Every line read is kept here with CRLF endings. The whole text goes to SaveData
            ' whether the read succeeds or fails.
            strReaderMsg = strReaderMsg & strLine & ControlChars.CrLf

            ' Only the first line identifies the format. If IdentifySystem does not return a
            ' positive system, or the header cannot be read, the file fails at once.
            If intFileSystem = 0 Then

                ' Identify the payment file format.
                intFileSystem = IdentifySystem(strLine, intFileSystem)

                If intFileSystem > 0 Then

                    ' Reads header information and update the autoread objects with data.
                    If ReadHeaderInfo(intFileSystem, strLine, strFileNo, dtmFileCreatedDate) = 1 Then

                        objHeaders.System_Renamed = intFileSystem
                        objHeaders.FileNo = strFileNo
                        objHeaders.FileCreatedDate = dtmFileCreatedDate
                        objHeaders.FileReadDate = VB6.Format(Now, GLBDateFormat)

                        ' For system 3 the first line also opens the first section. ReadSection
                        ' therefore runs on the same line, and records are accepted from the next
                        ' line on.
                        If intFileSystem = 3 Then

                            If ReadSection(intFileSystem, strLine, intFileSectionType, strAccountingID) = 1 Then

                                objHeader = New BAutoReadHeader
                                objHeader.FileSectionType = intFileSectionType
                                objHeader.AccountingID = strAccountingID
                                blnBeginRecords = True

                            Else
                                blnError = True
                            End If
                        End If
                    Else
                        blnError = True
                    End If

                Else
                    blnError = True
                End If

            Else

                ' The line's kind decides the step. Kind 1 opens a section header, kind 2 adds a
                ' record to it, and kind 3 closes it into objHeaders. Kind 4 adds customer details
                ' to the last record. Any other kind is ignored.
                Select Case IdentifySection(intFileSystem, strLine)

                    Case 1

                        If ReadSection(intFileSystem, strLine, intFileSectionType, strAccountingID) = 1 Then

                            objHeader = New BAutoReadHeader
                            objHeader.FileSectionType = intFileSectionType
                            objHeader.AccountingID = strAccountingID

                            ' For some systems the file number and pay date come from the section line.
                            Select Case intFileSystem
                                Case PaymentFileSystem.opSEBankGiro
                                    ' The pay date is read as YYMMDD from positions 19 to 24, with
                                    ' the century fixed to 20. The 16-character file number from
                                    ' position 11 spans those same positions.
                                    dtmFilePayDate = MakeDate("20" & Mid$(strLine, 19, 2), Mid$(strLine, 21, 2), Mid$(strLine, 23, 2))
                                    strFileNo = Mid$(strLine, 11, 16)

                                    objHeaders.FileNo = strFileNo
                                Case PaymentFileSystem.opSEPostGiro
                                    dtmFilePayDate = MakeDate("20" & Mid$(strLine, 19, 2), Mid$(strLine, 21, 2), Mid$(strLine, 23, 2))
                                    strFileNo = Mid$(strLine, 11, 16)

                                    objHeaders.FileNo = strFileNo
                                Case PaymentFileSystem.opSEBGMax
                                    ' Each section's accounting ID is collected for BGMax and
                                    ' TotalIN. The list reaches SaveData only when the system is 7
                                    ' or 8.
                                    arrPayType.Add(strAccountingID)
                                Case PaymentFileSystem.opTotalIN
                                    arrPayType.Add(strAccountingID)
                            End Select

                            blnBeginRecords = True

                        Else
                            blnError = True
                        End If

                    Case 2

                        ' A record line that comes before any section start, or after a section
                        ' end, is skipped without error.
                        If blnBeginRecords Then

                            If ReadRecord(intFileSystem, strLine, intFileSectionType, strOCR, dtmFilePayDate, bSuccess, dblAmount) = 1 Then

                                objRecord = New BAutoReadRecord
                                With objRecord

                                    .OCR = strOCR

                                    ' BGMax and TotalIN records get their pay date only when their
                                    ' section ends (kind 3). Until then PayDate stays unset.
                                    If intFileSystem <> PaymentFileSystem.opSEBGMax And intFileSystem <> PaymentFileSystem.opTotalIN Then
                                        .PayDate = dtmFilePayDate
                                    End If

                                    .Success = bSuccess
                                    .Amount = dblAmount

                                    ' We are only saving the lines that have applicable values from OCR.
                                    .RecordText = strLine

                                End With

                                ' objHeader is the header that the last kind-1 line, or the
                                ' system-3 first line, created.
                                objHeader.Add(objRecord)
                                objRecord = Nothing
                            Else
                                blnError = True
                            End If

                        End If

                    Case 3
                        If blnBeginRecords Then
                            ' NBBS carries the file creation date on the section end line. It is
                            ' read as DDMMYY: day at 42, month at 44 and year at 46.
                            If intFileSystem = PaymentFileSystem.opNBBS Then
                                dtmFileCreatedDate = MakeDate("20" & Mid$(strLine, 46, 2), Mid$(strLine, 44, 2), Mid$(strLine, 42, 2))
                                objHeaders.FileCreatedDate = dtmFileCreatedDate
                            ElseIf intFileSystem = PaymentFileSystem.opSEBGMax Then
                                ' BGMax's pay date is YYYYMMDD at positions 38 to 45. It is copied
                                ' onto every record already in this section.
                                dtmFilePayDate = MakeDate(Mid$(strLine, 38, 4), Mid$(strLine, 42, 2), Mid$(strLine, 44, 2))
                                For Each objRecord In objHeader
                                    objRecord.PayDate = dtmFilePayDate
                                Next
                            ElseIf intFileSystem = PaymentFileSystem.opTotalIN Then
                                ' TotalIN reads the same YYYYMMDD pay date from positions 28 to 35
                                ' and sets it on each of the section's records.
                                dtmFilePayDate = MakeDate(Mid$(strLine, 28, 4), Mid$(strLine, 32, 2), Mid$(strLine, 34, 2))
                                For Each objRecord In objHeader
                                    objRecord.PayDate = dtmFilePayDate
                                Next
                            End If

                            ' A section's header is added only at its end line. A section with no
                            ' end line is never saved.
                            objHeaders.Add(objHeader)
                            objHeader = Nothing
                        Else
                            ' A stray NBBS end line still updates the creation date, even though
                            ' no header is open.
                            If intFileSystem = PaymentFileSystem.opNBBS Then
                                dtmFileCreatedDate = MakeDate("20" & Mid$(strLine, 46, 2), Mid$(strLine, 44, 2), Mid$(strLine, 42, 2))
                                objHeaders.FileCreatedDate = dtmFileCreatedDate
                            End If
                        End If
                        ' Clearing this flag makes record lines between sections be skipped until
                        ' the next section start.
                        blnBeginRecords = False
                    Case 4
                        Select Case intFileSystem
                            Case PaymentFileSystem.opSEBGMax
                                ' Item is indexed from 1 by count here, so the details attach to
                                ' the record added most recently.
                                objRecord = objHeader.Item(objHeader.Count)
                                strData = Microsoft.VisualBasic.Mid$(strLine, 1, 2)
                                ' The first two characters choose the field. Code 27 holds both
                                ' the address (positions 3 to 37) and the postal code (from 38).
                                ' Unlisted codes change nothing.
                                Select Case strData
                                    Case "25"
                                        objRecord.CustomerInfo = Trim(Microsoft.VisualBasic.Mid$(strLine, 3, 50))
                                    Case "26"
                                        objRecord.CustomerName = Trim(Microsoft.VisualBasic.Mid$(strLine, 3, 70))
                                    Case "27"
                                        objRecord.CustomerAddress = Trim(Microsoft.VisualBasic.Mid$(strLine, 3, 35))
                                        objRecord.CustomerPostalCode = Trim(Microsoft.VisualBasic.Mid$(strLine, 38, 9))
                                    Case "28"
                                        objRecord.CustomerCity = Trim(Microsoft.VisualBasic.Mid$(strLine, 3, 35))
                                    Case "29"
                                        objRecord.CustomerOrgNo = Trim(Microsoft.VisualBasic.Mid$(strLine, 3, 12))
                                End Select
                            Case PaymentFileSystem.opTotalIN
                                objRecord = objHeader.Item(objHeader.Count)
                                ' Codes 40, 50, 51 and 52 all write CustomerInfo, so the last such
                                ' line before the next record wins. Code 70 replaces the
                                ' RecordText that the record line set.
                                Select Case Microsoft.VisualBasic.Mid$(strLine, 1, 2)
                                    Case "40"
                                        objRecord.CustomerInfo = Trim(Microsoft.VisualBasic.Mid$(strLine, 3, 78))
                                    Case "50"
                                        objRecord.CustomerInfo = Trim(Microsoft.VisualBasic.Mid$(strLine, 3, 78))
                                    Case "51"
                                        objRecord.CustomerInfo = Trim(Microsoft.VisualBasic.Mid$(strLine, 3, 9))
                                    Case "52"
                                        objRecord.CustomerInfo = Trim(Microsoft.VisualBasic.Mid$(strLine, 12, 35))
                                    Case "61"
                                        objRecord.CustomerName = Trim(Microsoft.VisualBasic.Mid$(strLine, 3, 78))
                                    Case "62"
                                        objRecord.CustomerAddress = Trim(Microsoft.VisualBasic.Mid$(strLine, 3, 78))
                                    Case "63"
                                        objRecord.CustomerPostalCode = Trim(Microsoft.VisualBasic.Mid$(strLine, 3, 9))
                                        objRecord.CustomerCity = Trim(Microsoft.VisualBasic.Mid$(strLine, 12, 35))
                                    Case "60"
                                        objRecord.CustomerOrgNo = Trim(Microsoft.VisualBasic.Mid$(strLine, 40, 10))
                                    Case "70"
                                        objRecord.RecordText = Trim(Microsoft.VisualBasic.Mid$(strLine, 3, 78))
                                End Select
                        End Select

                End Select

            End If

        Next

        ' A failed read is still saved with the text read so far, with the last argument True and
        ' no pay types. Then the error exit shows the message and sets status 3.
        If blnError Then
            intStatus = 3
            objHeaders.SaveData(objHeaders, numID, autoRead, strAccountingID, strReaderMsg, Nothing, True)

            If BackgroundMode Then
                LogInfo("File ID: " & objHeaders.InvoicePaymentFileID)
            End If
            GoTo PROC_ERR
        Else
            Select Case intFileSystem

                Case 7, 8
                    ' The Boolean from SaveData decides between finished and duplicate.
                    blnDuplication = objHeaders.SaveData(objHeaders, numID, autoRead, strAccountingID, strReaderMsg, arrPayType, False)
                Case Else
                    blnDuplication = objHeaders.SaveData(objHeaders, numID, autoRead, strAccountingID, strReaderMsg, Nothing, False)
            End Select

            strSuccessMsg = ""
            ' True gives status 2, "Finished" and the finished read status. False gives status 1,
            ' "Duplicate file".
            If blnDuplication Then
                intStatus = 2
                strSuccessMsg = "Finished"
                _currentObjHeaders.StatusType = AutoReadStatusType.Finished
                _currentObjHeaders.ReadStatus = LoadResString(10016)
            Else
                intStatus = 1
                strSuccessMsg = "Duplicate file"
            End If

            If BackgroundMode Then
                If intStatus = 2 Then
                    LogInfo(LoadResString(10016))
                End If
                LogInfo("File ID: " & objHeaders.InvoicePaymentFileID)
            End If
        End If

        Cursor.Current = Cursors.Default

        ' The message and the report preview appear only in interactive mode after a saved read.
        ' bWarning and strMsg come from outside this method.
        If blnDuplication And Not BackgroundMode Then
            DisplayErrorMessage(LoadResString(10016), False, AutoReadStatusType.Finished)
            If bWarning = True Then
                DisplayErrorMessage(strMsg, True, AutoReadStatusType.Success)
            End If

            ' Report
            Dim objrpt As New rptAutoRead
            With objrpt
                .intType = 3
                ' numID is never assigned in this method. The report therefore gets whatever
                ' SaveData leaves in it.
                .ID = numID
                .lblNoData.Text = objHeaders.FileNo
                .lblRecData.Text = objHeaders.FileCreatedDate
                .lblReadData.Text = objHeaders.FileReadDate
            End With

            objrpt.Document.Name = LoadResString(10021)
            objrpt.Run()

            Dim objPrinter As New DataDynamics.ActiveReports.Interop.SystemPrinter

            Dim objForm As New frmPrintPreview(objrpt, objrpt.Document.Name, objPrinter)

            ' Finally releases the form, the report and the printer, if the printer is disposable,
            ' even when the preview throws.
            Try
                objForm.ShowDialog()
            Finally
                objForm.Dispose()
                objrpt.Dispose()
                Dim printerDisposable As IDisposable = TryCast(objPrinter, IDisposable)
                If printerDisposable IsNot Nothing Then printerDisposable.Dispose()
            End Try
        End If

        objHeaders = Nothing


' This point is reached only by falling through after the save. The status is 1 or 2, and
' strSuccessMsg holds the matching text.
PROC_EXIT:

        If BackgroundMode Then
            remitFile.Status = intStatus
            remitFile.StatusDescription = strSuccessMsg
            LogEndedAutoReading(remitFile)
        End If
        ' The file status is refreshed at both exits, after remitFile has been updated.
        UpdateFileStatus()

        ReadFile = intStatus

        ' Exit Function keeps the normal path from running on into the error handler.
        Exit Function

PROC_ERR:

        objHeaders = Nothing

        Cursor.Current = Cursors.Default

        ' Status stays -1 only when a runtime error struck before any save result. A failed read
        ' has already set 3.
        If intStatus = -1 Then
            intStatus = 3
        End If
        strMessage = Err.Number & " " & Err.Description & "  modAutoReader: ReadFile"
        ' Only status 3 gets the resource 10005 prefix. An error during the preview after a save
        ' keeps status 1 or 2 and shows the bare error.
        If intStatus = 3 Then strMessage = LoadResString(10005) & ControlChars.CrLf & Err.Number & " " & Err.Description & " modAutoReader: ReadFile"

        DisplayErrorMessage(strMessage, False, AutoReadStatusType.Error)

        ' The background record gets the error text as its description, in place of the success
        ' text.
        If BackgroundMode Then
            remitFile.Status = intStatus
            remitFile.StatusDescription = strMessage
            LogEndedAutoReading(remitFile)
        End If
        UpdateFileStatus()

        ReadFile = intStatus

    End Function
End Module
