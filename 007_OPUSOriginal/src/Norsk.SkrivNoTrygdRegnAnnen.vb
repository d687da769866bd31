' Builds a filled claim form report for one journal entry and optionally prints it. It reads the
' patient row first, then the claim header row that the journal's TVRID points to, then that
' claim's treatment lines. The lines are collected into parallel arrays indexed 1 to 14. A second
' pass copies those arrays into report fields named with the line number and binds the detail
' controls of the same names to them. Header values decide which checkbox images become visible.
' The report is run and returned, and it is printed only when PrintRpt is true.
Option Strict Off
Option Explicit On

Imports Opus.Common
Imports OPUS.UI.General
Imports Opus.Altinn
Imports System.Security.Cryptography.X509Certificates
Imports Rallavik.ERecept
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Public Module Norsk
#Region "Trygdesaker"

#End Region


    ''' <summary>
    ''' When jrID is zero or negative, every query is skipped and a blank form is returned, with
    ''' only the document name set.
    ''' </summary>
    Function SkrivNoTrygdRegnAnnen(ByVal jrID As Integer, ByVal PrintRpt As Boolean) As DataDynamics.ActiveReports.ActiveReport 'REGNING TRYGDEKASSA NO
        Dim DirOppgj As Boolean, H As Decimal, S1 As Decimal
        Dim u As Integer, lngFant As Integer, n As Integer
        Dim tTimer As Integer, SQL As String = "", tidHon As Boolean
        Dim lSum As Decimal, kSum As Decimal
        Dim Rs As ADODB.Recordset 'Journalen
        Dim Rp As rptNoTRegning07
        Dim PasForrigeTannlege As String = "", PasForrigeKommune As String = ""
        Dim nyPasient As Boolean, AFPdato As String = "", DelOppgjdato As String = "", Del2dato As String = "", PasientType As Integer
        Dim nAssistenter As Integer
        ' Each array has indices 0 to 14, but only 1 to 14 are used, one per printed treatment
        ' row; index 0 stays empty.
        Dim Dato1(14) As String, Tann1(14) As String, tid1(14) As String, anteml1(14) As String, kode1(14) As String, belop1(14) As String
        Dim text1(14) As String, olop1(14) As String, ekstra1(14) As String, Ref As String = "", tvrID As Integer
        Dim strPartialInvoiceNo As String = ""
        Dim gap2 As String = "", bestInfoMsg As String = ""
        Dim strSumTotal As String = "", strSumLab As String = ""
        Dim strPatientName As String = ""
        Dim strPatientDOB As String = ""
        Dim strPatientAddress As String = ""
        Dim strPatientCounty As String = ""
        Dim strDato As String = ""
        Dim strDentistName As String = ""
        Dim strDentistTel As String = ""
        Dim strDentistAddress As String = ""
        Dim strDentistPostOffice As String = ""

        ' This empty report is replaced by the run report further down, so it is not what callers
        ' receive.
        SkrivNoTrygdRegnAnnen = New DataDynamics.ActiveReports.ActiveReport

        If jrID > 0 Then
            Rs = New ADODB.Recordset
            ' The WHERE on Journal.ID means only the patient of that single journal row is
            ' returned, despite the LEFT JOIN.
            SQL = "SELECT Patient.* FROM Patient LEFT JOIN Journal ON Patient.ActorID = Journal.PID WHERE Journal.ID = " & jrID
            Rs.Open(SQL, AdoCon, , ADODB.LockTypeEnum.adLockReadOnly)
            If Not Rs.EOF Then
                strPatientName = DataKonv.IkkeNull(Rs("Lastname").Value) & ", " & DataKonv.IkkeNull(Rs("Firstname").Value)
                ' The birth date is printed as six digits (ddmmyy), followed by the personal
                ' number.
                strPatientDOB = VB6.Format(DataKonv.IkkeNull(Rs("BirthDate").Value), "ddmmyy") & " " & DataKonv.IkkeNull(Rs("PersonalNo").Value)
                strPatientAddress = DataKonv.IkkeNull(Rs("Address1").Value) & " " & DataKonv.IkkeNull(Rs("PostalCode").Value) & " " & Rs("City").Value
                ' The county name comes from the municipality code when that column has a value,
                ' and otherwise it is looked up from the postal code.
                If Not IsDBNull(Rs("MunicipalityCode").Value) Then strPatientCounty = KommNavnAvKommnr(Rs("MunicipalityCode").Value) Else strPatientCounty = KommNavnAvPostnr(DataKonv.IkkeNull(Rs("PostalCode").Value))
            End If

            Rs.Close()
            Rs = New ADODB.Recordset
            ' The claim header is the TKassen row whose ID equals the journal's TVRID; the
            ' journal's BID, RID and Dato come along with it.
            SQL = "SELECT TKassen.*, Journal.BID, Journal.RID, Journal.Dato FROM TKassen LEFT JOIN Journal ON TKassen.ID = Journal.TVRID WHERE Journal.ID = " & jrID
            Rs.Open(SQL, AdoCon, , ADODB.LockTypeEnum.adLockReadOnly)
            If Not Rs.EOF Then
                ' If no header row is found, tvrID stays 0, the treatment-line loop below does not
                ' run, and Ref becomes "0".
                tvrID = CInt(DataKonv.IkkeNullTall(Rs("ID").Value))
                strDato = VB6.Format(DataKonv.IkkeNull(Rs("Dato").Value), "Short Date")
                ' IniWorker must be called before the WkrPrint properties below are read, since
                ' they describe the worker it was given.
                Call WkrPrint.IniWorker(CInt(Rs("BID").Value), CInt(Rs("RID").Value))
                strDentistName = WkrPrint.WkrFullName
                If WkrPrint.Tel1 <> "" Then strDentistTel = "Tlf: " & WkrPrint.Tel1
                ' If Adr1 and Adr2 are both set, the address reads "Adr1, Adr2 PostNo PostAdr"; if
                ' only one is set, that one is used alone.
                If WkrPrint.Adr1 <> "" Then
                    strDentistAddress = WkrPrint.Adr1
                    If WkrPrint.Adr2 <> "" Then strDentistAddress = WkrPrint.Adr1 & ", " & WkrPrint.Adr2
                ElseIf WkrPrint.Adr2 <> "" Then
                    strDentistAddress = WkrPrint.Adr2
                End If
                strDentistAddress = strDentistAddress & " " & WkrPrint.PostNo & " " & WkrPrint.PostAdr
                strDentistPostOffice = WkrPrint.PostAdr
                DirOppgj = Rs("DirekteOppgjor").Value
                nyPasient = Rs("NyPasient").Value
                If nyPasient Then
                    PasForrigeTannlege = DataKonv.IkkeNull(Rs("PasForrigeTannlege").Value)
                    PasForrigeKommune = DataKonv.IkkeNull(Rs("PasForrigeKommune").Value)
                End If
                ' PasientType selects which imgTypeN image is shown. Regningtype values not listed
                ' here leave it at 0, so imgType0 is ticked.
                Select Case DataKonv.IkkeNullTall(Rs("Regningtype").Value)
                    Case 3
                        PasientType = 0
                    Case 4
                        PasientType = 1
                    Case 13, 2, 14
                        PasientType = 2
                    Case 15
                        PasientType = 2
                    Case 5
                        PasientType = 3
                    Case 6
                        PasientType = 4
                    Case 8
                        PasientType = 5
                End Select
                ' Dates are formatted as six characters (ddmmyy), so that each digit can later be
                ' written into its own box on the form.
                AFPdato = VB6.Format(DataKonv.IkkeNull(Rs("TilsagnDato").Value), "ddmmyy")
                Del2dato = VB6.Format(DataKonv.IkkeNull(Rs("TilleggsSoknadDato").Value), "ddmmyy")
                ' A non-empty value here marks the claim as a partial claim on the form; it is
                ' printed as the partial claim number.
                DelOppgjdato = DataKonv.IkkeNull(Rs("DelOppgjorNr").Value)
                ' Formatted as four characters (mmyy), one for each previous-invoice box.
                strPartialInvoiceNo = VB6.Format(DataKonv.IkkeNull(Rs("DelOppgjorTidlDato").Value), "mmyy")
                nAssistenter = CInt(DataKonv.IkkeNullTall(Rs("TimeHonTillegg").Value))
                bestInfoMsg = NoRefTypeLangTekst(CType(CInt(DataKonv.IkkeNullTall(Rs("Regningtype").Value)), OpusNRefType))
            End If

            SQL = "SELECT COUNT(*) FROM Journal WHERE Journal.TVRID = " & tvrID & " AND Kode NOT IN (32000,32001,22400)"
            lngFant = CInt(sqlGet(SQL, True, Nothing))

            Rs.Close()
            Rs = New ADODB.Recordset
            ' The same three codes are left out here as in the count query just above.
            SQL = "SELECT * FROM Journal WHERE Journal.TVRID = " & tvrID & " AND Kode NOT IN (32000,32001,22400)"
            Rs.Open(SQL, AdoCon, , ADODB.LockTypeEnum.adLockReadOnly)
            u = 1
            Do While tvrID > 0 AndAlso Not Rs.EOF
                ' Only 14 rows fit on the form. At the 15th row a warning is shown and the loop
                ' stops, so any further lines are not printed or summed.
                If u > 14 Then
                    Call UserMessage.ShowWarning("Flere enn " & 14 & " behandlingslinjer funnet")
                    Exit Do
                End If
                ' The treatment date is used when it holds a valid date; otherwise the journal
                ' entry date is used.
                If IsDate(Rs("BehDato").Value) Then
                    Dato1(u) = VB6.Format(DataKonv.IkkeNull(Rs("BehDato").Value), "Short Date")
                Else
                    Dato1(u) = VB6.Format(DataKonv.IkkeNull(Rs("Dato").Value), "Short Date")
                End If
                Tann1(u) = DataKonv.IkkeNull(Rs("Tann").Value)
                tid1(u) = DataKonv.IkkeNull(Rs("TidsDebTid").Value)
                lngFant = CInt(DataKonv.IkkeNullTall(Rs("CodeX").Value))
                tTimer = CInt(DataKonv.IkkeNullTall(Rs("TidsDebTid").Value))
                gap2 = ""
                ' There are three cases: rates billed by a count, rates billed by time, and plain
                ' single-price lines.
                If JOURNAL1.RateUsesNoOf(CInt(DataKonv.IkkeNullTall(Rs("kode").Value))) Then
                    ' gap2 becomes, for example, " (3 á" when CodeX is 3; it is used below to cut
                    ' the printed text at that point.
                    If lngFant > 0 Then gap2 = " (" & CStr(Rs("CodeX").Value) & " á" Else gap2 = ""
                    If lngFant > 1 Then
                        anteml1(u) = CStr(lngFant)
                        ' This is the unit price. For example, FKHon2 600 with a count of 3 prints
                        ' 3 in the count column and 200 as the price; a count of 1 leaves both
                        ' columns blank.
                        olop1(u) = CStr(DataKonv.IkkeNullTall(Rs("FKHon2").Value) / lngFant)
                    End If
                ElseIf tTimer > 0 Then
                    ' Setting this flag makes the assistant checkboxes appear further down.
                    tidHon = True

                    'tid1(u): Pasientens tid (minutter)
                    tid1(u) = CStr(tTimer)

                    ' The hourly rate is taken from FkHonTime. When that is zero, it is derived
                    ' from FKHon2 per minute times 60: for example, 450 over 45 minutes gives 600.
                    Dim utoverTid = New Decimal(DataKonv.IkkeNullTall(Rs("FkHonTime").Value))
                    If utoverTid = 0 Then
                        utoverTid = New Decimal(Math.Round(DataKonv.IkkeNullTall(Rs("FKHon2").Value) * 60 / tTimer))
                    End If

                    ekstra1(u) = CStr(utoverTid)
                Else
                    ' Lines with no count and no time print FKHon2 as their price.
                    olop1(u) = CStr(DataKonv.IkkeNullTall(Rs("FKHon2").Value))
                End If
                kode1(u) = DataKonv.IkkeNull(Rs("TakstIDRef").Value)
                If IsDBNull(Rs("UtskTekst").Value) Then
                    ' The print text UtskTekst is preferred over Tekst, and either one is cut to
                    ' 60 characters.
                    text1(u) = Left(DataKonv.IkkeNull(Rs("Tekst").Value), 60)
                Else
                    text1(u) = Left(DataKonv.IkkeNull(Rs("UtskTekst").Value), 60)
                End If
                If gap2 <> "" Then
                    ' InStr is 1-based, and Left keeps the text up to and including the space that
                    ' starts gap2. For example, "Foo (3 á 200" becomes "Foo ".
                    n = InStr(1, text1(u), gap2)
                    If n > 0 Then text1(u) = Left(text1(u), n)
                End If
                ' With direct settlement the line amount comes from FKHon; otherwise it comes from
                ' FKHon1.
                If DirOppgj Then H = CDec(DataKonv.IkkeNullTall(Rs("FKHon").Value)) Else H = CDec(DataKonv.IkkeNullTall(Rs("FKHon1").Value))
                ' For these two codes the amount moves into the separate lab sum, and the row's
                ' own fee is left blank.
                Select Case Rs("kode").Value
                    Case 27500, 29397
                        S1 = H
                        H = 0D
                    Case Else
                        S1 = 0D
                End Select
                ' A zero amount leaves the fee cell empty rather than printing 0.
                If H <> 0 Then
                    belop1(u) = CStr(H)
                End If
                kSum = kSum + S1
                ' The total includes both the line fees and the lab amounts. For example, a fee
                ' line of 500 and a lab line of 300 give lSum 800 and kSum 300.
                lSum = lSum + H + S1
                u = u + 1
                Rs.MoveNext()
            Loop
            ' Sums of zero are left blank on the form.
            If lSum <> 0 Then strSumTotal = CStr(lSum)
            If kSum <> 0 Then strSumLab = CStr(kSum)
            Rs.Close()
            Rs = Nothing
            ' Ref is used as the report ID, as the printed ID label and in the print job name.
            Ref = CStr(tvrID)
        End If

        Rp = New rptNoTRegning07

        With Rp
            .Document.Name = "Regning tannlegebehandling NAV 05-06.14"
            If jrID > 0 Then
                .ID = Ref
                .Detail.Tag = bestInfoMsg

                .lblName.Text = strPatientName
                .lblSSN.Text = strPatientDOB
                .lblAddress.Text = strPatientAddress
                .lblCounty.Text = strPatientCounty
                If nyPasient Then
                    .lblPrevCounty.Text = PasForrigeKommune
                    .lblPrevDentistName.Text = PasForrigeTannlege
                End If
                ' The image control name is built from the number, for example imgType2 when
                ' PasientType is 2.
                CType(.Detail, DataDynamics.ActiveReports.Section).Controls("imgType" & CStr(PasientType)).Visible = True
                ' The approval box is chosen in this order: a date ticks Yes and fills six digit
                ' boxes; otherwise PasientType 5 ticks No; any other case ticks Not relevant.
                If AFPdato <> "" Then
                    .imgApprovalYes.Visible = True
                    .lblApprovalDay1.Text = Left$(AFPdato, 1)
                    .lblApprovalDay2.Text = Mid$(AFPdato, 2, 1)
                    .lblApprovalMonth1.Text = Mid$(AFPdato, 3, 1)
                    .lblApprovalMonth2.Text = Mid$(AFPdato, 4, 1)
                    .lblApprovalYear1.Text = Mid$(AFPdato, 5, 1)
                    .lblApprovalYear2.Text = Mid$(AFPdato, 6, 1)
                ElseIf PasientType = 5 Then
                    .imgApprovalNo.Visible = True
                Else
                    .imgApprovalNotRelevant.Visible = True
                End If
                If Del2dato <> "" Then
                    .lblAdditionalApprovalDay1.Text = Left$(Del2dato, 1)
                    .lblAdditionalApprovalDay2.Text = Mid$(Del2dato, 2, 1)
                    .lblAdditionalApprovalMonth1.Text = Mid$(Del2dato, 3, 1)
                    .lblAdditionalApprovalMonth2.Text = Mid$(Del2dato, 4, 1)
                    .lblAdditionalApprovalYear1.Text = Mid$(Del2dato, 5, 1)
                    .lblAdditionalApprovalYear2.Text = Mid$(Del2dato, 6, 1)
                End If
                ' When a partial claim number is present, Yes is ticked and the number is printed,
                ' and the previous invoice month and year are filled only if that date is known.
                If DelOppgjdato <> "" Then
                    .imgPartialClaimYes.Visible = True
                    .lblPartialClaimNumber.Text = DelOppgjdato
                    If strPartialInvoiceNo <> "" Then
                        .lblPrevInvoiceMonth1.Text = Left$(strPartialInvoiceNo, 1)
                        .lblPrevInvoiceMonth2.Text = Mid$(strPartialInvoiceNo, 2, 1)
                        .lblPrevInvoiceYear1.Text = Mid$(strPartialInvoiceNo, 3, 1)
                        .lblPrevInvoiceYear2.Text = Mid$(strPartialInvoiceNo, 4, 1)
                    End If
                Else
                    .imgPartialClaimNo.Visible = True
                End If
                ' The assistant boxes appear only when at least one line was billed by time. A
                ' value of 1 ticks one assistant, 2 ticks that box and the additional box, and
                ' anything else ticks no assistant.
                If tidHon Then
                    Select Case nAssistenter
                        Case 1
                            .imgOneAssistant.Visible = True
                        Case 2
                            .imgOneAssistant.Visible = True
                            .imgAdditionalAssistant.Visible = True
                        Case Else
                            .imgNoAssistant.Visible = True
                    End Select
                End If

                ' All 14 rows get bound fields, even empty ones, so unused rows print blank.
                u = 1
                Do
                    ' The date field is added only for filled rows, because Date.Parse throws on
                    ' an empty string.
                    If Dato1(u) <> "" Then
                        .Fields.Add("txtDate" & u)
                        ' Parsing and reformatting turns the stored short-date text back into the
                        ' current short date format.
                        .Fields("txtDate" & u).Value = Date.Parse(Dato1(u).ToString).ToShortDateString()
                        CType(.Detail, DataDynamics.ActiveReports.Section).Controls("txtDate" & u).DataField = "txtDate" & u
                    End If
                    .Fields.Add("txtTooth" & u)
                    .Fields("txtTooth" & u).Value = Tann1(u)
                    CType(.Detail, DataDynamics.ActiveReports.Section).Controls("txtTooth" & u).DataField = "txtTooth" & u

                    .Fields.Add("txtRate" & u)
                    .Fields("txtRate" & u).Value = kode1(u)
                    CType(.Detail, DataDynamics.ActiveReports.Section).Controls("txtRate" & u).DataField = "txtRate" & u

                    .Fields.Add("txtTime" & u)
                    .Fields("txtTime" & u).Value = ekstra1(u)
                    CType(.Detail, DataDynamics.ActiveReports.Section).Controls("txtTime" & u).DataField = "txtTime" & u

                    .Fields.Add("txtMinutes" & u)
                    .Fields("txtMinutes" & u).Value = tid1(u)
                    CType(.Detail, DataDynamics.ActiveReports.Section).Controls("txtMinutes" & u).DataField = "txtMinutes" & u

                    .Fields.Add("txtPrice" & u)
                    .Fields("txtPrice" & u).Value = olop1(u)
                    CType(.Detail, DataDynamics.ActiveReports.Section).Controls("txtPrice" & u).DataField = "txtPrice" & u

                    .Fields.Add("txtCount" & u)
                    .Fields("txtCount" & u).Value = anteml1(u)
                    CType(.Detail, DataDynamics.ActiveReports.Section).Controls("txtCount" & u).DataField = "txtCount" & u

                    .Fields.Add("txtText" & u)
                    .Fields("txtText" & u).Value = text1(u)
                    CType(.Detail, DataDynamics.ActiveReports.Section).Controls("txtText" & u).DataField = "txtText" & u

                    .Fields.Add("txtFee" & u)
                    .Fields("txtFee" & u).Value = belop1(u)
                    CType(.Detail, DataDynamics.ActiveReports.Section).Controls("txtFee" & u).DataField = "txtFee" & u

                    u = u + 1
                Loop While u <= 14

                .txtSumLab.Text = strSumLab
                .txtSumTotal.Text = strSumTotal

                .lblDate.Text = strDato
                .lblDentistName.Text = strDentistName
                .lblDentistTel.Text = strDentistTel
                .lblDentistAddress.Text = strDentistAddress
                .lblDentistPostOffice.Text = strDentistPostOffice

                .lblID.Text = "ID: " & Ref

            End If

            ' Run must come after all fields and controls are set, since it lays out the pages
            ' from them.
            .Run()
            SkrivNoTrygdRegnAnnen = Rp

            If PrintRpt Then
                ' The print job name combines the fixed form label with Ref.
                Call PrintUI.PrintReport(Rp, "NAV05-06.14_ID" & Ref, PrintType.Original)
            End If
        End With
        Rp = Nothing

        ' DoEvents lets pending window messages be handled before control returns to the caller.
        System.Windows.Forms.Application.DoEvents()

    End Function

End Module
