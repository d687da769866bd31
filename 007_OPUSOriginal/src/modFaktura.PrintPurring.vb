' Fills an rptPurring report from a clsReminderItem and prints it. FinnFakturaJournalId is a
' separate lookup that returns a Journal row ID for an invoice. The two print routines share one
' sequence. WkrPrint is initialised for the item's BID/RID, and heading and body text come from
' the query GenerateReportTextQuery builds. Sender, OCR, patient and payer labels are then set
' from WkrPrint and the shared objPasRS record, and PrintUI prints the report. Both routines rely
' on module state (prnFaktId, objPasRS, WkrPrint, objWkr, AdoCon) and use On Error Resume Next, so
' a failing step leaves its labels unchanged and processing continues.
Option Strict Off
Option Explicit On

Imports ADODB
Imports System.Data.SqlClient
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Imports OPUS.UI.General
Imports OPUS.UI.Main
Imports OPUS.Global
Imports OPUS.Data.Main

Partial Public Module modFaktura



    ''' <summary>
    ''' Returns the ID of the first Journal row whose FaktID matches and whose KODE is 22000. If no
    ''' row matches, or any step raises an error, the function never assigns a result and returns 0.
    ''' </summary>
    Public Function FinnFakturaJournalId(ByRef FaktID As Integer, ByRef tmpAdoCon As ADODB.Connection) As Integer
        ' Errors from Open, the field read or Close are silently skipped, so callers must treat 0
        ' as "not found".
        On Error Resume Next
        Dim objRs As ADODB.Recordset = New ADODB.Recordset

        objRs.Open("SELECT ID From Journal WHERE Journal.FaktID = " & FaktID & "AND KODE = 22000", tmpAdoCon, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)

        If objRs.EOF = False Then
            FinnFakturaJournalId = CInt(objRs.Fields("ID").Value)
        End If
        objRs.Close()
        objRs = Nothing

        Exit Function
    End Function

    ''' <summary>
    ''' Fills and prints one reminder the same way PrintPurring does, with these differences: no
    ''' reprint dates, the guardian prefix is a literal string rather than a resource, adults always
    ''' get a personal name, and a new OCR is stored through SaveOCR.
    ''' </summary>
    Public Sub PrintPurringIs(ByRef tmpAdoCon As ADODB.Connection, ByRef objReminderItem As clsReminderItem)
        Dim objRpt As rptPurring
        Dim strKid As String = ""
        Dim strOCR As String = ""
        Dim strKonto As String = ""
        Dim objRs As ADODB.Recordset = New ADODB.Recordset

        On Error Resume Next

        ' tmpAdoCon is ByRef, so a Nothing argument is replaced with AdoCon in the caller's
        ' variable as well.
        If tmpAdoCon Is Nothing Then tmpAdoCon = AdoCon

        ' prnFaktId is module-level state that holds the reminder ID while the report is built and
        ' printed. It is reset to 0 after PrintReport. An ID of zero or less skips straight to the
        ' information message at the end.
        prnFaktId = objReminderItem.ID

        If prnFaktId > 0 Then

            objRpt = New rptPurring

            With objRpt
                'Konstant for å skrive ut gir, inn, frie tekster
                WkrPrint.IniWorker(objReminderItem.BID, objReminderItem.RID)

                Dim strSQL As String

                strSQL = GenerateReportTextQuery(CInt(objReminderItem.Status), objWkr)

                ' The text query is always opened on AdoCon, not on tmpAdoCon. The recordset stays
                ' open until the body text has been read after the Select Case.
                objRs.Open(strSQL, AdoCon, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)

                ' Statuses 1 and 2 date the reminder from today. Status 3 uses the item's own
                ' dates and relabels the invoice-date caption. Any other status leaves the header
                ' and both dates as the report defaults.
                Select Case objReminderItem.Status
                    Case 1 'Purring

                        .lblHeader.Text = objRs.Fields("Overskrift").Value
                        ' The due date is today plus DaysReminder days, added as OLE Automation
                        ' day units. With DaysReminder = 14, the due date is 14 days after today.
                        .Forfallsdato.Text = VB6.Format(DateTime.FromOADate(DateAndTime.Today.ToOADate + objWkr.DaysReminder), "Short Date")
                        .FakturaDato.Text = VB6.Format(DateAndTime.Today, "Short Date")
                    Case 2 'Inkasso
                        .lblHeader.Text = objRs.Fields("Overskrift").Value
                        .Forfallsdato.Text = VB6.Format(DateTime.FromOADate(DateAndTime.Today.ToOADate + objWkr.DaysReminder), "Short Date")
                        .FakturaDato.Text = VB6.Format(DateAndTime.Today, "Short Date")
                    Case 3 'Kredittkort
                        .lblHeader.Text = objRs.Fields("Overskrift").Value
                        .Forfallsdato.Text = CStr(objReminderItem.DueDate)
                        .FakturaDato.Text = VB6.Format(objReminderItem.InvoiceDate, "Short Date")
                        .lblFakturaDato.Text = LoadResString(4424) & ":"

                End Select

                ' IkkeNull guards against a null text column. The recordset is closed right after
                ' this last read.
                .Tekst.Text = IkkeNull(objRs.Fields("tekst").Value)
                objRs.Close()

                .C1.Text = WkrPrint.PrintLine_Renamed(1)
                .C2.Text = WkrPrint.PrintLine_Renamed(2)
                .C3.Text = WkrPrint.PrintLine_Renamed(3)
                .C4.Text = WkrPrint.PrintLine_Renamed(4)
                .C5.Text = WkrPrint.PrintLine_Renamed(5)
                .C6.Text = WkrPrint.PrintLine_Renamed(6)

                ' The report receives the (possibly substituted) connection.
                .tmpADOCon = tmpAdoCon

                If Not WkrPrint.LogoType Is Nothing Then
                    .Logo.Image = WkrPrint.LogoType
                End If

                ' The KID comes from MakeNoX(FaktID). MakeNOCR builds the OCR line from OCRID and
                ' FaktNo followed by the KID. Both branches make the same call; only an item with
                ' no stored OCR also saves the result with SaveOCR.
                If WkrPrint.UseOCR Then
                    strKid = MakeNoX(objReminderItem.FaktID)
                    strOCR = objReminderItem.OCR
                    If Len(strOCR) = 0 Then
                        strOCR = MakeNOCR(strOCR, WkrPrint.OCRID, objReminderItem.FaktNo & strKid)

                        SaveOCR(objReminderItem.FaktID, strOCR)
                    Else
                        strOCR = MakeNOCR(strOCR, WkrPrint.OCRID, objReminderItem.FaktNo & strKid)
                    End If
                    .txtOCR.Visible = True
                    .txtOCR.Text = strOCR
                End If

                ' With GlbSuperBin set, the sender name is pubO instead of the company name loaded
                ' by IniWorker.
                If MainOpus.GlbSuperBin Then
                    .g1.Text = pubO
                Else
                    .g1.Text = WkrPrint.CompName
                End If

                .G2.Text = WkrPrint.Adr1
                .G3.Text = WkrPrint.Adr2
                .G4.Text = WkrPrint.PostNo & " " & WkrPrint.PostAdr

                ' objPasRS is a shared current-patient record. It is reloaded only when it holds a
                ' different actor, so repeated prints for the same patient skip the lookup.
                If objPasRS.ActorID <> objReminderItem.PID Then
                    PasVelgRS(objReminderItem.PID)
                End If

                ' An ActorID of 0 skips the whole patient-address block, leaving those labels at
                ' their defaults.
                If objPasRS.ActorID <> 0 Then

                    .Pasientnr.Text = CStr(objPasRS.Code1)

                    If DateAdd(DateInterval.Year, 18, objPasRS.PasFDato) > Today Then
                        If objPasRS.PasAdr2 = "" Then
                            .PNavn.Text = "Til forráðamanns:"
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
                End If

                ' When Regning2 is False, the payer block copies the patient block. Names over 40
                ' characters are rebuilt as the last name cut to 40 plus a first name cut to the
                ' remaining room. For a 25-character last name, up to 15 characters of first name
                ' are kept, giving at most 41 characters plus any prefix.
                If objPasRS.Regning2 = False Then
                    If Len(.PNavn.Text) <= 40 Then
                        .GNavn.Text = .PNavn.Text
                    Else
                        .GNavn.Text = Microsoft.VisualBasic.Left(objPasRS.PasENavn, 40)
                        .GNavn.Text = Microsoft.VisualBasic.Left(objPasRS.PasFNavn, 40 - Len(.GNavn.Text)) & " " & .GNavn.Text
                    End If
                    If DateAdd(DateInterval.Year, 18, objPasRS.PasFDato) > Today Then
                        If Len(.PNavn.Text) <= 40 Then
                            .GNavn.Text = .PNavn.Text
                        Else
                            .GNavn.Text = Microsoft.VisualBasic.Left(objPasRS.PasENavn, 40)
                            .GNavn.Text = "Til forráðamanns: " & Microsoft.VisualBasic.Left(objPasRS.PasFNavn, 40 - Len(.GNavn.Text)) & " " & .GNavn.Text
                        End If
                    Else
                        If Len(.PNavn.Text) <= 40 Then
                            .GNavn.Text = .PNavn.Text
                        Else
                            .GNavn.Text = Microsoft.VisualBasic.Left(objPasRS.PasENavn, 40)
                            .GNavn.Text = Microsoft.VisualBasic.Left(objPasRS.PasFNavn, 40 - Len(.GNavn.Text)) & " " & .GNavn.Text
                        End If
                    End If
                    .GAdr1.Text = .PAdr1.Text
                    .GAdr2.Text = .PAdr2.Text
                    .GPost.Text = .PPost.Text
                    .GSted.Text = .PSted.Text
                Else
                    ' When Regning2 is True, the payer is a guardian. Guardian 1 is used when its
                    ' actor ID equals EconomicResp_ID; any other value, including an unset one,
                    ' selects guardian 2.
                    Dim custSim As ICustomerSimple = PasVelgSimple(objPasRS.ActorID).DataSimple
                    Dim pasSim As IPatientSimple = CType(custSim, IPatientSimple)

                    If custSim.EconomicResp_ID = pasSim.Guardian1ActorID Then
                        .GNavn.Text = pasSim.Guardian1DisplayedName
                        .GAdr1.Text = pasSim.Guardian1Address1
                        .GAdr2.Text = pasSim.Guardian1Address2
                        .GPost.Text = settPostNr(pasSim.Guardian1PostalCode)
                        .GSted.Text = pasSim.Guardian1City
                    Else
                        .GNavn.Text = pasSim.Guardian2DisplayedName
                        .GAdr1.Text = pasSim.Guardian2Address1
                        .GAdr2.Text = pasSim.Guardian2Address2
                        .GPost.Text = settPostNr(pasSim.Guardian2PostalCode)
                        .GSted.Text = pasSim.Guardian2City
                    End If
                End If

                .GForfallsdato.Text = .Forfallsdato.Text
                .gFakturanr.Text = objReminderItem.FaktNoName

                .mKonto.Text = WkrPrint.KtoNr
                ' Hyphens, dots and spaces are removed from the account number before it is
                ' reformatted. For example, 1234.56.78901 becomes 12345678901 and is printed as
                ' 1234 56 78901. The result goes to gKonto with OCR and to gKonto2 without.
                strKonto = Replace(WkrPrint.KtoNr, "-", "")
                strKonto = Replace(strKonto, ".", "")
                strKonto = Replace(strKonto, " ", "")
                If WkrPrint.UseOCR Then
                    .gKonto.Text = VB6.Format(strKonto, "0000 00 00000")
                Else
                    .gKonto2.Text = VB6.Format(strKonto, "0000 00 00000")
                End If
                .gFakturaDato.Text = .FakturaDato.Text
                .gForfall.Text = .Forfallsdato.Text

                .gPasientnr.Text = CStr(objPasRS.Code1)

                .objReminderItem = objReminderItem
                ' The wait cursor is cleared before PrintUI takes over.
                System.Windows.Forms.Cursor.Current = Cursors.Default

                ' prnFaktId is cleared after printing, and Exit Sub prevents the not-found message
                ' below from showing on a successful print.
                PrintUI.PrintReport(objRpt, PrintType.Invoice)
                prnFaktId = 0
            End With
            objRpt = Nothing
            Exit Sub

        End If

        ' Reached only when the reminder ID is not positive.
        System.Windows.Forms.Cursor.Current = Cursors.Default
        UserMessage.ShowInformation(LoadResString(4008))
    End Sub

    ''' <summary>
    ''' Fills and prints one reminder through the same sequence as PrintPurringIs, with these
    ''' additions: reprints reuse the stored reminder date, non-patient adults are printed by
    ''' company name, a newly built OCR is written directly to the Betaling table, and the
    ''' patient-number captions change when objNet.Utg1 is 4.
    ''' </summary>
    Public Sub PrintPurring(ByRef tmpAdoCon As ADODB.Connection, ByRef objReminderItem As clsReminderItem)
        Dim objRpt As rptPurring
        Dim strKid As String = ""
        Dim strOCR As String = ""
        Dim strKonto As String = ""

        Dim objRs As ADODB.Recordset = New ADODB.Recordset
        Dim Pas As Actor

        On Error Resume Next

        If tmpAdoCon Is Nothing Then tmpAdoCon = AdoCon

        prnFaktId = objReminderItem.ID

        ' prnFaktId stays set while PrintReport runs and is cleared afterwards. A non-positive ID
        ' falls through to the information message.
        If prnFaktId > 0 Then

            objRpt = New rptPurring
            With objRpt
                'Konstant for å skrive ut gir, inn, frie tekster
                WkrPrint.IniWorker(objReminderItem.BID, objReminderItem.RID)

                Dim strSQL As String

                strSQL = GenerateReportTextQuery(CInt(objReminderItem.Status), objWkr)

                ' As in PrintPurringIs, the text query runs on AdoCon whatever connection was
                ' passed in.
                objRs.Open(strSQL, AdoCon, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)

                Select Case objReminderItem.Status
                    Case 1 'Purring
                        .lblHeader.Text = objRs.Fields("Overskrift").Value
                        ' A reprint uses the stored ReminderDate as the invoice date and
                        ' ReminderDate plus DaysReminder as the due date, so it shows the dates of
                        ' the first print instead of today's. With DaysReminder = 10, the due date
                        ' is ten days after that stored date.
                        If objReminderItem.Reprint Then
                            .Forfallsdato.Text = VB6.Format(CDate(objReminderItem.ReminderDate).AddDays(objWkr.DaysReminder), "Short Date")
                            .FakturaDato.Text = VB6.Format(CDate(objReminderItem.ReminderDate), "Short Date")
                        Else
                            .Forfallsdato.Text = VB6.Format(DateTime.FromOADate(DateAndTime.Today.ToOADate + objWkr.DaysReminder), "Short Date")
                            .FakturaDato.Text = VB6.Format(DateAndTime.Today, "Short Date")
                        End If
                    Case 2 'Inkasso
                        .lblHeader.Text = objRs.Fields("Overskrift").Value
                        If objReminderItem.Reprint Then
                            .Forfallsdato.Text = VB6.Format(CDate(objReminderItem.ReminderDate).AddDays(objWkr.DaysReminder), "Short Date")
                            .FakturaDato.Text = VB6.Format(CDate(objReminderItem.ReminderDate), "Short Date")
                        Else
                            .Forfallsdato.Text = VB6.Format(DateTime.FromOADate(DateAndTime.Today.ToOADate + objWkr.DaysReminder), "Short Date")
                            .FakturaDato.Text = VB6.Format(DateAndTime.Today, "Short Date")
                        End If
                    ' Credit-card items keep their own due and invoice dates whether or not they
                    ' are reprints.
                    Case 3 'Kredittkort
                        .lblHeader.Text = objRs.Fields("Overskrift").Value
                        .Forfallsdato.Text = CStr(objReminderItem.DueDate)
                        .FakturaDato.Text = VB6.Format(objReminderItem.InvoiceDate, "Short Date")
                        .lblFakturaDato.Text = LoadResString(4424) & ":"

                End Select

                .Tekst.Text = IkkeNull(objRs.Fields("Tekst").Value)
                objRs.Close()

                .C1.Text = WkrPrint.PrintLine_Renamed(1)
                .C2.Text = WkrPrint.PrintLine_Renamed(2)
                .C3.Text = WkrPrint.PrintLine_Renamed(3)
                .C4.Text = WkrPrint.PrintLine_Renamed(4)
                .C5.Text = WkrPrint.PrintLine_Renamed(5)
                .C6.Text = WkrPrint.PrintLine_Renamed(6)

                .tmpADOCon = tmpAdoCon

                If Not WkrPrint.LogoType Is Nothing Then
                    .Logo.Image = WkrPrint.LogoType
                End If

                If WkrPrint.UseOCR Then
                    strKid = MakeNoX(objReminderItem.FaktID)
                    strOCR = objReminderItem.OCR
                    If Len(strOCR) = 0 Then
                        ' An item with no stored OCR gets one built here, which is written to
                        ' Betaling.OCR for the row whose ID is FaktID. Single quotes are doubled
                        ' so the value stays a valid SQL literal.
                        strOCR = MakeNOCR(strOCR, WkrPrint.OCRID, objReminderItem.FaktNo & strKid)

                        'Sikrer at OCR skrives til OCR kolonnen i DB
                        modODBC.sqlExecute("UPDATE Betaling SET OCR = '" & Replace(strOCR, "'", "''") & "' WHERE ID = " & objReminderItem.FaktID, 0, True)
                    Else
                        ' An existing OCR is passed back into MakeNOCR with the same OCRID and
                        ' FaktNo plus KID, and nothing is written.
                        strOCR = MakeNOCR(strOCR, WkrPrint.OCRID, objReminderItem.FaktNo & strKid)
                    End If
                    .txtOCR.Visible = True
                    .txtOCR.Text = strOCR
                End If
                If MainOpus.GlbSuperBin Then
                    .g1.Text = pubO
                Else
                    .g1.Text = WkrPrint.CompName
                End If

                .G2.Text = WkrPrint.Adr1
                .G3.Text = WkrPrint.Adr2
                .G4.Text = WkrPrint.PostNo & " " & WkrPrint.PostAdr

                ' objPasRS is shared; it is reloaded only when it does not already hold this
                ' reminder's patient.
                If objPasRS.ActorID <> objReminderItem.PID Then
                    PasVelgRS(objReminderItem.PID)
                End If

                If objPasRS.ActorID <> 0 Then

                    .Pasientnr.Text = CStr(objPasRS.Code1)

                    ' Minors are addressed through the rpt_TextToParentOf resource, laid out
                    ' exactly as in PrintPurringIs.
                    If DateAdd(DateInterval.Year, 18, objPasRS.PasFDato) > Today Then
                        If objPasRS.PasAdr2 = "" Then
                            .PNavn.Text = ProjectResources.rpt_TextToParentOf
                            .PAdr1.Text = objPasRS.PasFNavn & " " & objPasRS.PasENavn
                            .PAdr2.Text = objPasRS.PasAdr1
                        Else
                            .PNavn.Text = ProjectResources.rpt_TextToParentOf & objPasRS.PasFNavn & " " & objPasRS.PasENavn
                            .PAdr1.Text = objPasRS.PasAdr1
                            .PAdr2.Text = objPasRS.PasAdr2
                        End If
                    Else
                        ' For adults, the actor is loaded through CustomerHandler. Any actor type
                        ' other than Patient prints CompanyName instead of first and last name.
                        ' Minors skip this check.
                        Pas = New CustomerHandler(objPasRS.ActorID).Data
                        If Pas.ActorType <> OPUS.Data.Main.ActorType.Patient Then
                            .PNavn.Text = objPasRS.CompanyName
                        Else
                            .PNavn.Text = objPasRS.PasFNavn & " " & objPasRS.PasENavn
                        End If
                        .PAdr1.Text = objPasRS.PasAdr1
                        .PAdr2.Text = objPasRS.PasAdr2
                    End If
                    .PPost.Text = objPasRS.PasPostNr
                    .PSted.Text = objPasRS.PasPostSted
                End If

                ' The payer name follows the same 40-character rule as in PrintPurringIs. A
                ' 30-character last name leaves room for 10 characters of first name.
                If objPasRS.Regning2 = False Then
                    If DateAdd(DateInterval.Year, 18, objPasRS.PasFDato) > Today Then
                        If Len(.PNavn.Text) <= 40 Then
                            .GNavn.Text = .PNavn.Text
                        Else
                            .GNavn.Text = Microsoft.VisualBasic.Left(objPasRS.PasENavn, 40)
                            .GNavn.Text = ProjectResources.rpt_TextToParentOf & Microsoft.VisualBasic.Left(objPasRS.PasFNavn, 40 - Len(.GNavn.Text)) & " " & .GNavn.Text
                        End If
                    Else
                        If Len(.PNavn.Text) <= 40 Then
                            .GNavn.Text = .PNavn.Text
                        Else
                            .GNavn.Text = Microsoft.VisualBasic.Left(objPasRS.PasENavn, 40)
                            .GNavn.Text = Microsoft.VisualBasic.Left(objPasRS.PasFNavn, 40 - Len(.GNavn.Text)) & " " &
                                          .GNavn.Text
                        End If
                    End If
                    .GAdr1.Text = .PAdr1.Text
                    .GAdr2.Text = .PAdr2.Text
                    .GPost.Text = .PPost.Text
                    .GSted.Text = .PSted.Text
                Else
                    ' Guardian payer selection matches PrintPurringIs: guardian 1 when it is the
                    ' economic responsible, otherwise guardian 2.
                    Dim custSim As ICustomerSimple = PasVelgSimple(objPasRS.ActorID).DataSimple
                    Dim pasSim As IPatientSimple = CType(custSim, IPatientSimple)

                    If custSim.EconomicResp_ID = pasSim.Guardian1ActorID Then
                        .GNavn.Text = pasSim.Guardian1DisplayedName
                        .GAdr1.Text = pasSim.Guardian1Address1
                        .GAdr2.Text = pasSim.Guardian1Address2
                        .GPost.Text = settPostNr(pasSim.Guardian1PostalCode)
                        .GSted.Text = pasSim.Guardian1City
                    Else
                        .GNavn.Text = pasSim.Guardian2DisplayedName
                        .GAdr1.Text = pasSim.Guardian2Address1
                        .GAdr2.Text = pasSim.Guardian2Address2
                        .GPost.Text = settPostNr(pasSim.Guardian2PostalCode)
                        .GSted.Text = pasSim.Guardian2City
                    End If
                End If

                .GForfallsdato.Text = .Forfallsdato.Text
                .gFakturanr.Text = objReminderItem.FaktNoName

                .mKonto.Text = WkrPrint.KtoNr
                ' The account number is stripped and reformatted as in PrintPurringIs, so
                ' 1234-56-78901 also prints as 1234 56 78901.
                strKonto = Replace(WkrPrint.KtoNr, "-", "")
                strKonto = Replace(strKonto, ".", "")
                strKonto = Replace(strKonto, " ", "")
                If WkrPrint.UseOCR Then
                    .gKonto.Text = VB6.Format(strKonto, "0000 00 00000")
                Else
                    .gKonto2.Text = VB6.Format(strKonto, "0000 00 00000")
                End If
                .gFakturaDato.Text = .FakturaDato.Text
                .gForfall.Text = .Forfallsdato.Text

                .gPasientnr.Text = CStr(objPasRS.Code1)

                ' The report keeps a reference to the reminder item.
                .objReminderItem = objReminderItem

                ' When objNet.Utg1 is 4, both patient-number captions are replaced with the
                ' literal "Kundenummer:" text. Otherwise they keep their report defaults.
                If objNet.Utg1 = 4 Then
                    .lblPasientnr.Text = "Kundenummer:"
                    .Label12.Text = "Kundenummer:"
                End If


                System.Windows.Forms.Cursor.Current = Cursors.Default

                ' Printing happens only after every label is set. prnFaktId is cleared afterwards,
                ' and Exit Sub skips the message below.
                PrintUI.PrintReport(objRpt, PrintType.Invoice)
                prnFaktId = 0
            End With
            objRpt = Nothing

            Exit Sub

        End If

        ' Reached only for a reminder ID of zero or less. Resource 4008 is shown as an information
        ' message.
        System.Windows.Forms.Cursor.Current = Cursors.Default
        UserMessage.ShowInformation(LoadResString(4008))
    End Sub

End Module
