' Builds and prints the rptSamling99 report for the invoice held in prnFaktId, and can first write
' the same data as a fixed-width transfer file. PrintSaml99 reads PID, BID and RID from Betaling,
' then reads business, enterprise and employee details. It then sums FKassen amounts joined to
' journal for that invoice twice: once for all rows, and once only for rows where Par9 is nonzero.
' When a file is requested, it checks the CK area, org number and supplier number before writing
' any records. It then writes header, S1 to S6, PrintTVRToFile output and trailer records, and
' checks the file with PlombenOK. The same sums then fill the report labels.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Imports OPUS.UI.General

Partial Public Module modFaktura


    ''' <summary>
    ''' bPrintToFile decides whether the transfer file is written before the report. bFK65 only sets
    ''' the chk65 mark on the report.
    ''' </summary>
    Sub PrintSaml99(Optional ByRef bPrintToFile As Boolean = False, Optional ByRef bFK65 As Boolean = False)
        Dim lRptInstance As New rptSamling99

        Dim sSQL As String = ""
        Dim sHWSQL As String = ""
        Dim sHWSQL2 As String = ""
        Dim saRec As New ADODB.Recordset
        Dim rsEkonomi As ADODB.Recordset = Nothing
        Dim rsHW As ADODB.Recordset = Nothing
        Dim bbrID, CompID, patID As Integer
        Dim strCKOmrade As String = ""
        Dim strTVBilagoNrTst As String = ""
        Dim strKontoOrg As String
        Dim strPostBankOrg As String
        Dim strBGPGorg As String
        Dim strBrukMVA As String
        Dim iPlombeResult As Integer

        Dim strLinje As String = ""
        'UPGRADE_NOTE: buffer var uppgraderades till buffer_Renamed.
        Dim buffer_Renamed As String = ""

        ' Under Resume Next, a failing statement is skipped and the routine carries on. The only
        ' place Err.Number is read is before the PlombenOK check.
        On Error Resume Next

        'Plockar fram saml ref för den, fakturan
        sSQL = "SELECT PID,BID, RID FROM Betaling WHERE ID=" & prnFaktId

        saRec.Open(sSQL, AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)

        ' If no Betaling row matches prnFaktId, the IDs fall back to the globals pubWID, pubCID
        ' and GLBPID. The rest of the routine then runs on those values.
        If Not saRec.EOF Then
            bbrID = saRec.Fields("BID").Value
            CompID = saRec.Fields("RID").Value
            patID = saRec.Fields("PID").Value
        Else
            bbrID = pubWID
            CompID = pubCID
            patID = GLBPID
        End If
        saRec.Close()

        saRec = Nothing

        saRec = New ADODB.Recordset

        sSQL = "SELECT B.ClinicNo, B.SupplierNO AS LevNo, Ent.CompanyName AS Navn, Ent.Address1 AS Adr1, Ent.Address2 AS Adr2, Ent.PostalCode AS Postnr, B.RegistratedCompany AS BrukMVA, "
        sSQL &= " B.OrgNo, Ent.[Work] AS TelefonOrg, Ent.[Fax] AS FaxOrg, Ent.AccountType AS PostBankOrg, Ent.AccountNumber AS KontoOrg, "
        sSQL &= " E.Title AS PTitle, E.LastName AS PNavn, E.FirstName AS PFNavn, B.Address1 AS PAdr1, B.Address2 AS PAdr2, "
        sSQL &= " B.PostalCode AS PZipCode, B.[Home] AS PTel, B.[Fax] AS PFax, B.CostCenter AS KlinikkRef "
        ' EmployeeSimple is cross-joined with Business and filtered on both license IDs. The LEFT
        ' JOIN leaves the enterprise columns null when Business has no matching Enterprise row.
        ' Only the first row returned is used.
        sSQL &= " FROM EmployeeSimple AS E, Business AS B LEFT JOIN Enterprise AS Ent ON Ent.ActorID = B.Enterprise_ID"
        sSQL &= " WHERE E.EmployeeLicenseID = " & bbrID & " And B.BusinessLicenseID = " & CompID

        saRec.Open(sSQL, AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)

        ' When this lookup returns no row, the whole block is skipped. Neither the file nor the
        ' report is produced; only saRec is closed.
        If Not saRec.EOF Then
            sHWSQL = "SELECT Min(FKassen.RegDato) AS minDato, Max(FKassen.RegDato) AS maxDato, sum(FKassen.p_0) AS Patientdel, " & _
            "sum(FKassen.FK2_4) AS TotFkdel, sum(FKassen.FK2_3) AS BasFkdel, sum(FKassen.FK2_2) AS ProtFkdel, " & _
            "count(*) AS Records " & _
            "FROM FKassen INNER JOIN journal ON FKassen.FKID = journal.TVRID " & _
            "WHERE journal.FaktID = " & prnFaktId & " AND FKassen.RID = " & CompID & " AND Journal.RID = " & CompID

            ' This second sum covers only the Par9 <> 0 rows. Subtracting it from the first sum
            ' splits each amount into a part without those rows and a part with them.
            sHWSQL2 = "SELECT sum(FKassen.FK2_3) AS BasFkdel, sum(FKassen.FK2_2) AS ProtFkdel FROM FKassen INNER JOIN journal ON FKassen.FKID = journal.TVRID WHERE journal.FaktID = " & prnFaktId & " and Fkassen.Par9 <> 0 AND FKassen.RID = " & CompID & " AND Journal.RID = " & CompID
            'Sumerar minus poster.

            rsEkonomi = New ADODB.Recordset
            rsHW = New ADODB.Recordset
            ' Client-side cursors let both recordsets be detached with ActiveConnection = Nothing.
            ' The static data stays readable while the S5 record and the report labels use it
            ' later.
            rsEkonomi.CursorLocation = ADODB.CursorLocationEnum.adUseClient
            rsEkonomi.Open(sHWSQL, AdoCon, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)
            rsEkonomi.ActiveConnection = Nothing

            rsHW.CursorLocation = ADODB.CursorLocationEnum.adUseClient
            rsHW.Open(sHWSQL2, AdoCon, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)
            rsHW.ActiveConnection = Nothing

            If bPrintToFile Then
                strCKOmrade = CStr(DataKonv.IkkeNull(sqlGet("Select SocialSecurityOfficeNo from CustomerActor where ActorID = " & patID, True, Nothing)))

                ' The CK area must be exactly four characters before it is accepted.
                If Len(strCKOmrade) <> 4 Then
                    UserMessage.ShowInformation("Du måste ange Försäkringskassenr (CK område) för den försäkringskassa som skall ta emot filen. Gå in i ""Registerkortet"" på aktuell försäkrings kassa och ange CK område med 4 siffor." & vbCrLf & "Numret hittar du på blanketten ""Beställning av Elektronisk överföring av tandvårds- och samlingsräkningar"" eller så kan det meddelas av din Försäkringskassa.")
                    ' Every validation failure jumps past file writing to XSetTVRDelOK. The paper
                    ' report is therefore still printed.
                    GoTo XSetTVRDelOK
                Else
                    ' The round trip through CShort drops leading zeros, so "0123" becomes "123"
                    ' and "0000" becomes "0", which the next test rejects. The later
                    ' Right("0000"&…,4) and Right("00000000000"&…,11) pad the number back to
                    ' "0123" and "00000000123".
                    strTVBilagoNrTst = CStr(CShort(strCKOmrade))
                    If CDbl(strTVBilagoNrTst) = 0 Then
                        UserMessage.ShowInformation("Du måste ange Försäkringskassenr (CK område) för den försäkringskassa som skall ta emot filen. Gå in i ""Registerkortet"" på aktuell försäkrings kassa och ange CK område med 4 siffor." & vbCrLf & "Numret hittar du på blanketten ""Beställning av Elektronisk överföring av tandvårds- och samlingsräkningar"" eller så kan det meddelas av din Försäkringskassa.")
                        GoTo XSetTVRDelOK
                    End If
                End If

                ' Om inte Orgnr. finns, skall meddelande ges.
                If IsDBNull(saRec.Fields("OrgNo").Value) Then
                    UserMessage.ShowInformation("Du måste ange vårdgivarens organisationsnummer. Gå in i via ""Verktyg -> Inställningar - Vald behandlare -> Företagsinformation"" och ange organisationsnummer.")
                    GoTo XSetTVRDelOK
                End If

                ' Om inte leverantörsnummer finns, skall meddelande ges.
                If IsDBNull(saRec.Fields("LevNo").Value) Then
                    UserMessage.ShowInformation("Du måste ange vårdgivarens leverantörsnummer. Gå in i ""Verktyg -> Inställningar - Vald behandlare -> Företagsinformation"" och ange leverantörsnummer." & vbCrLf & vbCrLf & "Leverantörsnummer lämnas av din Försäkringskassa.")
                    GoTo XSetTVRDelOK
                End If

                If DataKonv.IkkeNullBool(saRec.Fields("BrukMVA").Value) Then
                    strBrukMVA = "J"
                Else
                    strBrukMVA = "N"
                End If

                ' A PostBankOrg value of 1 marks the account as postgiro (J/N). Any other value
                ' marks it as bankgiro (N/J), and the report labels use the same split.
                If DataKonv.IkkeNullTall(saRec.Fields("PostBankOrg").Value) = 1 Then
                    strPostBankOrg = "J"
                    strBGPGorg = "N"
                Else
                    strPostBankOrg = "N"
                    strBGPGorg = "J"
                End If

                strKontoOrg = CStr(DataKonv.IkkeNull(saRec.Fields("KontoOrg").Value))

xGetNewFile:
                ' SETVRTransferFile receives the invoice number and bbrID and fills
                ' buffer_Renamed, which is then opened as the file path. If it returns False, no
                ' file is written and control goes straight to the report.
                If Svensk.SETVRTransferFile(CStr(FinnFakturanr(prnFaktId)), buffer_Renamed, bbrID) Then
                    ' The file is opened with append False, so an existing file at that path is
                    ' overwritten. It is encoded with code page 850.
                    fileWriterSE = My.Computer.FileSystem.OpenTextFileWriter(buffer_Renamed, False, System.Text.Encoding.GetEncoding(850))

                    ' Each record is laid out at 80 characters. Here that is 6 + 11 + 8 + 8 + 1 +
                    ' 12 + 34. Right() with a zero string left-pads numbers and keeps only their
                    ' last digits, while Left() with Space() right-pads text and cuts it to width.
                    strLinje = "%E0120" & Right(New String("0"c, 11) & FormatSpaceDash(DataKonv.IkkeNull(saRec.Fields("OrgNo").Value)), 11) & Space(8) & Right(New String("0"c, 8) & FinnFakturanr(prnFaktId), 8) & "0" & VB6.Format(Now, "YYMMDDhhmmss") & Space(34)
                    ' Each line is passed through CharToOemBuff, with the same string as source
                    ' and target, before it is written.
                    CharToOemBuff(strLinje, strLinje, Len(strLinje))
                    fileWriterSE.WriteLine(strLinje)


                    ' The widths are 6 + 11 + 11 + 10 + 10 + 12 + 11 + 3 + 6 = 80.
                    ' Right("00000000000", 10) yields ten zeros.
                    strLinje = "%E2020" & Right("00000000000" & strTVBilagoNrTst, 11) & Right("00000000000" & FormatSpaceDash(DataKonv.IkkeNull(saRec.Fields("OrgNo").Value)), 11) & "DENVG-1010" & Right("00000000000", 10) _
                        & VB6.Format(Now, "YYMMDDhhmmss") & Space(11) & Space(3) & Space(6)
                    CharToOemBuff(strLinje, strLinje, Len(strLinje))
                    fileWriterSE.WriteLine(strLinje)

                    ' The widths are 2 + 10 + 8 + 30 + 20 + 8 + 2 = 80. The org and supplier
                    ' numbers are passed through FormatSpaceDash before being zero-padded.
                    strLinje = "S1" & Right("0000000000" & FormatSpaceDash(DataKonv.IkkeNull(saRec.Fields("OrgNo").Value)), 10) & Right("00000000" & FormatSpaceDash(DataKonv.IkkeNull(saRec.Fields("LevNo").Value)), 8) & Left(DataKonv.IkkeNull(saRec.Fields("Navn").Value) & Space(30), 30) & Left(FinnFakturanr(prnFaktId) & Space(20), 20) & VB6.Format(Today, "YYYYMMDD") & Space(2)
                    CharToOemBuff(strLinje, strLinje, Len(strLinje))
                    fileWriterSE.WriteLine(strLinje)

                    ' The widths are 2 + 30 + 22 + 20 + 5 + 1. The postal code appears twice: once
                    ' resolved to a place name by FinnPoststed, and once raw in five characters.
                    strLinje = "S2" & Left(DataKonv.IkkeNull(saRec.Fields("Adr1").Value) & " " & DataKonv.IkkeNull(saRec.Fields("Adr2").Value) & Space(30), 30) & Left(FinnPoststed(DataKonv.IkkeNull(saRec.Fields("Postnr").Value)) & Space(22), 22) & Left(DataKonv.IkkeNull(saRec.Fields("TelefonOrg").Value) & Space(20), 20) & Left(DataKonv.IkkeNull(saRec.Fields("Postnr").Value) & Space(5), 5) & Space(1)
                    CharToOemBuff(strLinje, strLinje, Len(strLinje))
                    fileWriterSE.WriteLine(strLinje)

                    ' The widths are 2 + 20 + 30 + 15 + 1 + 4 + 6 + 2 = 80. strBrukMVA supplies
                    ' the single J/N character, and the CK area is padded back to four digits.
                    strLinje = "S3" & Left(DataKonv.IkkeNull(saRec.Fields("FaxOrg").Value) & Space(20), 20) _
                        & Left(DataKonv.IkkeNull(saRec.Fields("PAdr1").Value) & " " & DataKonv.IkkeNull(saRec.Fields("PAdr2").Value) & " " & DataKonv.IkkeNull(saRec.Fields("PZipCode").Value) & " " & FinnPoststed(DataKonv.IkkeNull(saRec.Fields("PZipCode").Value)) & Space(30), 30) _
                        & Left(DataKonv.IkkeNull(saRec.Fields("PTel").Value) & Space(15), 15) _
                        & strBrukMVA & Right("0000" & strTVBilagoNrTst, 4) & Right(Space(6) & FormatSpaceDash(DataKonv.IkkeNull(saRec.Fields("Klinikkref").Value)), 6) & Space(2)
                    CharToOemBuff(strLinje, strLinje, Len(strLinje))
                    fileWriterSE.WriteLine(strLinje)

                    ' The name is title, first name and last name, each trimmed and joined with
                    ' spaces, then cut or padded to 30 characters. The widths are 2 + 30 + 15 + 16
                    ' + 1 + 1 + 15 = 80.
                    strLinje = "S4" & Left(Trim(Trim(CStr(DataKonv.IkkeNull(saRec.Fields("PTitle").Value))) & " " & _
                                                Trim(CStr(DataKonv.IkkeNull(saRec.Fields("PFNavn").Value))) & " " & _
                                                Trim(CStr(DataKonv.IkkeNull(saRec.Fields("PNavn").Value))) _
                                                ) & Space(30), 30) & Left(DataKonv.IkkeNull(saRec.Fields("PTel").Value) & Space(15), 15) & Left(strKontoOrg & Space(16), 16) & strPostBankOrg & strBGPGorg & Space(15)
                    CharToOemBuff(strLinje, strLinje, Len(strLinje))
                    fileWriterSE.WriteLine(strLinje)

                    '0123456789                    8978                  0000000448 0000000065 0000000065
                    'YYYY MM DD YYYY MM DD   XXXX  8978 XXX XXX XXX XXX 0000000448 0000000065 0000000065      
                    strLinje = "S5" & VB6.Format(DataKonv.IkkeNull(rsEkonomi.Fields("minDato").Value), "YYYYMMDD") & _
                                      VB6.Format(DataKonv.IkkeNull(rsEkonomi.Fields("maxDato").Value), "YYYYMMDD") & _
                                      Right("00000" & CStr(DataKonv.IkkeNullTall(rsEkonomi.Fields("Records").Value)), 5) & _
                                      Right("000000000" & VB6.Format(DataKonv.IkkeNullTall(rsEkonomi.Fields("Patientdel").Value), "###0"), 9) & _
                                      Right("000000000" & VB6.Format(VB6.Format(DataKonv.IkkeNullTall(rsEkonomi.Fields("BasFkDel").Value) - DataKonv.IkkeNullTall(rsHW.Fields("BasFkDel").Value), "###0"), "###0"), 9) & _
                                      Right("000000000" & VB6.Format(DataKonv.IkkeNullTall(rsEkonomi.Fields("ProtFKdel").Value) - DataKonv.IkkeNullTall(rsHW.Fields("ProtFKdel").Value), "###0"), 9) & _
                                      Right("000000000" & VB6.Format(DataKonv.IkkeNullTall(rsHW.Fields("ProtFKdel").Value) + DataKonv.IkkeNullTall(rsHW.Fields("BasFkDel").Value), "###0"), 9) & _
                                      Right("000000000" & VB6.Format(DataKonv.IkkeNullTall(rsEkonomi.Fields("TotFkdel").Value), "###0"), 9) & Space(12)
                    CharToOemBuff(strLinje, strLinje, Len(strLinje))
                    fileWriterSE.WriteLine(strLinje)

                    ' This repeats the S4 name and adds today's date and the PFax field: 2 + 30 +
                    ' 8 + 20 + 20 = 80.
                    strLinje = "S6" & Left(Trim(Trim(CStr(DataKonv.IkkeNull(saRec.Fields("PTitle").Value))) & " " & _
                                                Trim(CStr(DataKonv.IkkeNull(saRec.Fields("PFNavn").Value))) & " " & _
                                                Trim(CStr(DataKonv.IkkeNull(saRec.Fields("PNavn").Value))) _
                                                ) & Space(30), 30) & VB6.Format(Today, "YYYYMMDD") & Left(DataKonv.IkkeNull(saRec.Fields("PFax").Value) & Space(20), 20) & Space(20)
                    CharToOemBuff(strLinje, strLinje, Len(strLinje))
                    fileWriterSE.WriteLine(strLinje)

                    'Printar alla tvr.
                    Dim iReturLines As Short
                    ' The count starts at 6, matching the S1 to S6 records already written. After
                    ' PrintTVRToFile, whatever value iReturLines holds goes into both trailers.
                    iReturLines = 6
                    PrintTVRToFile(prnFaktId, iReturLines)

                    ' Both trailers carry the same count, padded to ten digits. For example, 15
                    ' becomes 0000000015.
                    strLinje = "%E22" & Right("0000000000" & CStr(iReturLines), 10) & Space(66)
                    CharToOemBuff(strLinje, strLinje, Len(strLinje))
                    fileWriterSE.WriteLine(strLinje)

                    strLinje = "%E02" & Right("0000000000" & CStr(iReturLines), 10) & Space(66)
                    CharToOemBuff(strLinje, strLinje, Len(strLinje))
                    fileWriterSE.WriteLine(strLinje)

                    ' The writer must be closed before PlombenOK reads the file.
                    fileWriterSE.Close()

                    ' iPlombeResult is reset to 0 so that any earlier error skipped by Resume Next
                    ' leads to the "could not check" warning instead of a stale result.
                    iPlombeResult = 0
                    If Err.Number = 0 Then
                        iPlombeResult = PlombenOK(buffer_Renamed)
                    End If
                    ' Results 1 and 2 go on to the report. Result 3 jumps back to xGetNewFile,
                    ' which asks for a new file and writes every record again. Any other value
                    ' also falls through to the report.
                    Select Case iPlombeResult
                        Case 0 '0 = gick inte att kontrollera
                            UserMessage.ShowWarning("Det gick inte att kontrollera att filen blivit korrekt.")
                            GoTo XSetTVRDelOK
                        Case 1, 2
                            GoTo XSetTVRDelOK
                        Case 3
                            GoTo xGetNewFile
                        Case Else

                    End Select
                End If
            End If

' This label is reached after a validation message, after the file has been written or checked, or
' directly when bPrintToFile is False.
XSetTVRDelOK:

            With lRptInstance
                If bFK65 Then
                    .chk65.Text = "X"
                Else
                    .chk65.Text = ""
                End If

                .lblLevNo.Text = CStr(DataKonv.IkkeNull(saRec.Fields("LevNo").Value))
                .lblClinicNo.Text = CStr(DataKonv.IkkeNull(saRec.Fields("ClinicNo").Value))
                .lblEkonomiNamn.Text = CStr(DataKonv.IkkeNull(saRec.Fields("Navn").Value))
                ' The two address lines are joined with three spaces here, whereas the file record
                ' joins them with a single space.
                .lblAdress.Text = CStr(DataKonv.IkkeNull(saRec.Fields("Adr1").Value) & "   " & _
                                                DataKonv.IkkeNull(saRec.Fields("Adr2").Value))
                .lblPostNr.Text = DataKonv.settPostNr(CStr(DataKonv.IkkeNull(saRec.Fields("Postnr").Value)))
                .lblPostOrt.Text = FinnPoststed(saRec.Fields("Postnr").Value)

                If DataKonv.IkkeNullBool(saRec.Fields("BrukMVA").Value) Then .lblFSkattFinns.Text = "X" Else .lblFSkattFinns.Text = ""
                .lblOrgNummer.Text = CStr(DataKonv.IkkeNull(saRec.Fields("OrgNo").Value))
                .lblEkTel.Text = CStr(DataKonv.IkkeNull(saRec.Fields("TelefonOrg").Value))
                .lblEkFax.Text = CStr(DataKonv.IkkeNull(saRec.Fields("FaxOrg").Value))
                If DataKonv.IkkeNullTall(saRec.Fields("PostBankOrg").Value) = 1 Then
                    .lblPg.Text = "X" : .lblBG.Text = ""
                    .lblKontoNr.Text = CStr(DataKonv.IkkeNull(saRec.Fields("KontoOrg").Value))
                Else
                    .lblBG.Text = "X" : .lblPg.Text = ""
                    .lblKontoNr.Text = CStr(DataKonv.IkkeNull(saRec.Fields("KontoOrg").Value))
                End If

                .lblKontaktperson.Text = Trim(Trim(CStr(DataKonv.IkkeNull(saRec.Fields("PTitle").Value))) & " " & _
                                              Trim(CStr(DataKonv.IkkeNull(saRec.Fields("PFNavn").Value))) & " " & _
                                              Trim(CStr(DataKonv.IkkeNull(saRec.Fields("PNavn").Value))) _
                                             )

                ' Only PAdr1 is used here, while the S3 record also includes PAdr2.
                .lblMottagningsadress.Text = CStr(DataKonv.IkkeNull(saRec.Fields("PAdr1").Value) & " " & _
                                                        DataKonv.IkkeNull(saRec.Fields("PZipCode").Value) & " " & _
                                                        FinnPoststed(DataKonv.IkkeNull(saRec.Fields("PZipCode").Value)))

                .lblTelefonnummer.Text = CStr(DataKonv.IkkeNull(saRec.Fields("PTel").Value))

                .lblTelefaxnummer.Text = CStr(DataKonv.IkkeNull(saRec.Fields("PFax").Value))

                ' The invoice date label shows the current date in short format, not a date stored
                ' with the invoice.
                .lblFaktDat.Text = VB6.Format(Now, "short date")


                .lblFaktnummer.Text = CStr(FinnFakturanr(prnFaktId))
                ' IkkeNullDato is used for the period dates here, unlike the S5 record, which
                ' passes them through IkkeNull.
                .lblRPFrom.Text = VB6.Format(DataKonv.IkkeNullDato(rsEkonomi.Fields("minDato").Value), "short date")
                .lblRPTom.Text = VB6.Format(DataKonv.IkkeNullDato(rsEkonomi.Fields("maxDato").Value), "short date")

                .lblAntalTVR.Text = CStr(DataKonv.IkkeNullTall(rsEkonomi.Fields("Records").Value))
                .lblDebPris.Text = VB6.Format(DataKonv.IkkeNullTall(rsEkonomi.Fields("Patientdel").Value), "#,##0.00")
                ' These three sums repeat the S5 split but are formatted with two decimals and
                ' thousands separators instead of rounded whole numbers.
                .lblBasUtan.Text = VB6.Format(DataKonv.IkkeNullTall(rsEkonomi.Fields("BasFkDel").Value) - DataKonv.IkkeNullTall(rsHW.Fields("BasFkDel").Value), "#,##0.00")
                .lblProtUtan.Text = VB6.Format(DataKonv.IkkeNullTall(rsEkonomi.Fields("ProtFKdel").Value) - DataKonv.IkkeNullTall(rsHW.Fields("ProtFKdel").Value), "#,##0.00")
                .lblBasProtMed.Text = VB6.Format(DataKonv.IkkeNullTall(rsHW.Fields("ProtFKdel").Value) + DataKonv.IkkeNullTall(rsHW.Fields("BasFkDel").Value), "#,##0.00")

                .lblSummaTotTVE.Text = VB6.Format(DataKonv.IkkeNullTall(rsEkonomi.Fields("TotFkdel").Value), "#,##0.00")

                ' The report is printed with PrintType.Samlingsrakning only after every label has
                ' been set.
                Call PrintUI.PrintReport(lRptInstance, PrintType.Samlingsrakning)
            End With

            lRptInstance = Nothing

            ' A State of 0 means the recordset is closed, so Close is called only when it is still
            ' open.
            If rsEkonomi.State <> 0 Then rsEkonomi.Close()
            rsEkonomi = Nothing
            If rsHW.State <> 0 Then rsHW.Close()
            rsHW = Nothing
        End If

        ' saRec is closed here on every path, including when the lookup returned no row and
        ' nothing was printed.
        saRec.Close()
        saRec = Nothing

    End Sub

End Module
