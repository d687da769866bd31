' Prints the Icelandic invoice (rptIsFaktura) and payment slip (rptIsGreidslusedill) for the
' Betaling row whose ID is in the module-level prnFaktId. Both routines read that row through the
' shared AdoCon connection and fill sender lines and logo from WkrPrint after IniWorker. They run
' the same Journal query to detect a main invoice before filling the report and handing it to
' PrintUI. The slip takes its patient from the module-level objPasRS rather than loading it. It
' also uses FinnFakturanr to build the OCR reference and FinnTekst for its reminder text.
' PrintFakturaIs clears prnFaktId when done, so a slip printed after it needs prnFaktId set again.
Imports OPUS.UI.General
Imports Rallavik.BusinessLogic
Imports OPUS.Data.Main
Imports OPUS.[Global]
Imports Microsoft.VisualBasic.Compatibility

Partial Public Module modFaktura

#Region " Produksjon: InvProd: "

#Region " PrintFakturaIs: Print Faktura "

    ''' <summary>
    ''' Builds and prints rptIsFaktura for the Betaling row matching both lngPid and prnFaktId.
    ''' NotTR and lngFaktJrID go straight into the report, and original only changes which due date
    ''' is shown. Under On Error Resume Next each failing statement is skipped rather than stopping
    ''' the print. For example, a missing row leaves Faknr at 0 and the fields that depend on the
    ''' row blank.
    ''' </summary>
    Public Sub PrintFakturaIs(ByVal lngPid As Integer, ByVal lngFaktJrID As Integer, Optional ByVal NotTR As Boolean = False, Optional ByVal original As Boolean = False)

        Dim R As rptIsFaktura
        Dim strSQL As String = ""
        Dim Rs As ADODB.Recordset = Nothing
        Dim RsJ As ADODB.Recordset = Nothing
        Dim MainFaktura As Boolean
        Dim Rc As ADODB.Recordset
        Dim strCountSQL As String = ""

        ' Because errors never leave the method, the cleanup block at the end always runs, which
        ' is why it checks each recordset for Nothing and for an open state.
        On Error Resume Next
        Rc = New ADODB.Recordset

        ' prnFaktId is set by the caller. Zero or less means no invoice is chosen, and only
        ' resource message 4008 is shown.
        If prnFaktId > 0 Then
            strSQL = "SELECT * FROM Betaling WHERE PID = " & lngPid.ToString & " AND ID = " & prnFaktId.ToString

            Rs = New ADODB.Recordset
            Rs.Open(strSQL, AdoCon, ADODB.CursorTypeEnum.adOpenStatic)

            'FakturaNr
            Dim Faknr As Integer = IkkeNullTall(Rs.Fields("No").Value)

            'Set Print Parameters
            WkrPrint.IniWorker(CInt(Rs.Fields("BID").Value), CInt(Rs.Fields("RID").Value))

            'Sjekk om fakturaen er tilskuddreikningur (DR av TR)
            strSQL = "SELECT * FROM Journal WHERE RefTBID = (SELECT ID From Journal Where FaktID = " & prnFaktId & " AND Kode = 22000) AND Kode = 22000"
            ' The inner query finds this invoice's Journal row with code 22000, and the outer one
            ' looks for code-22000 rows that refer to it through RefTBID. Any match marks the
            ' invoice as a main invoice, which the report receives as bMainInvoice.
            RsJ = New ADODB.Recordset
            RsJ.Open(strSQL, AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly)
            If Not RsJ.EOF Then
                MainFaktura = True
            End If
            RsJ.Close()
            RsJ = Nothing

            R = New rptIsFaktura

            'Med sender info
            With R
                ' These two flags are handed to the report before any field is filled, and the
                ' report uses them itself.
                .bNoTR = NotTR
                .iFaktJrID = lngFaktJrID
                .Fakturanr.Text = Faknr.ToString
                .C1.Text = WkrPrint.PrintLine_Renamed(1)
                .C2.Text = WkrPrint.PrintLine_Renamed(2)
                .C3.Text = WkrPrint.PrintLine_Renamed(3)
                .C4.Text = WkrPrint.PrintLine_Renamed(4)
                .C5.Text = WkrPrint.PrintLine_Renamed(5)
                ' A sixth sender line, prefixed "Bk. ", is written only when the worker has an
                ' account number. Otherwise C6 keeps the report's default.
                If WkrPrint.KtoNr <> "" Then
                    .C6.Text = "Bk. " & WkrPrint.KtoNr
                End If
                .DentistNameTR.Text = WkrPrint.WkrFullName
                .DentistKtTR.Text = "Kt. " & PASIENT.CreatePersonalNumber(WkrPrint.WkrFDato, WkrPrint.WkrPersNr, False, True)
                .DentistAddrTR.Text = WkrPrint.Adr1
                .DentistPostalOfficeTR.Text = WkrPrint.PostNo & " " & WkrPrint.PostAdr
                'Logo
                If WkrPrint.LogoType IsNot Nothing Then
                    .Logo.Image = WkrPrint.LogoType
                End If
                'TR?
                .bMainInvoice = MainFaktura

                'Pasient: Til forráðamanns
                Dim dtForfall As DateTime = CDate(Rs.Fields("Forfall").Value)
                ' With original set, OriginalDueDate replaces Forfall. The invoice date always
                ' comes from Dato.
                If original Then
                    dtForfall = CDate(Rs.Fields("OriginalDueDate").Value)
                End If
                .Forfallsdato.Text = VB6.Format(dtForfall, "Short Date")
                .FakturaDato.Text = VB6.Format(Rs.Fields("Dato").Value, "Short Date")

                'Get Pas
                Dim objPas As ICustomerSimple = PasVelgSimple(CInt(Rs.Fields("PID").Value)).DataSimple
                ' An ActorID of 0 means no patient was found. The recipient, TR and statistics
                ' fields then stay empty, but the report is still printed.
                If objPas.ActorID <> 0 Then
                    .Pasientnr.Text = CStr(objPas.CustomerNumber)
                    .PKt.Text = PASIENT.CreatePersonalNumber(objPas.BirthDate, objPas.PasPersNr, False, True)
                    .PNavn.Text = ""
                    .PAdr1.Text = objPas.DisplayedName
                    .PAdr2.Text = objPas.Address1
                    .PPost.Text = settPostNr(objPas.PostalCode)
                    .PSted.Text = objPas.City

                    ' Without an economic responsible, a patient whose 18th birthday is still
                    ' ahead gets the "Til forráðamanns:" heading and no kennitala, while adults
                    ' are addressed directly. With one, guardian 1 is used when its actor ID
                    ' matches, and guardian 2 in every other case.
                    If objPas.EconomicResp_ID = 0 Then

                        If DateAdd(DateInterval.Year, 18, CDate(objPas.BirthDate)) > Today() Then
                            .PKt.Text = ""
                            .lblKt.Visible = False
                            .PNavn.Text = "Til forráðamanns:"
                        End If
                    Else
                        ' The same customer object is read through IPatientSimple to reach the
                        ' guardian fields.
                        Dim patSimple As IPatientSimple = CType(objPas, IPatientSimple)

                        If objPas.EconomicResp_ID = patSimple.Guardian1ActorID Then
                            'guardian 1
                            .PKt.Text = patSimple.Guardian1DisplayedPersonalNo
                            .PNavn.Text = ""
                            .PAdr1.Text = patSimple.Guardian1DisplayedName
                            .PAdr2.Text = patSimple.Guardian1Address1
                            .PPost.Text = settPostNr(patSimple.Guardian1PostalCode)
                            .PSted.Text = patSimple.Guardian1City
                        Else
                            'guardian 2
                            .PKt.Text = patSimple.Guardian2DisplayedPersonalNo
                            .PNavn.Text = ""
                            .PAdr1.Text = patSimple.Guardian2DisplayedName
                            .PAdr2.Text = patSimple.Guardian2Address1
                            .PPost.Text = settPostNr(patSimple.Guardian2PostalCode)
                            .PSted.Text = patSimple.Guardian2City
                        End If
                    End If

                    'Traygapp/Dentist Info
                    .PatNameTR.Text = objPas.DisplayedName
                    ' The TR block always shows the patient, whoever is named as recipient above.
                    .PatKtTR.Text = "Kt. " & PASIENT.CreatePersonalNumber(objPas.BirthDate, objPas.PasPersNr, False, True)
                    .PatAddrTR.Text = objPas.Address1
                    .PatPostalOfficeTR.Text = settPostNr(objPas.PostalCode) & " " & objPas.City

                    '-----------------------------------------------------
                    If .FakturaDato.Text = "" Then
                        .FakturaDato.Text = VB6.Format(Rs.Fields("Dato").Value, "Short Date")
                    End If
                    'Greidsla: Rafraen: 
                    strCountSQL = "SELECT COUNT (*) FROM Journal WHERE TakstIDRef IN('1003', '1006','1012') AND FaktID = " & prnFaktId.ToString

                    ' The statistics fields are filled only when the invoice has Journal rows with
                    ' TakstIDRef 1003, 1006 or 1012. For other invoices D1, D3, FT, ST and G keep
                    ' the report's defaults.
                    If IkkeNullTall(sqlGet(strCountSQL, True)) > 0 Then

                        Dim sFDate As Date = Nothing
                        Dim lDager As Integer
                        Dim iSBVRef As Integer = 0
                        Dim bTavle As Integer = 0

                        Dim sTDate As Date
                        sTDate = CDate(Rs.Fields("Dato").Value)

                        Dim yf1%, mf1%, df1%
                        Dim yt1%, mt1%, dt1%
                        Dim yf%
                        Dim AarTT As Integer = 0, aarTT1 As Integer = 0

                        Dim sBK As Integer = 0
                        Dim RsIsHist As Integer = 0

                        Dim isTI As Integer = 0
                        Dim isTVhyg As Integer = 0
                        Dim isHygTD As Integer = 0

                        ' SjekkPasient fills its ByRef arguments, starting from sFDate as Nothing
                        ' and sTDate as the invoice date. It reads the actor and birth date from
                        ' UpgradeSupport.objPas. Only isTI, RsIsHist, sBK, isHygTD and isTVhyg are
                        ' used afterwards.
                        THStatBas.SjekkPasient(UpgradeSupport.objPas.ActorID, sFDate, sTDate, UpgradeSupport.objPas.PasFDato, lDager, RsIsHist, bTavle, sBK, iSBVRef, AarTT, aarTT1, isTI, 0, 0, 0, 0, 0, 0, 0, yf1, mf1, df1, yt1, mt1, dt1, yf, 0, isHygTD, isTVhyg, "", Nothing, False, 0, 0)

                        .D1 = isTI
                        .D3 = RsIsHist
                        .FT = sBK
                        .ST = isHygTD
                        ' Any positive isTVhyg gives "1", and zero or a negative value gives "0".
                        .G = IIf(isTVhyg > 0, "1", "0")
                        '------------------------------------

                    End If

                End If

                ' The print name is "Reikningur" followed by the invoice number, so invoice 1234
                ' gives "Reikningur1234".
                PrintUI.PrintReport(R, "Reikningur" & Faknr.ToString, PrintType.Reikningur)

            End With
            R = Nothing
            ' After this, the other routines in the module see no selected invoice until the
            ' caller sets prnFaktId again.
            prnFaktId = 0
        Else
            UserMessage.ShowInformation(LoadResString(4008))
        End If

        If Not RsJ Is Nothing Then
            If RsJ.State <> 0 Then
                RsJ.Close()
            End If

            RsJ = Nothing
        End If
        If Not Rs Is Nothing Then
            If Rs.State <> 0 Then
                Rs.Close()
            End If
            Rs = Nothing
        End If
        If Not Rc Is Nothing Then
            If Rc.State <> 0 Then
                Rc.Close()
            End If
            Rc = Nothing
        End If

    End Sub

#End Region

#Region " PrintGiroIs: Print Greizsla: "
    ''' <summary>
    ''' Prints the payment slip for the same Betaling row. The recipient comes from the module-level
    ''' objPasRS, which the caller must already have filled for this patient. Only the Regning2
    ''' payer branch reloads the patient by PID. Unlike PrintFakturaIs, this routine leaves
    ''' prnFaktId unchanged.
    ''' </summary>
    Public Sub PrintGiroIs(ByVal lngPid As Integer)

        Dim R As rptIsGreidslusedill
        Dim strSQL As String = ""
        Dim sOCRID As String = ""
        Dim sOCR As String = ""
        Dim MainFaktura As Boolean
        Dim Rs As ADODB.Recordset = Nothing
        Dim RsJ As ADODB.Recordset = Nothing
        On Error Resume Next
        Dim Rc As New ADODB.Recordset

        If prnFaktId > 0 Then
            strSQL = "SELECT * FROM Betaling WHERE PID = " & lngPid.ToString & " AND ID = " & prnFaktId.ToString
            Rs = New ADODB.Recordset
            Rs.Open(strSQL, AdoCon, ADODB.CursorTypeEnum.adOpenStatic)

            'FakturaNr
            Dim Faknr As Integer = IkkeNullTall(Rs.Fields("No").Value)

            'Set Print Parameters
            WkrPrint.IniWorker(CInt(Rs.Fields("BID").Value), CInt(Rs.Fields("RID").Value))

            'Sjekk om fakturaen er tilskuddreikningur (DR av TR)
            strSQL = "SELECT * FROM Journal WHERE RefTBID = (SELECT ID From Journal Where FaktID = " & prnFaktId & " AND Kode = 22000) AND Kode = 22000"
            ' This is the same main-invoice check as in PrintFakturaIs. Here it also decides
            ' whether an OCR line is printed.
            RsJ = New ADODB.Recordset
            RsJ.Open(strSQL, AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly)
            If Not RsJ.EOF Then
                MainFaktura = True
            End If
            RsJ.Close()
            RsJ = Nothing

            R = New rptIsGreidslusedill
            With R
                .Fakturanr.Text = Faknr.ToString
                .C1.Text = WkrPrint.PrintLine_Renamed(1)
                .C2.Text = WkrPrint.PrintLine_Renamed(2)
                .C3.Text = WkrPrint.PrintLine_Renamed(3)
                .C4.Text = WkrPrint.PrintLine_Renamed(4)
                .C5.Text = WkrPrint.PrintLine_Renamed(5)
                .C6.Text = WkrPrint.PrintLine_Renamed(6)
                If WkrPrint.LogoType IsNot Nothing Then
                    .Logo.Image = WkrPrint.LogoType
                    ' The logo goes on both the invoice part and the slip part of the report.
                    .GLogo.Image = WkrPrint.LogoType
                End If

                'OCR printing control
                If WkrPrint.UseOCR Then
                    'I tilfelle endring i RC senere
                    If Not MainFaktura Then
                        ' The reference handed to MakeIsOCR is the invoice number joined as text
                        ' to MakeNoX(prnFaktId). An empty stored OCR is built from scratch and
                        ' saved with SaveOCR, so later prints reuse it. A stored value is passed
                        ' back through MakeIsOCR without being saved again.
                        sOCRID = MakeNoX(prnFaktId)
                        sOCR = CStr(IkkeNull(Rs.Fields("OCR").Value))
                        If Len(sOCR) = 0 Then
                            sOCR = MakeIsOCR(sOCR, WkrPrint.OCRID, FinnFakturanr(prnFaktId) & sOCRID)
                            SaveOCR(prnFaktId, sOCR)
                        Else
                            sOCR = MakeIsOCR(sOCR, WkrPrint.OCRID, FinnFakturanr(prnFaktId) & sOCRID)
                        End If
                        .txtOCR.Visible = True
                        .txtOCR.Text = sOCR
                    End If
                End If

                'TR?
                .bMainInvoice = MainFaktura

                'Pasient: Til forráðamanns
                If CDate(Rs.Fields("Forfall").Value).Year > 1980 Then
                    ' Due dates in 1980 or earlier are not shown, so Forfallsdato stays blank for
                    ' them.
                    .Forfallsdato.Text = VB6.Format(Rs.Fields("Forfall").Value, "Short Date")
                End If

                .FakturaDato.Text = VB6.Format(Rs.Fields("Dato").Value, "Short Date")

                ' An objPasRS.ActorID of 0 skips the recipient, payer, text and slip-date fields.
                ' The slip is then printed with only the sender, invoice number, invoice date and
                ' any due date set above.
                If objPasRS.ActorID <> 0 Then
                    .Pasientnr.Text = CStr(objPasRS.Code1)
                    ' The kennitala is built here from the birth date as ddMMyy, a hyphen and
                    ' PasPersNr, not through CreatePersonalNumber.
                    .Kennitala.Text = Format(objPasRS.PasFDato, "ddMMyy") & "-" & objPasRS.PasPersNr
                    ' For a patient under 18, an empty second address line puts the patient's name
                    ' and first address under a longer guardian heading. Otherwise the name is
                    ' joined to the heading and both address lines follow.
                    If DateAdd(DateInterval.Year, 18, CDate(objPasRS.PasFDato)) > Today() Then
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
                    'Finnna greidandi
                    If Not objPasRS.Regning2 Then
                        If DateAdd(DateInterval.Year, 18, CDate(objPasRS.PasFDato)) > Today() Then
                            'Finnna greidandi
                            If Len(.PNavn.Text) <= 40 Then
                                .GNavn.Text = .PNavn.Text
                            Else
                                ' Example: the prefix is 18 characters, so the surname limit is
                                ' 21. A 10-character surname stays whole and a 30-character first
                                ' name is cut to 11, giving 18 + 11 + 1 + 10 = 40 characters.
                                .GNavn.Text = Left(objPasRS.PasENavn, 39 - Len("Til forráðamanns: "))
                                ' The payer name fits in 40 characters: the prefix, the first name
                                ' cut to what the surname leaves, a space and the surname.
                                .GNavn.Text = "Til forráðamanns: " & Left(objPasRS.PasFNavn, 39 - Len("Til forráðamanns: ") - Len(.GNavn.Text)) & " " & .GNavn.Text
                            End If
                        Else
                            If Len(.PNavn.Text) <= 40 Then
                                .GNavn.Text = .PNavn.Text
                            Else
                                ' Example: a 25-character first name and a 20-character surname
                                ' make 46 characters with the space. The surname stays whole and
                                ' the first name is cut to 19, giving 19 + 1 + 20 = 40.
                                .GNavn.Text = Left(objPasRS.PasENavn, 39)
                                ' With a surname of 39 or more characters, Left(first name, 0) is
                                ' empty and only " " plus the cut surname remains.
                                .GNavn.Text = Left(objPasRS.PasFNavn, 39 - Len(.GNavn.Text)) & " " & .GNavn.Text
                            End If
                        End If
                        .GAdr1.Text = .PAdr1.Text
                        .GAdr2.Text = .PAdr2.Text
                        .GPost.Text = .PPost.Text
                        .GSted.Text = .PSted.Text
                    Else
                        Dim objPasSimple As ICustomerSimple = PasVelgSimple(CInt(Rs.Fields("PID").Value)).DataSimple
                        Dim patSimple As IPatientSimple = CType(objPasSimple, IPatientSimple)
                        ' Guardian 1 is used only when EconomicResp_ID matches it. Any other
                        ' value, including 0, selects guardian 2.
                        If objPasSimple.EconomicResp_ID = patSimple.Guardian1ActorID Then
                            .GNavn.Text = patSimple.Guardian1DisplayedName
                            .GAdr1.Text = patSimple.Guardian1Address1
                            .GAdr2.Text = patSimple.Guardian1Address2
                            .GPost.Text = settPostNr(patSimple.Guardian1PostalCode)
                            .GSted.Text = patSimple.Guardian1City
                        Else
                            .GNavn.Text = patSimple.Guardian2DisplayedName
                            .GAdr1.Text = patSimple.Guardian2Address1
                            .GAdr2.Text = patSimple.Guardian2Address2
                            .GPost.Text = settPostNr(patSimple.Guardian2PostalCode)
                            .GSted.Text = patSimple.Guardian2City
                        End If
                    End If

                    ' _isOriginal is module-level state. An original always shows text 0.
                    ' Otherwise text 0 is written first, so that if reading PurreStatus or its
                    ' text fails, Resume Next leaves text 0 on the slip.
                    If _isOriginal Then
                        .Tekst.Text = FinnTekst(0)
                    Else
                        .Tekst.Text = FinnTekst(0)
                        .Tekst.Text = FinnTekst(CType(Rs.Fields("PurreStatus").Value, Short))
                    End If
                    ' The due date is set again for rows with a patient, with the same 1980 check
                    ' as above.
                    If CDate(Rs.Fields("Forfall").Value).Year > 1980 Then
                        .Forfallsdato.Text = VB6.Format(Rs.Fields("Forfall").Value, "Short Date")
                    End If
                    If .FakturaDato.Text = "" Then
                        .FakturaDato.Text = VB6.Format(Rs.Fields("Dato").Value, "Short Date")
                    End If

                    ' The slip part repeats the invoice and due dates from the same Betaling row.
                    .gFakturaDato.Text = VB6.Format(Rs.Fields("Dato").Value, "Short Date")
                    .gForfall.Text = VB6.Format(Rs.Fields("Forfall").Value, "Short Date")

                    ' The Betaling recordset is closed here when a patient was found; otherwise it
                    ' is closed at the end.
                    Rs.Close()
                    Rs = Nothing
                End If

                ' The print name uses prnFaktId, the Betaling ID, whereas the invoice print uses
                ' the invoice number.
                PrintUI.PrintReport(R, "Greiðsluseðill" & prnFaktId.ToString, PrintType.Greiðsluseðill)

            End With
            ' Since prnFaktId is kept, this slip can be followed by PrintFakturaIs for the same
            ' invoice without setting it again.
            R = Nothing
        Else
            UserMessage.ShowInformation(LoadResString(4008))
        End If

        If Not RsJ Is Nothing Then
            If RsJ.State <> 0 Then
                RsJ.Close()
            End If
            RsJ = Nothing
        End If
        If Not Rs Is Nothing Then
            If Rs.State <> 0 Then
                Rs.Close()
            End If
            Rs = Nothing
        End If
        If Not Rc Is Nothing Then
            If Rc.State <> 0 Then
                Rc.Close()
            End If
            Rc = Nothing
        End If

    End Sub
#End Region

    Public Sub PrintKwtReceipt(ByRef sTyp As String, ByRef Spes As Boolean, ByRef kopia As Boolean)

        UserMessage.ShowInformation("TODO: modFaktura.PrintKwtReceipt")
        Return

    End Sub

    Public Sub PrintKwtInvoice()

        UserMessage.ShowInformation("TODO: modFaktura.PrintKwtInvoice")
        Return

    End Sub

    Public Sub PrintKwtPartialInvoice(ByRef FType As Short)

        UserMessage.ShowInformation("TODO: modFaktura.PrintKwtPartialInvoice")
        Return

    End Sub

    ''' <summary>
    ''' Returns the No column of the Betaling row with this ID as an untyped Object from sqlGet,
    ''' which PrintGiroIs joins to text. ID is passed ByRef but only read. If the query fails,
    ''' Resume Next skips the Return and the function gives Nothing.
    ''' </summary>
    Public Function FinnFakturanr(ByRef ID As Integer)

        On Error Resume Next

        Return sqlGet("Select [No] from betaling where ID = " & ID, True)

    End Function

    ''' <summary>
    ''' Looks up report text of type Nr in rptTekster. Rows for the current company (RID = pubCID)
    ''' are used when the worker enables company texts, or when the application is the Costumed
    ''' minor type in Icelandic. All other cases use the shared rows with RID 0. A missing company
    ''' row is not replaced by the shared one. A null result passes through IkkeNull before CStr.
    ''' </summary>
    Public Function FinnTekst(ByVal Nr As Short) As String

        On Error Resume Next

        If objWkr.UseCompanySpecificReportTexts OrElse (OpusGlobal.Instance.App.MinorType = Main.MinorApplicationType.Costumed AndAlso OpusLang = OpusLanguage.Icelandic) Then
            FinnTekst = CStr(IkkeNull(sqlGet("SELECT Tekst FROM rptTekster WHERE Type = " & Nr & " AND RID = " & pubCID, True)))
        Else
            FinnTekst = CStr(IkkeNull(sqlGet("SELECT Tekst FROM rptTekster WHERE Type = " & Nr & " AND RID = 0", True)))
        End If

    End Function

#End Region

End Module
