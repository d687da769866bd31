''' <summary>
''' Turns a deserialized Swedish notification into auto-read records. ProcessP27File walks every
''' notification, entry, entry detail, transaction and remittance block, builds one detail header
''' per notification, and adds it to the caller's headers. Each record combines an amount, the
''' entry's booking date, a reference text with an automatching flag, and the debtor's name and
''' address. GetText converts fields that may be missing, so absent values read as empty strings.
''' </summary>
Public Module modP27Sweden


    ''' <summary>
    ''' Always returns True on the shown path, so problems surface only as exceptions from the calls
    ''' inside. A header is added for each notification even when none of its entries yields a
    ''' record.
    ''' </summary>
    Public Function ProcessP27File(objHeaders As BAutoReadHeaders, p27File As clsP27SwedenCamt054.P27Camt054) As Boolean

        Dim blnReturn As Boolean

        Dim objDB As New DBAutoRead

        For Each Ntfctn In p27File.BkToCstmrDbtCdtNtfctn.Ntfctn
            Dim objHeader As New BAutoReadHeader
            objHeader.FileSectionType = BAutoReadHeader.AutoReadFileSectionType.DETAILS
            For Each Ntry In Ntfctn.Ntry
                Dim dtDate As Date = Ntry.BookgDt.h
                For Each NtryDtls In Ntry.NtryDtls
                    For Each TxDtls In NtryDtls.TxDtls
                        Dim strName As String = Nothing
                        Dim strAdress As String = Nothing
                        Dim strZipCode As String = Nothing
                        Dim strCity As String = Nothing
                        ' Name and address stay Nothing if there is no RltdPties or Dbtr. Once the
                        ' party exists, a missing field becomes an empty string through GetText.
                        If Not IsNothing(TxDtls.RltdPties) Then
                            If Not IsNothing(TxDtls.RltdPties.Dbtr) Then
                                strName = GetText(TxDtls.RltdPties.Dbtr.Nm)

                                If Not IsNothing(TxDtls.RltdPties.Dbtr.PostalAddress) Then
                                    strAdress = GetText(TxDtls.RltdPties.Dbtr.PostalAddress.StrtNm)
                                    strZipCode = GetText(TxDtls.RltdPties.Dbtr.PostalAddress.PstCd)
                                    strCity = GetText(TxDtls.RltdPties.Dbtr.PostalAddress.TwnNm)
                                Else
                                    If Not IsNothing(TxDtls.RltdPties.Dbtr.PstlAdr) Then
                                        strAdress = GetText(TxDtls.RltdPties.Dbtr.PstlAdr.StrtNm)
                                        strZipCode = GetText(TxDtls.RltdPties.Dbtr.PstlAdr.PstCd)
                                        strCity = GetText(TxDtls.RltdPties.Dbtr.PstlAdr.TwnNm)
                                    End If
                                End If
                            End If

                            ' The ultimate debtor overrides the name whenever present, but
                            ' overrides the address only if it has its own PstlAdr, so a record
                            ' can pair that name with the debtor's address.
                            If Not IsNothing(TxDtls.RltdPties.UltmtDbtr) Then
                                strName = GetText(TxDtls.RltdPties.UltmtDbtr.Nm)
                                If Not IsNothing(TxDtls.RltdPties.UltmtDbtr.PstlAdr) Then
                                    strAdress = GetText(TxDtls.RltdPties.UltmtDbtr.PstlAdr.StrtNm)
                                    strZipCode = GetText(TxDtls.RltdPties.UltmtDbtr.PstlAdr.PstCd)
                                    strCity = GetText(TxDtls.RltdPties.UltmtDbtr.PstlAdr.TwnNm)
                                End If
                            End If
                        End If

                        For Each RmtInf In TxDtls.RmtInf
                            For Each Strd In RmtInf.Strd
                                ' A zero remitted amount, which is also what a missing RmtdAmt
                                ' reads as, falls back to the transaction amount. For example,
                                ' RmtdAmt 0 with TxAmt 250 gives 250, while RmtdAmt -10 is kept
                                ' and then skipped as not positive.
                                Dim dblAmount As Double = Strd.RfrdDocAmt.RmtdAmt
                                If dblAmount = 0 Then dblAmount = TxDtls.AmtDtls.TxAmt.Amt

                                If dblAmount > 0 Then
                                    Dim strText As String = Strd.CdtrRefInf.Ref
                                    Dim strType As String = Strd.CdtrRefInf.Tp.CdOrPrtry.Cd
                                    ' A non-empty type other than SCOR keeps Ref as the text with
                                    ' automatching off, and an SCOR type with an empty Ref does
                                    ' the same.
                                    Dim blnAutomatching As Boolean = False
                                    If Not String.IsNullOrEmpty(strType) Then
                                        If strType.ToUpper = "SCOR" Then
                                            If Not String.IsNullOrEmpty(strText) Then
                                                blnAutomatching = True
                                            End If
                                        End If
                                    End If
                                    ' With no type, AddtlRmtInf wins over RfrdDocInf.Nb. If both
                                    ' are empty, the text stays Ref and automatching stays off.
                                    If String.IsNullOrEmpty(strType) Then
                                        If Not String.IsNullOrEmpty(Strd.AddtlRmtInf) Then
                                            strText = Strd.AddtlRmtInf
                                            blnAutomatching = True
                                        Else
                                            If Not String.IsNullOrEmpty(Strd.RfrdDocInf.Nb) Then
                                                strText = Strd.RfrdDocInf.Nb
                                                blnAutomatching = True
                                            End If
                                        End If
                                    End If

                                    objHeader.Add(BAutoReadRecord.CreateRecord(dblAmount, dtDate, strText, blnAutomatching, strName, strAdress, strZipCode, strCity, objDB))
                                End If
                            Next

                            ' Ustrd is used only when the block has no structured parts at all, so
                            ' a block whose Strd amounts were all skipped adds nothing.
                            If RmtInf.Strd.Count = 0 Then
                                Dim dblAmount As Double = TxDtls.AmtDtls.TxAmt.Amt
                                If dblAmount > 0 Then
                                    Dim strText As String = RmtInf.Ustrd
                                    ' Automatching is on when the trimmed text is only digits: "
                                    ' 12345 " gives True and "INV 12" gives False. A
                                    ' whitespace-only text trims to empty, for which All returns
                                    ' True.
                                    Dim blnAutomatching As Boolean = If(Not String.IsNullOrEmpty(strText), strText.Trim().All(Function(c) Char.IsDigit(c)), False)
                                    objHeader.Add(BAutoReadRecord.CreateRecord(dblAmount, dtDate, strText, blnAutomatching, strName, strAdress, strZipCode, strCity, objDB))

                                End If
                            End If

                        Next
                    Next
                Next
            Next

            objHeaders.Add(objHeader)
        Next


        blnReturn = True
        Return blnReturn
    End Function

    ''' <summary>
    ''' Returns "" for Nothing and otherwise the Convert.ToString form of the value.
    ''' </summary>
    Private Function GetText(obj As Object) As String
        If IsNothing(obj) Then
            Return ""
        Else
            Return Convert.ToString(obj)
        End If

    End Function

End Module
