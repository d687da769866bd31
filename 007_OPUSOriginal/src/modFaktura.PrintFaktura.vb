' Builds and prints one invoice report, reading the payment row chosen by the module-level
' prnFaktId together with the given customer id, and resets that id afterwards so each selection
' prints once. The header comes from WkrPrint, then a journal query decides whether the invoice is
' a main invoice, and only non-main invoices get an OCR line. Dates, current or historical
' addresses, an optional refund notice and the account number are filled in next, and
' printOriginal switches the due date and the address lookup to their original values. Recordsets
' are closed inside the branches and again at the end, so any left open by a skipped branch are
' closed there.
Option Strict Off
Option Explicit On

Imports DataDynamics.ActiveReports
Imports DataDynamics.ActiveReports.Document
Imports Microsoft.VisualBasic.Compatibility
Imports OPUS.UI.General
Imports OPUS.Data.Main
Imports VB = Microsoft.VisualBasic

Partial Public Module modFaktura

    ''' <summary>
    ''' lngPid must match the PID on the payment row, and prnFaktId must be set above zero before
    ''' the call; otherwise only an information message is shown and nothing prints.
    ''' </summary>
    Public Sub PrintFaktura(ByVal lngPid As Integer, Optional ByVal printOriginal As Boolean = False)

        Dim rs As ADODB.Recordset
        Dim svar As String
        Dim ocr As String
        Dim MainInvoice As Boolean

        Dim rsTa As ADODB.Recordset

        Dim s2 As String

        ' From here every runtime error is ignored and execution continues on the next line, so a
        ' missing row or null field leaves the affected report fields unchanged instead of
        ' stopping the print.
        On Error Resume Next
        Dim rs11 As New ADODB.Recordset

        Dim s As String
        ' _isOriginal is module state, set first so the rest of this call reads the same flag as
        ' the printOriginal argument.
        _isOriginal = printOriginal
        Dim d As rptFaktura
        If prnFaktId > 0 Then
            d = New rptFaktura

            With d

                rs = New ADODB.Recordset
                ' The row is matched on both customer and invoice id, so a prnFaktId belonging to
                ' another customer gives an empty recordset.
                rs.Open("Select * from betaling where PID = " & lngPid & " AND ID = " & prnFaktId, AdoCon, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)

                .Fakturanr.Text = GetPrefixP(rs) & rs.Fields("No").Value

                ' WkrPrint is initialised from the row's BID and RID, and its print lines, logo,
                ' OCR settings and account number are read later, so this call must stay ahead of
                ' them.
                WkrPrint.IniWorker(CInt(rs.Fields("BID").Value), CInt(rs.Fields("RID").Value))
                .C1.Text = WkrPrint.PrintLine_Renamed(1)
                .C2.Text = WkrPrint.PrintLine_Renamed(2)
                .C3.Text = WkrPrint.PrintLine_Renamed(3)
                .C4.Text = WkrPrint.PrintLine_Renamed(4)
                .C5.Text = WkrPrint.PrintLine_Renamed(5)
                .C6.Text = WkrPrint.PrintLine_Renamed(6)
                .C7.Text = WkrPrint.PrintLine_Renamed(7)
                If WkrPrint.LogoType Is Nothing = False Then

                    .Logo.Image = WkrPrint.LogoType
                End If


                'sjekk om betalingsperioder er brukt (hovedfaktura)


                s2 = "SELECT * FROM Journal WHERE RefTBID = (SELECT ID From Journal " & _
                            "Where FaktID = " & prnFaktId & _
                            " AND Kode = 22000) AND Kode = 22000"
                ' MainInvoice becomes True when any code-22000 journal row has a RefTBID equal to
                ' the ID of this invoice's own code-22000 row. An empty result leaves it False.
                rsTa = New ADODB.Recordset
                rsTa.Open(s2, AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
                If rsTa.EOF = False Then
                    MainInvoice = True
                End If
                rsTa.Close()


                'Legg til OCR for det norske markedet
                If WkrPrint.UseOCR Then
                    ' A stored OCR value is passed back into MakeNOCR. Only when the field is
                    ' empty is the result also handed to SaveOCR, so SaveOCR is called only by a
                    ' print that finds no stored OCR.
                    If MainInvoice = False Then
                        ocr = MakeNoX(prnFaktId)
                        svar = DataKonv.IkkeNull(rs.Fields("OCR").Value)
                        If Len(svar) = 0 Then
                            svar = MakeNOCR(svar, WkrPrint.OCRID, FinnFakturanr(prnFaktId) & ocr)
                            SaveOCR(prnFaktId, svar)
                        Else
                            svar = MakeNOCR(svar, WkrPrint.OCRID, FinnFakturanr(prnFaktId) & ocr)
                        End If
                        .txtOCR.Visible = True
                        .txtOCR.Text = svar
                    End If
                End If
                .bMainInvoice = MainInvoice

                Dim forfallDate As Date
                Dim fakturaDate As Date

                ' For an original reprint OriginalDueDate replaces Forfall as the due date, while
                ' the invoice date always comes from Dato. Each of the two dates is written to
                ' several report fields.
                forfallDate = rs.Fields("Forfall").Value
                fakturaDate = VB6.Format(rs.Fields("Dato").Value, "Short Date")
                If _isOriginal Then
                    forfallDate = rs.Fields("OriginalDueDate").Value
                End If

                .FakturaDato.Text = fakturaDate.ToShortDateString
                .Forfallsdato.Text = forfallDate.ToShortDateString
                .GForfallsdato.Text = forfallDate.ToShortDateString
                If .FakturaDato.Text = "" Then
                    .FakturaDato.Text = fakturaDate.ToShortDateString
                End If
                .gFakturaDato.Text = fakturaDate.ToShortDateString
                .gForfall.Text = forfallDate.ToShortDateString


                Dim aCustomer As OPUS.Data.Main.ICustomerSimple
                ' The customer is loaded by the PID stored on the payment row, not by lngPid. With
                ' ActorID 0 the whole block below is skipped, which leaves address, text and
                ' account fields unset and leaves rs for the cleanup at the end.
                aCustomer = PasVelgSimple(rs.Fields("PID").Value).DataSimple
                If aCustomer.ActorID <> 0 Then
                    .Pasientnr.Text = aCustomer.CustomerNumber
                    .gPasientnr.Text = aCustomer.CustomerNumber

                    Dim dd As Date = rs.Fields("Dato").Value

                    Dim ipatient As OPUS.Data.Main.IPatientSimple = CType(aCustomer, OPUS.Data.Main.IPatientSimple)


                    ' AddressHistory gets the invoice date only for an original reprint and
                    ' Nothing otherwise, so only original reprints pass a date for the address
                    ' lookup.
                    Dim oldCustomerDate As Nullable(Of Date) = Nothing
                    If printOriginal Then
                        oldCustomerDate = rs.Fields("Dato").Value
                    End If
                    Dim nameOrder As AddressHistory.NameOrder = DTB.AddressHistory.NameOrder.FirstnameLastname
                    Dim addressHistory As New AddressHistory(aCustomer, oldCustomerDate, nameOrder)
                    .PAdr1.Text = addressHistory.PatientAddress1
                    .PAdr2.Text = addressHistory.PatientAddress2
                    .PPost.Text = addressHistory.PatientPostalCode
                    .PSted.Text = addressHistory.PatientCity
                    .PNavn.Text = addressHistory.PatientName
                    .GNavn.Text = addressHistory.InvoiceRecipientName
                    .GAdr1.Text = addressHistory.InvoiceAdress1
                    .GAdr2.Text = addressHistory.InvoiceAdress2
                    .GPost.Text = addressHistory.InvoicePostalCode
                    .GSted.Text = addressHistory.InvoiceCity
                    ' PNavn is overwritten after the address copy. For a minor the displayed name
                    ' gets the resource text rpt_TextToParentOf in front of it. Otherwise the
                    ' plain displayed name replaces addressHistory.PatientName.
                    If addressHistory.IsMinor = True Then
                        .PNavn.Text = ProjectResources.rpt_TextToParentOf & aCustomer.DisplayedName
                    Else

                        .PNavn.Text = aCustomer.DisplayedName
                    End If


                    .txtGuardian.Visible = False
                    .txtGuardian.Text = ""

                    rs11.ActiveConnection = Nothing
                    ' The refund notice is built only when objPasRS.NTH is set. It sums over every
                    ' journal line of this customer and invoice that has a positive Hon.
                    If objPasRS.NTH = True Then
                        'Summere opp alle del-NITH
                        s = "SELECT Journal.FaktID, Journal.Hon, Journal.FL1, Journal.FL2, Journal.FL3, Journal.FL4, Journal.FL5, " & _
                                    "JrPreDef.NTH_pro1, JrPreDef.NTH_pro2, JrPreDef.NTH_pro3, JrPreDef.NTH_pro4, " & _
                                    "JrPreDef.NTH_maks1, JrPreDef.NTH_maks2, JrPreDef.NTH_maks3, JrPreDef.NTH_maks4 " & _
                                    "FROM Journal INNER JOIN JrPreDef ON Journal.TakstID = JrPreDef.ID " & _
                                    "WHERE Journal.PID = " & lngPid & " AND Journal.FaktID=" & Val(prnFaktId) & " AND Journal.Hon > 0"
                        rs11.Open(s, AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)

                        If rs11.EOF = False Then

                            Dim tmptotal As Double = 0

                            Do While rs11.EOF = False

                                Dim i1 As Short = 0
                                Dim i2 As Short = 0
                                Dim i3 As Short = 0
                                Dim i4 As Short = 0
                                Dim i5 As Short = 0
                                Dim iSum As Short = 0

                                If rs11.Fields("FL1").Value = True Then i1 = 1
                                If rs11.Fields("FL2").Value = True Then i2 = 1
                                If rs11.Fields("FL3").Value = True Then i3 = 1
                                If rs11.Fields("FL4").Value = True Then i4 = 1
                                If rs11.Fields("FL5").Value = True Then i5 = 1
                                ' iSum counts how many of FL1 to FL5 are set, not which ones, so
                                ' FL1 plus FL3 gives 2 and uses the second percentage and cap. A
                                ' count of 0 matches no case and adds nothing, and counts 4 and 5
                                ' share the fourth pair.
                                iSum = CShort(i1 + i2 + i3 + i4 + i5)
                                Select Case iSum

                                    Case 1
                                        'sjekk om det er oppgitt en prosent på FL1-relatert takst
                                        If Not IsDBNull(rs11.Fields("NTH_pro1").Value) And Not IsDBNull(rs11.Fields("NTH_maks1").Value) Then
                                            ' Each line adds its percentage of Hon, capped at the
                                            ' matching maximum. Hon 1000 with pro 40 gives 400,
                                            ' and with maks 300 the line adds 300. A line where
                                            ' either column is null adds nothing.
                                            If rs11.Fields("Hon").Value / 100 * rs11.Fields("NTH_pro1").Value > rs11.Fields("NTH_maks1").Value Then
                                                tmptotal = tmptotal + rs11.Fields("NTH_maks1").Value
                                            Else
                                                tmptotal = tmptotal + rs11.Fields("Hon").Value / 100 * rs11.Fields("NTH_pro1").Value
                                            End If
                                        End If
                                    Case 2
                                        'sjekk om det er oppgitt en prosent på FL2-relatert takst
                                        If Not IsDBNull(rs11.Fields("NTH_pro2").Value) And Not IsDBNull(rs11.Fields("NTH_maks2").Value) Then
                                            If rs11.Fields("Hon").Value / 100 * rs11.Fields("NTH_pro2").Value > rs11.Fields("NTH_maks2").Value Then
                                                tmptotal = tmptotal + rs11.Fields("NTH_maks2").Value
                                            Else
                                                tmptotal = tmptotal + rs11.Fields("Hon").Value / 100 * rs11.Fields("NTH_pro2").Value
                                            End If

                                        End If
                                    Case 3
                                        'sjekk om det er oppgitt en prosent på FL3-relatert takst
                                        If Not IsDBNull(rs11.Fields("NTH_pro3").Value) And Not IsDBNull(rs11.Fields("NTH_maks3").Value) Then
                                            If rs11.Fields("Hon").Value / 100 * rs11.Fields("NTH_pro3").Value > rs11.Fields("NTH_maks3").Value Then
                                                tmptotal = tmptotal + rs11.Fields("NTH_maks3").Value
                                            Else
                                                tmptotal = tmptotal + rs11.Fields("Hon").Value / 100 * rs11.Fields("NTH_pro3").Value
                                            End If

                                        End If
                                    Case 4, 5
                                        'sjekk om det er oppgitt en prosent på FL4-relatert takst
                                        If Not IsDBNull(rs11.Fields("NTH_pro4").Value) And Not IsDBNull(rs11.Fields("NTH_maks4").Value) Then
                                            If rs11.Fields("Hon").Value / 100 * rs11.Fields("NTH_pro4").Value > rs11.Fields("NTH_maks4").Value Then
                                                tmptotal = tmptotal + rs11.Fields("NTH_maks4").Value
                                            Else
                                                tmptotal = tmptotal + rs11.Fields("Hon").Value / 100 * rs11.Fields("NTH_pro4").Value
                                            End If

                                        End If

                                End Select
                                rs11.MoveNext()

                            Loop

                            ' The notice is set only when the capped sum is positive, formatted
                            ' with two decimals and thousands separators.
                            If tmptotal > 0 Then
                                .NTH.Text = "Ved innsendelse av denne faktura til Norsk Helseforsikring, vil det bli refundert Kr  " & VB6.Format(tmptotal, "#,##0.00") & "."
                            End If

                        End If
                        ' rs11 is set to Nothing after closing, so the final cleanup skips it.
                        If rs11.State <> 0 Then rs11.Close()
                        rs11 = Nothing
                    End If

                    ' Original reprints use text 0. Otherwise the text is chosen by the row's
                    ' PurreStatus, converted to Short.
                    If _isOriginal Then
                        .Tekst.Text = FinnTekst(0)
                    Else
                        .Tekst.Text = FinnTekst(0)
                        .Tekst.Text = FinnTekst(CShort(rs.Fields("PurreStatus").Value))

                    End If

                    ' Dashes, dots and spaces are stripped before formatting, so 1234.56.78901
                    ' becomes 12345678901 and prints as 1234 56 78901. The result goes to gKonto
                    ' when OCR is used and to gKonto2 otherwise.
                    svar = Replace(WkrPrint.KtoNr, "-", "")
                    svar = Replace(svar, ".", "")
                    svar = Replace(svar, " ", "")
                    svar = VB6.Format(svar, "0000 00 00000")
                    If WkrPrint.UseOCR Then
                        .gKonto.Text = svar
                    Else
                        .gKonto2.Text = svar
                    End If
                    .gPasientnr.Text = aCustomer.CustomerNumber
                    ' rs is closed here because every payment-row field has been read by now. The
                    ' cleanup at the end covers the case where this block was skipped.
                    rs.Close()
                    rs = Nothing
                    ' When objNet.Utg1 is 4, both customer-number labels are retitled, five labels
                    ' and five detail fields are hidden, and Label6 and Dbesk move to the same
                    ' left edge and widen into the freed space.
                    If objNet.Utg1 = 4 Then
                        .lblPasientnr.Text = "Kundenummer:"
                        .Label12.Text = "Kundenummer:"
                        .Label2.Visible = False
                        .Label3.Visible = False
                        .Label4.Visible = False
                        .Label14.Visible = False
                        .Label5.Visible = False

                        .DTann.Visible = False
                        .DFlate.Visible = False
                        .DTakst.Visible = False
                        .DT.Visible = False
                        .DMin.Visible = False
                        .Label6.Left = CSng(0.7291667)
                        .Label6.Width = CSng(5.6597223)
                        .Dbesk.Left = CSng(0.7291667)
                        .Dbesk.Width = CSng(5.6597223)
                    End If 'Utg1=4
                End If

            End With
            ' prnFaktId is reset after printing, so a repeated call without a new selection
            ' reaches the information message.
            PrintUI.PrintReport(d, 7001)
            prnFaktId = 0
            d = Nothing
        Else
            UserMessage.ShowInformation(LoadResString(4008))

        End If

        ' Each recordset is closed only if it still exists and its State is not 0. This covers the
        ' normal path and any path where an ignored error skipped an earlier close.
        If rsTa Is Nothing = False Then
            If rsTa.State <> 0 Then rsTa.Close()
            rsTa = Nothing
        End If
        If rs11 Is Nothing = False Then
            If rs11.State <> 0 Then rs11.Close()
            rs11 = Nothing
        End If
        If rs Is Nothing = False Then
            If rs.State <> 0 Then rs.Close()
            rs = Nothing
        End If
    End Sub

End Module
