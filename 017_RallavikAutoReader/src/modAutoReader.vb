' Parses a payment remittance file, read from disk or taken from a remit entity's text, into a
' collection of section headers that hold payment records, then passes that collection to SaveData
' and reports the result. ReadFile drives the flow: IdentifySystem picks the format from the first
' line according to the configured language, and ReadHeaderInfo takes the file number and creation
' date. Each later line is classed by IdentifySection and parsed by ReadSection, by ReadRecord
' (using GetOCR and GetAmount) or by a memo branch. A module-level headers reference is shared by
' DisplayErrorMessage, which builds up status text on it, and UpdateFileStatus, which saves that
' status and then clears it, so UpdateFileStatus has to run last. Messages go to dialogs in
' foreground mode and to a lazily started log4net rolling file in background mode.
Option Strict Off
Option Explicit On
Imports System.IO
Imports log4net
Imports Microsoft.VisualBasic.Compatibility
Imports OPUS.BusinessLogic
Imports OPUS.BusinessLogic.Enums

Public Module modAutoReader
    
    ''' <summary>
    ''' Member values equal the Short system codes that ReadFile, ReadHeaderInfo, IdentifySection,
    ''' ReadSection, ReadRecord and SystemName switch on, so renumbering a member breaks every one
    ''' of those literal Case values.
    ''' </summary>
    Public Enum PaymentFileSystem
        opDKBS = 1
        opDKFI = 2
        opFiBankforeningen = 3
        opSEPostGiro = 4
        opSEBankGiro = 5
        opNBBS = 6
        opSEBGMax = 7
        opTotalIN = 8
        opP27 = 9
        ' 007's rptAutoRead names the two Danish systems (1 and 2, before the Finnish 3 in its Select Case) by their services.
        Vismalink = opDKBS
        Bitterna = opDKFI
    End Enum
    Public Enum PaymentType
        opFull = 0
        opPartial = 1
        opAKonto = 2
    End Enum
    ''' <summary>
    ''' These values go into the ByRef code argument of ReadRecord: BankGiro (2200) is its default,
    ''' and PlusGiro (2300) is set only for system 4.
    ''' </summary>
    Public Enum JournalCode As Integer
        BankGiro = 2200
        PlusGiro = 2300
    End Enum

    Public objUOAutoReader As clsUOAutoReader
    'Update for patch 7.1.63
    Private _autoReadLogger As ILog
    'End update for patch 7.1.63

    Private _currentObjHeaders As BAutoReadHeaders

    ''' <summary>
    ''' Returns 2 when SaveData reports success, 1 when SaveData returns False (its status text is
    ''' "Duplicate file"), and 3 when a line could not be parsed or an error was raised. When
    ''' strFilePath is blank, remitFile supplies both the content and the Id used as the file name,
    ''' so it must not be Nothing in that case. The created payment-file id comes back through
    ''' invoicePaymentFileID, and also through reportId, but only on foreground success.
    ''' </summary>
    Public Function ReadFile(ByVal strFilePath As String, ByRef autoRead As Object, ByRef reportId As Integer, ByRef interestInvoices() As clsUOAutoReader.InterestInvoice2, _
                             ByVal autoReadSettings As clsUOAutoReader.AutoReadSettings, _
                             Optional ByVal remitFile As Entities.RemitFile = Nothing, Optional ByVal infoLog As List(Of String) = Nothing, Optional ByRef invoicePaymentFileID As Integer = 0) As Integer

        ' Any runtime error in the parsing loop or in SaveData jumps to the handler at the end,
        ' which reports the error, sets the remit status, saves the file status and returns 3.
        On Error GoTo ErrorHandler

        ' Copies the settings into shared variables, which later code reads (for example OpusLang
        ' in IdentifySystem and BackgroundMode in the logging helpers), so these assignments must
        ' come before any parsing.
        ActiveUserID = autoReadSettings.ActiveUserID
        BackgroundMode = autoReadSettings.BackgroundMode
        ConnectionStringClassic = autoReadSettings.ConnectionStringClassic
        IsMessageService = autoReadSettings.IsMessageService
        OpusLang = autoReadSettings.OpusLang

        'Loop variables
        Dim intSystem As Short
        Dim strFileNo As String
        Dim dtmCreated As Date
        Dim intSectionTpe As Short
        Dim strAccountingID As String
        Dim strOCR As String
        Dim dtmPaydate As Date
        Dim bSuccess As Boolean
        Dim strFileContent As String
        Dim dblBelop As Double
        Dim intCode As Short

        Dim objAutoReadHeader As BAutoReadHeader
        Dim objAutoReadHeaders As BAutoReadHeaders
        Dim objAutoReadRecord As BAutoReadRecord
        Dim bHeaderCreated As Boolean
        Dim objDBAutoRead As DBAutoRead
        ' Set whenever a header, section or record line fails to parse. It stops the line loop and
        ' sends the data down the save branch that passes True as the last argument and returns 3.
        Dim bOld As Boolean
        Dim intReturn As Integer
        Dim intInvoicePaymentFileID As Integer
        ' Counts only record lines accepted inside a section; it picks the summary message with or
        ' without a record count.
        Dim intNumberOfRecords As Integer = 0

        'Update for patch 7.1.63c
        Dim readedResult As Integer = -1
        'End update for patch 7.1.63c

        If BackgroundMode Then
            ' Without a path the content comes from remitFile, so its Id identifies the run in the
            ' log.
            If String.IsNullOrWhiteSpace(strFilePath) Then
                LogInfo("Starting auto reading record id: " & remitFile.Id.ToString())
            Else
                LogInfo("Starting auto reading file: " & strFilePath)
            End If

        End If

        ' The wait cursor is put back to Default on both the normal path and the error path.
        Cursor.Current = Cursors.WaitCursor
        objDBAutoRead = New DBAutoRead
        objAutoReadHeaders = New BAutoReadHeaders

        ' Must be set before any parsing helper can call DisplayErrorMessage, so that their error
        ' text lands on this run's headers.
        _currentObjHeaders = objAutoReadHeaders

        If String.IsNullOrWhiteSpace(strFilePath) Then
            objAutoReadHeaders.FileName = remitFile.Id.ToString()
        Else
            objAutoReadHeaders.FileName = strFilePath
        End If

        ' Gathers every line read so far, each followed by a newline, and passes it to SaveData as
        ' the raw file content.
        Dim strP27Content As String = ""
        ' Collects the accounting ID of each section header for systems 7 and 8; only those
        ' systems pass it to SaveData.
        Dim arrVoucherNo As New ArrayList

        Dim P27Xml As New Xml.XmlDocument
        Dim resMessage As String
        Dim resResult As Boolean

        ' XML input is handled entirely by modP27. It fills the headers itself, so the line loop
        ' below is skipped, and if GetP27Info fails the data is routed to the bOld save branch.
        If modP27.IsXmlFileFormat(strFilePath, remitFile, P27Xml) Then
            If Not modP27.GetP27Info(objAutoReadHeaders, P27Xml, OpusLang) Then
                bOld = True

            End If
        Else
            ' Fixed-width text path: each line is classified by its position in the file and by
            ' fixed character positions read with the one-based Mid.
            Dim remitFileLines = GetRemitFileLines(strFilePath, remitFile)

            For Each strFileContent In remitFileLines
                ' Checked before the line is processed, so the line that caused the failure has
                ' already been appended to strP27Content on the previous pass.
                If bOld Then Exit For
                strP27Content = strP27Content & strFileContent & vbNewLine

                ' The first line must identify the system and parse as a file header. If either
                ' step fails, for example IdentifySystem returns 0 when no pattern matches,
                ' nothing else in the file is read.
                If intSystem = 0 Then
                    intSystem = CShort(IdentifySystem(strFileContent, intSystem))
                    If intSystem > 0 Then
                        ' Returns 1 only when the system's header marker matches; 0 (no match) or
                        ' 2 (error) both mark the file with bOld.
                        intReturn = ReadHeaderInfo(intSystem, strFileContent, strFileNo, dtmCreated)
                        If intReturn = 1 Then
                            objAutoReadHeaders.System_Renamed = intSystem
                            objAutoReadHeaders.FileNo = strFileNo
                            objAutoReadHeaders.FileCreatedDate = dtmCreated
                            objAutoReadHeaders.FileReadDate = VB6.Format(Now, GLBDateFormat)
                            ' In system 3 the opening line is also the first section header, so a
                            ' section is opened straight away instead of waiting for a later
                            ' header line.
                            If intSystem = 3 Then
                                intReturn = ReadSection(intSystem, strFileContent, intSectionTpe, strAccountingID)
                                If intReturn = 1 Then
                                    'Create new Filesection
                                    objAutoReadHeader = New BAutoReadHeader
                                    objAutoReadHeader.FileSectionType = intSectionTpe
                                    objAutoReadHeader.AccountingID = strAccountingID
                                    bHeaderCreated = True
                                Else
                                    bOld = True
                                End If
                            End If
                        Else
                            bOld = True
                        End If
                    Else
                        bOld = True
                    End If
                Else
                    ' Classification results are 1 = section header, 2 = record, 3 = trailer and 4
                    ' = memo. Lines that return 0 match no Case and are skipped without comment.
                    Select Case IdentifySection(intSystem, strFileContent)
                        Case 1 'HEADER
                            intReturn = ReadSection(intSystem, strFileContent, intSectionTpe, strAccountingID)
                            If intReturn = 1 Then
                                'Create new Filesection

                                objAutoReadHeader = New BAutoReadHeader
                                objAutoReadHeader.FileSectionType = intSectionTpe
                                objAutoReadHeader.AccountingID = strAccountingID

                                ' ReadRecord sets no pay date for systems 4 and 5, so the date
                                ' read here from the section header travels ByRef into every
                                ' record of that section. For systems 4 and 5 the file number is
                                ' also replaced with the section header's value.
                                Select Case intSystem
                                    Case 4
                                        dtmPaydate = DataKonv.MakeDate("20" & Mid(strFileContent, 19, 2), Mid(strFileContent, 21, 2), Mid(strFileContent, 23, 2))
                                        strFileNo = Mid(strFileContent, 11, 16)
                                        objAutoReadHeaders.FileNo = strFileNo
                                    Case 5
                                        dtmPaydate = DataKonv.MakeDate("20" & Mid(strFileContent, 19, 2), Mid(strFileContent, 21, 2), Mid(strFileContent, 23, 2))
                                        strFileNo = Mid(strFileContent, 11, 16)
                                        objAutoReadHeaders.FileNo = strFileNo
                                    Case 7
                                        arrVoucherNo.Add(strAccountingID)
                                    Case 8
                                        arrVoucherNo.Add(strAccountingID)
                                End Select

                                bHeaderCreated = True
                            Else
                                bOld = True
                            End If


                        ' Record lines that come before any section header, or after a trailer has
                        ' closed the section, are ignored.
                        Case 2 'REPORT
                            If bHeaderCreated Then
                                ' The section type from the last ReadSection is passed in, because
                                ' Denmark BS uses different column layouts for type 1 and type 2
                                ' sections.
                                intReturn = ReadRecord(intSystem, strFileContent, intSectionTpe, strOCR, dtmPaydate, bSuccess, dblBelop, intCode)
                                If intReturn = 1 Then
                                    objAutoReadRecord = BAutoReadRecord.CreateRecord(dblBelop, dtmPaydate, strOCR, strFileContent, bSuccess, intCode, objDBAutoRead)
                                    ' Systems 7 and 8 carry no date on record lines; the date is
                                    ' cleared here and filled in for all records of the section
                                    ' when its trailer arrives.
                                    If intSystem = 7 Or intSystem = 8 Then objAutoReadRecord.PayDate = Date.MinValue
                                    objAutoReadHeader.Add(objAutoReadRecord)
                                    objAutoReadRecord = Nothing
                                    intNumberOfRecords += 1
                                Else
                                    bOld = True
                                End If

                            End If
                        ' A trailer closes the current section: it is added to the headers
                        ' collection and bHeaderCreated is reset. The next record only counts
                        ' after a new section header.
                        Case 3 'TRAILER
                            If bHeaderCreated Then
                                'Kolla om det finns trailers
                                If intSystem = 6 Then
                                    dtmCreated = DataKonv.MakeDate("20" & Mid(strFileContent, 46, 2), Mid(strFileContent, 44, 2), Mid(strFileContent, 42, 2))
                                    objAutoReadHeaders.FileCreatedDate = dtmCreated
                                Else
                                    ' The system 7 trailer date is read as a four-digit year at
                                    ' position 38 followed by month and day, and is written to
                                    ' every record already in the section.
                                    If intSystem = 7 Then
                                        dtmPaydate = DataKonv.MakeDate(Mid(strFileContent, 38, 4), Mid(strFileContent, 42, 2), Mid(strFileContent, 44, 2))
                                        'kolla å sätta datum för proffbanken
                                        For Each objAutoReadRecord In objAutoReadHeader
                                            objAutoReadRecord.PayDate = dtmPaydate
                                        Next objAutoReadRecord
                                    Else
                                        ' The system 8 trailer date sits at position 28 in the
                                        ' same year, month, day layout.
                                        If intSystem = 8 Then
                                            dtmPaydate = DataKonv.MakeDate(Mid(strFileContent, 28, 4), Mid(strFileContent, 32, 2), Mid(strFileContent, 34, 2))
                                            For Each objAutoReadRecord In objAutoReadHeader
                                                objAutoReadRecord.PayDate = dtmPaydate
                                            Next objAutoReadRecord
                                        End If
                                    End If
                                End If
                                objAutoReadHeaders.Add(objAutoReadHeader)
                                objAutoReadHeader = Nothing
                            Else
                                'Kolla om det finns trailers
                                If intSystem = 6 Then
                                    dtmCreated = DataKonv.MakeDate("20" & Mid(strFileContent, 46, 2), Mid(strFileContent, 44, 2), Mid(strFileContent, 42, 2))
                                    objAutoReadHeaders.FileCreatedDate = dtmCreated
                                End If
                            End If
                            bHeaderCreated = False
                        ' Memo lines fill in details of the most recently added record of the open
                        ' section, found by its index equal to Count, which is the last record in
                        ' the collection. Each two-character row code selects which field is
                        ' written.
                        Case 4 'MEMO
                            Select Case intSystem
                                Case 7
                                    objAutoReadRecord = objAutoReadHeader.Item(objAutoReadHeader.Count)
                                    Select Case Mid(strFileContent, 1, 2)
                                        Case "25"
                                            objAutoReadRecord.CustomerInfo = Trim(Mid(strFileContent, 3, 50))
                                        Case "26"
                                            objAutoReadRecord.CustomerName = Trim(Mid(strFileContent, 3, 70))
                                        Case "27"
                                            objAutoReadRecord.CustomerAddress = Trim(Mid(strFileContent, 3, 35))
                                            objAutoReadRecord.CustomerPostalCode = Trim(Mid(strFileContent, 38, 9))
                                        Case "28"
                                            objAutoReadRecord.CustomerCity = Trim(Mid(strFileContent, 3, 35))
                                        Case "29"
                                            objAutoReadRecord.CustomerOrgNo = Trim(Mid(strFileContent, 3, 12))
                                    End Select
                                Case 8
                                    objAutoReadRecord = objAutoReadHeader.Item(objAutoReadHeader.Count)
                                    Select Case Mid(strFileContent, 1, 2)
                                        Case "40"
                                            objAutoReadRecord.CustomerInfo = Trim(Mid(strFileContent, 3, 78))
                                        Case "50"
                                            objAutoReadRecord.CustomerInfo = Trim(Mid(strFileContent, 3, 78))
                                        Case "51"
                                            objAutoReadRecord.CustomerInfo = Trim(Mid(strFileContent, 3, 9))
                                        Case "52"
                                            objAutoReadRecord.CustomerInfo = Trim(Mid(strFileContent, 12, 35))
                                        Case "61"
                                            objAutoReadRecord.CustomerName = Trim(Mid(strFileContent, 3, 78))
                                        Case "62"
                                            objAutoReadRecord.CustomerAddress = Trim(Mid(strFileContent, 3, 78))
                                        Case "63"
                                            objAutoReadRecord.CustomerPostalCode = Trim(Mid(strFileContent, 3, 9))
                                            objAutoReadRecord.CustomerCity = Trim(Mid(strFileContent, 12, 35))
                                        Case "60"
                                            objAutoReadRecord.CustomerOrgNo = Trim(Mid(strFileContent, 40, 10))
                                        Case "70"
                                            objAutoReadRecord.RecordText = Trim(Mid(strFileContent, 3, 78))
                                    End Select
                            End Select
                    End Select
                End If
            Next
        End If
        ' The unparsed or partially parsed data is still saved, passing True as the final
        ' argument, and the result is 3.
        If bOld Then
            readedResult = 3

            objAutoReadHeaders.SaveData(objAutoReadHeaders, intInvoicePaymentFileID, autoRead, strAccountingID, strP27Content, Nothing, interestInvoices, True)
            invoicePaymentFileID = intInvoicePaymentFileID
            If BackgroundMode Then
                LogInfo("File ID: " & objAutoReadHeaders.InvoicePaymentFileID)
            End If

        Else
            ' The same resource text is formatted with system name and file number, plus the
            ' number of records when at least one record line was accepted.
            If intNumberOfRecords = 0 Then
                resMessage = String.Format(LoadResString2("frmAutoRead_FileFormat"), SystemName(objAutoReadHeaders.System_Renamed), objAutoReadHeaders.FileNo)

            Else
                resMessage = String.Format(LoadResString2("frmAutoRead_FileFormatWithRecords"), SystemName(objAutoReadHeaders.System_Renamed), objAutoReadHeaders.FileNo, intNumberOfRecords)

            End If

            LogStep(infoLog, "[INFO] " & resMessage)

            ' Only the systems that fill arrVoucherNo pass it; all other systems pass Nothing.
            Select Case intSystem
                Case 7, 8 'BankgiroMax, TotalIN

                    resResult = objAutoReadHeaders.SaveData(objAutoReadHeaders, intInvoicePaymentFileID, autoRead, strAccountingID, strP27Content, arrVoucherNo, interestInvoices, False)
                Case Else
                    resResult = objAutoReadHeaders.SaveData(objAutoReadHeaders, intInvoicePaymentFileID, autoRead, strAccountingID, strP27Content, Nothing, interestInvoices, False)
            End Select

            invoicePaymentFileID = intInvoicePaymentFileID
            Dim finalStatusDescription As String = ""
            ' SaveData's Boolean result sets the return code: True gives 2 and a finished status,
            ' False gives 1 and "Duplicate file".
            If resResult Then

                readedResult = 2

                finalStatusDescription = "Finished"
                _currentObjHeaders.StatusType = AutoReadStatusType.Ok
                ' In foreground mode ReadStatus is left empty here, because DisplayErrorMessage
                ' below appends the same success text to it.
                _currentObjHeaders.ReadStatus = If(BackgroundMode, LoadResString(10016), "")
                If NumberOfWarnings > 0 Then
                    LogStep(infoLog, "[ERR] " & String.Format(LoadResString2("frmAutoRead_PaymentsNotRegisteredKIDID"), NumberOfWarnings))

                End If
            Else

                readedResult = 1
                finalStatusDescription = "Duplicate file"

            End If

            If BackgroundMode Then
                If (readedResult = 2) Then
                    LogInfo(LoadResString(10016))

                End If

                LogInfo("File ID: " & objAutoReadHeaders.InvoicePaymentFileID)
            End If

            Cursor.Current = Cursors.Default
            ' The success dialog and the warning dialog both append their text to the shared
            ' headers' ReadStatus before UpdateFileStatus saves it.
            If resResult And (Not BackgroundMode) Then
                DisplayErrorMessage(LoadResString(10016), False, AutoReadStatusType.Ok)

                If NumberOfWarnings > 0 Then
                    DisplayErrorMessage(String.Format(LoadResString2("frmAutoRead_PaymentsNotRegisteredKIDID"), NumberOfWarnings), True, AutoReadStatusType.Warnings)
                End If
                reportId = intInvoicePaymentFileID
            End If

            objAutoReadHeaders = Nothing

            ' The remit entity's Status takes the numeric return code (1 or 2 here).
            If BackgroundMode Then
                remitFile.Status = readedResult
                remitFile.StatusDescription = finalStatusDescription
                LogEndedAutoReading(remitFile)
            End If

            ' Runs after every message has been added, because it saves the accumulated status and
            ' then clears the shared headers reference.
            UpdateFileStatus()

            Return readedResult

        End If

ErrorHandler:

        objAutoReadHeaders = Nothing
        Cursor.Current = Cursors.Default

        ' An error before any outcome was set is reported as 3, and the message is then prefixed
        ' with resource text 10005.
        If readedResult = -1 Then
            readedResult = 3
        End If
        Dim errMsg As String = Err.Number & " " & Err.Description & "  modAutoReader: ReadFile"
        If readedResult = 3 Then
            errMsg = LoadResString(10005) & vbNewLine & Err.Number & " " & Err.Description & " modAutoReader: ReadFile"
        End If
        LogStep(infoLog, "[ERR] " & errMsg)
        DisplayErrorMessage(errMsg, , AutoReadStatusType.Error1)


        ' In background mode the remit entity gets the error code and the full error text as its
        ' status description.
        If BackgroundMode Then
            remitFile.Status = readedResult
            remitFile.StatusDescription = errMsg
            LogEndedAutoReading(remitFile)
        End If

        UpdateFileStatus()

        Return readedResult

    End Function
    ''' <summary>
    ''' Writes the remit entity's final status to the log, followed by an end marker line.
    ''' </summary>
    Private Sub LogEndedAutoReading(ByVal remitFile As Entities.RemitFile)
        LogInfo("Status: " & remitFile.Status.ToString())
        LogInfo("Ended auto reading")
    End Sub
    ''' <summary>
    ''' Saves the file name, status text and status type only when a payment file id above zero was
    ''' assigned. Any failure is shown to the user in foreground mode and ignored in background
    ''' mode. The shared reference is cleared in every case, so this must be the last status step of
    ''' a run.
    ''' </summary>
    Private Sub UpdateFileStatus()

        Try

            If Not _currentObjHeaders Is Nothing AndAlso _currentObjHeaders.InvoicePaymentFileID > 0 Then
                Dim autoReadAccessor As New OPUS.BusinessLogic.DA.ADO.AutoReadAccessor()
                autoReadAccessor.UpdateInvoicePaymentFile(_currentObjHeaders.InvoicePaymentFileID, _currentObjHeaders.FileName, _currentObjHeaders.ReadStatus, _currentObjHeaders.StatusType)
            End If
        Catch ex As Exception
            If Not BackgroundMode Then

                VisErr(ex, "UpdateFileStatus")

            End If

        End Try

        _currentObjHeaders = Nothing

    End Sub
    ''' <summary>
    ''' Lets callers pass Nothing when they do not want the step log.
    ''' </summary>
    Private Sub LogStep(infoLog As List(Of String), line As String)
        If Not infoLog Is Nothing Then
            infoLog.Add(line)
        End If
    End Sub

    ''' <summary>
    ''' Display names for the numeric system codes; any other value gives for example "Unknown (0)".
    ''' </summary>
    Private Function SystemName(ByVal sys As Short) As String
        Select Case sys
            Case 6 : Return "Norway BBS"
            Case 9 : Return "P27"
            Case 5 : Return "Bankgirot"
            Case 4 : Return "Postgirot"
            Case 7 : Return "Bankgiro BGMax"
            Case 8 : Return "Total IN"
            Case 1 : Return "Denmark BS"
            Case 2 : Return "Denmark FI"
            Case 3 : Return "Finland Bankforeningen"
            Case Else : Return "Unknown (" & sys.ToString() & ")"
        End Select
    End Function


    ''' <summary>
    ''' A non-blank path is read line by line from disk; otherwise remitFile.Content is split into
    ''' lines.
    ''' </summary>
    Private Function GetRemitFileLines(ByVal strFilePath As String, ByVal remitFile As Entities.RemitFile) As List(Of String)
        Dim remitFileLines As New List(Of String)

        If Not String.IsNullOrWhiteSpace(strFilePath) Then
            ' Uses the fixed VB file number 1, which is closed again before returning.
            FileOpen(1, strFilePath, OpenMode.Input, OpenAccess.Read)
            While Not EOF(1)
                remitFileLines.Add(LineInput(1))
            End While
            FileClose(1)
        Else
            'Add the remitFile body in string of lines.
            Dim delimiters As String() = New String() {vbNewLine, vbLf}
            Dim lines As String() = remitFile.Content.Split(delimiters, StringSplitOptions.None)
            remitFileLines = lines.ToList()
        End If

        Return remitFileLines
    End Function


    ''' <summary>
    ''' Background mode writes to the error log; foreground mode shows a warning or an information
    ''' box. Either way, when a run is active the text is added to its ReadStatus, separated by a
    ''' space, and its StatusType is replaced with the given value.
    ''' </summary>
    Friend Sub DisplayErrorMessage(ByVal errorMessage As String, Optional ByVal exclamation As Boolean = False, Optional ByVal statusType As AutoReadStatusType = AutoReadStatusType.Error1)

        If BackgroundMode Then

            LogError(errorMessage)

        Else
            'No LoadResString since this is a system error ("File format cannot be recognized" in frmAutoRead did not work)
            If exclamation Then
                UserMessage.ShowWarning(errorMessage)
            Else
                UserMessage.ShowInformation(errorMessage)
            End If

        End If

        If Not _currentObjHeaders Is Nothing Then

            _currentObjHeaders.StatusType = statusType

            If String.IsNullOrWhiteSpace(_currentObjHeaders.ReadStatus) Then
                _currentObjHeaders.ReadStatus = errorMessage
            Else
                _currentObjHeaders.ReadStatus &= " " & errorMessage
            End If
        End If

    End Sub

    ''' <summary>
    ''' The result depends on the configured language as well as on the text, and the same line can
    ''' only be recognized under the language whose branch checks it. When nothing matches, or an
    ''' error occurs, the result is 0, which ReadFile treats as an unknown format. The intSystem
    ''' argument is not read.
    ''' </summary>
    Private Function IdentifySystem(ByVal strText As String, ByRef intSystem As Short) As PaymentFileSystem
        On Error GoTo ErrHandler

        Select Case OpusLang
            Case Languages.Norway
                'Norway BBS
                If (Mid(strText, 1, 2) = "NY") Then
                    Return PaymentFileSystem.opNBBS
                End If
            ' The checks run in order and the first match wins; a line starting with "NY" is also
            ' taken as system 6 here.
            Case Languages.Sweden
                'Postgirot
                If (Mid(strText, 42, 2) = "IS") Then
                    Return PaymentFileSystem.opSEPostGiro
                ElseIf (Mid(strText, 72, 9) = "BANKGIROT") Then
                    Return PaymentFileSystem.opSEBankGiro
                ElseIf (Mid(strText, 3, 5) = "BGMAX") Then
                    Return PaymentFileSystem.opSEBGMax
                ElseIf (Mid(strText, 40, 7) = "TOTALIN") Then
                    Return PaymentFileSystem.opTotalIN
                ElseIf (Mid(strText, 1, 2) = "NY") Then
                    Return PaymentFileSystem.opNBBS
                End If
            Case Languages.Denmark
                Select Case Mid(strText, 1, 2)
                    Case "BS"
                        If Mid(strText, 3, 3) = "002" And Mid(strText, 17, 4) = "0602" Then
                            Return PaymentFileSystem.opDKBS
                        End If
                    Case "FI"
                        If Mid(strText, 3, 3) = "010" Then
                            Return PaymentFileSystem.opDKFI
                        End If
                End Select
            ' A Finnish file is recognized by a "0" in column 1 together with one of the listed
            ' two-character codes at position 12.
            Case Languages.Finland
                Select Case Mid(strText, 1, 1)
                    Case "0"
                        Select Case Mid(strText, 12, 2)
                            Case "1 ", "2 ", "4 ", "5 ", "6 ", "8 ", "31", "33", "34", "36", "37", "40", "47", "71"
                                Return PaymentFileSystem.opFiBankforeningen
                        End Select
                End Select
        End Select
        Exit Function
ErrHandler:
        DisplayErrorMessage(Err.Number & " " & Err.Description & " modAutoReader: IdentifySystem")

    End Function
    ''' <summary>
    ''' Returns 1 when the system's header marker matches, 0 when it does not, and 2 after an error.
    ''' The file number and creation date come back ByRef.
    ''' </summary>
    Private Function ReadHeaderInfo(ByVal intSystem As Short, ByVal strText As String, ByRef strFileNo As String, ByRef dtmCreated As Date) As Integer
        On Error GoTo ErrHandler

        Select Case intSystem
            Case 1 'Denmark BS
                If Mid(strText, 3, 3) = "002" And Mid(strText, 17, 4) = "0602" Then
                    strFileNo = Mid(strText, 21, 10)
                    dtmCreated = DataKonv.MakeDate(Mid(strText, 54, 4), Mid(strText, 52, 2), Mid(strText, 50, 2))
                    ReadHeaderInfo = 1
                End If
            Case 2 'Denmark FI
                If Mid(strText, 3, 3) = "010" Then
                    strFileNo = Mid(strText, 44, 12)
                    ' The file number here covers the same 12 characters as the date and time. The
                    ' date string and the time text are joined and converted to Date implicitly,
                    ' which Option Strict Off allows.
                    dtmCreated = DataKonv.MakeDate(Mid(strText, 44, 4), Mid(strText, 48, 2), Mid(strText, 50, 2)) & " " & Mid(strText, 52, 2) & ":" & Mid(strText, 54, 2)
                    ReadHeaderInfo = 1
                End If
            Case 3 'Finland Bankforeningen
                If Mid(strText, 1, 1) = "0" Then
                    strFileNo = Mid(strText, 2, 11)
                    ' For system 3 the file number is the 11 characters after the leading "0": a
                    ' two-digit year, month, day, hour and minute.
                    dtmCreated = DataKonv.MakeDate("20" & Mid(strText, 2, 2), Mid(strText, 4, 2), Mid(strText, 6, 2)) & " " & Mid(strText, 8, 2) & ":" & Mid(strText, 10, 2)
                    ReadHeaderInfo = 1
                End If
            Case 4 'Postgirot
                If Mid(strText, 1, 2) = "00" Then
                    strFileNo = Mid(strText, 50, 6)
                    dtmCreated = DataKonv.MakeDate("20" & Mid(strText, 50, 2), Mid(strText, 52, 2), Mid(strText, 54, 2))
                    ReadHeaderInfo = 1
                End If
            Case 5 'Bankgirot
                If Mid(strText, 1, 2) = "00" Then
                    strFileNo = Mid(strText, 50, 6)
                    dtmCreated = DataKonv.MakeDate("20" & Mid(strText, 50, 2), Mid(strText, 52, 2), Mid(strText, 54, 2))
                    ReadHeaderInfo = 1
                End If
            Case 6 'NorwayBBs
                ' System 6 sets no creation date here; the trailer supplies it later.
                If Mid(strText, 3, 6) = "000010" Then
                    strFileNo = Mid(strText, 17, 7)
                    ReadHeaderInfo = 1
                End If
            Case 7 'BankgiroMax
                If Mid(strText, 1, 2) = "01" Then
                    strFileNo = Mid(strText, 25, 20)
                    dtmCreated = DataKonv.MakeDate(Mid(strText, 25, 4), Mid(strText, 29, 2), Mid(strText, 31, 2)) & " " & Mid(strText, 33, 2) & ":" & Mid(strText, 35, 2) & ":" & Mid(strText, 37, 2)
                    ReadHeaderInfo = 1
                End If
            Case 8 'TotalIN
                If Mid(strText, 1, 2) = "00" Then
                    strFileNo = Mid(strText, 15, 20)
                    dtmCreated = DataKonv.MakeDate(Mid(strText, 15, 4), Mid(strText, 19, 2), Mid(strText, 21, 2)) & " " & Mid(strText, 23, 2) & ":" & Mid(strText, 25, 2) & ":" & Mid(strText, 27, 2)
                    ReadHeaderInfo = 1
                End If
        End Select
        Exit Function
ErrHandler:
        ' A value of 2 is neither 0 nor 1, so ReadFile treats a header error like a failed match.
        ReadHeaderInfo = 2
        DisplayErrorMessage(Err.Number & " " & Err.Description & " modAutoReader: ReadHeaderInfo")

    End Function

    ''' <summary>
    ''' Returns 1 for section header, 2 for record, 3 for trailer, 4 for memo and 0 for lines to
    ''' ignore. After an error it returns 2, so the line is then handled as a record.
    ''' </summary>
    Private Function IdentifySection(ByVal intSystem As Short, ByVal strText As String) As Integer
        On Error GoTo ErrHandler

        Select Case intSystem
            Case 1 'Denmark BS
                ' Only "012" lines with currency codes 0211 or 0215 open a section; codes 0213 and
                ' 0216 fall through with 0 and are skipped.
                Select Case Mid(strText, 3, 3)
                    Case "012"
                        Select Case Mid(strText, 14, 4)
                            Case "0211"
                                IdentifySection = 1
                                Exit Function
                            Case "0215"
                                IdentifySection = 1
                                Exit Function
                            Case "0213", "0216"

                        End Select
                    Case "042"
                        IdentifySection = 2
                    Case "092"
                        IdentifySection = 3
                End Select
            Case 2 'Denmark FI
                Select Case Mid(strText, 3, 3)
                    Case "020"
                        IdentifySection = 1
                        Exit Function
                    Case "030"
                        IdentifySection = 2
                        Exit Function
                    Case "080"
                        IdentifySection = 3
                        Exit Function
                    Case "040", "041"
                End Select
            Case 3 'Finland Bankforeningen
                Select Case Mid(strText, 1, 1)
                    Case "0"
                        IdentifySection = 1
                    Case "3", "5"
                        IdentifySection = 2
                    Case "9"
                        IdentifySection = 3
                End Select
            Case 4 'Postgirot
                Select Case Mid(strText, 1, 2)
                    Case "30"
                        IdentifySection = 1
                    Case "40"
                        IdentifySection = 2
                    Case "50"
                        IdentifySection = 3
                End Select
            Case 5 'Bankgirot
                Select Case Mid(strText, 1, 2)
                    Case "30"
                        IdentifySection = 1
                    Case "40"
                        IdentifySection = 2
                    Case "50"
                        IdentifySection = 3
                End Select
            Case 6 'NorwayBBS
                ' System 6 lines without "09" at position 3 are ignored.
                If Mid(strText, 3, 2) = "09" Then
                    Select Case Mid(strText, 7, 2)
                        Case "20" 'Hode
                            IdentifySection = 1
                        Case "30" 'Transaksjonsdata
                            IdentifySection = 2
                        Case "88" 'Trailer
                            IdentifySection = 3
                    End Select
                Else
                    Exit Function
                End If
            ' Row 05 opens a section and row 15 closes it. Rows 20 to 23 all count as records, and
            ' rows 25 to 29 are memo rows for the last record.
            Case 7 'BankgiroMax
                Select Case Mid(strText, 1, 2)
                    Case "05" 'Header/Trailer
                        IdentifySection = 1
                    Case "20" 'Transdata
                        IdentifySection = 2
                    Case "21", "22", "23" 'MemoTextrad
                        IdentifySection = 2
                    Case "15" 'Transdata
                        IdentifySection = 3
                    Case "25", "26", "27", "28", "29"
                        IdentifySection = 4
                End Select
            ' Rows 20 and 25 count as records; rows 30 to 70 enrich the last record through the
            ' memo branch.
            Case 8 'TotalIN
                Select Case Mid(strText, 1, 2)
                    Case "10" 'Header
                        IdentifySection = 1
                    Case "20" 'Transdata
                        IdentifySection = 2
                    Case "25" 'Omposteringsrad
                        IdentifySection = 2
                    Case "30", "40", "50", "51", "52" 'Memotextrad
                        IdentifySection = 4
                    Case "60", "61", "62", "63" 'Memotextrad
                        IdentifySection = 4
                    Case "70" 'Memotextrad
                        IdentifySection = 4
                    Case "90" 'Trailer
                        IdentifySection = 3
                End Select
        End Select
        Exit Function
ErrHandler:
        IdentifySection = 2
        DisplayErrorMessage(Err.Number & " " & Err.Description & " modAutoReader: IdentifySection")

    End Function

    ''' <summary>
    ''' Returns 1 and sets the section type and accounting ID ByRef. Denmark BS with an unknown
    ''' currency code returns 0, and an error returns 2; both make ReadFile stop. Systems that set
    ''' no accounting ID here keep the previous value.
    ''' </summary>
    Private Function ReadSection(ByVal intSystem As Short, ByVal strText As String, ByRef intSectionType As Short, ByRef strAccountingID As String) As Integer
        On Error GoTo ErrHandler

        Select Case intSystem
            Case 1 'Denmark BS
                ' Section type 1 means crowns and type 2 means euro; ReadRecord and GetOCR pick
                ' their column layout from it.
                Select Case Mid(strText, 14, 4)
                    Case "0211" 'Kröner
                        intSectionType = 1
                        strAccountingID = Mid(strText, 6, 8)
                        Return 1
                    Case "0215" 'Euro
                        intSectionType = 2
                        strAccountingID = Mid(strText, 6, 8)
                        Return 1
                End Select

            Case 2 'Denmark FI
                intSectionType = 1
                strAccountingID = Mid(strText, 6, 8)
                Return 1
            Case 3 'Finland Bankforeningen
                intSectionType = 1
                Return 1
            Case 4 'Postgirot
                intSectionType = 1
                strAccountingID = Mid(strText, 3, 6) 'Mottagarnr (Clearingnummer och kontonummer hos industri/handelsgirot)
                Return 1
            Case 5 'Bankgirot
                intSectionType = 1
                Return 1
            Case 6 'NorwayBBS
                intSectionType = 1
                Return 1
            Case 7 'BankgiroMax
                intSectionType = 1
                ' Takes the last 8 of the 10 characters at position 3 and removes leading zeros
                ' one at a time, so "00012345" becomes "12345".
                strAccountingID = Right(Mid(strText, 3, 10), 8)
                Dim intCounter As Integer = 0
                While strAccountingID.Substring(intCounter, 1) = "0"
                    strAccountingID = strAccountingID.Substring(1, strAccountingID.Length - 1)
                End While
                Return 1
            Case 8 'TotalIN
                intSectionType = 1
                strAccountingID = Trim(Mid(strText, 3, 36)) 'kundnr
                Return 1
        End Select
        Exit Function
ErrHandler:
        ReadSection = 2
        DisplayErrorMessage(Err.Number & " " & Err.Description & " modAutoReader: ReadSection")

    End Function

    ''' <summary>
    ''' Returns 1 after parsing OCR, success flag and signed amount, 0 when the system or section
    ''' type is not handled, and 2 after an error. The pay date is set only for systems 1, 2, 3 and
    ''' 6; for the others the caller's ByRef value is left unchanged.
    ''' </summary>
    Private Function ReadRecord(ByVal intSystem As Short, ByVal strText As String, ByVal intSectionType As Short, ByRef strOCR As String, ByRef dtmPayDate As Date, ByRef bSuccess As Boolean, ByRef dblAmount As Double, ByRef code As Short) As Integer
        On Error GoTo ErrHandler

        ' Every system except Postgirot keeps the BankGiro journal code.
        code = JournalCode.BankGiro
        Dim strCrowns As String
        Dim bSign As Boolean

        Select Case intSystem
            Case 1 'Denmark BS
                Select Case intSectionType
                    Case 1 'Kröner
                        strOCR = GetOCR(intSectionType, Val(intSystem), strText)
                        ' When the six characters at position 110 are all zeros, the date at
                        ' position 50 is used; otherwise the day, month, year date at position
                        ' 110.
                        If Mid(strText, 110, 6) = "000000" Then
                            dtmPayDate = DataKonv.MakeDate("20" & Mid(strText, 54, 2), Mid(strText, 52, 2), Mid(strText, 50, 2))
                        Else
                            dtmPayDate = DataKonv.MakeDate("20" & Mid(strText, 114, 2), Mid(strText, 112, 2), Mid(strText, 110, 2))
                        End If
                        If (Mid(strText, 14, 4)) = "0236" Then 'Successfull
                            bSuccess = True
                        Else
                            bSuccess = False
                        End If
                        ' The 13 characters are split into 11 crown digits and 2 öre digits:
                        ' "0000000123456" gives 1234 + 56/100 = 1234.56.
                        strCrowns = Mid(strText, 57, 13)
                        dblAmount = GetAmount(Left(strCrowns, Len(strCrowns) - 2), Right(strCrowns, 2))
                        ' A "2" in column 56 negates the amount; the string-to-number comparison
                        ' relies on Option Strict Off.
                        Select Case Mid(strText, 56, 1)
                            Case 2 : dblAmount = dblAmount * -1
                        End Select
                        Return 1
                    Case 2 'Euro
                        strOCR = GetOCR(intSectionType, Val(intSystem), strText)
                        If Mid(strText, 110, 6) = "000000" Then
                            dtmPayDate = DataKonv.MakeDate("20" & Mid(strText, 57, 2), Mid(strText, 55, 2), Mid(strText, 53, 2))
                        Else
                            dtmPayDate = DataKonv.MakeDate("20" & Mid(strText, 114, 2), Mid(strText, 112, 2), Mid(strText, 110, 2))
                        End If
                        If (Mid(strText, 14, 4)) = "0297" Then 'Successfull
                            bSuccess = True
                        Else
                            bSuccess = False
                        End If
                        strCrowns = Mid(strText, 60, 13)
                        dblAmount = GetAmount(Left(strCrowns, Len(strCrowns) - 2), Right(strCrowns, 2))
                        Select Case Mid(strText, 59, 1)
                            Case 2 : dblAmount = dblAmount * -1
                        End Select
                        Return 1
                End Select

            Case 2 'Denmark FI
                strOCR = GetOCR(intSectionType, Val(intSystem), strText)
                ' If the eight characters at position 57 are all zeros, the date at position 6 is
                ' used instead.
                If Mid(strText, 57, 8) = "00000000" Then
                    dtmPayDate = DataKonv.MakeDate(Mid(strText, 6, 4), Mid(strText, 10, 2), Mid(strText, 12, 2))
                Else
                    dtmPayDate = DataKonv.MakeDate(Mid(strText, 57, 4), Mid(strText, 61, 2), Mid(strText, 63, 2))
                End If
                bSuccess = True
                strCrowns = Mid(strText, 65, 15)
                dblAmount = GetAmount(Left(strCrowns, Len(strCrowns) - 2), Right(strCrowns, 2))
                ' Only "N" in column 113 keeps the amount positive; any other character, including
                ' a space, negates it.
                Select Case Mid(strText, 113, 1)
                    Case "N"
                    Case Else : dblAmount = dblAmount * -1
                End Select
                Return 1

            Case 3 'Finland Bankforeningen
                strOCR = GetOCR(intSectionType, Val(intSystem), strText)

                dtmPayDate = DataKonv.MakeDate("20" & Mid(strText, 16, 2), Mid(strText, 18, 2), Mid(strText, 20, 2))
                ' A record counts as successful when column 90 is "0" or blank, or when the line
                ' is exactly 89 characters long.
                If Mid(strText, 90, 1) = "0" Or Mid(strText, 90, 1) = " " Or Len(strText) = 89 Then bSuccess = True Else bSuccess = False
                strCrowns = Mid(strText, 78, 10)
                dblAmount = GetAmount(Left(strCrowns, Len(strCrowns) - 2), Right(strCrowns, 2))

                Select Case Mid(strText, 88, 1)
                    Case "1" : dblAmount = dblAmount * -1
                End Select
                Return 1

            Case 4 'Postgirot
                strOCR = GetOCR(intSectionType, Val(intSystem), strText)
                ' A "J" in column 67 marks the record as unsuccessful.
                If Mid(strText, 67, 1) = "J" Then bSuccess = False Else bSuccess = True
                strCrowns = Mid(strText, 28, 13)
                dblAmount = GetAmount(Left(strCrowns, Len(strCrowns) - 2), Right(strCrowns, 2))
                ' The result is assigned rather than returned, so control goes on to set the
                ' PlusGiro code and then leaves through Exit Function with result 1.
                ReadRecord = 1

                code = JournalCode.PlusGiro

            Case 5 'Bankgirot
                strOCR = GetOCR(intSectionType, Val(intSystem), strText)
                bSuccess = True
                strCrowns = Mid(strText, 28, 13)
                ' For "LB" records the last amount character is a letter that stands for the final
                ' öre digit and for a negative sign. For example, "000000001234K" gives crowns
                ' "00000000123" and öre "4" & "2", so the amount is -123.42. Any character outside
                ' the table leaves the amount positive and unchanged.
                If Mid(strText, 42, 2) = "LB" Then
                    Dim strSignChar As String = Mid(strText, 40, 1)
                    bSign = True
                    Select Case strSignChar
                        Case "-"
                            strSignChar = "0"
                        Case "J"
                            strSignChar = "1"
                        Case "K"
                            strSignChar = "2"
                        Case "L"
                            strSignChar = "3"
                        Case "M"
                            strSignChar = "4"
                        Case "N"
                            strSignChar = "5"
                        Case "O"
                            strSignChar = "6"
                        Case "P"
                            strSignChar = "7"
                        Case "Q"
                            strSignChar = "8"
                        Case "R"
                            strSignChar = "9"
                        Case Else
                            bSign = False
                    End Select

                    dblAmount = GetAmount(Left(strCrowns, Len(strCrowns) - 2), Left(Right(strCrowns, 2), 1) & strSignChar)
                    If bSign Then dblAmount = dblAmount * -1
                Else
                    dblAmount = GetAmount(Left(strCrowns, Len(strCrowns) - 2), Right(strCrowns, 2))
                End If
                Return 1

            Case 6 'NorwayBBS
                ' The OCR is left-padded with zeros to 13 characters: "12345" becomes
                ' "0000000012345", and longer values keep only their rightmost 13 characters.
                strOCR = Right("0000000000000" & GetOCR(intSectionType, Val(intSystem), strText), 13)
                bSuccess = True
                dtmPayDate = DataKonv.MakeDate("20" & Mid(strText, 20, 2), Mid(strText, 18, 2), Mid(strText, 16, 2))
                strCrowns = Mid(strText, 32, 18)
                Dim bPositive As Boolean = False
                ' Any "-" in the 18-character amount is turned into "0" and the parsed value is
                ' negated, so "-00000000000012345" becomes -123.45.
                If strCrowns.IndexOf("-") <> -1 Then
                    bPositive = True
                    strCrowns = strCrowns.Replace("-", "0")
                End If
                dblAmount = GetAmount(Left(strCrowns, Len(strCrowns) - 2), Right(strCrowns, 2))
                If bPositive Then dblAmount = -dblAmount
                Return 1

            Case 7 'BankgiroMax
                strOCR = GetOCR(intSectionType, Val(intSystem), strText)
                bSuccess = True
                strCrowns = Mid(strText, 38, 18)
                ' Rows 21 and 23 are negated; row 22 and ordinary rows keep the parsed value.
                Select Case Mid(strText, 1, 2)
                    Case "22" 'Deduction
                        Dim amountTemp As Double
                        amountTemp = GetAmount(Left(strCrowns, Len(strCrowns) - 2), Right(strCrowns, 2))
                        If amountTemp = 0 Then
                            dblAmount = amountTemp

                        Else
                            dblAmount = amountTemp

                        End If
                    Case "21" 'Storned payment
                        dblAmount = GetAmount(Left(strCrowns, Len(strCrowns) - 2), Right(strCrowns, 2))
                        dblAmount = dblAmount * -1
                    Case "23" 'Error
                        dblAmount = GetAmount(Left(strCrowns, Len(strCrowns) - 2), Right(strCrowns, 2))
                        dblAmount = dblAmount * -1
                    Case Else
                        dblAmount = GetAmount(Left(strCrowns, Len(strCrowns) - 2), Right(strCrowns, 2))
                End Select
                Return 1

            Case 8 'TotalIN
                strOCR = GetOCR(intSectionType, Val(intSystem), strText)
                bSuccess = True
                strCrowns = Mid(strText, 38, 15)
                ' Only row 25 is negated.
                Select Case Mid(strText, 1, 2)
                    Case "25" 'Storned payment
                        dblAmount = GetAmount(Left(strCrowns, Len(strCrowns) - 2), Right(strCrowns, 2))
                        dblAmount = dblAmount * -1
                    Case Else
                        dblAmount = GetAmount(Left(strCrowns, Len(strCrowns) - 2), Right(strCrowns, 2))
                End Select
                Return 1
        End Select
        Exit Function
ErrHandler:
        ReadRecord = 2
        DisplayErrorMessage(Err.Number & " " & Err.Description & " modAutoReader: ReadRecord")

    End Function
    ''' <summary>
    ''' Both parts are converted with CDbl, so a blank or non-numeric substring raises an error,
    ''' which reaches the caller's error handler.
    ''' </summary>
    Private Function GetAmount(ByVal crowns As String, ByVal penny As String) As Double
        Return CDbl(crowns) + (CDbl(penny) / 100)
    End Function
    ''' <summary>
    ''' Returns the payment reference from a fixed column range for each system. It returns an empty
    ''' value for Denmark BS section types other than 1 or 2, and for any system not listed.
    ''' </summary>
    Public Function GetOCR(ByRef intSecType As Short, ByRef objSystem As PaymentFileSystem, ByRef strRecordText As String) As String
        Select Case objSystem
            Case PaymentFileSystem.opDKBS
                Select Case intSecType
                    Case 1
                        GetOCR = Mid(strRecordText, 26, 15)
                    Case 2
                        GetOCR = Mid(strRecordText, 30, 15)
                End Select
            Case PaymentFileSystem.opDKFI
                GetOCR = Mid(strRecordText, 20, 15)
            Case PaymentFileSystem.opFiBankforeningen
                GetOCR = Mid(strRecordText, 44, 20)
            Case PaymentFileSystem.opSEPostGiro
                GetOCR = Trim(Mid(strRecordText, 3, 25))
            Case PaymentFileSystem.opSEBankGiro
                GetOCR = Trim(Mid(strRecordText, 3, 25))
            Case PaymentFileSystem.opNBBS
                GetOCR = Trim(Mid(strRecordText, 50, 25))
            Case PaymentFileSystem.opSEBGMax
                GetOCR = Trim(Mid(strRecordText, 13, 25))
            Case PaymentFileSystem.opTotalIN
                Dim ocr As String
                ' The blank check reads 34 characters from zero-based index 3, while the value
                ' returned is Mid from one-based position 3. A line shorter than 37 characters
                ' raises an error in Substring.
                ocr = Trim(strRecordText.Substring(3, 34))
                If ocr = "" Then
                    GetOCR = ""
                Else
                    GetOCR = Trim(Mid(strRecordText, 3, 34))
                End If
            ' For P27 the whole text passed in is returned as the reference.
            Case PaymentFileSystem.opP27
                GetOCR = strRecordText
        End Select
    End Function
    ''' <summary>
    ''' Moves a file whose path has a dot somewhere into a fixed folder, creating the folder if
    ''' needed, and gives it the ".opus" extension: "D:\in\pay.txt" becomes
    ''' "C:\OpusLogFiles\OCR\pay.opus". Any error, such as an existing target file, is cleared and
    ''' ignored.
    ''' </summary>
    Public Sub RenameFile(ByRef strOldFile As String)
        On Error GoTo ErrorHandler

        Dim intLastPoint As String
        ' Searching the reversed path finds the last dot; a result of 0 means there is no dot and
        ' nothing is moved.
        intLastPoint = InStr(1, StrReverse(strOldFile), ".", CompareMethod.Text)

        If intLastPoint > 0 Then
            Dim strOpusFolder As String = "C:\OpusLogFiles\OCR"

            If Not Directory.Exists(strOpusFolder) Then
                Directory.CreateDirectory(strOpusFolder)
            End If

            Dim fileNameWithoutExtension As String = Path.GetFileNameWithoutExtension(strOldFile)

            Dim newPath As String = Path.Combine(strOpusFolder, fileNameWithoutExtension & ".opus")

            Rename(strOldFile, newPath)
        End If


        Exit Sub
ErrorHandler:
        Err.Clear()
    End Sub
    ''' <summary>
    ''' When the named repository already exists, its logger is reused and the appender built above
    ''' is not attached. Otherwise a new repository is configured with the appender, and rolled logs
    ''' older than 30 days are removed.
    ''' </summary>
    Private Sub StartAutoReadLogger(loggerFile As String)
        Dim rollingAppender = New log4net.Appender.RollingFileAppender()
        rollingAppender.Layout = New log4net.Layout.PatternLayout("%date [%thread] %-5level %logger (%file:%line) - %message%newline")
        rollingAppender.File = loggerFile
        rollingAppender.AppendToFile = True
        ' Rolling is by date, so each rolled file gets a "_yyyy-MM-dd" suffix, which the cleanup
        ' pattern relies on. MinimalLock opens the file only while writing.
        rollingAppender.MaximumFileSize = "1MB"
        rollingAppender.DatePattern = "_yyyy-MM-dd"
        rollingAppender.RollingStyle = log4net.Appender.RollingFileAppender.RollingMode.Date
        rollingAppender.LockingModel = New log4net.Appender.FileAppender.MinimalLock()
        rollingAppender.ActivateOptions()

        Dim appName As String = "AutoRead"

        Dim repoName As String = appName & "Repository"
        ' log4net cannot create the same repository name twice, so an existing one is checked for
        ' first.
        Dim repositories = log4net.LogManager.GetAllRepositories()
        For Each r In repositories
            If r.Name = repoName Then
                _autoReadLogger = log4net.LogManager.GetLogger(repoName, appName)
                Return
            End If
        Next

        Dim repository As log4net.Repository.ILoggerRepository
        repository = log4net.LogManager.CreateRepository(repoName)

        log4net.Config.BasicConfigurator.Configure(repository, rollingAppender)

        _autoReadLogger = log4net.LogManager.GetLogger(repoName, appName)
        DeleteOldExportLogs(loggerFile, 30)
    End Sub

    ''' <summary>
    ''' Only files named like the log followed by "_" are candidates, that is, the date-suffixed
    ''' rolled files. A file last written 31 days ago is deleted; one written exactly 30 days ago is
    ''' kept, because Days must be greater than the limit.
    ''' </summary>
    Private Sub DeleteOldExportLogs(loggerFile As String, daysToKeepLogFiles As Integer)
        Dim direcory As String = Path.GetDirectoryName(loggerFile)
        Dim fileName As String = Path.GetFileName(loggerFile)
        Dim fileArray As FileInfo() = New DirectoryInfo(direcory).GetFiles(fileName & "_*")

        For Each file As FileInfo In fileArray
            If (Now - file.LastWriteTime).Days > daysToKeepLogFiles Then
                file.Delete()
            End If
        Next
    End Sub

    ''' <summary>
    ''' Starts the logger on first use; the log file name comes from AutoReadServiceName.
    ''' </summary>
    Private Sub CheckLogger()
        If _autoReadLogger Is Nothing Then
            StartAutoReadLogger("C:\OpusLogFiles\" & AutoReadServiceName & ".log")

        End If
    End Sub

    ''' <summary>
    ''' Both logging helpers call CheckLogger first, so they are safe to call before any setup.
    ''' </summary>
    Private Sub LogInfo(logText As String)
        CheckLogger()

        _autoReadLogger.Info(logText)
    End Sub

    Private Sub LogError(logText As String)
        CheckLogger()
        _autoReadLogger.Error(logText)
    End Sub
End Module
