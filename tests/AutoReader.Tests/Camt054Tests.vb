Imports System.IO
Imports System.Xml
Imports System.Xml.Serialization
Imports Rallavik.AutoReader
Imports Xunit

' A bank-to-customer debit/credit notification (camt.054) read by the SEB P27 reader into one file section with
' one payment record per structured remittance. (The BGMax and the other camt.054 readers look every OCR up in the
' database while they build the records, so they do not run without SQL Server.)
Public Class Camt054Tests

    ''' <summary>
    ''' The one entry has one transaction whose debtor has a postal address, and two structured
    ''' remittances: 1250.50 with a SCOR reference 100234, and 500 with an OTHR reference. Together
    ''' they make up the entry's 1750.50. Each remittance's own amount is what the test expects on
    ''' its record.
    ''' </summary>
    Private Const Notification As String =
        "<?xml version=""1.0"" encoding=""UTF-8""?>" &
        "<Document xmlns=""urn:iso:std:iso:20022:tech:xsd:camt.054.001.02"">" &
        "<BkToCstmrDbtCdtNtfctn>" &
        "<GrpHdr><MsgId>SEB-20240315-1</MsgId><CreDtTm>2024-03-15T06:00:00</CreDtTm></GrpHdr>" &
        "<Ntfctn><Id>N1</Id><CreDtTm>2024-03-15T06:00:00</CreDtTm>" &
        "<Ntry><NtryRef>1</NtryRef><Amt>1750.50</Amt><BookgDt><Dt>2024-03-14</Dt></BookgDt>" &
        "<NtryDtls><TxDtls>" &
        "<RltdPties><Dbtr><Nm>Anna Andersson</Nm><PostalAddress><StrtNm>Storgatan 1</StrtNm><PstCd>11122</PstCd><TwnNm>Stockholm</TwnNm></PostalAddress></Dbtr></RltdPties>" &
        "<RmtInf><Strd><RfrdDocAmt><RmtdAmt>1250.50</RmtdAmt></RfrdDocAmt><CdtrRefInf><Tp><CdOrPrtry><Cd>SCOR</Cd></CdOrPrtry></Tp><Ref>100234</Ref></CdtrRefInf></Strd></RmtInf>" &
        "<RmtInf><Strd><RfrdDocAmt><RmtdAmt>500</RmtdAmt></RfrdDocAmt><CdtrRefInf><Tp><CdOrPrtry><Cd>OTHR</Cd></CdOrPrtry></Tp><Ref>INV 77</Ref></CdtrRefInf></Strd></RmtInf>" &
        "</TxDtls></NtryDtls></Ntry></Ntfctn>" &
        "</BkToCstmrDbtCdtNtfctn></Document>"

    <Fact>
    Public Sub SebNotificationBecomesPaymentRecords()
        ' A fresh GUID in the temp file name keeps repeated or parallel runs apart. The Finally
        ' block deletes the file even when an assertion fails.
        Dim path As String = IO.Path.Combine(IO.Path.GetTempPath(), "camt054_" & Guid.NewGuid().ToString("N") & ".xml")
        File.WriteAllText(path, Notification)
        Try
            Dim xml As New XmlDocument
            ' The test then reads xml.InnerXml, so this call must also load the file into xml.
            Assert.True(modP27.IsXmlFileFormat(path, Nothing, xml))

            ' Read as the P27 reader reads it: by element names, namespaces off.
            Dim p27File As clsP27SEBCamt054.P27Camt054
            Using reader As New XmlTextReader(New StringReader(xml.InnerXml))
                ' With namespace handling off, the reader reports the xmlns declaration as a plain
                ' attribute and every element as having no namespace URI. That lets the same
                ' serializer type read this namespaced document and the namespace-free ones below.
                reader.Namespaces = False
                p27File = CType(New XmlSerializer(GetType(clsP27SEBCamt054.P27Camt054)).Deserialize(reader), clsP27SEBCamt054.P27Camt054)
            End Using

            Dim headers As New BAutoReadHeaders
            ' headers starts empty, so every section and record counted below comes from this one
            ' file.
            Assert.True(modP27SEB.ProcessP27File(headers, p27File))

            ' Items are 1-based. There is one section for the single entry, and it holds one
            ' record per structured remittance (two), not one per transaction.
            Assert.Equal(1, headers.Count)
            Dim section As BAutoReadHeader = headers.Item(1)
            Assert.Equal(2, section.Count)

            Dim scor As BAutoReadRecord = section.Item(1)
            ' The amount is the remittance's RmtdAmt (1250.50), not the entry's 1750.50.
            Assert.Equal(1250.5, scor.Amount)
            ' PayDate comes from the entry's BookgDt.
            Assert.Equal(New Date(2024, 3, 14), scor.PayDate)
            ' The OCR is the Ref of the SCOR-typed creditor reference.
            Assert.Equal("100234", scor.OCR)
            Assert.True(scor.Success)
            Assert.Equal(2200S, scor.Code)
            ' The debtor's name and postal code are taken from the transaction's RltdPties.
            Assert.Equal("Anna Andersson", scor.CustomerName)
            Assert.Equal("11122", scor.CustomerPostalCode)

            Dim other As BAutoReadRecord = section.Item(2)
            ' The OTHR remittance still becomes a record with its own amount of 500, but Success
            ' is false for it.
            Assert.Equal(500.0, other.Amount)
            Assert.False(other.Success)
        Finally
            File.Delete(path)
        End Try
    End Sub

    <Fact>
    Public Sub DebtorWithoutAddressGetsNoAddressOfTheDebtorBefore()
        ' The placeholders are {0} the debtor name, {1} the address XML or an empty string, and
        ' {2} the reference. The references carry no Tp element.
        Dim tx As String = "<TxDtls><RltdPties><Dbtr><Nm>{0}</Nm>{1}</Dbtr></RltdPties>" &
            "<RmtInf><Strd><RfrdDocAmt><RmtdAmt>100</RmtdAmt></RfrdDocAmt><CdtrRefInf><Ref>{2}</Ref></CdtrRefInf></Strd></RmtInf></TxDtls>"
        ' The document has no namespace, so the serializer reads it directly below, without an
        ' XmlTextReader.
        Dim xml As String = "<Document><BkToCstmrDbtCdtNtfctn><Ntfctn><Ntry><BookgDt><Dt>2024-03-14</Dt></BookgDt><NtryDtls>" &
            String.Format(tx, "Anna Andersson", "<PostalAddress><StrtNm>Storgatan 1</StrtNm><PstCd>11122</PstCd><TwnNm>Stockholm</TwnNm></PostalAddress>", "100234") &
            String.Format(tx, "Bo Berg", "", "100257") & "</NtryDtls></Ntry></Ntfctn></BkToCstmrDbtCdtNtfctn></Document>"
        Dim p27File As clsP27SEBCamt054.P27Camt054 = CType(New XmlSerializer(GetType(clsP27SEBCamt054.P27Camt054)).Deserialize(New StringReader(xml)), clsP27SEBCamt054.P27Camt054)

        Dim headers As New BAutoReadHeaders
        Assert.True(modP27SEB.ProcessP27File(headers, p27File))

        ' The second debtor has no postal address: the first one's must not stand on its record.
        Dim second As BAutoReadRecord = headers.Item(1).Item(2)
        Assert.Equal("Bo Berg", second.CustomerName)
        ' Address, postal code and city stay Nothing rather than carrying over the first debtor's
        ' Storgatan 1, 11122 and Stockholm.
        Assert.Null(second.CustomerAddress)
        Assert.Null(second.CustomerPostalCode)
        Assert.Null(second.CustomerCity)
    End Sub

    <Fact>
    Public Sub SwedishTransactionWithoutDebtorGetsNoDebtorOfTheOneBefore()
        ' Payments without a reference: the reader makes no database look-up for them.
        Dim tx As String = "<TxDtls><AmtDtls><TxAmt><Amt>{0}</Amt></TxAmt></AmtDtls>{1}<RmtInf></RmtInf></TxDtls>"
        ' The second transaction has no RltdPties at all, so its whole debtor is missing, not only
        ' the address.
        Dim xml As String = "<Document><BkToCstmrDbtCdtNtfctn><Ntfctn><Ntry><BookgDt><Dt>2024-03-14</Dt></BookgDt><NtryDtls>" &
            String.Format(tx, "100", "<RltdPties><Dbtr><Nm>Anna Andersson</Nm><PostalAddress><StrtNm>Storgatan 1</StrtNm><PstCd>11122</PstCd><TwnNm>Stockholm</TwnNm></PostalAddress></Dbtr></RltdPties>") &
            String.Format(tx, "200", "") & "</NtryDtls></Ntry></Ntfctn></BkToCstmrDbtCdtNtfctn></Document>"
        Dim p27File As clsP27SwedenCamt054.P27Camt054 = CType(New XmlSerializer(GetType(clsP27SwedenCamt054.P27Camt054)).Deserialize(New StringReader(xml)), clsP27SwedenCamt054.P27Camt054)

        Dim headers As New BAutoReadHeaders
        Assert.True(modP27Sweden.ProcessP27File(headers, p27File))

        Dim second As BAutoReadRecord = headers.Item(1).Item(2)
        ' This reader takes the amount from AmtDtls/TxAmt/Amt, here 200.
        Assert.Equal(200.0, second.Amount)
        ' Name, address and city must be Nothing, not the first transaction's debtor.
        Assert.Null(second.CustomerName)
        Assert.Null(second.CustomerAddress)
        Assert.Null(second.CustomerCity)
    End Sub

End Class
