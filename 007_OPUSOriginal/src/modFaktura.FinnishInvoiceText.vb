Option Strict Off
Option Explicit On

Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Public Module modFaktura
    ''' <summary>
    ''' Builds the text line for an invoice and, through the ByRef strInvoiceCaption, its heading,
    ''' both from resource strings. The caption is set from the invoice type. The text is chosen
    ''' first from type-specific data (reminder level, fee, invoice number). If that leaves it
    ''' empty, the text is chosen from the payment type.
    ''' </summary>
    Private Function GetInvoiceText(ByRef opEnumInvoiceType As EnumInvoiceType, ByRef strInvoiceCaption As String, Optional ByRef opEnumPaymentType As EnumPaymentType = EnumPaymentType.opEnumOther, Optional ByRef dblHon As Double = 0, Optional ByRef lngReceiptNr As Integer = 0, Optional ByRef strInvoiceNoX As String = "0", Optional ByRef intReminderStatus As Short = 0) As String

        Dim strText As String = ""

        ' Types not listed here leave strInvoiceCaption as the caller passed it, so the
        ' credit-note prefix below is added to that incoming value.
        Select Case opEnumInvoiceType
            Case modFaktura.EnumInvoiceType.opEnumSpec, modFaktura.EnumInvoiceType.opEnumUnSpec, modFaktura.EnumInvoiceType.opEnumSpecCopy, modFaktura.EnumInvoiceType.opEnumUnSpecCopy
                strInvoiceCaption = LoadResString(33)
            Case modFaktura.EnumInvoiceType.opEnumPartial, modFaktura.EnumInvoiceType.opEnumPartialCopy
                strInvoiceCaption = LoadResString(6323)
            Case modFaktura.EnumInvoiceType.opEnumDeposit, modFaktura.EnumInvoiceType.opEnumDepositCopy
                strInvoiceCaption = LoadResString(7073)
            Case modFaktura.EnumInvoiceType.opEnumSpecReceipt, modFaktura.EnumInvoiceType.opEnumUnSpecReceipt, modFaktura.EnumInvoiceType.opEnumSpecReceiptCopy, modFaktura.EnumInvoiceType.opEnumUnSpecReceiptCopy
                strInvoiceCaption = LoadResString(382)
            Case modFaktura.EnumInvoiceType.opEnumReminder
                strInvoiceCaption = LoadResString(1072)
        End Select
        ' This runs as a separate Select after the caption is set, so a credit note gets the
        ' prefix resource, a space, and then the existing caption.
        Select Case opEnumInvoiceType
            Case modFaktura.EnumInvoiceType.opEnumSpecCreditNote, modFaktura.EnumInvoiceType.opEnumUnSpecCreditNote, modFaktura.EnumInvoiceType.opEnumSpecCreditNoteCopy, modFaktura.EnumInvoiceType.opEnumUnSpecCreditNoteCopy, modFaktura.EnumInvoiceType.opEnumPartialCreditNote, modFaktura.EnumInvoiceType.opEnumPartialCreditNoteCopy
                strInvoiceCaption = LoadResString(7071) & " " & strInvoiceCaption
        End Select

        Select Case opEnumInvoiceType
            Case modFaktura.EnumInvoiceType.opEnumReminder
                ' Only reminder levels 1 to 3 have a text. Any other level leaves strText empty,
                ' so the payment-type text below is used instead.
                Select Case intReminderStatus
                    Case 1
                        strText = LoadResString(1072)
                    Case 2
                        strText = LoadResString(1074)
                    Case 3
                        strText = LoadResString(1076)
                End Select
            Case modFaktura.EnumInvoiceType.opEnumSpecReceipt, modFaktura.EnumInvoiceType.opEnumUnSpecReceipt, modFaktura.EnumInvoiceType.opEnumSpecReceiptCopy, modFaktura.EnumInvoiceType.opEnumUnSpecReceiptCopy
                ' A receipt gets its own text only when dblHon is positive. With zero or a
                ' negative value it falls through to the payment-type text.
                If dblHon > 0 Then
                    strText = LoadResString(7072)
                End If
            Case modFaktura.EnumInvoiceType.opEnumPartial, modFaktura.EnumInvoiceType.opEnumPartialCopy
                ' Val reads only the leading numeric part, so "12" gives the resource text
                ' followed by " 12". A value of "0", or one with no leading digits, gives 0 and is
                ' skipped.
                If Val(strInvoiceNoX) <> 0 Then
                    strText = LoadResString(6016) & " " & Val(strInvoiceNoX)
                End If
        End Select

        If strText = "" Then
            Select Case opEnumPaymentType
                Case modFaktura.EnumPaymentType.opEnumCash
                    strText = LoadResString(4248)
                Case modFaktura.EnumPaymentType.opEnumCard
                    ' Card and cash-plus-card payments use different resource strings when
                    ' OpusLang is 3.
                    If OpusLang = 3 Then
                        strText = LoadResString(8209)
                    Else
                        strText = LoadResString(4251)
                    End If
                Case modFaktura.EnumPaymentType.opEnumCashCard
                    If OpusLang = 3 Then
                        strText = LoadResString(8208)
                    Else
                        strText = LoadResString(4249)
                    End If
                Case Else
                    strText = ""
            End Select
        End If

        GetInvoiceText = strText

    End Function
    ''' <summary>
    ''' Builds a payment OCR line. It returns True only when OpusLang is 3. For any other value it
    ''' returns False and leaves strOCR untouched. A zero or negative amount clears strOCR and
    ''' returns False. strRefNo, strPatNo and strBankAccount are rewritten in place for the caller.
    ''' </summary>
    Private Function MakeFIOCR(ByRef strRefNo As String, ByRef strPatNo As String, ByRef strInvoiceNo As String, ByRef strInvoiceTermin As String, ByRef strOCR As String, ByRef strBankAccount As String, ByRef dblEuros As Double, ByRef dtmDueDate As Date) As Boolean

        Dim rsTmp As ADODB.Recordset
        Dim cmdTmp As ADODB.Command
        Dim strOCRList As String
        Dim ix As Short
        Dim intOCR As Short
        Dim blnUnused As Boolean
        Dim sum As Integer
        Dim pos As Short
        Dim multiplier As Short

        rsTmp = Nothing
        strOCRList = ""

        If dblEuros <= 0 Then
            strOCR = ""
            Exit Function
        End If

        ' The patient number becomes 9 digits. A negative number loses its sign, is padded, and
        ' gets a leading 9 in place of its first digit: "-123" gives "900000123". "4567" gives
        ' "000004567", and an empty value gives "000000000".
        If strPatNo.Length > 0 Then
            If CInt(strPatNo) < 0 Then
                strPatNo = Replace(strPatNo, "-", "")
                strPatNo = Right("000000000" & strPatNo, 9)
                strPatNo = "9" & Right(strPatNo, 8)
            Else
                strPatNo = Right("000000000" & strPatNo, 9)
            End If
        Else
            strPatNo = Right("000000000" & strPatNo, 9)
        End If

        Select Case OpusLang
            Case 3
                ' A reference number the caller already supplies is used unchanged. Only an empty
                ' one is generated: 9 + 7 + 2 digits, then a suffix digit and a check digit, 20 in
                ' all.
                If Len(strRefNo) = 0 Then

                    strRefNo = strPatNo & Right("0000000" & strInvoiceNo, 7) & Right("00" & strInvoiceTermin, 2)

                    cmdTmp = New ADODB.Command
                    cmdTmp.ActiveConnection = AdoCon
                    cmdTmp.CommandText = "SELECT OCR FROM Betaling WHERE LEFT(OCR, 18) = ?"
                    cmdTmp.Parameters.Append(cmdTmp.CreateParameter("RefNo", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, Len(strRefNo), strRefNo))

                    rsTmp = New ADODB.Recordset
                    rsTmp.CursorLocation = ADODB.CursorLocationEnum.adUseClient
                    rsTmp.Open(cmdTmp, , ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)

                    ' Collects the 19th character of every stored OCR value whose first 18
                    ' characters match this base, as a comma-separated list.
                    Do While Not rsTmp.EOF
                        If Len(Trim(rsTmp.Fields("OCR").Value)) >= 19 Then
                            If strOCRList = "" Then
                                strOCRList = Mid(Trim(rsTmp.Fields("OCR").Value), 19, 1)
                            Else
                                strOCRList = strOCRList & ", " & Mid(Trim(rsTmp.Fields("OCR").Value), 19, 1)
                            End If
                        End If
                        rsTmp.MoveNext()
                    Loop
                    rsTmp.Close()
                    rsTmp = Nothing
                    cmdTmp = Nothing

                    If Len(strOCRList) > 0 Then
                        ' Picks the lowest digit from 0 to 9 not yet used as a suffix. For
                        ' example, if "0, 1" are taken, 2 is appended. If all ten are taken, 0 is
                        ' reused.
                        Do While ix < 10 And Not blnUnused
                            If InStr(1, strOCRList, CStr(ix), CompareMethod.Text) = 0 Then
                                blnUnused = True
                                strRefNo = strRefNo & CStr(ix)
                            End If
                            ix = ix + 1
                        Loop
                        If Not blnUnused Then
                            strRefNo = strRefNo & "0"
                        End If
                    Else
                        strRefNo = strRefNo & "0"
                    End If

                    ' Check digit: the digits are weighted 7, 3, 1 repeating, from the rightmost
                    ' digit leftwards. The result is (10 - sum mod 10) mod 10. A sum of 123 gives
                    ' 7, and a sum of 120 gives 0.
                    multiplier = 7
                    For pos = 19 To 1 Step -1
                        sum = sum + CInt(Mid(strRefNo, pos, 1)) * multiplier
                        Select Case multiplier
                            Case 3
                                multiplier = 1
                            Case 1
                                multiplier = 7
                            Case 7
                                multiplier = 3
                        End Select
                    Next
                    intOCR = CShort(10 - (sum Mod 10))
                    If intOCR = 10 Then
                        intOCR = 0
                    End If
                    strRefNo = strRefNo & CStr(intOCR)

                End If

                ' Separators and the "FI" prefix are stripped, so only the digits of the account
                ' go into the OCR line.
                strBankAccount = Replace(strBankAccount, "-", "")
                strBankAccount = Replace(strBankAccount, " ", "")
                strBankAccount = Replace(strBankAccount, "FI", "")

                ' The comparison string converts to the default, unset Date, so a missing due date
                ' is written as "000000".
                If dtmDueDate = "00:00:00" Then
                    ' Layout: "4", then the account, then the euros as 6 digits, then the cents as
                    ' 2 digits, then "000", then the reference, then the due date as yymmdd. For
                    ' 123.45, "000123.45" loses its last three characters to give "000123", and
                    ' "123.45" gives the cents "45".
                    strOCR = "4" & strBankAccount & Left(VB6.Format(dblEuros, "000000.00"), Len(VB6.Format(dblEuros, "000000.00")) - 3) & Right(VB6.Format(dblEuros, "0.00"), 2) & "000" & strRefNo & "000000"
                Else
                    strOCR = "4" & strBankAccount & Left(VB6.Format(dblEuros, "000000.00"), Len(VB6.Format(dblEuros, "000000.00")) - 3) & Right(VB6.Format(dblEuros, "0.00"), 2) & "000" & strRefNo & VB6.Format(dtmDueDate, "yymmdd")
                End If

                ' The result is True only after strOCR has been assembled. Every other path leaves
                ' the function's default False.
                MakeFIOCR = True
        End Select

    End Function
End Module
