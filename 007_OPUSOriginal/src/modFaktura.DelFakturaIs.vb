' Prints a partial invoice, reminder or notice for one Betaling row, chosen by the shared
' prnFaktId (or AKontoBelop when that is nonzero), as a report preview. PrintDelFakturaIs reads
' the row, initialises WkrPrint for the row's BID/RID, and fills the header, patient, giro
' recipient, dates, account and OCR fields. MakeNoX supplies the two-character NoX suffix that is
' appended to the invoice number when building the OCR reference. A Journal lookup decides whether
' the invoice is a main invoice, which suppresses the OCR and giro account fields. After printing,
' prnFaktId and AKontoBelop are reset to zero, so callers must set them before each call.
#Region "Imports"

Imports Infragistics.Win.UltraWinGrid
Imports OPUS.Data
Imports OPUS.Data.Main
Imports OPUS.UI.General
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
#End Region

Partial Public Module modFaktura

#Region "Declarations"

#End Region

#Region "Functions"
    ''' <summary>
    ''' Reads NoX for the Betaling row with this ID and left-pads it to at least two characters: no
    ''' value gives "00", "7" gives "07", and "12" or longer is returned unchanged.
    ''' </summary>
    Public Function MakeNoX(ByRef lngID As Integer) As String
        Dim sTmp As String
        Dim lngTmp As Integer
        sTmp = DataKonv.IkkeNull(sqlGet("SELECT [NoX] FROM Betaling WHERE ID = " & lngID, True, Nothing))
        lngTmp = Len(sTmp)
        Select Case lngTmp
            Case 0
                sTmp = "00"
            Case 1
                sTmp = "0" & sTmp
        End Select
        MakeNoX = sTmp
    End Function
#End Region


    Public Sub PrintDelFakturaIs(ByVal FType As Short, ByVal lngPid As Integer, Optional ByVal printAsOriginal As Boolean = False)
        'Purpose : Print fakturaliste
        On Error Resume Next
        Dim Rapp As rptIsDelFaktura
        Dim RsTer As New ADODB.Recordset
        Dim lngFakturaNr As String = ""
        Dim lngKonto As String = ""
        Dim lngOCR As String = ""
        Dim bMainInvoice As Boolean

        Dim RSAvbut As ADODB.Recordset = Nothing
        Dim SQLAvdrag As String = ""
        '2016-04-25 Fiks for print av kvittering for faktura
        If AKontoBelop <> 0 Then
            prnFaktId = Val(CStr(AKontoBelop))
        End If

        If prnFaktId <> 0 Then
            Rapp = New rptIsDelFaktura
            RsTer.CursorLocation = ADODB.CursorLocationEnum.adUseClient
            ' The row must match both the patient and the invoice ID; if none matches, EOF guards
            ' below fall back to defaults.
            RsTer.Open("Select * From Betaling Where PID = " & lngPid & " AND ID=" & prnFaktId, AdoCon, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)
            ' Disconnecting the client-side static recordset keeps the row readable after the
            ' connection is released.
            RsTer.ActiveConnection = Nothing
            DelFakturaType = FType

            With Rapp
                'Set skriver
                If Not RsTer.EOF Then
                    ' The printer settings and sender lines come from the invoice's own BID/RID;
                    ' without a row the global pubWID/pubCID are used.
                    WkrPrint.IniWorker(RsTer.Fields("BID").Value, RsTer.Fields("RID").Value)
                Else
                    WkrPrint.IniWorker(pubWID, pubCID)
                End If

                ' FType values other than 1, 2 or 3 leave the report's default header text.
                Select Case DelFakturaType
                    Case 1 : .lblHeader.Text = LoadResString(6323) 'Purring
                    Case 2 : .lblHeader.Text = LoadResString(7073) ' Varsel
                    Case 3 : .lblHeader.Text = LoadResString(33) ' Faktura/Regning
                End Select
                If Not RsTer.EOF Then
                    ' The term field is shown only when NoX is a nonzero number on a real
                    ' (positive) invoice ID.
                    If DataKonv.IkkeNullTall(RsTer.Fields("NoX").Value) Then
                        If prnFaktId > 0 Then
                            .lblTermin.Visible = True
                            .Termin.Text = RsTer.Fields("NoX").Value
                        End If
                    End If
                End If
                .C1.Text = WkrPrint.PrintLine_Renamed(1)
                .C2.Text = WkrPrint.PrintLine_Renamed(2)
                .C3.Text = WkrPrint.PrintLine_Renamed(3)
                .C4.Text = WkrPrint.PrintLine_Renamed(4)
                .C5.Text = WkrPrint.PrintLine_Renamed(5)
                .C6.Text = WkrPrint.PrintLine_Renamed(6)
                If WkrPrint.LogoType IsNot Nothing Then .Logo.Image = WkrPrint.LogoType


                'Sjekk for avdrag og kredit:
                SQLAvdrag = "SELECT * FROM Journal WHERE RefTBID = (SELECT ID From Journal Where FaktID = " & prnFaktId & " AND Kode = 22000) AND Kode = 22000"
                RSAvbut = New ADODB.Recordset
                RSAvbut.Open(SQLAvdrag, AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
                If Not RSAvbut.EOF Then
                    bMainInvoice = True
                End If
                RSAvbut.Close()
                RSAvbut = Nothing
                'slutt.

                If WkrPrint.UseOCR Then
                    ' Main invoices get no OCR line, and negative IDs never get one.
                    If Not bMainInvoice Then
                        If prnFaktId > 0 Then
                            lngFakturaNr = MakeNoX(prnFaktId)

                            lngOCR = DataKonv.IkkeNull(RsTer.Fields("OCR").Value)
                            ' With no stored OCR a new one is built from OCRID and invoice number
                            ' plus NoX, then saved so reprints reuse it.
                            If Len(lngOCR) = 0 Then
                                lngOCR = MakeNOCR(lngOCR, WkrPrint.OCRID, FinnFakturanr(prnFaktId) & lngFakturaNr)
                                ' SaveOCR OCR utenfor KID til databasen
                                SaveOCR(prnFaktId, lngOCR)
                            Else
                                lngOCR = MakeNOCR(lngOCR, WkrPrint.OCRID, FinnFakturanr(prnFaktId) & lngFakturaNr)
                            End If
                            .txtOCR.Visible = True
                            .txtOCR.Text = lngOCR

                        End If
                    End If
                End If

                .bMainInvoice = bMainInvoice

                ' prnDelFaktID is updated only when a row was found.
                If Not RsTer.EOF Then prnDelFaktID = RsTer.Fields("ID").Value ' Ny 17.04.2010}
                If prnFaktId > 0 Then
                    ' The current patient record is switched to the invoice's PID (or GLBPID for
                    ' negative IDs) only when it differs, so objPasRS matches the printed invoice.
                    If objPasRS.ActorID <> RsTer.Fields("PID").Value Then
                        PasVelgRS(DataKonv.IkkeNullTall(RsTer.Fields("PID").Value))
                    End If
                Else
                    If objPasRS.ActorID <> GLBPID Then 'overstyrt
                        PasVelgRS(GLBPID)
                    End If
                End If
                Dim emailRS = PasVelgSimple(CInt(RsTer.Fields("PID").Value))
                Dim lpat As ICustomerSimple = emailRS.DataSimple

                If objPasRS.ActorID <> 0 Then
                    Dim invoiceDate As Date?
                    invoiceDate = Nothing
                    ' Only when printing as original is the invoice date passed, so the address is
                    ' taken as it was on that date; otherwise invoiceDate stays Nothing.
                    If printAsOriginal Then
                        invoiceDate = RsTer.Fields("Dato").Value
                    End If
                    Dim adressHistory As New AddressHistory(lpat, invoiceDate, AddressHistory.NameOrder.FirstnameLastname)
                    .Pasientnr.Text = objPasRS.Code1
                    ' The guardian prefix is added only when a birth date is recorded and the
                    ' address history reports a minor.
                    If DataKonv.IkkeNullDato(objPasRS.PasFDato) > Date.MinValue Then
                        If adressHistory.IsMinor Then
                            .PNavn.Text = "Til forráðamanns: " & adressHistory.PatientName
                        Else
                            .PNavn.Text = adressHistory.PatientName
                        End If
                    Else
                        .PNavn.Text = adressHistory.PatientName
                    End If
                    .PAdr1.Text = adressHistory.PatientAddress1
                    .PAdr2.Text = adressHistory.PatientAddress2
                    .PPost.Text = adressHistory.PatientPostalCode
                    .PSted.Text = adressHistory.PatientCity

                    If objPasRS.Regning2 = False Then
                        ' Here minority is computed directly: a patient born ten years ago gives a
                        ' date eight years in the future, so the guardian prefix is used.
                        If DateAdd(DateInterval.Year, 18, objPasRS.PasFDato) > Today Then
                            .GNavn.Text = "Til forráðamanns: " & objPasRS.PasFNavn & " " & objPasRS.PasENavn
                        Else
                            .GNavn.Text = .PNavn.Text
                        End If
                        .GAdr1.Text = adressHistory.PatientAddress1
                        .GAdr2.Text = adressHistory.PatientAddress2
                        .GPost.Text = adressHistory.PatientPostalCode
                        .GSted.Text = adressHistory.PatientCity
                    Else
                        .GNavn.Text = adressHistory.InvoiceRecipientName
                        .GAdr1.Text = adressHistory.InvoiceAdress1
                        .GAdr2.Text = adressHistory.PatientAddress2
                        .GPost.Text = adressHistory.PatientPostalCode
                        .GSted.Text = adressHistory.PatientCity
                    End If
                    If prnFaktId > 0 Then
                        .FakturaDato.Text = VB6.Format(RsTer.Fields("Dato").Value, "Short Date")
                        .Fakturanr.Text = FinnFakturanr(prnFaktId)
                    ElseIf prnFaktId < 0 Then
                        .Fakturanr.Visible = False 'Hide for dellefaktura
                        .FakturaDato.Text = VB6.Format(Now, "Short Date")
                    End If

                    ' Forfall is formatted as a short date string and then converted back to a
                    ' Date.
                    Dim forfallsDato As Date = VB6.Format(RsTer.Fields("Forfall").Value, "Short Date")

                    ' Due dates in 1980 or earlier are left blank; a negative ID instead gets
                    ' today plus DgForfall days, e.g. 14 days from today when DgForfall is 14.
                    If prnFaktId > 0 And forfallsDato.Year > 1980 Then
                        .Forfallsdato.Text = forfallsDato
                        .GForfallsdato.Text = forfallsDato
                    ElseIf prnFaktId < 0 Then
                        .Forfallsdato.Text = VB6.Format(DateAdd(DateInterval.Day, objWkr.DgForfall, Now), "Short Date")
                        .GForfallsdato.Text = VB6.Format(DateAdd(DateInterval.Day, objWkr.DgForfall, Now), "Short Date")
                    End If
                    'Header til giro
                    If MainOpus.GlbSuperBin Then
                        .g1.Text = pubO
                    Else
                        .g1.Text = WkrPrint.CompName  'Get navn og adresse
                    End If

                    .G2.Text = WkrPrint.Adr1
                    .G3.Text = WkrPrint.Adr2
                    .G4.Text = WkrPrint.PostNo
                    .mKonto.Text = WkrPrint.KtoNr
                    'Må fjerne evt - fra KtoNr
                    lngKonto = Replace(WkrPrint.KtoNr, "-", "")
                    lngKonto = Replace(lngKonto, ".", "")
                    lngKonto = Replace(lngKonto, " ", "")
                    ' The account goes into gKonto on OCR giros for positive IDs and into gKonto2
                    ' otherwise; main invoices show it in neither.
                    If WkrPrint.UseOCR And prnFaktId > 0 Then
                        If Not bMainInvoice Then
                            .gKonto.Text = VB6.Format(lngKonto, "0000 00 00000")
                        End If
                    Else
                        If Not bMainInvoice Then
                            .gKonto2.Text = VB6.Format(lngKonto, "0000 00 00000")
                        End If
                    End If

                    .gPasientnr.Text = objPasRS.Code1
                    ' The body text is chosen from the invoice's PurreStatus.
                    If Not RsTer.EOF Then .Tekst.Text = FinnTekst(RsTer.Fields("PurreStatus").Value)
                End If
                PrintUI.PrintReport(Rapp, PrintType.Preview)
            End With
            Rapp = Nothing
            ' Both shared selectors are cleared so a later call cannot reprint this invoice by
            ' accident.
            prnFaktId = 0
            AKontoBelop = 0
        Else
            UserMessage.ShowInformation(LoadResString(4008)) 'ingen faktura var bokført
        End If
        ' State is nonzero only while the recordset is open, so Close is not called on a recordset
        ' that never opened.
        If RsTer.State Then RsTer.Close()
        RsTer = Nothing
        ' AKontoBelop is also cleared when nothing was printed, so a stale value cannot override
        ' prnFaktId on the next call.
        AKontoBelop = 0

    End Sub

End Module
