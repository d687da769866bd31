' Deletes payment rows tied to a journal record, prints an invoice overview from a recordset the
' caller supplies, and prints a partial invoice for one payment or journal record. The two print
' routines first initialise the shared print worker with a workplace and company id. They then
' read header lines, logo, account number and OCR settings from it into report fields and pass the
' report to PrintUI. PrintDelFaktura is driven by module-level state (AKontoBelop, prnFaktId,
' MainOpus.GLBLong). Callers must set this state before the call, and the routine clears it
' afterwards.
Option Strict Off
Option Explicit On

Imports ADODB
Imports OPUS.Data
Imports OPUS.UI.General
Imports OPUS.Kassa
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Public Module modFaktura


    ''' <summary>
    ''' Runs one DELETE on payments for every row whose Trigger_ID equals lngJRID and returns True
    ''' only if no error was raised. Under Resume Next a failure leaves the default False. Matching
    ''' zero rows still counts as success.
    ''' </summary>
    Public Function DeleteDivisionPayment(ByRef lngJRID As Integer, Optional ByRef tmpAdoCon As ADODB.Connection = Nothing) As Boolean
     On Error Resume Next

        ' Clears any error left over from earlier code, so only a failure of the DELETE itself can
        ' make the result False.
        Err.Clear()
        ' When no connection is passed, the shared connection is used. Because the parameter is
        ' ByRef, the caller's variable is left pointing at that shared connection.
        If Not IsReference(tmpAdoCon) Or tmpAdoCon Is Nothing Then
            tmpAdoCon = UpgradeSupport.AdoCon
        End If
        With tmpAdoCon
            .Execute("Delete from payments where Trigger_ID = " & lngJRID)
        End With

        If Err.Number = 0 Then
            DeleteDivisionPayment = True
        End If
PROC_EXIT:
        Exit Function

    End Function


    Public Sub PrintFakturaOversikt(ByRef rs As ADODB.Recordset)
        On Error GoTo PROC_ERR

        Dim rptX As New rptFakturaOversikt
        With rptX

            ' The worker is initialised with the current worker and company ids before any header
            ' line or logo is read from it.
            UpgradeSupport.WkrPrint.IniWorker((UpgradeSupport.pubWID), (UpgradeSupport.pubCID))
            .rs = rs
            .C1.Text = UpgradeSupport.WkrPrint.PrintLine_Renamed(1)
            .C2.Text = UpgradeSupport.WkrPrint.PrintLine_Renamed(2)
            .C3.Text = UpgradeSupport.WkrPrint.PrintLine_Renamed(3)
            .C4.Text = UpgradeSupport.WkrPrint.PrintLine_Renamed(4)
            .C5.Text = UpgradeSupport.WkrPrint.PrintLine_Renamed(5)
            .C6.Text = UpgradeSupport.WkrPrint.PrintLine_Renamed(6)
            .C7.Text = UpgradeSupport.WkrPrint.PrintLine_Renamed(7)
            ' The logo is assigned only when the worker has one; otherwise the report keeps its
            ' designed image.
            If Not UpgradeSupport.WkrPrint.LogoType Is Nothing Then
                .Logo.Image = UpgradeSupport.WkrPrint.LogoType
            End If

            PrintUI.PrintReport(rptX, PrintType.Faktura)
        End With
        Exit Sub
PROC_ERR:
        ErrMod.VisErr("modFaktura, PrintFakturaOversikt")
        Err.Clear()
    End Sub

    ''' <summary>
    ''' Prints one partial invoice. A nonzero AKontoBelop overrides prnFaktId; when prnFaktId is
    ''' zero only message 4008 is shown. FType 2 reads a Journal row by MainOpus.GLBLong; any other
    ''' type reads a Betaling row by prnFaktId. A positive prnFaktId prints the record's date,
    ''' invoice number and OCR. A negative one hides the number and uses today's date plus the
    ''' worker's due days.
    ''' </summary>
    Public Sub PrintDelFaktura(ByVal FType As Short, ByVal lngPid As Integer, Optional ByVal printOriginal As Boolean = False)
        On Error Resume Next
        Dim rsDF As New Recordset
        Dim rptX As rptDelFaktura
        Dim lOCR As String = ""
        Dim sOCR As String = ""
        Dim FirstBOX As Boolean
        Dim rsBox As Recordset = Nothing
        Dim sSql As String = ""
        ' Converts the amount's text form back to a number, e.g. AKontoBelop 1234 makes prnFaktId
        ' 1234.
        If AKontoBelop <> 0 Then
            prnFaktId = Val(CStr(AKontoBelop))
        End If

        ' Stored at module level so the due-date step further down knows whether to use
        ' OriginalDueDate.
        _isOriginal = printOriginal

        If prnFaktId <> 0 Then

            rptX = New rptDelFaktura

            ' A client-side cursor lets the recordset be detached from the connection just below
            ' and still be read afterwards.
            rsDF.CursorLocation = ADODB.CursorLocationEnum.adUseClient
            If FType = 2 Then
                rsDF.Open("Select * From Journal Where PID = " & lngPid & " AND ID=" & MainOpus.GLBLong, UpgradeSupport.AdoCon, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockReadOnly)
                ' Reset after use so a later call does not reuse the same journal id.
                MainOpus.GLBLong = 0
            Else
                'prnFaktID er i virkeligheten betalingens ID
                rsDF.Open("Select * From Betaling Where PID = " & lngPid & " AND ID=" & prnFaktId, UpgradeSupport.AdoCon, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockReadOnly)
            End If
            rsDF.ActiveConnection = Nothing

            DelFakturaType = FType

            With rptX
                If Not rsDF.EOF Then
                    ' Uses the record's BID and RID, so header lines, account and OCR settings
                    ' belong to the record's workplace. The current ids are the fallback when no
                    ' row was found.
                    UpgradeSupport.WkrPrint.IniWorker(CInt(rsDF.Fields("BID").Value), CInt(rsDF.Fields("RID").Value))
                Else
                    UpgradeSupport.WkrPrint.IniWorker((UpgradeSupport.pubWID), (UpgradeSupport.pubCID))
                End If

                ' Types 1 to 3 replace the header text with a resource string. Type 4 changes
                ' Label14 instead, and any other type leaves the designed header.
                Select Case DelFakturaType
                    Case 1  'Faktura
                        .lblHeader.Text = UpgradeSupport.LoadResString(6323)
                    Case 2  'Kreditnota
                        .lblHeader.Text = UpgradeSupport.LoadResString(7073)
                    Case 3  'Purring
                        .lblHeader.Text = UpgradeSupport.LoadResString(33)
                    Case 4
                        .Label14.Text = ProjectResources.modFaktura_Label14_Text
                End Select
                If Not rsDF.EOF Then
                    ' The instalment number is shown only when IkkeNullTall accepts NoX and
                    ' prnFaktId is positive.
                    If DataKonv.IkkeNullTall(rsDF.Fields("NoX").Value) Then
                        If prnFaktId > 0 Then
                            .lblTermin.Visible = True
                            .Termin.Text = rsDF.Fields("NoX").Value
                        End If
                    End If
                End If

                .C1.Text = UpgradeSupport.WkrPrint.PrintLine_Renamed(1)
                .C2.Text = UpgradeSupport.WkrPrint.PrintLine_Renamed(2)
                .C3.Text = UpgradeSupport.WkrPrint.PrintLine_Renamed(3)
                .C4.Text = UpgradeSupport.WkrPrint.PrintLine_Renamed(4)
                .C5.Text = UpgradeSupport.WkrPrint.PrintLine_Renamed(5)
                .C6.Text = UpgradeSupport.WkrPrint.PrintLine_Renamed(6)
                If Not UpgradeSupport.WkrPrint.LogoType Is Nothing Then
                    .Logo.Image = UpgradeSupport.WkrPrint.LogoType
                End If


                ' Looks for Kode 22000 journal rows whose RefTBID points at this invoice's own
                ' Kode 22000 row. Any hit sets FirstBOX, which suppresses the OCR block and giro
                ' account fields and is passed to the report as bMainInvoice.
                sSql = "SELECT * FROM Journal WHERE RefTBID = (SELECT ID From Journal Where FaktID = " & prnFaktId & " AND Kode = 22000) AND Kode = 22000"

                rsBox = New Recordset
                rsBox.Open(sSql, UpgradeSupport.AdoCon, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)
                If Not rsBox.EOF Then
                    FirstBOX = True
                End If
                rsBox.Close()
                rsBox = Nothing

                ' OCR is built only when the worker uses OCR, FirstBOX is False and prnFaktId is
                ' positive. An empty stored OCR is generated from the OCR id, invoice number and
                ' MakeNoX suffix, then saved. A stored value is passed through MakeNOCR with the
                ' same inputs.
                If UpgradeSupport.WkrPrint.UseOCR Then
                    If FirstBOX = False Then
                        If prnFaktId > 0 Then
                            lOCR = MakeNoX(prnFaktId)
                            sOCR = CStr(DataKonv.IkkeNull(rsDF.Fields("OCR").Value))
                            If Len(sOCR) = 0 Then
                                Dim ocrIdent As String
                                ocrIdent = UpgradeSupport.WkrPrint.OCRID
                                sOCR = MakeNOCR(sOCR, ocrIdent, CStr(FinnFakturanr(prnFaktId) & lOCR))
                                SaveOCR(prnFaktId, sOCR)
                            Else
                                Dim ocrIdent As String = UpgradeSupport.WkrPrint.OCRID
                                Dim FentNrTo As String = CStr(FinnFakturanr(prnFaktId) & lOCR)
                                sOCR = MakeNOCR(sOCR, ocrIdent, FentNrTo)
                            End If
                            .txtOCR.Visible = True
                            .txtOCR.Text = sOCR

                            .txtOCRHeader.Visible = True
                            .txtOCRHeader.Text = sOCR
                            .lblOCRHeader.Visible = True

                        End If
                    End If
                End If
                .bMainInvoice = FirstBOX
                ' Keeps the printed record's ID in module state; it is set only when a row was
                ' found.
                If Not rsDF.EOF Then prnDelFaktID = CInt(rsDF.Fields("ID").Value)

                Dim pasient As Data.Main.ICustomerSimple = UpgradeSupport.PasVelgSimple(CType(rsDF.Fields("PID").Value, Integer)).DataSimple
                If pasient.ActorID <> 0 Then
                    .Pasientnr.Text = pasient.CustomerNumber
                    .gPasientnr.Text = pasient.CustomerNumber

                    Dim recDate As Date = CDate(rsDF.Fields("Dato").Value)

                    Dim infoRelationDate As Nullable(Of Date) = Nothing
                    ' Only original prints pass the record date. AddressHistory then gets that
                    ' date for the name and addresses, and gets Nothing otherwise.
                    If printOriginal Then infoRelationDate = CType(rsDF.Fields("Dato").Value, Nullable(Of Date))

                    Dim nameOrder As AddressHistory.NameOrder = AddressHistory.NameOrder.FirstnameLastname

                    Dim adresseinfo As New AddressHistory(pasient, _
                        infoRelationDate, _
                        nameOrder)

                    .PNavn.Text = adresseinfo.PatientName
                    .PAdr1.Text = adresseinfo.PatientAddress1
                    .PAdr2.Text = adresseinfo.PatientAddress2
                    .PPost.Text = adresseinfo.PatientPostalCode
                    .PSted.Text = adresseinfo.PatientCity

                    .GNavn.Text = adresseinfo.InvoiceRecipientName
                    .GAdr1.Text = adresseinfo.InvoiceAdress1
                    .GAdr2.Text = adresseinfo.InvoiceAdress2
                    .GPost.Text = adresseinfo.InvoicePostalCode
                    .GSted.Text = adresseinfo.InvoiceCity

                    ' Minors keep the name from AddressHistory as is. For others a blank name
                    ' falls back to the customer's displayed name.
                    If adresseinfo.IsMinor Then
                    Else
                        .PNavn.Text = adresseinfo.PatientName
                        If String.IsNullOrWhiteSpace(.PNavn.Text) Then
                            .PNavn.Text = pasient.DisplayedName
                        End If
                    End If

                    ' Positive ids print the record date and prefixed invoice number. Negative ids
                    ' hide the number and print today's date.
                    If prnFaktId > 0 Then
                        .FakturaDato.Text = VB6.Format(rsDF.Fields("Dato").Value, "Short Date")

                        .Fakturanr.Text = GetPrefixP(rsDF) & FinnFakturanr(prnFaktId)
                    ElseIf prnFaktId < 0 Then
                        .Fakturanr.Visible = False
                        .FakturaDato.Text = VB6.Format(Now, "Short Date")
                    End If

                    Dim newForfall As Date = CDate(rsDF.Fields("Forfall").Value)

                    ' Despite its name this holds the record's Dato, formatted as a short date and
                    ' converted back to Date.
                    Dim newDueDate As Date = VB6.Format(rsDF.Fields("Dato").Value, "Short Date")

                    ' Original prints replace the record's Forfall with its OriginalDueDate
                    ' column.
                    If _isOriginal Then
                        newForfall = CType(rsDF.Fields("OriginalDueDate").Value, Date)
                    End If

                    ' This replaces the invoice date set above with the record date, only when
                    ' prnFaktId is positive.
                    If prnFaktId > 0 Then .FakturaDato.Text = CStr(newDueDate)

                    .Forfallsdato.Text = newForfall.ToShortDateString


                    ' For positive ids both due-date fields are set only when the year is after
                    ' 1980. For example, a 1970 due date leaves GForfallsdato empty while
                    ' Forfallsdato keeps the value set above. Negative ids use today plus
                    ' DgForfall days, e.g. 14 days after the 1st gives the 15th.
                    If prnFaktId > 0 And newForfall.Year > 1980 Then
                        .Forfallsdato.Text = CDate(newForfall).ToShortDateString
                        .GForfallsdato.Text = CDate(newForfall).ToShortDateString
                    ElseIf prnFaktId < 0 Then
                        .Forfallsdato.Text = VB6.Format(DateAdd(DateInterval.Day, UpgradeSupport.objWkr.DgForfall, Now), "Short Date")
                        .GForfallsdato.Text = VB6.Format(DateAdd(DateInterval.Day, UpgradeSupport.objWkr.DgForfall, Now), "Short Date")
                    End If

                    ' With GlbSuperBin set, the organisation name from modOrg replaces the
                    ' worker's company name.
                    If MainOpus.GlbSuperBin Then
                        .g1.Text = modOrg.pubO
                    Else
                        .g1.Text = UpgradeSupport.WkrPrint.CompName
                    End If
                    .G2.Text = UpgradeSupport.WkrPrint.Adr1

                    .G3.Text = UpgradeSupport.WkrPrint.Adr2
                    .G4.Text = UpgradeSupport.WkrPrint.PostNo & " " & UpgradeSupport.WkrPrint.PostAdr
                    .mKonto.Text = UpgradeSupport.WkrPrint.KtoNr
                    ' Strips dashes, dots and spaces, then applies the mask, e.g. "1234.56.78903"
                    ' becomes "12345678903" and then "1234 56 78903".
                    Dim Konto As String = Replace(UpgradeSupport.WkrPrint.KtoNr, "-", "")
                    Konto = Replace(Konto, ".", "")
                    Konto = Replace(Konto, " ", "")
                    Konto = VB6.Format(Konto, "0000 00 00000")
                    ' gKonto is used with OCR and a positive id, otherwise gKonto2. Neither is set
                    ' when FirstBOX is True, though txtAccountNr always shows the account.
                    If UpgradeSupport.WkrPrint.UseOCR And prnFaktId > 0 Then
                        If Not FirstBOX Then
                            .gKonto.Text = Konto
                        End If
                    ElseIf Not FirstBOX Then
                        .gKonto2.Text = Konto
                    End If
                    .lblAccountNr.Visible = True
                    .txtAccountNr.Visible = True
                    .txtAccountNr.Text = Konto
                    .gPasientnr.Text = pasient.CustomerNumber

                    If Not rsDF.EOF Then
                        .Tekst.Text = FinnTekst(CShort(rsDF.Fields("PurreStatus").Value))
                    End If

                    ' Utg1 value 4 relabels the patient-number and amount labels as customer
                    ' number and instalment amount.
                    If UpgradeSupport.objNet.Utg1 = 4 Then
                        .lblPasientnr.Text = "Kundenummer:"
                        .Label12.Text = "Kundenummer:"
                        .Label14.Text = "Terminbeløp"
                    End If

                End If
                PrintUI.PrintReport(rptX, PrintType.DelFaktura)

            End With
            ' Clears the invoice id and amount so the next call must set them again.
            rptX = Nothing
            prnFaktId = 0
            AKontoBelop = 0
        Else
            UserMessage.ShowInformation(UpgradeSupport.LoadResString(4008))
        End If

        ' Closes the recordset on both the print and the message path; AKontoBelop is cleared here
        ' too for the path that printed nothing.
        If rsDF.State Then rsDF.Close()
        rsDF = Nothing
        AKontoBelop = 0

    End Sub


End Module
