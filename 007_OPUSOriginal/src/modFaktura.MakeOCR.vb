' Builds payment reference numbers that end in a MOD10 (Luhn) check digit, computes check digits
' for amounts, and writes the treatment lines of an FKassen record to the output file. MakeNOCR
' and MakeOCR both start from the OCR ID plus the invoice number padded to nine digits. They add
' one extra digit, either a digit not yet used by earlier payments or a length digit, and then
' apply the right-to-left 2,1 weighting that AddNOCRCheckDigit, MakeNCheckOCR and MakeCheckOCR
' also use. PrintTVRLines uses GetSQLTVRLines to turn the twelve numbered column sets of an
' FKassen row into rows. It prints codes 34 and 35 first, grouped by date, amount and jaw, then
' the remaining codes, and finally the free text as 40-character TX lines. Database access goes
' through the shared AdoCon connection, output goes through fileWriterSE, and the record count
' iRec is passed ByRef.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Partial Public Module modFaktura
    ''' <summary>
    ''' Builds one SELECT for each slot from 0 to 11, mapping that slot's dKodeN, dTannN, dBelopN
    ''' and related columns onto common names (Kode, Tann, Belop, JrDate, Jaw and so on). This
    ''' returns the twelve slots of an FKassen row as separate rows. UNION rather than UNION ALL
    ''' drops duplicate rows across slots, and the single ORDER BY at the end sorts the whole union.
    ''' lngFKID is concatenated into the text as a number.
    ''' </summary>
    Public Function GetSQLTVRLines(ByRef lngFKID As Integer) As String
        Dim sTmp As String = ""
        Dim I As Short

        For I = 0 To 11
            sTmp = sTmp & " (SELECT " & I & " AS TVRRow, 'Kode " & I & "' + LEFT(Side, 1) as TVRText, Count([dKode" & I & "]) as NoOOf, [dKode" & I & "] AS Kode, [dTann" & I & "] as Tann, [dMinutt" & I & "] as NoOfMinute, [dFylling" & I & "] as Fylling, [dBelop" & I & "] as Belop, [dDatum" & I & "] as JrDate, [dFK1_" & I & "] as FK1, [dFK2_" & I & "] as FK2, [TVRNo" & I & "] as TVRNo, [Jaw" & I & "] as Jaw FROM [FKassen] WHERE fkassen.fkid = " & lngFKID & " group by dKode" & I & ", dTann" & I & ", dMinutt" & I & ", dFylling" & I & ", dBelop" & I & ", dDatum" & I & ", dFK1_" & I & ", dFK2_" & I & ", TVRNo" & I & ", Jaw" & I & " , Side) "

            ' No UNION is added after slot 11, so the ORDER BY follows the last SELECT directly.
            If I <> 11 Then
                sTmp = sTmp & " UNION "
            End If

        Next
        GetSQLTVRLines = sTmp & " ORDER BY TVRRow, Kode, Jaw, JrDate, Belop, Tann"
    End Function


    ''' <summary>
    ''' A non-empty strRefNo is returned unchanged. Otherwise a new reference is written back into
    ''' the caller's strRefNo (ByRef): the prefix, one digit that differs from earlier payments with
    ''' that prefix, and a MOD10 check digit.
    ''' </summary>
    Public Function MakeNOCR(ByRef strRefNo As String, ByRef strOCRID As String, ByRef FaktNo As String) As String
        Dim n, j As Short
        Dim k As Short = 2
        Dim Sum As Short = 0
        Dim OCRrs As ADODB.Recordset
        Dim AutoNo As String = ""
        Dim sFinnes As Boolean

        If Len(strRefNo) = 0 Then
            ' The lookup below compares this prefix with the first 11 characters of stored OCR
            ' values, so it can only match when the prefix is exactly 11 characters long.
            strRefNo = strOCRID & VB6.Format(FaktNo, "000000000")

            ' sjekk om Fakt.no eksisterer fra før ..
            OCRrs = New ADODB.Recordset
            ' 3 is adUseClient, a client-side cursor.
            OCRrs.CursorLocation = 3

            OCRrs.Open("SELECT OCR FROM Betaling WHERE LEFT(OCR, 11) = '" & Replace(strRefNo, "'", "''") & "'", AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
            Do Until OCRrs.EOF
                ' Only stored OCRs with a 12th character contribute. That character is the extra
                ' digit used by the earlier reference, and the digits are collected as a list such
                ' as "0, 1, 3".
                If Len(Trim(OCRrs.Fields("OCR").Value)) >= 12 Then
                    If AutoNo = "" Then
                        AutoNo = Mid(Trim(OCRrs.Fields("OCR").Value), 12, 1)
                    Else
                        AutoNo = AutoNo & ", " & Mid(Trim(OCRrs.Fields("OCR").Value), 12, 1)
                    End If
                End If
                OCRrs.MoveNext()
            Loop
            OCRrs.Close()
            OCRrs = Nothing

            If Len(AutoNo) > 0 Then
                ' Takes the lowest digit from 0 to 9 that is absent from AutoNo, with n converted
                ' to text for InStr. Example: for AutoNo "0, 1, 3", 0 and 1 are found and 2 is
                ' not, so "2" is appended.
                Do While n < 10 And Not sFinnes
                    If InStr(1, AutoNo, n, CompareMethod.Text) = 0 Then
                        sFinnes = True
                        strRefNo = strRefNo & n
                    End If
                    n = n + 1
                Loop
                ' If all ten digits are already taken, the digit falls back to 0, and the new
                ' reference can then repeat an existing one.
                If Not sFinnes Then
                    strRefNo = strRefNo & "0"
                End If
            Else
                strRefNo = strRefNo & "0"
            End If

            strRefNo = AddNOCRCheckDigit(strRefNo)
        End If

        MakeNOCR = strRefNo
    End Function

    ''' <summary>
    ''' The MOD10 check digit MakeNOCR appends to a new reference (weights 2,1,2,... from the right, digit sums).
    ''' </summary>
    Public Function AddNOCRCheckDigit(ByVal strRefNo As String) As String
        Dim n, j As Short
        Dim k As Short = 2
        Dim Sum As Short = 0

        ' Walks from the rightmost digit with weight 2, then alternates 1 and 2, and replaces any
        ' product of 10 or more by its digit sum. Example "1234": 4×2=8, 3×1=3, 2×2=4, 1×1=1, so
        ' Sum is 16, the check digit is (10-6) Mod 10 = 4, and the result is "12344". Non-digit
        ' characters count as 0 through Val.
        For j = Len(strRefNo) To 1 Step -1
            n = Val(Mid(strRefNo, j, 1))
            n = n * k
            If Len(CStr(n)) = 2 Then n = Val(Mid(n, 1, 1)) + Val(Mid(n, 2, 1))
            Select Case k
                Case 1
                    k = 2
                Case 2
                    k = 1
            End Select
            Sum = Sum + Val(n)
        Next j

        ' The outer Mod 10 turns a sum that is already a multiple of 10 into check digit 0 instead
        ' of 10.
        n = (10 - (Sum Mod 10)) Mod 10
        strRefNo = strRefNo & n
        Return strRefNo
    End Function

    ''' <summary>
    ''' Always returns an empty string; none of the arguments are read.
    ''' </summary>
    Public Function MakeIsOCR(ByRef strRefNo As String, ByRef strOCRID As String, ByRef FaktNo As String) As String
        MakeIsOCR = ""
    End Function

    ''' <summary>
    ''' Returns only the check digit for an amount given as text, using the same weighting as
    ''' AddNOCRCheckDigit over the amount's digits with exactly two decimals.
    ''' </summary>
    Public Function MakeNCheckOCR(ByRef strAmount As String) As String
        Dim strTmp As String = "", n As Short, k As Short = 2, sum As Short = 0, l As Short

        ' For a decimal comma, keeps the integer part and exactly two decimals, padding short
        ' decimals with zeros and dropping extra ones. For example, "1 234,5" becomes "1 23450".
        l = InStr(1, strAmount, ",", CompareMethod.Text)
        If l > 0 Then
            strTmp = Left(strAmount, l - 1) & Left(Mid(strAmount, l + 1, 2) & "00", 2)
        Else
            strTmp = strAmount
        End If
        ' Does the same for a decimal point, which handles amounts written without a comma.
        l = InStr(1, strTmp, ".", CompareMethod.Text)
        If l > 0 Then
            strTmp = Left(strTmp, l - 1) & Left(Mid(strTmp, l + 1, 2) & "00", 2)
        Else
            strTmp = strTmp
        End If
        ' Remaining separators and spaces are removed so that only digits enter the sum. "1 23450"
        ' becomes "123450", which gives a sum of 0+5+8+3+4+1=21 and check digit 9.
        strTmp = Replace(strTmp, ",", "")
        strTmp = Replace(strTmp, ".", "")
        strTmp = Replace(strTmp, " ", "")

        For l = Len(strTmp) To 1 Step -1
            n = Val(Mid(strTmp, l, 1))
            n = n * k
            If Len(CStr(n)) = 2 Then n = Val(Mid(n, 1, 1)) + Val(Mid(n, 2, 1))
            Select Case k
                Case 1
                    k = 2
                Case 2
                    k = 1
            End Select
            sum = sum + Val(n)
        Next l
        n = (10 - (sum Mod 10)) Mod 10
        MakeNCheckOCR = CStr(n)
    End Function

    ''' <summary>
    ''' Produces the same kind of check digit as MakeNCheckOCR, but from a numeric amount.
    ''' ToString("F2") always gives two decimals with the current culture's separator, and that
    ''' separator is stripped. Example: 12.5 becomes "12.50" or "12,50", then "1250", giving
    ''' 0+5+4+1=10 and check digit 0.
    ''' </summary>
    Public Function MakeCheckOCR(ByRef dblAmount As Double) As String
        Dim strTmp As String = ""
        Dim n, l As Short
        Dim j As Short = 2
        Dim k As Short

        strTmp = dblAmount.ToString("F2")
        strTmp = Replace(strTmp, ",", "")
        strTmp = Replace(strTmp, ".", "")
        strTmp = Replace(strTmp, " ", "")

        For l = Len(strTmp) To 1 Step -1
            n = Val(Mid(strTmp, l, 1))
            n = n * j
            If Len(CStr(n)) = 2 Then n = Val(Mid(n, 1, 1)) + Val(Mid(n, 2, 1))
            Select Case j
                Case 1
                    j = 2
                Case 2
                    j = 1
            End Select
            ' Here k holds the running sum and j holds the weight, the reverse of the other
            ' routines.
            k = k + Val(n)
        Next l

        n = (10 - (k Mod 10)) Mod 10

        Return CStr(n)

    End Function


    ''' <summary>
    ''' Returns strRefNo unchanged when it is given. Otherwise, an invoice number with a non-zero
    ''' character yields prefix + nine-digit invoice number + length digit + MOD10 check digit. An
    ''' empty or all-zero invoice number is passed on to MakeInvoicingReferenceNumber instead.
    ''' </summary>
    Public Function MakeOCR(ByVal strRefNo As String, ByVal OCRID As String, ByVal FaktNo As String,
                            ByVal dtmBirthDate As Date, ByVal customerNo As String, ByVal lngActorID As Long) As String
        Dim strTmp As String = ""
        Dim I, j As Short
        Dim k As Short = 2
        Dim Sum As Short = 0

        If Len(strRefNo) = 0 Then
            ' Zeros are removed before trimming, so "000000000", "" and an all-space value all
            ' take the Else branch.
            If Trim(FaktNo.Replace("0", String.Empty)).Length <> 0 Then
                strTmp = OCRID & VB6.Format(FaktNo, "000000000")
                ' The length digit is the final length (including this digit and the check digit)
                ' Mod 10. With an 11-character prefix, (11+2) Mod 10 = 3 and the finished
                ' reference has 13 characters.
                strTmp = strTmp & (Len(strTmp) + 2) Mod 10
                ' Uses the same weighting as AddNOCRCheckDigit, and the length digit is included
                ' in the sum.
                For I = Len(strTmp) To 1 Step -1
                    j = Val(Mid(strTmp, I, 1))
                    j = j * k
                    If Len(CStr(j)) = 2 Then
                        ' 2 * 5 = 10 . 1 + 0.. =>
                        j = Val(Mid(j, 1, 1)) + Val(Mid(j, 2, 1))
                    End If
                    Select Case k
                        Case 1
                            k = 2
                        Case 2
                            k = 1
                    End Select
                    Sum = Sum + Val(j)
                Next I
                strTmp = strTmp & (10 - (Sum Mod 10)) Mod 10
            Else
                strTmp = MakeInvoicingReferenceNumber(dtmBirthDate, customerNo, OCRID, lngActorID)
            End If
        Else
            strTmp = strRefNo
        End If

        MakeOCR = strTmp
    End Function

    ''' <summary>
    ''' Writes the lines for FKassen record lngFKID in three passes: codes 34 and 35 grouped, other
    ''' codes one line per row, then strOtherInfo as TX lines. iRec is passed ByRef to
    ''' PrintTVRLinesToFile and is increased here for each TX line.
    ''' </summary>
    Private Sub PrintTVRLines(ByRef lngFKID As Integer, ByRef iRec As Short, ByRef strOtherInfo As String)
        Dim strSQL As String = ""
        Dim r As ADODB.Recordset = New ADODB.Recordset
        Dim strTann As String = ""
        Dim sKodeFilter As String = ""
        Dim r_jrDate As Date, r_Belop As Double
        Dim sText As String = ""
        strSQL = GetSQLTVRLines(lngFKID)

        r.CursorLocation = 3
        ' A static client-side cursor is required because the passes below set Filter and Sort and
        ' read RecordCount.
        r.Open(strSQL, AdoCon, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)

        ' finn kodene (Operation) første gang

        If Not r.EOF Then
            ' The filter keeps only code 34 rows; EOF straight after it means there are none.
            r.Filter = "Kode = 34"
            If Not r.EOF Then
                ' Sorting puts rows with the same date next to each other, with the higher amount
                ' of a date first.
                r.Sort = "JrDate ASC, Belop DESC, Jaw ASC, Tann ASC"
                sKodeFilter = ""
                r_Belop = 0
                r_jrDate = Nothing
                Do While Not r.EOF
                    ' A code with a single row and a numeric non-zero tooth is printed with that
                    ' tooth. In every other case the line is labelled with the jaw text.
                    If r.RecordCount = 1 And IkkeNullStringTall(r.Fields("Tann").Value) <> 0 Then
                        strTann = IkkeNull(r.Fields("Tann").Value)

                        PrintTVRLinesToFile(r, strTann, iRec)
                    Else
                        ' Jaw 1 gives the upper-jaw text and 2 the lower-jaw text. Any other value
                        ' leaves strTann as it was for the previous row.
                        Select Case IkkeNullTall(r.Fields("Jaw").Value)
                            Case 1
                                strTann = JOURNAL1.GetJawText(JOURNAL1.Jaw.UpperJaw)
                            Case 2
                                strTann = JOURNAL1.GetJawText(JOURNAL1.Jaw.LowerJaw)
                        End Select
                        'avgjør om vi skal legge til to forsk ben, ikke nødven grup kode
                        If r_jrDate <> r.Fields("JrDate").Value Then  'forskjellig tanntype ?
                            PrintTVRLinesToFile(r, strTann, iRec)
                            r_jrDate = r.Fields("JrDate").Value
                            r_Belop = r.Fields("Belop").Value
                            sKodeFilter = strTann
                        ElseIf r_Belop <> r.Fields("Belop").Value And r.Fields("Belop").Value <> 0 Then ' forsk pris ..
                            PrintTVRLinesToFile(r, strTann, iRec)
                            r_jrDate = r.Fields("JrDate").Value
                            r_Belop = r.Fields("Belop").Value
                            sKodeFilter = strTann
                        Else
                            If sKodeFilter <> strTann Then
                                PrintTVRLinesToFile(r, strTann, iRec)
                                r_jrDate = r.Fields("JrDate").Value
                                r_Belop = r.Fields("Belop").Value
                                sKodeFilter = strTann
                            Else
                                r_jrDate = r.Fields("JrDate").Value
                                r_Belop = r.Fields("Belop").Value
                                sKodeFilter = strTann
                            End If
                        End If
                    End If
                    r.MoveNext()
                Loop
            End If
            ' Repeats the pass for code 35; the new Filter replaces the old one, and the trackers
            ' are reset so state from code 34 does not carry over.
            r.Filter = "Kode = 35"
            If Not r.EOF Then
                r.Sort = "JrDate ASC, Belop DESC, Jaw ASC, Tann ASC"
                sKodeFilter = ""
                r_Belop = 0
                r_jrDate = Nothing
                Do While Not r.EOF
                    If r.RecordCount = 1 And IkkeNullStringTall(r.Fields("Tann").Value) <> 0 Then
                        strTann = IkkeNull(r.Fields("Tann").Value)

                        PrintTVRLinesToFile(r, strTann, iRec)
                    Else
                        Select Case IkkeNullTall(r.Fields("Jaw").Value)
                            Case 1
                                strTann = JOURNAL1.GetJawText(JOURNAL1.Jaw.UpperJaw)
                            Case 2
                                strTann = JOURNAL1.GetJawText(JOURNAL1.Jaw.LowerJaw)
                        End Select
                        'avgjør om vi skal legge til to forsk ben, ikke nødven grup kode
                        If r_jrDate <> r.Fields("JrDate").Value Then  'forskjellig tanntype ?
                            PrintTVRLinesToFile(r, strTann, iRec)
                            r_jrDate = r.Fields("JrDate").Value
                            r_Belop = r.Fields("Belop").Value
                            sKodeFilter = strTann
                        ElseIf r_Belop <> r.Fields("Belop").Value And r.Fields("Belop").Value <> 0 Then ' forsk pris ..
                            PrintTVRLinesToFile(r, strTann, iRec)
                            r_jrDate = r.Fields("JrDate").Value
                            r_Belop = r.Fields("Belop").Value
                            sKodeFilter = strTann
                        Else
                            If sKodeFilter <> strTann Then
                                PrintTVRLinesToFile(r, strTann, iRec)
                                r_jrDate = r.Fields("JrDate").Value
                                r_Belop = r.Fields("Belop").Value
                                sKodeFilter = strTann
                            Else
                                r_jrDate = r.Fields("JrDate").Value
                                r_Belop = r.Fields("Belop").Value
                                sKodeFilter = strTann
                            End If
                        End If
                    End If
                    r.MoveNext()
                Loop
            End If
        End If
        r.Close()
        r = Nothing


        ' Opens the same query again, forward-only, because this pass only reads rows in order.
        strSQL = GetSQLTVRLines(lngFKID)
        r = New ADODB.Recordset
        ' lagt til ekstra sjekk dato siste 03.10.2017
        r.Open(strSQL, AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
        If Not r.EOF Then
            Do Until r.EOF
                ' Rows without a date are skipped entirely, which drops slots that have no date.
                If Not IsDBNull(r.Fields("JrDate").Value) Then
                    If Not IsDBNull(r.Fields("Tann").Value) Then
                        If r.Fields("Tann").Value <> "" Then
                            ' The tooth argument is the numeric tooth, or 0 when Tann is null or
                            ' empty.
                            strTann = JOURNAL1.GetToothNoJaw(IkkeNullTall(r.Fields("Kode").Value), IkkeNullTall(r.Fields("Jaw").Value), IkkeNullStringTall(r.Fields("Tann").Value))
                        Else
                            strTann = JOURNAL1.GetToothNoJaw(IkkeNullTall(r.Fields("Kode").Value), IkkeNullTall(r.Fields("Jaw").Value), 0)
                        End If
                    Else
                        strTann = JOURNAL1.GetToothNoJaw(IkkeNullTall(r.Fields("Kode").Value), IkkeNullTall(r.Fields("Jaw").Value), 0)
                    End If
                    Select Case IkkeNullTall(r.Fields("Kode").Value)
                        ' Codes 34 and 35 were already printed in grouped form above, so they are
                        ' skipped here.
                        Case 34, 35
                        Case Else
                            PrintTVRLinesToFile(r, strTann, iRec)
                    End Select
                End If
                r.MoveNext()
            Loop
        End If
        r.Close()
        r = Nothing

        ' From here on, any runtime error, including one from the file writes, is ignored and
        ' execution continues with the next statement.
        On Error Resume Next

        ' Line breaks become spaces so that each TX record stays on a single output line.
        strOtherInfo = Replace(strOtherInfo, Chr(10), " ")
        strOtherInfo = Replace(strOtherInfo, Chr(13), " ")

        If strOtherInfo <> "" Then
            ' Longer text is split into 40-character TX lines. For example, 95 characters give
            ' lines of 40, 40 and 15, and iRec grows by 3. The loop consumes strOtherInfo, so the
            ' caller gets it back empty.
            If Len(strOtherInfo) > 40 Then
                Do While strOtherInfo <> ""
                    sText = "TX" & Left(strOtherInfo, 40)

                    ' Converts the text to the OEM character set before writing, passing sText as
                    ' both source and destination.
                    WINApi.CharToOemBuff(sText, sText, Len(sText))

                    fileWriterSE.WriteLine(sText)
                    iRec = iRec + 1

                    If Len(strOtherInfo) > 40 Then
                        ' Keeps the remainder after the first 40 characters.
                        strOtherInfo = Mid(strOtherInfo, 41, Len(strOtherInfo) - 1)
                    Else
                        strOtherInfo = ""
                    End If
                Loop
            Else
                ' Short text is written as a single TX line and stays in strOtherInfo, with its
                ' line breaks already replaced.
                sText = "TX" & strOtherInfo
                WINApi.CharToOemBuff(sText, sText, Len(sText))

                fileWriterSE.WriteLine(sText)
                iRec = iRec + 1
            End If
        End If
    End Sub
End Module
