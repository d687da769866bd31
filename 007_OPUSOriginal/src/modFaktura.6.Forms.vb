' Left out: members moved unchanged out of modFaktura.6.vb; they wait for the forms/reports rptFaktura, rptIsGreidslusedill (issues 14, 15); members of left-out code CreatePersonalNumber, FinnTekst, PrintReport; what stands nowhere: FirstName, LastName. (PrintFakturaIs is back in modFaktura.6.vb, s7-L.)
' Re-checked s7-T (with today's forms in): 1 wait, none compiles yet; first errors: PrintGiroIs: BC30451 'SaveOCR' is not declared.
Imports Microsoft.VisualBasic.DateAndTime
Imports OPUS.UI.General
Imports OPUS.[Global]

Partial Module modFaktura
    ''' <summary>
    ''' Prints the payment slip for Betaling row prnFaktId. Unlike PrintFakturaIs, it does not reset
    ''' prnFaktId.
    ''' </summary>
    Public Sub PrintGiroIs(ByVal lngPid As Integer)
        Dim rptGrSeddel As rptIsGreidslusedill
        Dim rsBet As ADODB.Recordset = Nothing
        Dim ekstra As String = ""
        Dim CodeLine As String = ""
        Dim Hovedfaktura As Boolean
        Dim drHoved As ADODB.Recordset = Nothing
        Dim SqlStr As String = ""
        Dim ForfallConvertDate As Date

        On Error Resume Next

        Dim objRs As New ADODB.Recordset

        If prnFaktId > 0 Then

            SqlStr = "SELECT * FROM Betaling WHERE PID = " & lngPid.ToString & " AND ID = " & prnFaktId.ToString

            rsBet = New ADODB.Recordset
            rsBet.Open(SqlStr, AdoCon, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)

            Dim iFaknr As Integer = IkkeNullTall(rsBet.Fields("No").Value)


            WkrPrint.IniWorker(rsBet.Fields("BID").Value, rsBet.Fields("RID").Value)

            SqlStr = "SELECT * FROM Journal WHERE RefTBID = " & _
                "(SELECT ID From Journal Where FaktID = " & prnFaktId & " AND Kode = 22000) AND Kode = 22000"
            drHoved = New ADODB.Recordset
            drHoved.Open(SqlStr, AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
            If Not drHoved.EOF Then
                Hovedfaktura = True
            End If
            drHoved.Close()
            drHoved = Nothing

            rptGrSeddel = New rptIsGreidslusedill()

            With rptGrSeddel
                .Fakturanr.Text = iFaknr.ToString
                .C1.Text = WkrPrint.PrintLine_Renamed(1)
                .C2.Text = WkrPrint.PrintLine_Renamed(2)
                .C3.Text = WkrPrint.PrintLine_Renamed(3)
                .C4.Text = WkrPrint.PrintLine_Renamed(4)
                .C5.Text = WkrPrint.PrintLine_Renamed(5)
                .C6.Text = WkrPrint.PrintLine_Renamed(6)

                If Not WkrPrint.LogoType Is Nothing Then
                    .Logo.Image = WkrPrint.LogoType
                    .GLogo.Image = WkrPrint.LogoType
                End If

                ' Main invoices never get an OCR line, even with UseOCR on.
                If WkrPrint.UseOCR Then

                    If Not Hovedfaktura Then
                        ekstra = MakeNoX(prnFaktId)
                        CodeLine = IkkeNull(rsBet.Fields("OCR").Value)

                        ' An empty stored OCR field gets a new code line, built from the invoice
                        ' number plus the MakeNoX suffix, and it is saved. A stored line is passed
                        ' to MakeIsOCR again as its first argument.
                        If Len(CodeLine) = 0 Then
                            CodeLine = MakeIsOCR(CodeLine, WkrPrint.OCRID, FinnFakturanr(prnFaktId) & ekstra)
                            Call SaveOCR(prnFaktId, CodeLine)
                        Else
                            CodeLine = MakeIsOCR(CodeLine, WkrPrint.OCRID, FinnFakturanr(prnFaktId) & ekstra)
                        End If

                        .txtOCR.Visible = True
                        .txtOCR.Text = CodeLine
                    End If
                End If

                .bMainInvoice = Hovedfaktura

                ForfallConvertDate = rsBet.Fields("Forfall").Value
                ' Due dates in 1980 or earlier leave this field blank. When a patient is loaded,
                ' Forfallsdato is set again further down without this check.
                If ForfallConvertDate.Year > 1980 Then
                    .Forfallsdato.Text = Microsoft.VisualBasic.Compatibility.VB6.Format(rsBet.Fields("Forfall").Value, "Short Date")
                End If
                .FakturaDato.Text = Microsoft.VisualBasic.Compatibility.VB6.Format(rsBet.Fields("Dato").Value, "Short Date")

                ' objPasRS must already hold this invoice's patient. When ActorID is zero, the
                ' patient block, giro recipient, texts and the close of rsBet are all skipped, but
                ' the slip still prints.
                If objPasRS.ActorID Then            ' Customer_ID

                    .Pasientnr.Text = objPasRS.Code1
                    ' Birth date as six digits ddMMyy, a hyphen, then PasPersNr.
                    .Kennitala.Text = Format(objPasRS.PasFDato, "ddMMyy") & "-" & objPasRS.PasPersNr
                    If (DateAdd(DateInterval.Year, 18, objPasRS.PasFDato) > Today) Then
                        ' A minor with no second address line gets a longer heading, with the name
                        ' moved onto the first address line.
                        If objPasRS.PasAdr2 = "" Then
                            .PNavn.Text = "Til forráðamans aðstandanda fyrir:"
                            .PAdr1.Text = objPasRS.PasFNavn & " " & objPasRS.PasENavn
                            .PAdr2.Text = objPasRS.PasAdr1
                        Else
                            .PNavn.Text = "Til forráðamanns: " & objPasRS.PasFNavn & " " & objPasRS.PasENavn
                            .PAdr1.Text = objPasRS.PasAdr1
                            .PAdr2.Text = objPasRS.PasAdr2
                        End If

                    Else
                        .PNavn.Text = objPasRS.PasFNavn & " " & objPasRS.PasENavn
                        .PAdr1.Text = objPasRS.PasAdr1
                        .PAdr2.Text = objPasRS.PasAdr2
                    End If
                    .PPost.Text = objPasRS.PasPostNr
                    .PSted.Text = objPasRS.PasPostSted

                    ' When Regning2 is off, the giro recipient copies the patient block. When it
                    ' is on, the recipient is whichever guardian matches EconomicResp_ID.
                    If Not objPasRS.Regning2 Then            ' ekki ad senda til forráðamannsins / foreldra

                        If (DateAdd(DateInterval.Year, 18, objPasRS.PasFDato) > Today) Then
                            ' The giro name field takes 40 characters. For a longer name the
                            ' surname is cut to 40 and the first name gets 40 minus the surname
                            ' length. With a 30-character surname, 10 first-name characters, a
                            ' space and the surname give 41. With a surname of 40 or more, the
                            ' first name is empty.
                            If Len(.PNavn.Text) <= 40 Then
                                .GNavn.Text = .PNavn.Text
                            Else
                                .GNavn.Text = Left$(objPasRS.PasENavn, 40)
                                .GNavn.Text = "Til forráðamanns: " & Left$(objPasRS.PasFNavn, 40 - Len(.GNavn.Text)) & " " & .GNavn.Text
                            End If
                        Else
                            If Len(.PNavn.Text) <= 40 Then
                                .GNavn.Text = .PNavn.Text
                            Else
                                .GNavn.Text = Left$(objPasRS.PasENavn, 40)
                                .GNavn.Text = Left$(objPasRS.PasFNavn, 40 - Len(.GNavn.Text)) & " " & .GNavn.Text
                            End If
                        End If
                        .GAdr1.Text = .PAdr1.Text
                        .GAdr2.Text = .PAdr2.Text
                        .GPost.Text = .PPost.Text
                        .GSted.Text = .PSted.Text
                    Else
                        Dim cP As OPUS.Data.Main.ICustomerSimple = PasVelgSimple(rsBet.Fields("PID").Value).DataSimple
                        Dim cPs As OPUS.Data.Main.IPatientSimple = cP
                        If (cP.EconomicResp_ID = cPs.Guardian1ActorID) Then
                            .GNavn.Text = cPs.Guardian1DisplayedName
                            .GAdr1.Text = cPs.Guardian1Address1
                            .GAdr2.Text = cPs.Guardian1Address2
                            .GPost.Text = settPostNr(cPs.Guardian1PostalCode)
                            .GSted.Text = cPs.Guardian1City
                        Else
                            .GNavn.Text = cPs.Guardian2DisplayedName
                            .GAdr1.Text = cPs.Guardian2Address1
                            .GAdr2.Text = cPs.Guardian2Address2
                            .GPost.Text = settPostNr(cPs.Guardian2PostalCode)
                            .GSted.Text = cPs.Guardian2City
                        End If
                    End If

                    ' An original always gets text type 0. Otherwise the text for the reminder
                    ' level in PurreStatus is used.
                    If _isOriginal Then
                        .Tekst.Text = FinnTekst(0)
                    Else
                        .Tekst.Text = FinnTekst(0)
                        .Tekst.Text = FinnTekst(rsBet.Fields("PurreStatus").Value)
                    End If
                    .Forfallsdato.Text = Microsoft.VisualBasic.Compatibility.VB6.Format(rsBet.Fields("Forfall").Value, "Short Date")

                    If .FakturaDato.Text = "" Then
                        .FakturaDato.Text = Microsoft.VisualBasic.Compatibility.VB6.Format(rsBet.Fields("Dato").Value, "Short Date")
                    End If
                    .gFakturaDato.Text = Microsoft.VisualBasic.Compatibility.VB6.Format(rsBet.Fields("Dato").Value, "Short Date")
                    .gForfall.Text = Microsoft.VisualBasic.Compatibility.VB6.Format(rsBet.Fields("Forfall").Value, "Short Date")

                    ' rsBet is closed only on this path.
                    rsBet.Close()
                    rsBet = Nothing
                End If

                PrintUI.PrintReport(rptGrSeddel, "Greiðsluseðill" & prnFaktId.ToString(), PrintType.IsPayBill)

                rptGrSeddel = Nothing
            End With
        Else
            UserMessage.ShowInformation(LoadResString(4008))
        End If

        If Not drHoved Is Nothing Then
            If drHoved.State <> 0 Then drHoved.Close()
            drHoved = Nothing
        End If

        If Not objRs Is Nothing Then
            If objRs.State <> 0 Then _
            objRs.Close()
            objRs = Nothing
        End If

    End Sub

End Module
