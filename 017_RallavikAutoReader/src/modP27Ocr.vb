''' <summary>
''' Converts a pain.001 credit transfer file into auto-read headers: one header for each payment
''' block whose method is TRF, and one record for each transaction in it. Blocks with any other
''' method are skipped and, after every block has been processed, reported once as an import error,
''' yet the function still returns True. Each transaction's text code and SEPA flag are derived from
''' its bank code, account scheme and service level, and the rules depend on the language.
''' </summary>
Public Module modP27Ocr
    Public Function ProcessP27File(ByVal objHeaders As BAutoReadHeaders, ByVal opusLanguage As Integer, ByVal p27File As clsP27Ocr.P27Pain001) As Boolean

        Dim isNotOCR As Boolean = False

        Dim objDBAutoRead As New DBAutoRead
        Dim objHdr As BAutoReadHeader
        Dim objRecord As BAutoReadRecord
        Dim dtPaymentDate As Date
        Dim dblAmount As Double
        Dim strVoucherNo As String
        Dim bankCode As String
        Dim accountType As String
        Dim accountType2 As String
        Dim textcode As Short
        Dim svcLvl As String
        Dim payCode As String
        Dim isSepa As Boolean

        For Each pmtInfo As clsP27Ocr.PmtInf In p27File.CstmrCdtTrfInitn.PmtInf
            Dim pmtMtd As String = pmtInfo.PmtMtd
            Dim pmtTpInf As String = pmtInfo.PmtTpInf.SvcLvl.Cd
            If Not pmtMtd = "TRF" Then
                isNotOCR = True
            Else
                objHdr = New BAutoReadHeader
                objHdr.FileSectionType = BAutoReadHeader.AutoReadFileSectionType.PaymentData
                dtPaymentDate = pmtInfo.ReqdExctnDt

                For Each cdtTrfTxInf As clsP27Ocr.CdtTrfTxInf In pmtInfo.CdtTrfTxInf
                    dblAmount = cdtTrfTxInf.Amt.InstdAmt
                    strVoucherNo = cdtTrfTxInf.RmtInf.Strd.CdtrRefInf.Ref
                    payCode = cdtTrfTxInf.PmtTpInf.SvcLvl.Cd
                    ' Defaults to 2200. For Swedish, it becomes 2300 when the bank code is not
                    ' 9900 and is 9500 or 9960 or either scheme is BBAN; for example, 9960 gives
                    ' 2300, but 9900 with BBAN stays 2200.
                    textcode = 2200
                    If opusLanguage = OPUS.BusinessLogic.Enums.OpusLanguage.Sv Then
                        bankCode = cdtTrfTxInf.CdtrAgt.FinInstnId.ClrSysMmbId.MmbId
                        accountType = cdtTrfTxInf.CdtrAcct.Id.Othr.SchmeNm.Cd
                        accountType2 = cdtTrfTxInf.CdtrAcct.Id.Othr.SchmeNm.Prtry
                        If bankCode <> "9900" Then
                            If (bankCode = "9500" OrElse bankCode = "9960" OrElse accountType = "BBAN") OrElse accountType2 = "BBAN" Then
                                textcode = 2300
                            End If
                        End If
                    End If

                    svcLvl = pmtTpInf
                    ' A transaction-level service code overrides the block-level one.
                    If Not String.IsNullOrWhiteSpace(payCode) Then svcLvl = payCode

                    ' NURG sets the flag, but Finnish files require SEPA instead, so a Finnish
                    ' NURG gives False; an empty voucher always clears the flag.
                    isSepa = svcLvl = "NURG"

                    If opusLanguage = OPUS.BusinessLogic.Enums.OpusLanguage.Fi Then
                        isSepa = svcLvl = "SEPA"
                    End If
                    If String.IsNullOrEmpty(strVoucherNo) Then isSepa = False

                    ' The voucher number is passed in both reference positions.
                    objRecord = BAutoReadRecord.CreateRecord(dblAmount, dtPaymentDate, strVoucherNo, strVoucherNo, isSepa, textcode, objDBAutoRead)
                    objHdr.Add(objRecord)
                Next

                objHeaders.Add(objHdr)
            End If
        Next

        If isNotOCR Then
            modAutoReader.DisplayErrorMessage("Wrong type of the p27 payment info, not OCR file", True, OPUS.BusinessLogic.Enums.AutoReadStatusType.FeilVedImport)
        End If

        Return True
    End Function

End Module
