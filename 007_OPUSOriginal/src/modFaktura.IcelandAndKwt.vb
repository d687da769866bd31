' Prints Icelandic invoices and giro payment slips for one row of the Betaling table, and looks up
' invoice numbers and report texts for them. The caller sets the module-level prnFaktId beforehand
' and passes the patient id to PrintFakturaIs or PrintGiroIs. Each routine opens the Betaling row,
' sets up WkrPrint from that row's BID and RID, and checks the Journal table to set the report's
' bMainInvoice. It then fills the report fields and hands the report to PrintUI.PrintReport.
' PrintFakturaIs clears prnFaktId after printing; PrintGiroIs leaves it set and reads the patient
' from objPasRS and the text choice from _isOriginal. Both run under On Error Resume Next, so a
' failing statement is skipped rather than stopping the print.
Imports Microsoft.VisualBasic.DateAndTime
Imports OPUS.UI.General
Imports OPUS.[Global]
Partial Module modFaktura



    Public Sub PrintKwtReceipt(ByRef sTyp As String, ByRef Spes As Boolean, ByRef kopia As Boolean)
        UserMessage.ShowInformation("TODO: modFaktura.PrintKwtReceipt")
    End Sub

    Public Sub PrintKwtInvoice()
        UserMessage.ShowInformation("TODO: modFaktura.PrintKwtInvoice")
    End Sub

    Public Sub PrintKwtPartialInvoice(ByRef FType As Short)
        UserMessage.ShowInformation("TODO: modFaktura.PrintKwtPartialInvoice")
    End Sub

    '***************************************************************************

    Public Function FinnFakturanr(ByRef ID As Integer) As Object
        ' Returns the No column of the Betaling row with this ID. If sqlGet throws, the Return is
        ' skipped and the function yields Nothing, the default for Object. PrintGiroIs uses this
        ' number as the start of the OCR reference.
        On Error Resume Next
        Return sqlGet("Select [No] from betaling where ID = " & ID, True, Nothing)
    End Function


    Public Function FinnTekst(ByVal Nr As Short) As String
        On Error Resume Next

        ' Text rows are looked up by type Nr. When company-specific texts are on, or the app is
        ' the Faktura minor type running in Icelandic, the row for the current company pubCID is
        ' used; otherwise the shared row with RID = 0. For example, Nr = 2 with pubCID = 5 queries
        ' Type = 2 AND RID = 5.
        If objWkr.UseCompanySpecificReportTexts OrElse _
            (OpusGlobal.Instance.App.MinorType = Main.MinorApplicationType.Faktura AndAlso OpusLang = LanguageCode.IceLand) Then
            FinnTekst = IkkeNull(sqlGet("SELECT Tekst FROM rptTekster WHERE Type = " & Nr & " AND RID = " & pubCID, True, Nothing))
        Else
            FinnTekst = IkkeNull(sqlGet("SELECT Tekst FROM rptTekster WHERE Type = " & Nr & " AND RID = 0", True, Nothing))
        End If

    End Function

    ''' <summary>
    ''' Prints the invoice report for Betaling row prnFaktId of patient lngPid. NotTR is passed on
    ''' as the report's bNoTR and lngFaktJrID as its iFaktJrID. original = True prints
    ''' OriginalDueDate in place of Forfall.
    ''' </summary>
    Public Sub PrintFakturaIs(ByVal lngPid As Integer, ByVal lngFaktJrID As Integer, Optional NotTR As Boolean = False, Optional original As Boolean = False)
        Dim rptFaktura As rptIsFaktura

        Dim rsBet As ADODB.Recordset = Nothing
        Dim Hovedfaktura As Boolean
        Dim drHoved As ADODB.Recordset = Nothing
        Dim SqlStr As String = ""

        ' From here a failed open, a missing row or a null field does not stop the routine; the
        ' failing statement is skipped, so the report can print with blank fields.
        On Error Resume Next

        Dim objRs As New ADODB.Recordset
        Dim sqlString As String = ""

        ' prnFaktId must be set by the caller. Zero or a negative value prints nothing and shows
        ' the message from resource string 4008.
        If prnFaktId > 0 Then
            ' Both PID and ID must match, so an id that belongs to another patient returns no row.
            SqlStr = "SELECT * FROM Betaling WHERE PID = " & lngPid.ToString & " AND ID = " & prnFaktId.ToString

            rsBet = New ADODB.Recordset
            rsBet.Open(SqlStr, AdoCon, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)

            Dim iFaknr As Integer = IkkeNullTall(rsBet.Fields("No").Value)

            ' WkrPrint is set up for this row's BID and RID before any of its print lines, account
            ' number, names or logo are read below.
            WkrPrint.IniWorker(rsBet.Fields("BID").Value, rsBet.Fields("RID").Value)

            ' The inner query finds this invoice's journal row with Kode 22000. The outer query
            ' looks for other Kode 22000 rows whose RefTBID points to it. Any such row sets
            ' Hovedfaktura, which the report receives as bMainInvoice.
            SqlStr = "SELECT * FROM Journal WHERE RefTBID = " & _
                "(SELECT ID From Journal Where FaktID = " & prnFaktId & " AND Kode = 22000) AND Kode = 22000"
            drHoved = New ADODB.Recordset
            drHoved.Open(SqlStr, AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
            If Not drHoved.EOF Then
                Hovedfaktura = True
            End If
            drHoved.Close()
            drHoved = Nothing

            rptFaktura = New rptIsFaktura()

            With rptFaktura
                .bNoTR = NotTR
                .iFaktJrID = lngFaktJrID
                .Fakturanr.Text = iFaknr.ToString
                .C1.Text = WkrPrint.PrintLine_Renamed(1)
                .C2.Text = WkrPrint.PrintLine_Renamed(2)
                .C3.Text = WkrPrint.PrintLine_Renamed(3)
                .C4.Text = WkrPrint.PrintLine_Renamed(4)
                .C5.Text = WkrPrint.PrintLine_Renamed(5)
                ' When KtoNr is empty, C6 keeps whatever the report layout holds.
                If WkrPrint.KtoNr <> "" Then .C6.Text = "Bk. " & WkrPrint.KtoNr
                .DentistNameTR.Text = WkrPrint.WkrFullName
                .DentistKtTR.Text = "Kt. " & CreatePersonalNumber(WkrPrint.WkrFDato, WkrPrint.WkrPersNr, False, True)
                .DentistAddrTR.Text = WkrPrint.Adr1
                .DentistPostalOfficeTR.Text = WkrPrint.PostNo & " " & WkrPrint.PostAdr

                If Not WkrPrint.LogoType Is Nothing Then
                    .Logo.Image = WkrPrint.LogoType
                End If

                .bMainInvoice = Hovedfaktura
                ' Forfall is the default due date. Only when original is True is it replaced by
                ' OriginalDueDate.
                Dim ForfallDatoVar As Date = rsBet.Fields("Forfall").Value
                If original = True Then
                    ForfallDatoVar = rsBet.Fields("OriginalDueDate").Value
                End If
                .Forfallsdato.Text = Microsoft.VisualBasic.Compatibility.VB6.Format(ForfallDatoVar, "Short Date")
                .FakturaDato.Text = Microsoft.VisualBasic.Compatibility.VB6.Format(rsBet.Fields("Dato").Value, "Short Date")

                ' PID here equals lngPid, because the query filtered on it. The customer record
                ' chosen by PID drives the whole recipient block.
                Dim cP As OPUS.Data.Main.ICustomerSimple = PasVelgSimple(rsBet.Fields("PID").Value).DataSimple

                ' A zero ActorID skips every patient and recipient field. The report still prints
                ' with the invoice and worker fields.
                If cP.ActorID Then            ' Customer_ID

                    .Pasientnr.Text = cP.CustomerNumber
                    .PKt.Text = CreatePersonalNumber(cP.BirthDate, cP.PasPersNr, False, True)

                    .PNavn.Text = ""
                    .PAdr1.Text = cP.DisplayedName
                    .PAdr1.Text = cP.FirstName & " " & cP.LastName

                    .PAdr2.Text = cP.Address1
                    .PPost.Text = settPostNr(cP.PostalCode)
                    .PSted.Text = cP.City
                    ' EconomicResp_ID = 0 means the patient is the recipient. If the birth date
                    ' plus 18 years is still after today, the patient counts as a minor: the
                    ' kennitala and its label are hidden and a guardian heading is added. On the
                    ' 18th birthday the sum equals Today, which is not greater, so the patient is
                    ' an adult.
                    If cP.EconomicResp_ID = 0 Then
                        If (DateAdd(DateInterval.Year, 18, cP.BirthDate) > Today) Then
                            .PKt.Text = ""
                            .lblKt.Visible = False
                            .PNavn.Text = "Til forráðamanns:"
                        End If
                    Else
                        ' A nonzero EconomicResp_ID is compared only with Guardian1ActorID. Any
                        ' other value, including one that matches neither guardian, prints
                        ' guardian 2's data.
                        Dim cPs As OPUS.Data.Main.IPatientSimple = cP

                        If (cP.EconomicResp_ID = cPs.Guardian1ActorID) Then
                            .PKt.Text = cPs.Guardian1DisplayedPersonalNo
                            .PNavn.Text = ""
                            .PAdr1.Text = cPs.Guardian1DisplayedName
                            .PAdr2.Text = cPs.Guardian1Address1
                            .PPost.Text = settPostNr(cPs.Guardian1PostalCode)
                            .PSted.Text = cPs.Guardian1City
                        Else
                            .PKt.Text = cPs.Guardian2DisplayedPersonalNo
                            .PNavn.Text = ""
                            .PAdr1.Text = cPs.Guardian2DisplayedName
                            .PAdr2.Text = cPs.Guardian2Address1
                            .PPost.Text = settPostNr(cPs.Guardian2PostalCode)
                            .PSted.Text = cPs.Guardian2City
                        End If
                    End If

                    ' The TR fields always show the patient's own data, whoever the recipient
                    ' above is.
                    .PatNameTR.Text = cP.DisplayedName
                    .PatKtTR.Text = "Kt. " & CreatePersonalNumber(cP.BirthDate, cP.PasPersNr, False, True)
                    .PatAddrTR.Text = cP.Address1
                    .PatPostalOfficeTR.Text = settPostNr(cP.PostalCode) & " " & cP.City

                    ' FakturaDato was already set above; this second assignment takes effect only
                    ' if that first format produced an empty string.
                    If .FakturaDato.Text = "" Then
                        .FakturaDato.Text = Microsoft.VisualBasic.Compatibility.VB6.Format(rsBet.Fields("Dato").Value, "Short Date")
                    End If

                    ' SjekkPasient runs only when this invoice has at least one journal row whose
                    ' TakstIDRef is one of the three listed codes.
                    sqlString = "SELECT COUNT (*) FROM Journal WHERE TakstIDRef IN('1003', '1006','1012') AND FaktID = " & prnFaktId.ToString
                    If IkkeNullTall(sqlGet(sqlString, True, Nothing)) > 0 Then

                        Dim Dagger1, Dagger2, Dagger3, Dagger4, Dagger5, Dagger9 As Integer
                        Dim VestTann1, VestTann2, Ferring As Integer
                        Dim LReg As Integer, LReg5 As Integer, LReg6 As Integer, LReg7 As Integer
                        Dim Plombe2_Stk As Integer, RegK2 As Integer
                        Dim ezregid As Integer, DagArg As Integer
                        Dim FDato As Date = Nothing
                        ' FDato as Nothing is Date.MinValue, so the range checked runs from the
                        ' earliest possible date up to the invoice date.
                        Dim TDato As Date = rsBet.Fields("Dato").Value
                        ' SjekkPasient reads ActorID and PasFDato from objPas, not from cP, so
                        ' objPas must already hold this invoice's patient. The counters passed in
                        ' are the ones copied to the report below.
                        SjekkPasient((objPas.ActorID), FDato, TDato, (objPas.PasFDato), Dagger1, Dagger2, Dagger4, Dagger3, Dagger9, Dagger5, VestTann1, VestTann2, 0, 0, 0, 0, 0, 0, 0, Plombe2_Stk, LReg, LReg5, LReg6, RegK2, Ferring, ezregid, 0, LReg7, DagArg, "", Nothing, False, 0, 0)

                        ' The counters are handed to the report as strings. G becomes "1" when
                        ' DagArg is positive, otherwise "0".
                        .D1 = CStr(VestTann2)
                        .D3 = CStr(Dagger2)
                        .FT = CStr(Dagger3)
                        .ST = CStr(LReg7)
                        .G = CStr(IIf(DagArg > 0, "1", "0"))

                    End If

                End If

                ' The print job is named "Reikningur" plus the invoice number. prnFaktId is then
                ' cleared, so another print needs a new id set first.
                PrintUI.PrintReport(rptFaktura, "Reikningur" & iFaknr.ToString, PrintType.IsInvoice)
                rptFaktura = Nothing

                prnFaktId = 0
            End With
        Else
            UserMessage.ShowInformation(LoadResString(4008))
        End If

        ' Cleanup runs on both the printed and the message path. A State of 0 means closed, so
        ' only open recordsets are closed.
        If Not rsBet Is Nothing Then
            If rsBet.State <> 0 Then rsBet.Close()
            rsBet = Nothing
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
    ''' <summary>
    ''' Prints the giro payment slip for Betaling row prnFaktId of patient lngPid. Patient data
    ''' comes from objPasRS, and the text choice comes from _isOriginal.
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


            ' As in PrintFakturaIs, WkrPrint must be set up for this row before its lines, logo
            ' and OCR settings are read.
            WkrPrint.IniWorker(rsBet.Fields("BID").Value, rsBet.Fields("RID").Value)

            ' Same main-invoice check as in PrintFakturaIs; here it also decides whether an OCR
            ' line is printed.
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

                ' An OCR line is shown only when the worker uses OCR and the invoice is not a main
                ' invoice.
                If WkrPrint.UseOCR Then

                    If Not Hovedfaktura Then
                        ' The OCR reference is the invoice number from FinnFakturanr followed by
                        ' the MakeNoX suffix for this id.
                        ekstra = MakeNoX(prnFaktId)
                        CodeLine = IkkeNull(rsBet.Fields("OCR").Value)

                        ' With no OCR value stored on the row, a new line is built and saved with
                        ' SaveOCR. Otherwise the stored value is passed to MakeIsOCR with the same
                        ' OCRID and reference, and the result is shown without saving.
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
                ' Forfallsdato is set again further down with the same check.
                If ForfallConvertDate.Year > 1980 Then
                    .Forfallsdato.Text = Microsoft.VisualBasic.Compatibility.VB6.Format(rsBet.Fields("Forfall").Value, "Short Date")
                End If
                .FakturaDato.Text = Microsoft.VisualBasic.Compatibility.VB6.Format(rsBet.Fields("Dato").Value, "Short Date")

                ' objPasRS must already hold this invoice's patient. When ActorID is zero, the
                ' patient block, giro recipient and texts are all skipped, but
                ' the slip still prints.
                If objPasRS.ActorID Then            ' Customer_ID

                    .Pasientnr.Text = objPasRS.Code1
                    ' The kennitala is six digits of birth day, month and two-digit year, then a
                    ' hyphen and PasPersNr.
                    .Kennitala.Text = Format(objPasRS.PasFDato, "ddMMyy") & "-" & objPasRS.PasPersNr
                    ' For a minor with no PasAdr2, PNavn holds only a heading, the name moves to
                    ' PAdr1 and the first address to PAdr2. With PasAdr2 present, the name is
                    ' joined to the heading in PNavn and both address lines are kept.
                    If (DateAdd(DateInterval.Year, 18, objPasRS.PasFDato) > Today) Then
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

                    ' When Regning2 is False the giro recipient is copied from the patient fields
                    ' above; when True it comes from a guardian on the customer record.
                    If Not objPasRS.Regning2 Then            ' ekki ad senda til forráðamannsins / foreldra

                        If (DateAdd(DateInterval.Year, 18, objPasRS.PasFDato) > Today) Then
                            ' The giro name field takes 40 characters. For a longer name the
                            ' surname is cut so that any prefix, the first name, a space and the
                            ' surname fit in 40, and the first name gets what is left. With a
                            ' surname that fills the room left, the first name is empty.
                            If Len(.PNavn.Text) <= 40 Then
                                .GNavn.Text = .PNavn.Text
                            Else
                                ' The prefix "Til forráðamanns: " is 18 characters long, so the
                                ' surname gets at most 21. A 10-character surname leaves 11 for
                                ' the first name: 18 + 11 + 1 + 10 = 40. A 25-character surname is
                                ' cut to 21, which leaves 0 for the first name.
                                .GNavn.Text = Left$(objPasRS.PasENavn, 39 - Len("Til forráðamanns: "))
                                .GNavn.Text = "Til forráðamanns: " & Left$(objPasRS.PasFNavn, 39 - Len("Til forráðamanns: ") - Len(.GNavn.Text)) & " " & .GNavn.Text
                            End If
                        Else
                            If Len(.PNavn.Text) <= 40 Then
                                .GNavn.Text = .PNavn.Text
                            Else
                                ' For an adult there is no prefix. A 30-character surname leaves 9
                                ' for the first name: 9 + 1 + 30 = 40.
                                .GNavn.Text = Left$(objPasRS.PasENavn, 39)
                                .GNavn.Text = Left$(objPasRS.PasFNavn, 39 - Len(.GNavn.Text)) & " " & .GNavn.Text
                            End If
                        End If
                        .GAdr1.Text = .PAdr1.Text
                        .GAdr2.Text = .PAdr2.Text
                        .GPost.Text = .PPost.Text
                        .GSted.Text = .PSted.Text
                    Else
                        Dim cP As OPUS.Data.Main.ICustomerSimple = PasVelgSimple(rsBet.Fields("PID").Value).DataSimple
                        Dim cPs As OPUS.Data.Main.IPatientSimple = cP
                        ' Guardian choice works as on the invoice: a match with Guardian1ActorID
                        ' picks guardian 1, any other value picks guardian 2. Here Address2 is
                        ' filled as well.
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

                    ' An original slip prints text type 0. Otherwise the text type is the row's
                    ' PurreStatus value, looked up through FinnTekst.
                    If _isOriginal Then
                        .Tekst.Text = FinnTekst(0)
                    Else
                        .Tekst.Text = FinnTekst(0)
                        .Tekst.Text = FinnTekst(rsBet.Fields("PurreStatus").Value)
                    End If
                    If ForfallConvertDate.Year > 1980 Then
                        .Forfallsdato.Text = Microsoft.VisualBasic.Compatibility.VB6.Format(rsBet.Fields("Forfall").Value, "Short Date")
                    End If

                    If .FakturaDato.Text = "" Then
                        .FakturaDato.Text = Microsoft.VisualBasic.Compatibility.VB6.Format(rsBet.Fields("Dato").Value, "Short Date")
                    End If
                    ' The giro part shows both dates without the 1980 check that applies to
                    ' Forfallsdato.
                    .gFakturaDato.Text = Microsoft.VisualBasic.Compatibility.VB6.Format(rsBet.Fields("Dato").Value, "Short Date")
                    .gForfall.Text = Microsoft.VisualBasic.Compatibility.VB6.Format(rsBet.Fields("Forfall").Value, "Short Date")

                    ' rsBet is closed here, or at the end when this path is skipped.
                    rsBet.Close()
                    rsBet = Nothing
                End If

                ' The print job is named with prnFaktId, not the invoice number, and prnFaktId is
                ' not cleared here.
                PrintUI.PrintReport(rptGrSeddel, "Greiðsluseðill" & prnFaktId.ToString(), PrintType.IsPayBill)

                rptGrSeddel = Nothing
            End With
        Else
            UserMessage.ShowInformation(LoadResString(4008))
        End If

        ' Closes whatever the paths above left open; State 0 means already closed.
        If Not rsBet Is Nothing Then
            If rsBet.State <> 0 Then rsBet.Close()
            rsBet = Nothing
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
