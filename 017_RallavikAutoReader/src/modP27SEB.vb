' Turns a deserialized camt.054 notification into auto-read headers and payment records.
' ProcessP27File creates one report header per notification, then descends through entries, entry
' details, transaction details and remittance blocks. Each remittance with a positive remitted
' amount becomes one payment record carrying the entry's booking date and the debtor's name and
' address. A record is flagged successful only when its creditor reference is typed SCOR and is
' non-empty, but unsuccessful records are still added. Headers are appended to the caller's
' collection, so that collection must exist before the call.
Option Explicit On

Public Module modP27SEB

#Region "P27"

    ''' <summary>
    ''' Returns True on every path that reaches the end; a failure while walking the graph surfaces
    ''' as an exception rather than as a False result.
    ''' </summary>
    Public Function ProcessP27File(ByVal objHeaders As BAutoReadHeaders, ByVal p27File As Rallavik.AutoReader.clsP27SEBCamt054.P27Camt054) As Boolean
        Dim objHeader As Rallavik.AutoReader.BAutoReadHeader
        Dim objRecord As Rallavik.AutoReader.BAutoReadRecord

        ' Elektroniska fakturor
        Dim bookingDate As DateTime
        Dim remittanceAmount As Double
        Dim OCR As String
        Dim customerName As String
        Dim customerAddress As String
        Dim customerPostalCode As String
        Dim customerCity As String
        Dim success As Boolean

        For Each Report As Rallavik.AutoReader.clsP27SEBCamt054.Ntfctn In p27File.BkToCstmrDbtCdtNtfctn.Ntfctn
            objHeader = New Rallavik.AutoReader.BAutoReadHeader
            objHeader.FileSectionType = BAutoReadHeader.AutoReadFileSectionType.Report

            For Each Ntry As Rallavik.AutoReader.clsP27SEBCamt054.Ntry In Report.Ntry
                ' The booking date is read once per entry and shared by every record produced
                ' beneath it.
                bookingDate = Ntry.BookgDt.a
                For Each NtryDtl As Rallavik.AutoReader.clsP27SEBCamt054.NtryDtls In Ntry.NtryDtls
                    For Each TxDtl As Rallavik.AutoReader.clsP27SEBCamt054.TxDtls In NtryDtl.TxDtls
                        customerName = TxDtl.RltdPties.Dbtr.Nm
                        ' The address fields are reset for each transaction so that a debtor
                        ' without a PostalAddress does not inherit the previous debtor's address.
                        customerAddress = Nothing
                        customerPostalCode = Nothing
                        customerCity = Nothing
                        If Not IsNothing(TxDtl.RltdPties.Dbtr.PostalAddress) Then
                            customerAddress = TxDtl.RltdPties.Dbtr.PostalAddress.StrtNm
                            customerPostalCode = TxDtl.RltdPties.Dbtr.PostalAddress.PstCd
                            customerCity = TxDtl.RltdPties.Dbtr.PostalAddress.TwnNm
                        End If
                        For Each RmtInfo As Rallavik.AutoReader.clsP27SEBCamt054.RmtInf In TxDtl.RmtInf
                            remittanceAmount = RmtInfo.Strd.RfrdDocAmt.RmtdAmt
                            ' Zero or negative amounts produce no record; for example, RmtdAmt 0
                            ' is skipped, while 150.5 becomes a record with Amount 150.5.
                            If remittanceAmount > 0 Then

                                OCR = RmtInfo.Strd.CdtrRefInf.Ref
                                Dim reftype As String = RmtInfo.Strd.CdtrRefInf.Tp.CdOrPrtry.Cd
                                success = False

                                ' ToUpper makes the code check case-insensitive: Cd "scor" with
                                ' Ref "123" gives Success True, while Cd "SCOR" with an empty Ref,
                                ' or any other code, gives False.
                                If Not String.IsNullOrEmpty(reftype) AndAlso reftype.ToUpper = "SCOR" Then
                                    If Not String.IsNullOrEmpty(OCR) Then
                                        success = True
                                    End If
                                End If

                                objRecord = New Rallavik.AutoReader.BAutoReadRecord
                                With objRecord
                                    .Amount = remittanceAmount
                                    .PayDate = bookingDate
                                    .OCR = OCR
                                    .RecordText = OCR
                                    .Success = success
                                    .Code = BAutoReadCustomerRecordCodes.Payment
                                    .CustomerName = customerName
                                    .CustomerAddress = customerAddress
                                    .CustomerPostalCode = customerPostalCode
                                    .CustomerCity = customerCity
                                End With
                                objHeader.Add(objRecord)
                            End If
                        Next
                    Next
                Next
            Next

            ' The header is added even when no entry produced a record, so every notification
            ' yields exactly one header.
            objHeaders.Add(objHeader)
        Next
        Return True

    End Function
#End Region

End Module
