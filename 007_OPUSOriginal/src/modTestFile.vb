' Writes test payment files in several fixed-width record layouts from payment records fetched
' through BAutoReadHeaders.GetRecordForOutputToFile. CreatePaymentFile shows frmCreateTestFile and
' asks for a target path through GetPath. It then dispatches on intCreateSystem to one writer,
' passing the three module fields by reference. Each writer opens file number 1 for output and
' writes header records, one detail record per qualifying payment, and a trailer. It then closes
' the file and deletes it if no creditor returned records. All writers turn the amount text into
' digits with two implied decimals by splitting at a comma and padding or cutting the cents.
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Module modTestFile
    ''' <summary>
    ''' Selects the writer in CreatePaymentFile: 1, 2, 4, 5 and 6 are handled, and any other value
    ''' writes nothing.
    ''' </summary>
    Public intCreateSystem As Int16
    ''' <summary>
    ''' Passed ByRef to the writers, so CreateDKFI leaves this field at 0 once its prompt loop ends.
    ''' </summary>
    Public lngCreateCreditorNr As Integer
    ''' <summary>
    ''' Passed on unchanged as the second argument of GetRecordForOutputToFile.
    ''' </summary>
    Public intCreateTop As Int16
    ''' <summary>
    ''' Only shows a message; no file is opened, so the path chosen earlier is not created.
    ''' </summary>
    Public Sub CreateDKBS(ByRef strPath As String, ByRef lngCreditorNr As Integer, ByRef intTop As Int16)
        MsgBox("Kode not ready for creating file. Choose 2 = FI instead")

    End Sub
    ''' <summary>
    ''' Unlike the other writers, this one collects several creditor numbers into one file,
    ''' prompting for the next after each; header and trailer are written once around all of them.
    ''' </summary>
    Public Sub CreateDKFI(ByRef strPath As String, ByRef lngCreditorNr As Integer, ByRef intTop As Int16)
        Dim objBAutoReadHeaders As Rallavik.AutoReader.BAutoReadHeaders
        Dim strLine As String
        Dim strDate As String
        Dim intLoop As Int16
        Dim intInstit As Int16
        Dim strOCR As String
        Dim strFull As String
        Dim strFirst As String
        Dim strLast As String
        Dim boolHit As Boolean

        objBAutoReadHeaders = New Rallavik.AutoReader.BAutoReadHeaders

        ' Output mode creates or overwrites the file; file number 1 must not already be open when
        ' this runs.
        FileOpen(1, strPath, OpenMode.Output)

        strLine = "FI010" & Space(38)
        ' Appends 12 characters of date and time; in VB6 format codes NN is minutes.
        strLine = strLine & VB6.Format(Now, "YYYYMMDDHHNN")
        PrintLine(1, strLine)

        ' A starting value of 0 skips the loop, leaving boolHit False, so the file holds only
        ' header and trailer and is then deleted.
        Do While lngCreditorNr <> 0

            strDate = VB6.Format(Now, "yyyymmdd")
            If objBAutoReadHeaders.GetRecordForOutputToFile(lngCreditorNr, intTop) = True Then
                strLine = "FI020" & lngCreditorNr
                PrintLine(1, strLine)

                ' CountPaymentsToFile is evaluated once when the loop starts; items are indexed
                ' from 1.
                For intLoop = 1 To objBAutoReadHeaders.CountPaymentsToFile
                    strOCR = objBAutoReadHeaders.ItemPaymentsToFile(intLoop).OCR
                    strFull = objBAutoReadHeaders.ItemPaymentsToFile(intLoop).Amount
                    ' The amount is handled as text and split at the first comma: for "123,4" the
                    ' comma is at position 4, giving strFirst "123" and strLast "4".
                    intInstit = InStr(1, strFull, ",", CompareMethod.Text)
                    If intInstit > 0 Then
                        strFirst = Left(strFull, intInstit - 1)
                        strLast = Mid(strFull, intInstit + 1, Len(strFull) - intInstit)
                    Else
                        strFirst = strFull
                        strLast = ""
                    End If
                    ' Cents are forced to two digits: "4" becomes "40", "" becomes "00", and "456"
                    ' is cut to "45" without rounding.
                    If Len(strLast) < 2 Then
                        strLast = strLast & New String("0", 2 - Len(strLast))
                    Else
                        strLast = Left(strLast, 2)
                    End If

                    ' Joining drops the separator, so "123,4" gives "12340", which the mask pads
                    ' to "000000000012340"; values of 15 or more characters keep only their left
                    ' 15.
                    strFull = strFirst & strLast
                    If Len(strFull) < 15 Then
                        strFull = VB6.Format(strFull, "000000000000000")
                    Else
                        strFull = Left(strFull, 15)
                    End If

                    ' Payments whose OCR is not exactly 15 characters are skipped, although
                    ' boolHit is still set for the creditor.
                    If Len(strOCR) = 15 Then
                        strLine = "FI030" & Space(14)
                        strLine = strLine & strOCR & Space(22)
                        strLine = strLine & strDate
                        strLine = strLine & strFull & Space(33) & "N"
                        PrintLine(1, strLine)
                    End If
                Next
                boolHit = True
            Else
                MsgBox("No records for this creditornumber!")
            End If

            ' Val returns 0 for empty or non-numeric input, including Cancel, which ends the loop;
            ' because the parameter is ByRef, the caller's variable is overwritten.
            lngCreditorNr = Val(InputBox("Input creditornumber for the choosen provider (8 figures). If providers have the same creditornumber you should only enter it once (- then all providers with the same creditornumber will be listed at the same time). Input 0 if no more providers should be listed in the file:"))
        Loop

        strLine = "FI080" & Space(14)
        PrintLine(1, strLine)

        FileClose(1)

        ' Deletion comes after FileClose so the file is no longer held open; it happens only when
        ' no creditor returned records.
        If boolHit = False Then
            Kill(strPath)
        End If

        objBAutoReadHeaders = Nothing

    End Sub
    ''' <summary>
    ''' Asks for a target file; CheckFileExists is off so a new name can be typed. Cancel returns an
    ''' empty string, which makes CreatePaymentFile stop. intSystem is not read.
    ''' </summary>
    Private Function GetPath(ByRef intSystem As Int16) As String
        On Error GoTo ErrPath
        Dim dlg As New OpenFileDialog
        dlg.CheckFileExists = False

        If dlg.ShowDialog = DialogResult.OK Then
            Return dlg.FileName
        End If

        Return ""

ErrPath:
        Err.Clear()

    End Function
    ''' <summary>
    ''' Handles a single creditor with no prompt loop; the header and batch records carry fixed text
    ''' and the current date as YYMMDD.
    ''' </summary>
    Public Sub CreateSEPostGiro(ByRef strPath As String, ByRef lngCreditorNr As Integer, ByRef intTop As Int16)
        Dim objBAutoReadHeaders As Rallavik.AutoReader.BAutoReadHeaders
        Dim strLine As String
        Dim intLoop As Int16
        Dim intInstit As Int16
        Dim strOCR As String
        Dim strFull As String
        Dim strFirst As String
        Dim strLast As String
        Dim boolHit As Boolean

        objBAutoReadHeaders = New Rallavik.AutoReader.BAutoReadHeaders

        FileOpen(1, strPath, OpenMode.Output)

        strLine = "00" & Space(39) & "IS" & Space(6)
        strLine = strLine & VB6.Format(Now, "YYMMDD")
        PrintLine(1, strLine)

        strLine = "30111111" & Space(10)
        strLine = strLine & VB6.Format(Now, "YYMMDD")
        PrintLine(1, strLine)

        If objBAutoReadHeaders.GetRecordForOutputToFile(lngCreditorNr, intTop) = True Then

            For intLoop = 1 To objBAutoReadHeaders.CountPaymentsToFile
                strOCR = objBAutoReadHeaders.ItemPaymentsToFile(intLoop).OCR
                strFull = objBAutoReadHeaders.ItemPaymentsToFile(intLoop).Amount
                intInstit = InStr(1, strFull, ",", CompareMethod.Text)
                If intInstit > 0 Then
                    strFirst = Left(strFull, intInstit - 1)
                    strLast = Mid(strFull, intInstit + 1, Len(strFull) - intInstit)
                Else
                    strFirst = strFull
                    strLast = ""
                End If
                If Len(strLast) < 2 Then
                    strLast = strLast & New String("0", 2 - Len(strLast))
                Else
                    strLast = Left(strLast, 2)
                End If

                strFull = strFirst & strLast
                ' Amounts use 13 digits here: "12,5" becomes "1250", padded to "0000000001250".
                If Len(strFull) < 13 Then
                    strFull = VB6.Format(strFull, "0000000000000")
                Else
                    strFull = Left(strFull, 13)
                End If


                ' Any non-empty OCR is written, right-aligned in 25 characters with leading
                ' spaces; an OCR longer than 25 keeps its rightmost 25.
                If Len(strOCR) <> 0 Then
                    strLine = "40" & Right(Space(25) & strOCR, 25)
                    strLine = strLine & strFull
                    PrintLine(1, strLine)
                End If
            Next
            boolHit = True
        Else
            MsgBox("No records found!")
        End If

        strLine = "50"
        PrintLine(1, strLine)

        FileClose(1)

        ' When no records were found the file is deleted, yet "Done!" is still shown after the "No
        ' records found!" message.
        If boolHit = False Then
            Kill(strPath)
        End If

        objBAutoReadHeaders = Nothing

        MsgBox("Done!")


    End Sub
    Public Sub CreateSEBankGiro(ByRef strPath As String, ByRef lngCreditorNr As Integer, ByRef intTop As Int16)
        Dim objBAutoReadHeaders As Rallavik.AutoReader.BAutoReadHeaders
        Dim strLine As String
        Dim intLoop As Int16
        Dim intInstit As Int16
        Dim strOCR As String
        Dim strFull As String
        Dim strFirst As String
        Dim strLast As String
        Dim boolHit As Boolean
        Dim boolSign As Boolean

        objBAutoReadHeaders = New Rallavik.AutoReader.BAutoReadHeaders

        FileOpen(1, strPath, OpenMode.Output)

        strLine = "00" & Space(47)
        strLine = strLine & VB6.Format(Now, "YYMMDD") & Space(16) & "BANKGIROT"
        PrintLine(1, strLine)

        strLine = "30" & Space(16)
        strLine = strLine & VB6.Format(Now, "YYMMDD")
        PrintLine(1, strLine)

        If objBAutoReadHeaders.GetRecordForOutputToFile(lngCreditorNr, intTop) = True Then

            For intLoop = 1 To objBAutoReadHeaders.CountPaymentsToFile
                strOCR = objBAutoReadHeaders.ItemPaymentsToFile(intLoop).OCR
                ' Negative amounts are made positive before conversion and remembered in boolSign,
                ' which later changes the last cent digit and adds the LB marker.
                If objBAutoReadHeaders.ItemPaymentsToFile(intLoop).Amount < 0 Then
                    boolSign = True
                    objBAutoReadHeaders.ItemPaymentsToFile(intLoop).Amount = objBAutoReadHeaders.ItemPaymentsToFile(intLoop).Amount * -1
                Else
                    boolSign = False
                End If
                strFull = objBAutoReadHeaders.ItemPaymentsToFile(intLoop).Amount
                intInstit = InStr(1, strFull, ",", CompareMethod.Text)
                If intInstit > 0 Then
                    strFirst = Left(strFull, intInstit - 1)
                    strLast = Mid(strFull, intInstit + 1, Len(strFull) - intInstit)
                Else
                    strFirst = strFull
                    strLast = ""
                End If
                If Len(strLast) < 2 Then
                    strLast = strLast & New String("0", 2 - Len(strLast))
                Else
                    strLast = Left(strLast, 2)
                End If
                ' For negatives the last cent digit is replaced by a character: 0 by "-", 1 to 9
                ' by J to R. Example: -12,35 gives "12" and "35", then "3N", so strFull becomes
                ' "123N".
                If boolSign = True Then
                    Select Case Right(strLast, 1)
                        Case "0"
                            strLast = Left(strLast, 1) & "-"
                        Case "1"
                            strLast = Left(strLast, 1) & "J"
                        Case "2"
                            strLast = Left(strLast, 1) & "K"
                        Case "3"
                            strLast = Left(strLast, 1) & "L"
                        Case "4"
                            strLast = Left(strLast, 1) & "M"
                        Case "5"
                            strLast = Left(strLast, 1) & "N"
                        Case "6"
                            strLast = Left(strLast, 1) & "O"
                        Case "7"
                            strLast = Left(strLast, 1) & "P"
                        Case "8"
                            strLast = Left(strLast, 1) & "Q"
                        Case "9"
                            strLast = Left(strLast, 1) & "R"
                    End Select
                End If

                strFull = strFirst & strLast
                If Len(strFull) < 13 Then
                    ' Padding is done by string concatenation instead of a numeric mask because
                    ' the value may end in a letter or dash; "123N" becomes "000000000123N".
                    strFull = Right("0000000000000" & strFull, 13)
                Else
                    strFull = Left(strFull, 13)
                End If

                ' The detail line holds the right-aligned OCR, the 13-character amount and a
                ' space, with "LB" appended only for negative amounts.
                If Len(strOCR) <> 0 Then
                    strLine = "40" & Right(Space(25) & strOCR, 25)
                    strLine = strLine & strFull & Space(1)
                    If boolSign = True Then
                        strLine = strLine & "LB"
                    End If
                    PrintLine(1, strLine)
                End If
            Next
            boolHit = True
        Else
            MsgBox("No records found!")
        End If

        strLine = "50"
        PrintLine(1, strLine)

        FileClose(1)

        If boolHit = False Then
            Kill(strPath)
        End If

        objBAutoReadHeaders = Nothing

        MsgBox("Done!")

    End Sub
    ''' <summary>
    ''' Handles a single creditor; amounts use 17 digits and the detail date is day first, as
    ''' ddmmyy.
    ''' </summary>
    Public Sub CreateNBBS(ByRef strPath As String, ByRef lngCreditorNr As Integer, ByRef intTop As Int16)
        Dim objBAutoReadHeaders As Rallavik.AutoReader.BAutoReadHeaders
        Dim strLine As String
        Dim strDate As String
        Dim intLoop As Int16
        Dim intInstit As Int16
        Dim strOCR As String
        Dim strFull As String
        Dim strFirst As String
        Dim strLast As String
        Dim boolHit As Boolean

        objBAutoReadHeaders = New Rallavik.AutoReader.BAutoReadHeaders

        FileOpen(1, strPath, OpenMode.Output)

        strLine = "NY000010" & Space(8) & "0"
        strLine = strLine & VB6.Format(Now, "YYMMDD")
        PrintLine(1, strLine)

        strLine = "NY090020"
        PrintLine(1, strLine)

        If objBAutoReadHeaders.GetRecordForOutputToFile(lngCreditorNr, intTop) = True Then

            For intLoop = 1 To objBAutoReadHeaders.CountPaymentsToFile
                strOCR = objBAutoReadHeaders.ItemPaymentsToFile(intLoop).OCR
                strFull = objBAutoReadHeaders.ItemPaymentsToFile(intLoop).Amount
                intInstit = InStr(1, strFull, ",", CompareMethod.Text)
                If intInstit > 0 Then
                    strFirst = Left(strFull, intInstit - 1)
                    strLast = Mid(strFull, intInstit + 1, Len(strFull) - intInstit)
                Else
                    strFirst = strFull
                    strLast = ""
                End If
                If Len(strLast) < 2 Then
                    strLast = strLast & New String("0", 2 - Len(strLast))
                Else
                    strLast = Left(strLast, 2)
                End If

                strFull = strFirst & strLast
                If Len(strFull) < 17 Then
                    strFull = VB6.Format(strFull, "00000000000000000")
                Else
                    strFull = Left(strFull, 17)
                End If

                ' The date is taken inside the loop, so records written across midnight can carry
                ' different dates.
                strDate = VB6.Format(Now, "ddmmyy")
                ' Only OCRs of exactly 13 characters produce a detail record; the OCR is still
                ' right-aligned in a 25-character field.
                If Len(strOCR) = 13 Then
                    strLine = "NY090030" & Space(7)
                    strLine = strLine & strDate & Space(11)
                    strLine = strLine & strFull
                    strLine = strLine & Right(Space(25) & strOCR, 25)
                    PrintLine(1, strLine)
                End If
            Next
            boolHit = True
        Else
            MsgBox("No records found!")
        End If

        ' The trailer repeats the current date as ddmmyy after 33 spaces.
        strLine = "NY090088" & Space(33) & VB6.Format(Now, "ddmmyy")
        PrintLine(1, strLine)

        FileClose(1)

        If boolHit = False Then
            Kill(strPath)
        End If

        objBAutoReadHeaders = Nothing

        MsgBox("Done!")

    End Sub

    Public Sub CreatePaymentFile()
        ' creates a file with records similar with those given from the association for payment
        On Error GoTo ERR_CreateFile
        Dim F As New frmCreateTestFile
        Dim strPath As String

        ' Shown modally; the module fields are read only after it closes, and GetPath is called
        ' however the dialog was closed.
        F.ShowDialog()
        strPath = GetPath(intCreateSystem)
        If strPath = "" Then Exit Sub

        ' A value of 3, or anything outside 1, 2, 4, 5 and 6, matches no case, so nothing is
        ' written even though a path was chosen.
        Select Case intCreateSystem
            Case 1
                CreateDKBS(strPath, lngCreateCreditorNr, intCreateTop)
            Case 2
                CreateDKFI(strPath, lngCreateCreditorNr, intCreateTop)
            Case 4
                CreateSEPostGiro(strPath, lngCreateCreditorNr, intCreateTop)
            Case 5
                CreateSEBankGiro(strPath, lngCreateCreditorNr, intCreateTop)
            Case 6
                CreateNBBS(strPath, lngCreateCreditorNr, intCreateTop)
        End Select
        Exit Sub

ERR_CreateFile:
        ' Any runtime error in the dialog, path choice or writers ends here with its number and
        ' description shown.
        MsgBox(Err.Number & " " & Err.Description & " frmAutoRead: CreatePaymentFile")
    End Sub

End Module
