''' <summary>
''' Turns a Norwegian camt.054 notification into auto-read headers and records. ProcessP27File walks
''' through notifications, entries, entry details and transactions, and creates one payment-data
''' header for each notification. The debtor name and address are gathered once per transaction and
''' reused for every record that transaction yields. Each structured remittance part becomes its own
''' record. A remittance without structured parts becomes one record from the transaction amount,
''' handled as a mobile payment. GetText turns missing values into empty strings.
''' </summary>
Public Module modP27Norway
    Private Function GetText(ByVal obj As Object) As String
        If IsNothing(obj) Then
            Return ""
        Else
            Return Convert.ToString(obj)
        End If
    End Function

    Public Function ProcessP27File(ByVal objHeaders As BAutoReadHeaders, ByVal p27File As clsP27NorwayCamt054.P27Camt054) As Boolean
        Dim objDBAutoRead As New DBAutoRead
        Dim objHdr As BAutoReadHeader
        Dim objRecord As BAutoReadRecord
        Dim dblAmount As Double
        Dim strVoucherNo As String
        Dim strParticipantRef_SEPA As String
        Dim IsSepa As Boolean
        Dim dtPaymentDate As Date
        Dim nameDebitor As String
        Dim txtDebitor As String
        Dim postCodeDebitor As String
        Dim placeDebitor As String

        For Each ntfctn As clsP27NorwayCamt054.Ntfctn In p27File.BkToCstmrDbtCdtNtfctn.Ntfctn
            objHdr = New BAutoReadHeader
            objHdr.FileSectionType = BAutoReadHeader.AutoReadFileSectionType.PaymentData

            For Each ntry As clsP27NorwayCamt054.Ntry In ntfctn.Ntry
                ' Every record created under this entry uses its booking date as the payment date.
                dtPaymentDate = ntry.BookgDt.Dt

                For Each ntrydtls As clsP27NorwayCamt054.NtryDtls In ntry.NtryDtls
                    For Each txtdtls As clsP27NorwayCamt054.TxDtls In ntrydtls.TxDtls
                        ' These are reset for each transaction, so a transaction without debtor
                        ' data does not carry over the previous transaction's name or address.
                        nameDebitor = ""
                        txtDebitor = ""
                        postCodeDebitor = ""
                        placeDebitor = ""
                        If Not IsNothing(txtdtls.RltdPties) Then
                            If Not IsNothing(txtdtls.RltdPties.Dbtr) Then
                                nameDebitor = GetText(txtdtls.RltdPties.Dbtr.Nm)

                                Dim address As clsP27NorwayCamt054.PstlAdr = txtdtls.RltdPties.Dbtr.PstlAdr
                                If Not IsNothing(address) Then
                                    postCodeDebitor = GetText(address.PstCd)
                                    placeDebitor = GetText(address.TwnNm)

                                    ' The street name is preferred; when it is empty, the first
                                    ' address line is used. For example, an empty StrtNm with
                                    ' AdrLine ("Box 12", "Floor 2") gives "Box 12".
                                    If Not String.IsNullOrEmpty(address.StrtNm) Then
                                        txtDebitor = address.StrtNm
                                    ElseIf address.AdrLine.Count > 0 Then
                                        txtDebitor = address.AdrLine(0)
                                    End If
                                End If
                            End If
                        End If

                        'First loop is created to determine if we have several invoices in the payment
                        For Each rmtinf As clsP27NorwayCamt054.RmtInf In txtdtls.RmtInf
                            If rmtinf.Strd.Count > 0 Then
                                For Each elm As clsP27NorwayCamt054.Strd In rmtinf.Strd
                                    dblAmount = elm.RfrdDocAmt.RmtdAmt
                                    ' A zero remitted amount falls back to the credit note amount.
                                    If dblAmount = 0 Then dblAmount = elm.RfrdDocAmt.CdtNoteAmt
                                    strVoucherNo = elm.CdtrRefInf.Ref
                                    strParticipantRef_SEPA = elm.CdtrRefInf.Tp.CdOrPrtry.Cd
                                    IsSepa = False
                                    ' Only positive amounts produce a record; zero or negative
                                    ' parts are skipped.
                                    If dblAmount > 0 Then
                                        ' A SCOR code together with a reference sets IsSepa; for
                                        ' example, "scor" with Ref "1234" gives True. Without a
                                        ' reference, the referred document number, if present,
                                        ' becomes the voucher and IsSepa stays False.
                                        If Not String.IsNullOrEmpty(strParticipantRef_SEPA) AndAlso strParticipantRef_SEPA.ToUpper() = "SCOR" AndAlso Not String.IsNullOrEmpty(strVoucherNo) Then
                                            IsSepa = True
                                        ElseIf String.IsNullOrEmpty(strVoucherNo) AndAlso Not String.IsNullOrEmpty(elm.RfrdDocInf.Nb) Then
                                            strVoucherNo = elm.RfrdDocInf.Nb
                                        End If

                                        objRecord = BAutoReadRecord.CreateRecord(dblAmount, dtPaymentDate, strVoucherNo, IsSepa, nameDebitor, txtDebitor, postCodeDebitor, placeDebitor, objDBAutoRead)
                                        objHdr.Add(objRecord)
                                    End If
                                Next
                            Else
                                'Mobile payment
                                dblAmount = txtdtls.AmtDtls.TxAmt.Amt
                                ' Zero or negative transaction amounts produce no record.
                                If dblAmount > 0 Then
                                    ' The lines are joined with spaces, so ("12345") gives "12345"
                                    ' and sets IsSepa, while ("123", "456") gives "123 456", which
                                    ' contains a space and so is not all digits.
                                    strVoucherNo = String.Join(" ", rmtinf.Ustrd).Trim()
                                    ' Check if mobile payment and it is only numbers 
                                    If Not String.IsNullOrEmpty(strVoucherNo) AndAlso strVoucherNo.Trim().All(Function(c) Char.IsDigit(c)) Then
                                        IsSepa = True
                                    Else
                                        IsSepa = False
                                    End If
                                    objRecord = BAutoReadRecord.CreateRecord(dblAmount, dtPaymentDate, strVoucherNo, IsSepa, nameDebitor, txtDebitor, postCodeDebitor, placeDebitor, objDBAutoRead)
                                    objHdr.Add(objRecord)
                                End If
                            End If
                        Next
                    Next
                Next
            Next

            ' The header is added even when none of its transactions produced a record.
            objHeaders.Add(objHdr)
        Next

        ' Always returns True here; exceptions reach the Catch in GetP27Info instead.
        Return True

    End Function

End Module
