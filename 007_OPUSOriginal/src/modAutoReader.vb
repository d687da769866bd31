' Parses bank payment (OCR) files in several fixed-width formats, one line at a time.
' IdentifySystem picks a format from the first line under the current language setting, and its
' numeric value 1–8 is then passed as a plain Short to ReadHeaderInfo, IdentifySection,
' ReadSection and ReadRecord. Those functions cut fields out by 1-based column positions. Errors
' go through DisplayErrorMessage, which shows or logs them and appends them to the shared
' _currentObjHeaders status. UpdateFileStatus writes that status to the database and then clears
' it. Logging uses a log4net logger that is created on first use, and RenameFile moves a processed
' file into a fixed folder.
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
    ''' Created lazily by CheckLogger on the first LogInfo or LogError call, then reused for the
    ''' rest of the module's life.
    ''' </summary>
    Private _autoReadLogger As ILog
    ''' <summary>
    ''' Status of the file being read. DisplayErrorMessage appends text to it and UpdateFileStatus
    ''' persists it and sets it back to Nothing; while it is Nothing, messages are only shown or
    ''' logged.
    ''' </summary>
    Private _currentObjHeaders As BAutoReadHeaders
    Public strMsg As String
    Public bWarning As Boolean
    ''' <summary>
    ''' When True, DisplayErrorMessage logs instead of showing dialogs, and UpdateFileStatus
    ''' swallows its own errors silently.
    ''' </summary>
    Public BackgroundMode As Boolean
    ''' <summary>
    ''' Forms the log file name in CheckLogger. It must be set before the first log call, because
    ''' the logger is built only once and keeps that name.
    ''' </summary>
    Public AutoReadServiceName As String
    Public objUOAutoReader As clsUOAutoReader

    ''' <summary>
    ''' The unnumbered members count up from 1, so opDKBS is 1 through to opTotalIN at 8. The
    ''' readers below select on these same numbers held in a Short, and GetOCR gets them converted
    ''' back to this enum.
    ''' </summary>
    Public Enum PaymentFileSystem
        opDKBS = 1
        opDKFI
        opFiBankforeningen
        opSEPostGiro
        opSEBankGiro
        opNBBS
        opSEBGMax
        opTotalIN
        ' Names DBAutoRead uses: opBGMax and opBGFinnerTotalIn are taken as the BGMax and TotalIN
        ' systems above; opOCRGiro, opSENonStandard and opOCRGiroNedlastning have no value in the
        ' other code and get new ones (9 is opP27 in 017's twin enum).
        opBGMax = opSEBGMax
        opBGFinnerTotalIn = opTotalIN
        opOCRGiro = 10
        opSENonStandard = 11
        opOCRGiroNedlastning = 12
    End Enum

    Public Enum PaymentType
        opFull
        opPartial
        opAKonto
    End Enum


    ''' <summary>
    ''' Writes to the log file whether or not BackgroundMode is set, the status first and then the
    ''' end marker.
    ''' </summary>
    Private Sub LogEndedAutoReading(ByVal remitFile As RemitFile)
        LogInfo("Status: " & remitFile.Status.ToString)
        LogInfo("Ended auto reading")
    End Sub

    Private Sub UpdateFileStatus()
        Try
            ' A header with no database row (ID zero or less) is not written, but it is still
            ' cleared below.
            If (Not _currentObjHeaders Is Nothing) AndAlso _currentObjHeaders.InvoicePaymentFileID > 0 Then
                Dim objAccessor = New BusinessLogic.DA.ADO.AutoReadAccessor
                objAccessor.UpdateInvoicePaymentFile(_currentObjHeaders.InvoicePaymentFileID, _currentObjHeaders.FileName, _currentObjHeaders.ReadStatus, _currentObjHeaders.StatusType)
            End If
        Catch ex As Exception
            If Not BackgroundMode Then
                VisErr(ex, "UpdateFileStatus")
            End If
        End Try
        ' Cleared whether the write succeeded or failed, so later messages are no longer attached
        ' to this file's status.
        _currentObjHeaders = Nothing
    End Sub

    ''' <summary>
    ''' A non-blank path wins: the file is read from disk and remitFile is ignored. Only with a
    ''' blank path are the lines taken from remitFile.Content.
    ''' </summary>
    Private Function GetRemitFileLines(ByVal strFilePath As String, ByVal remitFile As RemitFile) As List(Of String)
        Dim result As New List(Of String)
        If Not String.IsNullOrWhiteSpace(strFilePath) Then
            ' Uses the fixed file number 1, so no other file may hold that number while this runs.
            FileOpen(1, strFilePath, OpenMode.Input, OpenAccess.Read)

            ' Read all FI file at once.
            Do While Not EOF(1)
                result.Add(LineInput(1))
            Loop

            FileClose(1)
        Else
            ' vbCrLf is listed before vbLf so a CR-LF pair splits once, not twice.
            ' StringSplitOptions.None keeps empty entries, so content ending in a line break
            ' yields a final empty line.
            Dim separator As String() = New String() {vbCrLf, vbLf}
            Dim remitFileLines As String() = remitFile.Content.Split(separator, StringSplitOptions.None)
            result = remitFileLines.ToList
        End If
        Return result
    End Function

    ''' <summary>
    ''' In background mode the message goes to the error log. Otherwise it appears as a warning
    ''' dialog when exclamation is set, or as an information dialog when it is not.
    ''' </summary>
    Public Sub DisplayErrorMessage(ByVal errorMessage As String, Optional ByVal exclamation As Boolean = False, Optional ByVal statusType As AutoReadStatusType = AutoReadStatusType.Error)
        If BackgroundMode Then
            LogError(errorMessage)
        ElseIf exclamation Then
            UserMessage.ShowWarning(errorMessage)
        Else
            UserMessage.ShowInformation(errorMessage)
        End If

        ' Messages accumulate in the status, separated by a space. For example, "A" followed by
        ' "B" gives "A B". StatusType takes the value from the latest call only.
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
    '''   Identify the type of file reading in from its first line.
    ''' </summary>
    ''' <param name="strText">The line read</param>
    ''' <param name="intSystem">The current OCR file</param>
    ''' <returns>
    '''   The file format, or 0 if it is not recognized.
    ''' </returns>
    Private Function IdentifySystem(ByVal strText As String, _
                                        ByRef intSystem As Short) As PaymentFileSystem

        ' Any runtime error is reported through DisplayErrorMessage and the function returns 0.
        On Error GoTo PROC_ERR

        ' The language setting decides which formats are tried at all, so the same first line can
        ' be recognised under one setting and not under another. Mid$ returns a short or empty
        ' string past the end of the line, so short lines fail the comparisons instead of raising
        ' an error.
        Select Case UpgradeSupport.OpusLang

            Case 0
                If Microsoft.VisualBasic.Mid$(strText, 1, 2) = "NY" Then
                    Return PaymentFileSystem.opNBBS
                End If

            Case 1 ' Svensk
                ' The tests run in order and the first match wins. A line that has "IS" at column
                ' 42 is taken as PostGiro even if it also starts with "NY".
                If Microsoft.VisualBasic.Mid$(strText, 42, 2) = "IS" Then
                    Return PaymentFileSystem.opSEPostGiro
                ElseIf Microsoft.VisualBasic.Mid$(strText, 72, 9) = "BANKGIROT" Then
                    Return PaymentFileSystem.opSEBankGiro
                ElseIf Microsoft.VisualBasic.Mid$(strText, 3, 5) = "BGMAX" Then
                    Return PaymentFileSystem.opSEBGMax
                ElseIf Microsoft.VisualBasic.Mid$(strText, 40, 7) = "TOTALIN" Then
                    Return PaymentFileSystem.opTotalIN
                ElseIf Microsoft.VisualBasic.Mid$(strText, 1, 2) = "NY" Then
                    Return PaymentFileSystem.opNBBS
                End If

            Case 3 ' Norsk
                ' Recognised only when column 1 is "0" and the two-character code at columns 12–13
                ' is in the list below. Any other code jumps to PROC_EXIT and returns 0.
                If Microsoft.VisualBasic.Mid$(strText, 1, 1) = "0" Then

                    Select Case Mid$(strText, 12, 2)
                        Case "1 "
                        Case "2 "
                        Case "4 "
                        Case "5 "
                        Case "6 "
                        Case "8 "
                        Case "31"
                        Case "33"
                        Case "34"
                        Case "36"
                        Case "37"
                        Case "40"
                        Case "47"
                        Case "71"
                        ' The listed cases have empty bodies, so they continue to the Return after
                        ' End Select. Only an unlisted code leaves early.
                        Case Else
                            GoTo PROC_EXIT
                    End Select

                    Return PaymentFileSystem.opFiBankforeningen
                End If

            Case 2  'Danish file
                Select Case Microsoft.VisualBasic.Mid$(strText, 1, 2)

                    Case "BS"
                        ' Needs all three markers: "BS" at columns 1–2, "002" at 3–5 and "0602" at
                        ' 17–20. And evaluates both sides, which does no harm here because Mid$
                        ' does not raise on short lines.
                        If Microsoft.VisualBasic.Mid$(strText, 3, 3) = "002" And Microsoft.VisualBasic.Mid$(strText, 17, 4) = "0602" Then
                            Return PaymentFileSystem.opDKBS
                        End If

                    Case "FI"
                        If Microsoft.VisualBasic.Mid$(strText, 3, 3) = "010" Then
                            Return PaymentFileSystem.opDKFI
                        End If

                    Case Else

                End Select

            ' An unlisted language setting, or a line that matches no marker, leaves the result at
            ' its default of 0, a value no enum member carries.
            Case Else

        End Select

PROC_EXIT:
        Exit Function

PROC_ERR:

        Call DisplayErrorMessage(Err.Number & " " & Err.Description & " modAutoReader: IdentifySystem")
        GoTo PROC_EXIT

    End Function

    ''' <summary>
    '''   Les Header informasjone inn i en BAutoReadHeaders objekt.
    '''   Purposen med BAutoReadHeaders:
    '''   1. Les på nytt de predefinerte tekst overskriftene.
    ''' 
    '''   2. Ligner på filnavn. Informasjonet er hver gang uniq.
    ''' 
    '''   3. Reading tid informasjonet
    ''' </summary>
    ''' <returns>
    '''   0         Ikke gjenkjent
    '''   1         OK
    '''   2         Feil
    ''' </returns>
    Private Function ReadHeaderInfo(ByVal intSystem As Short, _
                                    ByVal strText As String, _
                                    ByRef strFileNo As String, _
                                    ByRef dtmCreated As Date) As Integer

        ' Returns 0 when the system code is not 1–8 or the header marker is absent, and the ByRef
        ' outputs then keep the caller's values. On a runtime error it returns 2.
        On Error GoTo PROC_ERR

        Select Case intSystem

            Case 1 ' Danish BS.
                If Microsoft.VisualBasic.Mid$(strText, 3, 3) = "002" And Microsoft.VisualBasic.Mid$(strText, 17, 4) = "0602" Then
                    ' The file number is the 10 characters at columns 21–30. The date is day
                    ' 50–51, month 52–53 and year 54–57; as in every MakeDate call here, the year
                    ' piece is passed first, then month, then day.
                    strFileNo = Microsoft.VisualBasic.Mid$(strText, 21, 10)
                    dtmCreated = MakeDate(Microsoft.VisualBasic.Mid$(strText, 54, 4), Microsoft.VisualBasic.Mid$(strText, 52, 2), Microsoft.VisualBasic.Mid$(strText, 50, 2))
                    ReadHeaderInfo = 1
                End If

            Case 2 ' Danish Finance Indistry og Handelsbank (DK FI).
                If Microsoft.VisualBasic.Mid$(strText, 3, 3) = "010" Then
                    strFileNo = Microsoft.VisualBasic.Mid$(strText, 44, 12)
                    ' The file number is the same 12 characters as the timestamp YYYYMMDDhhmm at
                    ' columns 44–55. The MakeDate result is joined as text with " hh:mm" and
                    ' converted implicitly to Date, so a malformed time raises and gives result 2.
                    dtmCreated = MakeDate(Microsoft.VisualBasic.Mid$(strText, 44, 4), Microsoft.VisualBasic.Mid$(strText, 48, 2), Microsoft.VisualBasic.Mid$(strText, 50, 2)) & " " & Microsoft.VisualBasic.Mid$(strText, 52, 2) & ":" & Microsoft.VisualBasic.Mid$(strText, 54, 2)
                    ReadHeaderInfo = 1
                End If

            Case 3 ' Norsk Finance Industry og Handelsbank (NOK).
                If Microsoft.VisualBasic.Mid$(strText, 1, 1) = "0" Then
                    strFileNo = Microsoft.VisualBasic.Mid$(strText, 2, 11)
                    ' Columns 2–12 are both the file number and a YYMMDDhhmm timestamp. The "20"
                    ' prefix supplies the century, so "24" becomes year 2024.
                    dtmCreated = MakeDate("20" & Microsoft.VisualBasic.Mid$(strText, 2, 2), Microsoft.VisualBasic.Mid$(strText, 4, 2), Microsoft.VisualBasic.Mid$(strText, 6, 2)) & " " & Microsoft.VisualBasic.Mid$(strText, 8, 2) & ":" & Microsoft.VisualBasic.Mid$(strText, 10, 2)
                    ReadHeaderInfo = 1
                End If

            Case 4

                If Microsoft.VisualBasic.Mid$(strText, 1, 2) = "00" Then
                    ' Systems 4 and 5 share this layout. The six characters YYMMDD at columns
                    ' 50–55 act as both the file number and the creation date.
                    strFileNo = Microsoft.VisualBasic.Mid$(strText, 50, 6)
                    dtmCreated = MakeDate("20" & Microsoft.VisualBasic.Mid$(strText, 50, 2), Microsoft.VisualBasic.Mid$(strText, 52, 2), Microsoft.VisualBasic.Mid$(strText, 54, 2))
                    ReadHeaderInfo = 1
                End If

            Case 5

                If Microsoft.VisualBasic.Mid$(strText, 1, 2) = "00" Then
                    strFileNo = Microsoft.VisualBasic.Mid$(strText, 50, 6)
                    dtmCreated = MakeDate("20" & Microsoft.VisualBasic.Mid$(strText, 50, 2), Microsoft.VisualBasic.Mid$(strText, 52, 2), Microsoft.VisualBasic.Mid$(strText, 54, 2))
                    ReadHeaderInfo = 1
                End If

            Case 6 'BS BBS SUCCESS
                If Microsoft.VisualBasic.Mid$(strText, 3, 6) = "000010" Then
                    ' dtmCreated is left at the caller's value for this system.
                    strFileNo = Microsoft.VisualBasic.Mid$(strText, 17, 7)
                    ' No date in success files.
                    ReadHeaderInfo = 1
                End If

            Case 7

                If Microsoft.VisualBasic.Mid$(strText, 1, 2) = "01" Then
                    strFileNo = Microsoft.VisualBasic.Mid$(strText, 25, 20)
                    ' The 20 characters from column 25 are the file number, and their first 14
                    ' give YYYYMMDDhhmmss, joined as text and converted to Date.
                    dtmCreated = MakeDate(Mid$(strText, 25, 4), Mid$(strText, 29, 2), Mid$(strText, 31, 2)) & " " & Microsoft.VisualBasic.Mid$(strText, 33, 2) & ":" & Microsoft.VisualBasic.Mid$(strText, 35, 2) & ":" & Microsoft.VisualBasic.Mid$(strText, 37, 2)
                    ReadHeaderInfo = 1
                End If

            Case 8

                If Microsoft.VisualBasic.Mid$(strText, 1, 2) = "00" Then
                    ' Same timestamp layout as system 7, but starting at column 15.
                    strFileNo = Microsoft.VisualBasic.Mid$(strText, 15, 20)
                    dtmCreated = MakeDate(Mid$(strText, 15, 4), Mid$(strText, 19, 2), Mid$(strText, 21, 2)) & " " & Microsoft.VisualBasic.Mid$(strText, 23, 2) & ":" & Microsoft.VisualBasic.Mid$(strText, 25, 2) & ":" & Microsoft.VisualBasic.Mid$(strText, 27, 2)
                    ReadHeaderInfo = 1
                End If

        End Select

        Exit Function

PROC_ERR:

        ReadHeaderInfo = 2
        Call DisplayErrorMessage(Err.Number & " " & Err.Description & " modAutoReader: ReadHeaderInfo")
        Exit Function

    End Function

    ''' <summary>
    ''' Classifies a line by its record code and returns 1, 2, 3 or 4. It returns 0 for a line it
    ''' does not recognise and 2 after a runtime error.
    ''' </summary>
    Private Function IdentifySection(ByVal intSystem As Short, _
                                        ByVal strText As String) As Integer

        On Error GoTo PROC_ERR

        Dim strTransCode As String

        Select Case intSystem

            Case 1 ' Danish BS.
                strTransCode = Microsoft.VisualBasic.Mid$(strText, 3, 3)
                If strTransCode = "012" Then
                    ' Codes 0213 and 0216 have empty cases and give 0, the same as an unrecognised
                    ' line.
                    Select Case Microsoft.VisualBasic.Mid$(strText, 14, 4)
                        Case "0211"
                            Return 1
                        Case "0215"
                            Return 1
                        Case "0213"
                        Case "0216"
                    End Select

                ElseIf strTransCode = "042" Then
                    Return 2
                ElseIf strTransCode = "092" Then
                    Return 3
                End If

            Case 2 ' Danish Finance Indistry og Handelsbank (DK FI).

                strTransCode = Microsoft.VisualBasic.Mid$(strText, 3, 3)
                If strTransCode = "020" Then
                    Return 1
                ElseIf strTransCode = "030" Then
                    Return 2
                ElseIf strTransCode = "080" Then
                    Return 3
                ElseIf strTransCode = "040" Then
                ElseIf strTransCode = "041" Then
                End If

            Case 3 ' Norsk Finance Industry og Handelsbank (NOK).

                ' The Norwegian format is classified by its first character alone.
                Select Case Microsoft.VisualBasic.Mid$(strText, 1, 1)
                    Case "0"
                        Return 1
                    Case "3", "5"
                        Return 2
                    Case "9"
                        Return 3

                End Select

            Case 4

                Select Case Microsoft.VisualBasic.Mid$(strText, 1, 2)
                    Case "30"
                        Return 1
                    Case "40"
                        Return 2
                    Case "50"
                        Return 3
                End Select

            Case 5

                Select Case Microsoft.VisualBasic.Mid$(strText, 1, 2)
                    Case "30"
                        Return 1
                    Case "40"
                        Return 2
                    Case "50"
                        Return 3
                End Select

            Case 6 'BS BBS OCR SUCCESS Kundens konto

                ' This format needs "09" at columns 3–4. The kind of line is then read from
                ' columns 7–8.
                strTransCode = Microsoft.VisualBasic.Mid$(strText, 3, 2)

                If strTransCode = "09" Then
                    Select Case Microsoft.VisualBasic.Mid$(strText, 7, 2)
                        Case "20"
                            Return 1
                        Case "30"
                            Return 2
                        Case "88"
                            Return 3
                    End Select
                End If

            Case 7

                ' Systems 7 and 8 add result 4 for further record codes. In system 8, two separate
                ' groups of codes both map to 4.
                Select Case Microsoft.VisualBasic.Mid$(strText, 1, 2)
                    Case "05"
                        Return 1
                    Case "20", "21", "22", "23"
                        Return 2
                    Case "15"
                        Return 3
                    Case "25", "26", "27", "28", "29"
                        Return 4
                End Select

            Case 8

                Select Case Microsoft.VisualBasic.Mid$(strText, 1, 2)
                    Case "10"
                        Return 1
                    Case "20", "25"
                        Return 2
                    Case "30", "40", "50", "51", "52"
                        Return 4
                    Case "60", "61", "62", "63", "70"
                        Return 4
                    Case "90"
                        Return 3
                End Select

        End Select

PROC_EXIT:
        Exit Function

PROC_ERR:

        Call DisplayErrorMessage(Err.Number & " " & Err.Description & " modAutoReader: IdentifySection")
        ' After an error the result is 2, the same value the record-type lines return.
        Return 2

    End Function

    ''' <summary>
    '''   indentifisere Section type og Account ID
    ''' </summary>
    ''' <param name="intSystem"></param>
    ''' <param name="strText"></param>
    ''' <returns>
    '''   1         OK
    '''   2         Feil
    ''' </returns>
    Private Function ReadSection(ByVal intSystem As Short, _
                                    ByVal strText As String, _
                                    ByRef intSectionType As Short, _
                                    ByRef strAccountingID As String) As Integer

        ' Returns 0 when nothing matches, for example a Danish BS line whose code at columns 14–17
        ' is neither 0211 nor 0215, or an unknown system.
        On Error GoTo PROC_ERR

        Dim intIndex As Integer

        Select Case intSystem

            Case 1 ' Danish BS.
                ' The section type set here (1 for 0211, 2 for 0215) is what ReadRecord and GetOCR
                ' later use to pick the Danish BS column layout.
                Select Case Microsoft.VisualBasic.Mid$(strText, 14, 4)
                    Case "0211"
                        intSectionType = 1
                        strAccountingID = Microsoft.VisualBasic.Mid$(strText, 6, 8)
                        Return 1
                    Case "0215"
                        intSectionType = 2
                        strAccountingID = Microsoft.VisualBasic.Mid$(strText, 6, 8)
                        Return 1
                End Select

            Case 2 ' Danish Finance Indistry og Handelsbank (DK FI).

                intSectionType = 1
                strAccountingID = Microsoft.VisualBasic.Mid$(strText, 6, 8)
                Return 1

            Case 3 ' Norsk Finance Industry og Handelsbank (NOK).

                ' Systems 3, 5 and 6 set no accounting ID, so strAccountingID keeps whatever value
                ' the caller passed in.
                intSectionType = 1
                Return 1

            Case 4

                intSectionType = 1
                strAccountingID = Mid$(strText, 3, 6)
                Return 1

            Case 5

                intSectionType = 1
                Return 1

            Case 6
                intSectionType = 1
                Return 1

            Case 7

                intSectionType = 1
                ' Takes the last 8 of the 10 characters at columns 3–12 and strips leading zeros.
                ' For example, "0000123456" becomes "00123456" and then "123456". An all-zero
                ' field ends in a Substring exception, which the handler turns into result 2.
                strAccountingID = Microsoft.VisualBasic.Right$(Mid$(strText, 3, 10), 8)
                intIndex = 0
                While strAccountingID.Substring(intIndex, 1) = "0"
                    strAccountingID = strAccountingID.Substring(1, strAccountingID.Length - 1)
                End While
                Return 1

            Case 8

                intSectionType = 1
                ' Trimmed, so the ID can be anywhere from 0 to 36 characters long.
                strAccountingID = Microsoft.VisualBasic.Trim(Microsoft.VisualBasic.Mid$(strText, 3, 36))
                Return 1

        End Select

        Exit Function

PROC_ERR:
        ReadSection = 2
        Call DisplayErrorMessage(Err.Number & " " & Err.Description & " modAutoReader: ReadSection")
        Exit Function

    End Function

    ''' <summary>
    '''   Les Records i OCR filer.
    ''' </summary>
    ''' <param name="intSystem"></param>
    ''' <param name="strText">Linjen som leses.</param>
    ''' <returns>
    '''   1         OK
    '''   2         Feil
    ''' </returns>
    Private Function ReadRecord(ByVal intSystem As Short, _
                                ByVal strText As String, _
                                ByVal intSectionType As Short, _
                                ByRef strOCR As String, _
                                ByRef dtmPayDate As Date, _
                                ByRef bSuccess As Boolean, _
                                ByRef dblAmount As Double) As Integer

        ' Returns 1 when it fills the outputs, 2 after a runtime error, and 0 when the system or
        ' section type is not handled. Amounts are built by putting "," before the last two digits
        ' and calling CDbl, so parsing depends on the current culture using a comma as its decimal
        ' separator.
        On Error GoTo PROC_ERR
        Dim strAmount, strSubSign As String
        Dim bNegativeAmount As Boolean

        Select Case intSystem

            Case 1 ' Danish BS.

                Select Case intSectionType

                    Case 1
                        ' Val turns the Short into a Double, which is converted to
                        ' PaymentFileSystem for GetOCR. This works because the system numbers
                        ' match the enum values.
                        strOCR = GetOCR(intSectionType, Val(intSystem), strText)

                        ' A payment date of DDMMYY at columns 110–115 is used unless it is all
                        ' zeros. In that case the DDMMYY at columns 50–55 is used instead.
                        If Microsoft.VisualBasic.Mid$(strText, 110, 6) = "000000" Then
                            dtmPayDate = MakeDate("20" & Microsoft.VisualBasic.Mid$(strText, 54, 2), Microsoft.VisualBasic.Mid$(strText, 52, 2), Microsoft.VisualBasic.Mid$(strText, 50, 2))
                        Else
                            dtmPayDate = MakeDate("20" & Microsoft.VisualBasic.Mid$(strText, 114, 2), Microsoft.VisualBasic.Mid$(strText, 112, 2), Microsoft.VisualBasic.Mid$(strText, 110, 2))

                        End If

                        If Microsoft.VisualBasic.Mid$(strText, 14, 4) = "0236" Then
                            bSuccess = True
                        Else
                            bSuccess = False
                        End If

                        strAmount = Microsoft.VisualBasic.Mid$(strText, 57, 13)
                        ' For example, the 13-character field "0000000012345" becomes
                        ' "00000000123,45", which is 123.45.
                        dblAmount = CDbl(Microsoft.VisualBasic.Left(strAmount, Microsoft.VisualBasic.Len(strAmount) - 2) & "," & Microsoft.VisualBasic.Right(strAmount, 2))

                        ' If the total amount is negative, then strSubSign = 2 else 1
                        strSubSign = Microsoft.VisualBasic.Mid$(strText, 56, 1)

                        ' CStr(2) is "2", so only that sign digit negates the amount.
                        If strSubSign = CStr(2) Then
                            dblAmount = dblAmount * -1 ' Multiply -1 will change sign from positive to negative.
                        End If

                        Return 1

                    Case 2

                        ' Section type 2 uses a shifted layout: the fallback date is at columns
                        ' 53–58, the sign at 59 and the amount at 60–72. Code 0297 marks success
                        ' here instead of 0236.
                        strOCR = GetOCR(intSectionType, Val(intSystem), strText)

                        If Microsoft.VisualBasic.Mid$(strText, 110, 6) = "000000" Then
                            dtmPayDate = MakeDate("20" & Microsoft.VisualBasic.Mid$(strText, 57, 2), Microsoft.VisualBasic.Mid$(strText, 55, 2), Microsoft.VisualBasic.Mid$(strText, 53, 2))
                        Else
                            dtmPayDate = MakeDate("20" & Microsoft.VisualBasic.Mid$(strText, 114, 2), Microsoft.VisualBasic.Mid$(strText, 112, 2), Microsoft.VisualBasic.Mid$(strText, 110, 2))
                        End If

                        If Microsoft.VisualBasic.Mid$(strText, 14, 4) = "0297" Then
                            bSuccess = True
                        Else
                            bSuccess = False
                        End If

                        strAmount = Microsoft.VisualBasic.Mid$(strText, 60, 13)
                        dblAmount = CDbl(Microsoft.VisualBasic.Left(strAmount, Microsoft.VisualBasic.Len(strAmount) - 2) & "," & Microsoft.VisualBasic.Right(strAmount, 2))
                        ' If the total amount is negative, then strSubSign = 2 else 1
                        strSubSign = Microsoft.VisualBasic.Mid$(strText, 59, 1)

                        If strSubSign = CStr(2) Then
                            dblAmount = dblAmount * -1
                        End If

                        Return 1

                End Select

            Case 2 ' Danish Finance Indistry og Handelsbank (DK FI).

                strOCR = GetOCR(intSectionType, Val(intSystem), strText)

                ' A YYYYMMDD date at columns 57–64 is used unless it is all zeros, in which case
                ' the YYYYMMDD at columns 6–13 is used.
                If Microsoft.VisualBasic.Mid$(strText, 57, 8) = "00000000" Then
                    dtmPayDate = MakeDate(Microsoft.VisualBasic.Mid$(strText, 6, 4), Microsoft.VisualBasic.Mid$(strText, 10, 2), Microsoft.VisualBasic.Mid$(strText, 12, 2))
                Else
                    dtmPayDate = MakeDate(Microsoft.VisualBasic.Mid$(strText, 57, 4), Microsoft.VisualBasic.Mid$(strText, 61, 2), Microsoft.VisualBasic.Mid$(strText, 63, 2))
                End If

                ' Set as always a successfull payment, even for a negative amount.
                bSuccess = True

                strAmount = Microsoft.VisualBasic.Mid$(strText, 65, 15)
                dblAmount = CDbl(Microsoft.VisualBasic.Left(strAmount, Microsoft.VisualBasic.Len(strAmount) - 2) & "," & Microsoft.VisualBasic.Right(strAmount, 2))

                strSubSign = Microsoft.VisualBasic.Mid$(strText, 113, 1)

                ' Only "N" at column 113 keeps the amount positive. Any other character, including
                ' a blank, negates it.
                If strSubSign = "N" Then
                    ' ok
                Else
                    dblAmount = dblAmount * -1   ' Multiply -1 will change sign from positive to negative.
                End If

                Return 1

            Case 3 ' Norsk Finance Industry og Handelsbank (NOK).

                strOCR = GetOCR(intSectionType, Val(intSystem), strText)
                dtmPayDate = MakeDate("20" & Microsoft.VisualBasic.Mid$(strText, 16, 2), Microsoft.VisualBasic.Mid$(strText, 18, 2), Microsoft.VisualBasic.Mid$(strText, 20, 2))

                ' A line exactly 89 characters long has no column 90, so it counts as a success
                ' too.
                If Microsoft.VisualBasic.Mid$(strText, 90, 1) = "0" Or Microsoft.VisualBasic.Mid$(strText, 90, 1) = " " Or Microsoft.VisualBasic.Len(strText) = 89 Then
                    bSuccess = True
                Else
                    bSuccess = False
                End If

                strAmount = Microsoft.VisualBasic.Mid$(strText, 78, 10)
                ' For example, the 10-character field "0000012345" gives 123.45, and "1" at column
                ' 88 turns it into -123.45.
                dblAmount = CDbl(Microsoft.VisualBasic.Left(strAmount, Microsoft.VisualBasic.Len(strAmount) - 2) & "," & Microsoft.VisualBasic.Right(strAmount, 2))
                ' If the total amount is negative, then strSubSign = 1 else strSubSign = 0.
                strSubSign = Microsoft.VisualBasic.Mid$(strText, 88, 1)

                If strSubSign = "1" Then
                    dblAmount = dblAmount * -1   ' Multiply -1 will change sign from positive to negative.
                End If
                Return 1

            Case 4

                strOCR = GetOCR(intSectionType, Val(intSystem), strText)

                ' No payment date is read for this system, so dtmPayDate keeps the caller's value.
                If Microsoft.VisualBasic.Mid$(strText, 67, 1) = "J" Then
                    bSuccess = False
                Else
                    bSuccess = True
                End If

                strAmount = Microsoft.VisualBasic.Mid$(strText, 28, 13)
                dblAmount = CDbl(Microsoft.VisualBasic.Left(strAmount, Microsoft.VisualBasic.Len(strAmount) - 2) & "," & Microsoft.VisualBasic.Right(strAmount, 2))
                Return 1

            Case 5
                strOCR = GetOCR(intSectionType, Val(intSystem), strText)
                bSuccess = True
                strAmount = Microsoft.VisualBasic.Mid$(strText, 28, 13)

                ' When columns 42–43 read "LB", column 40 (the last character of the amount) holds
                ' a letter or "-" that stands for the final digit and marks the amount negative.
                ' For example, "000000000123M" gives "00000000012,34", which is -12.34.
                If Microsoft.VisualBasic.Mid$(strText, 42, 2) = "LB" Then

                    strSubSign = Microsoft.VisualBasic.Mid$(strText, 40, 1)
                    bNegativeAmount = True

                    Select Case strSubSign
                        Case "-"
                            strSubSign = "0"
                        Case "J"
                            strSubSign = "1"
                        Case "K"
                            strSubSign = "2"
                        Case "L"
                            strSubSign = "3"
                        Case "M"
                            strSubSign = "4"
                        Case "N"
                            strSubSign = "5"
                        Case "O"
                            strSubSign = "6"
                        Case "P"
                            strSubSign = "7"
                        Case "Q"
                            strSubSign = "8"
                        Case "R"
                            strSubSign = "9"
                        Case Else
                            ' Any other character stays as the last digit and the amount stays
                            ' positive.
                            bNegativeAmount = False
                    End Select

                    dblAmount = CDbl(Microsoft.VisualBasic.Left(strAmount, Microsoft.VisualBasic.Len(strAmount) - 2) & "," & Microsoft.VisualBasic.Left(Microsoft.VisualBasic.Right(strAmount, 2), 1) & strSubSign)

                    If bNegativeAmount Then
                        dblAmount = dblAmount * -1
                    End If
                Else
                    dblAmount = CDbl(Microsoft.VisualBasic.Left(strAmount, Microsoft.VisualBasic.Len(strAmount) - 2) & "," & Microsoft.VisualBasic.Right(strAmount, 2))
                End If

                Return 1

            Case 6
                strOCR = "0000000000000"
                ' The OCR is left-padded with zeros to 13 characters, so "12345" becomes
                ' "0000000012345".
                strOCR = Microsoft.VisualBasic.Right$(strOCR & GetOCR(intSectionType, Val(intSystem), strText), 13)
                bSuccess = True
                dtmPayDate = MakeDate("20" & Mid$(strText, 20, 2), Mid$(strText, 18, 2), Mid$(strText, 16, 2))
                strAmount = Mid$(strText, 32, 18)
                bNegativeAmount = False
                ' Every "-" in the 18-character field is replaced by "0", and the parsed value is
                ' then negated.
                If strAmount.IndexOf("-") <> -1 Then
                    bNegativeAmount = True
                    strAmount = strAmount.Replace("-", "0")
                End If

                dblAmount = CDbl(Microsoft.VisualBasic.Left(strAmount, Len(strAmount) - 2) & "," & Microsoft.VisualBasic.Right(strAmount, 2))
                If bNegativeAmount Then
                    dblAmount = -dblAmount
                End If
                Return 1

            Case 7

                strOCR = GetOCR(intSectionType, Val(intSystem), strText)
                bSuccess = True

                strAmount = Microsoft.VisualBasic.Mid$(strText, 38, 18)
                ' For code "22" the parsed value is used as read, whether it is zero or not. Codes
                ' "21" and "23" are negated, and all other codes stay as read.
                If Microsoft.VisualBasic.Mid$(strText, 1, 2) = "22" Then
                    Dim amount As Double
                    amount = CDbl(Microsoft.VisualBasic.Left(strAmount, Microsoft.VisualBasic.Len(strAmount) - 2) & "," & Microsoft.VisualBasic.Right(strAmount, 2))
                    If amount <> 0 Then
                        'Credit. (Amount is negative). Amount = 0 only with Info record 
                        dblAmount = amount
                    Else
                        'Information record 
                        dblAmount = amount
                    End If
                ElseIf Microsoft.VisualBasic.Mid$(strText, 1, 2) = "21" Then
                    'bankgiro
                    dblAmount = CDbl(Microsoft.VisualBasic.Left(strAmount, Microsoft.VisualBasic.Len(strAmount) - 2) & "," & Microsoft.VisualBasic.Right(strAmount, 2))
                    dblAmount = dblAmount * -1
                ElseIf Microsoft.VisualBasic.Mid$(strText, 1, 2) = "23" Then
                    'kredit tilbehør
                    dblAmount = CDbl(Microsoft.VisualBasic.Left(strAmount, Microsoft.VisualBasic.Len(strAmount) - 2) & "," & Microsoft.VisualBasic.Right(strAmount, 2))
                    dblAmount = dblAmount * -1
                Else
                    dblAmount = CDbl(Microsoft.VisualBasic.Left(strAmount, Microsoft.VisualBasic.Len(strAmount) - 2) & "," & Microsoft.VisualBasic.Right(strAmount, 2))
                End If

                Return 1

            Case 8

                strOCR = GetOCR(intSectionType, Val(intSystem), strText)
                bSuccess = True

                strAmount = Microsoft.VisualBasic.Mid$(strText, 38, 15)
                ' Only code "25" is negated; every other record keeps its parsed sign.
                If Microsoft.VisualBasic.Mid$(strText, 1, 2) = "25" Then
                    dblAmount = CDbl(Microsoft.VisualBasic.Left(strAmount, Microsoft.VisualBasic.Len(strAmount) - 2) & "," & Microsoft.VisualBasic.Right(strAmount, 2))
                    dblAmount = dblAmount * -1
                Else
                    dblAmount = CDbl(Microsoft.VisualBasic.Left(strAmount, Microsoft.VisualBasic.Len(strAmount) - 2) & "," & Microsoft.VisualBasic.Right(strAmount, 2))
                End If
                Return 1

        End Select

        Exit Function

PROC_ERR:

        ReadRecord = 2
        Call DisplayErrorMessage(Err.Number & " " & Err.Description & " modAutoReader: ReadRecord")
        Exit Function

    End Function

    ''' <summary>
    ''' Cuts the OCR reference out of a record line by system, and for Danish BS also by section
    ''' type. A case that matches nothing returns Nothing.
    ''' </summary>
    Public Function GetOCR(ByRef intSecType As Short, _
                                ByRef objSystem As PaymentFileSystem, _
                                ByRef strRecordText As String) As String

        Select Case objSystem

            Case PaymentFileSystem.opDKBS

                Select Case intSecType

                    Case 1
                        ' Section type 1 reads the 15 characters from column 26, and section type
                        ' 2 reads them from column 30.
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
                ' Substring is zero-based, so this tests characters 4–37 while Mid reads 3–36. A
                ' line shorter than 37 characters makes Substring raise, and with no handler here
                ' the error goes to the caller's handler.
                Select Case Trim(CStr(strRecordText.Substring(3, 34)))
                    Case ""
                        GetOCR = ""
                    Case Else
                        ' The OCR is read from position 3, as the field appears to carry
                        ' an extra leading space that would otherwise make it unidentifiable.
                        GetOCR = Trim(Mid(strRecordText, 3, 34))
                End Select
        End Select

    End Function

    ''' <summary>
    ''' Moves the file into a fixed log folder under its own base name with the extension ".opus",
    ''' creating the folder first if needed. Any failure, such as an existing target, is cleared
    ''' without notice.
    ''' </summary>
    Public Sub RenameFile(ByRef strOldFile As String)
        On Error GoTo PROC_ERR

        Dim intPos As String

        ' Searching the reversed name only tests that it contains a "."; a name without one is
        ' left where it is.
        intPos = InStr(1, StrReverse(strOldFile), ".", CompareMethod.Text)
        If intPos > 0 Then

            Dim folder As String = "C:\OpusLogFiles\OCR"
            If Not Directory.Exists(folder) Then
                Directory.CreateDirectory(folder)
            End If

            Dim fileNameWithoutExtension As String = Path.GetFileNameWithoutExtension(strOldFile)

            ' The original directory and extension are dropped, so files with the same base name
            ' end up at the same target path.
            Dim newFilePath As String = Path.Combine(folder, fileNameWithoutExtension & ".opus")

            FileSystem.Rename(strOldFile, newFilePath)

        End If

        Exit Sub

PROC_ERR:

        Call Err.Clear()

    End Sub

    ''' <summary>
    ''' Builds a date-rolling file appender and attaches it to a dedicated "AutoReadRepository".
    ''' This keeps the auto-read log separate from the application's default log4net setup.
    ''' </summary>
    Private Sub StartAutoReadLogger(ByVal loggerFile As String)
        Dim get_appender As New RollingFileAppender
        get_appender.Layout = New log4net.Layout.PatternLayout("%date [%thread] %-5level %logger (%file:%line) - %message%newline")
        get_appender.File = loggerFile
        get_appender.AppendToFile = True
        get_appender.MaximumFileSize = "1MB"
        ' Rolled files get a "_yyyy-MM-dd" suffix after the base name. DeleteOldExportLogs relies
        ' on that suffix for its "_*" pattern.
        get_appender.DatePattern = "_yyyy-MM-dd"
        get_appender.RollingStyle = RollingFileAppender.RollingMode.Date
        get_appender.ActivateOptions()

        Dim repositoryName As String = "AutoRead"

        Dim loggerRepositoryName As String = repositoryName & "Repository"
        ' If the repository already exists its logger is reused and the method returns here. In
        ' that case the appender built above is not attached and old logs are not pruned.
        For Each rep As log4net.Repository.ILoggerRepository In log4net.LogManager.GetAllRepositories
            If rep.Name = loggerRepositoryName Then
                _autoReadLogger = LogManager.GetLogger(loggerRepositoryName, repositoryName)
                Return
            End If
        Next

        Dim get_repository As log4net.Repository.ILoggerRepository = log4net.LogManager.CreateRepository(loggerRepositoryName)
        BasicConfigurator.Configure(get_repository, get_appender)

        _autoReadLogger = LogManager.GetLogger(loggerRepositoryName, repositoryName)

        ' Pruning runs only when the repository is first created, keeping rolled logs up to 30
        ' days old.
        DeleteOldExportLogs(loggerFile, 30)
    End Sub

    Private Sub DeleteOldExportLogs(ByVal loggerFile As String, ByVal daysToKeepLogFiles As Integer)
        Dim directoryName As Object = Path.GetDirectoryName(loggerFile)
        Dim fileName As Object = Path.GetFileName(loggerFile)
        Dim logDirectory As New IO.DirectoryInfo(directoryName)
        ' Matches only rolled files named after the log file plus an underscore suffix, not the
        ' active log itself.
        For Each logFileInfo As FileInfo In logDirectory.GetFiles(fileName + "_*")
            ' Days counts whole days, so a file must be at least 31 full days old to be deleted.
            If (Now - logFileInfo.LastWriteTime).Days > daysToKeepLogFiles Then
                logFileInfo.Delete()
            End If
        Next
    End Sub

    Private Sub CheckLogger()
        If _autoReadLogger Is Nothing Then
            ' The log file is named after AutoReadServiceName. A later change to that name has no
            ' effect once the logger exists.
            StartAutoReadLogger("C:\OpusLogFiles\" & AutoReadServiceName & ".log")
        End If
    End Sub

    Private Sub LogInfo(ByVal logText As String)
        CheckLogger()
        _autoReadLogger.Info(logText)
    End Sub

    Private Sub LogError(ByVal logText As String)
        CheckLogger()
        _autoReadLogger.Error(logText)
    End Sub

End Module
