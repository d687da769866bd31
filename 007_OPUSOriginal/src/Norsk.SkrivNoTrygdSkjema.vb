Imports ADODB
Imports OPUS.UI.General
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Public Module Norsk


    Public Function SkrivNoTrygdSkjema(ByVal jrID As Integer, ByVal PrintRpt As Boolean) As DataDynamics.ActiveReports.ActiveReport
        On Error GoTo Feil

        Dim i As Integer
        Dim skj As String = ""
        Dim rs As Recordset
        Dim rpt As rptNoTRefusjon07
        Dim pn As String = ""
        Dim ssn As String = ""
        Dim adr As String = ""
        Dim kom As String = ""
        Dim TVkode As Integer
        Dim dgn As String = ""
        Dim ICD10 As String = ""
        Dim newpat As Boolean
        Dim refusTot, egetTot As Decimal
        Dim FraPasientprosent As Boolean
        Dim prevDentist As String = ""
        Dim issueDate As String = ""
        Dim issuedBy As String = ""
        Dim passBarn As Boolean
        Dim firstExec As Boolean
        Dim secondExec As Boolean
        ' Row arrays for the form's treatment lines. Only indexes 1 to 19 are filled, matching the
        ' controls txtDate1 to txtOwnRisk19, so slot 0 is never read.
        Dim dato(19) As String
        Dim tann(19) As String
        Dim tid(19) As String
        Dim text(19) As String
        Dim sats(19) As String
        Dim refus(19) As String
        Dim eget(19) As String
        Dim jID As String = ""
        Dim dlgDato As String = ""
        Dim dlgNavn As String = ""
        Dim dlgTLF As String = ""
        Dim dlgADR1 As String = ""
        Dim dlgADR2 As String = ""
        Dim regType As String = ""

        ' Default result. It is returned when an error stops the method, so the caller never gets
        ' Nothing.
        SkrivNoTrygdSkjema = New DataDynamics.ActiveReports.ActiveReport
        'Journal
        If jrID > 0 Then
            'Pasientinfo
            rs = New Recordset
            ' The patient is found through the journal row's PID, so a journal ID with no patient
            ' leaves every patient field empty.
            skj = "SELECT Patient.* " _
            & "FROM Patient LEFT JOIN Journal ON Patient.ActorID = Journal.PID WHERE Journal.ID = " & jrID
            rs.Open(skj, AdoCon)
            If Not (rs.EOF) Then
                pn = DataKonv.IkkeNull(rs("Lastname").Value) & ", " & DataKonv.IkkeNull(rs("Firstname").Value)
                ' Birth date as six digits (day, month, two-digit year) followed by the personal
                ' number. For example, 5 March 1984 gives "050384" and then a space and the
                ' number.
                ssn = VB6.Format(DataKonv.IkkeNull(rs("BirthDate").Value), "ddmmyy") & " " & DataKonv.IkkeNull(rs("PersonalNo").Value)
                adr = DataKonv.IkkeNull(rs("Address1").Value) & " " & DataKonv.IkkeNull((rs("PostalCode")).Value) & " " & rs("City").Value

                ' A stored municipality code wins. Only when it is null is the municipality name
                ' looked up from the postal code.
                If Not IsDBNull(rs("MunicipalityCode").Value) Then
                    kom = POST.KommNavnAvKommnr(rs("MunicipalityCode").Value)
                Else
                    kom = POST.KommNavnAvPostnr(DataKonv.IkkeNull(rs("PostalCode").Value))
                End If
            End If

            'TKasse
            rs.Close()
            rs = New Recordset
            ' Reads the claim record that this journal row points to through TVRID, together with
            ' the row's worker IDs and date.
            skj = "SELECT TKassen.*, Journal.BID, Journal.RID, Journal.Dato " _
            & "FROM TKassen LEFT JOIN Journal ON TKassen.ID = Journal.TVRID WHERE Journal.ID = " & jrID
            rs.Open(skj, AdoCon)
            If Not (rs.EOF) Then
                ' TVkode is the claim ID. It stays 0 when no claim row is found, and that later
                ' stops the line loop.
                TVkode = DataKonv.IkkeNullTall(rs("ID").Value)
                dlgDato = VB6.Format(DataKonv.IkkeNull(rs("Dato").Value), "Short Date")

                ' WkrPrint must be initialised with these BID and RID values before its name,
                ' phone and address properties are read.
                WkrPrint.IniWorker(rs("BID").Value, rs("RID").Value)
                dlgNavn = WkrPrint.WkrFullName
                If WkrPrint.Tel1 <> "" Then dlgTLF = "Tlf: " & WkrPrint.Tel1
                ' Address lines are joined as "Adr1, Adr2" when both exist. Otherwise whichever
                ' one is non-empty is used, and dlgADR1 stays empty when both are empty.
                If WkrPrint.Adr1 <> "" Then
                    dlgADR1 = WkrPrint.Adr1
                    If WkrPrint.Adr2 <> "" Then dlgADR1 = WkrPrint.Adr1 & ", " & WkrPrint.Adr2
                Else
                    If WkrPrint.Adr2 <> "" Then dlgADR1 = WkrPrint.Adr2
                End If
                dlgADR2 = WkrPrint.PostNo & " " & WkrPrint.PostAdr

                dgn = DataKonv.IkkeNull(rs("PasDiagnose").Value)
                ICD10 = DataKonv.IkkeNull(rs("PasICD10").Value)
                newpat = rs("NyPasient").Value
                prevDentist = DataKonv.IkkeNull(rs("PasForrigeTannlege").Value)
                issueDate = DataKonv.IkkeNull(rs("PasFrikortDato").Value)
                ' A non-empty free-card date sets passBarn. That flag later changes which parts
                ' are produced and whether the grand total is filled in.
                If issueDate <> "" Then passBarn = True
                issuedBy = DataKonv.IkkeNull(rs("PasFrikortTrygdekontor").Value)

                ' DirekteOppgjor picks the refund column per line (FKHon when true, FKHon1 when
                ' false) and also feeds the part selection below.
                FraPasientprosent = rs("DirekteOppgjor").Value
                regType = NoRefTypeLangTekst(DataKonv.IkkeNullTall(rs("Regningtype").Value))
            End If

            'TegnProsess
            skj = "SELECT COUNT(*) FROM Journal WHERE Journal.TVRID = " & CStr(TVkode) & " AND Kode NOT IN (32000,32001,22400)"
            ' Number of 19-line pages the claim's rows would fill, rounded up. For example, 25
            ' rows gives (25-1)\19+1 = 2, and 19 rows gives 1. The same three Kode values are
            ' excluded here and in the line query.
            Dim j As Integer = (CInt(sqlGet(skj, True, Nothing)) - 1) \ 19 + 1
            rs.Close()
            rs = New Recordset
            skj = "SELECT * FROM Journal WHERE Journal.TVRID = " & CStr(TVkode) & " AND Kode NOT IN (32000,32001,22400)"
            rs.Open(skj, AdoCon)
            refusTot = 0
            egetTot = 0
            i = 1
            ' Fills the line arrays in recordset order. It stops with a warning when a 20th row
            ' arrives, so rows past 19 are left out of both the form and the totals.
            While TVkode > 0 AndAlso Not (rs.EOF)
                If i > 19 Then
                    UserMessage.ShowWarning("Flere enn " & CStr(19) & " behandlingslinjer funnet")
                    Exit While
                End If
                dato(i) = VB6.Format(DataKonv.IkkeNull(rs("Dato").Value), "Short Date")
                tann(i) = DataKonv.IkkeNull(rs("Tann").Value)
                tid(i) = DataKonv.IkkeNull(rs("TidsDebTid").Value)
                text(i) = DataKonv.IkkeNull(rs("TakstIDRef").Value)
                ' Codes whose rate counts units get a multiplier suffix when CodeX is above 1. For
                ' example, CodeX 3 gives "(x3)".
                If JOURNAL1.RateUsesNoOf(CInt(DataKonv.IkkeNullTall(rs("kode").Value))) And DataKonv.IkkeNullTall(rs("CodeX").Value) > 1 Then
                    text(i) = text(i) & " (x" & CStr(rs("CodeX").Value) & ")"
                End If
                ' The rate, refund and own share are kept as strings and converted back with CDec
                ' for the sums.
                sats(i) = DataKonv.IkkeNullTall(rs("FKHon2").Value)
                If FraPasientprosent Then
                    refus(i) = DataKonv.IkkeNullTall(rs("FKHon").Value)
                Else
                    refus(i) = DataKonv.IkkeNullTall(rs("FKHon1").Value)
                End If
                ' Own share is the rate minus the refund. With a rate of 500 and a refund of 350
                ' it is 150, and 350 and 150 are added to refusTot and egetTot.
                eget(i) = CDec(sats(i)) - CDec(refus(i))
                refusTot = refusTot + CDec(refus(i))
                egetTot = egetTot + CDec(eget(i))
                i = i + 1
                rs.MoveNext()
            End While
            rs.Close()
            rs = Nothing
            jID = CStr(TVkode)

            If objPas.ContactType = -32000 Then
                firstExec = True
            Else
                If FraPasientprosent Then
                    If passBarn Then
                        firstExec = True
                    Else
                        secondExec = True
                    End If
                Else
                    If passBarn Then
                        firstExec = True
                    Else
                        firstExec = True
                        secondExec = True
                    End If
                End If
            End If
        Else
            ' Without a journal ID both parts are produced, and only document name, copy marker
            ' and run are applied to them.
            firstExec = True
            secondExec = True
        End If  'jrid

        Dim rpt2 As New rptNoTRefusjon07
        rpt = New rptNoTRefusjon07
        If firstExec Then
            With rpt2
                If jrID > 0 Then
                    .ID = jID
                    .Detail.Tag = regType

                    .lblName.Text = pn
                    .lblSSN.Text = ssn
                    .lblAddress.Text = adr
                    .lblCounty.Text = kom
                    .lblDiagnosis.Text = dgn
                    .lblICD10.Text = ICD10
                    If newpat Then
                        .imgNewPatCheck.Visible = True
                    Else
                        .imgNewPatCheck.Visible = False
                    End If
                    .lblPrevDentistName.Text = prevDentist
                    .lblIssueDate.Text = issueDate
                    .lblIssuedBy.Text = issuedBy

                    ' Binds each line's values to report fields named after the detail controls. A
                    ' date field is bound only for slots that have a date, so empty slots never
                    ' reach Date.Parse. The other columns are bound for all 19 slots, with empty
                    ' strings where there is no row.
                    For i = 1 To 19
                        If dato(i) <> "" Then
                            .Fields.Add("txtDate" & CStr(i))
                            ' The stored short-date text is parsed and reformatted with the
                            ' current culture's short date pattern.
                            .Fields("txtDate" & CStr(i)).Value = Date.Parse(dato(i).ToString).ToShortDateString
                            .Detail.Controls("txtDate" & CStr(i)).DataField = "txtDate" & CStr(i)
                        End If
                        .Fields.Add("txtTooth" & CStr(i))
                        .Fields("txtTooth" & CStr(i)).Value = tann(i)
                        .Detail.Controls("txtTooth" & CStr(i)).DataField = "txtTooth" & CStr(i)
                        .Fields.Add("txtTime" & CStr(i))
                        .Fields("txtTime" & CStr(i)).Value = tid(i)
                        .Detail.Controls("txtTime" & CStr(i)).DataField = "txtTime" & CStr(i)
                        .Fields.Add("txtText" & CStr(i))
                        .Fields("txtText" & CStr(i)).Value = text(i)
                        .Detail.Controls("txtText" & CStr(i)).DataField = "txtText" & CStr(i)
                        .Fields.Add("txtRate" & CStr(i))
                        .Fields("txtRate" & CStr(i)).Value = sats(i)
                        .Detail.Controls("txtRate" & CStr(i)).DataField = "txtRate" & CStr(i)
                        .Fields.Add("txtRefund" & CStr(i))
                        .Fields("txtRefund" & CStr(i)).Value = refus(i)
                        .Detail.Controls("txtRefund" & CStr(i)).DataField = "txtRefund" & CStr(i)
                        .Fields.Add("txtOwnRisk" & CStr(i))
                        .Fields("txtOwnRisk" & CStr(i)).Value = eget(i)
                        .Detail.Controls("txtOwnRisk" & CStr(i)).DataField = "txtOwnRisk" & CStr(i)
                    Next i
                    .txtSumRefund.Text = CStr(refusTot)
                    .txtSumOwnRisk.Text = CStr(egetTot)
                    ' The grand total of refund plus own share is shown only when a free-card date
                    ' exists. Otherwise the total box keeps its design-time text.
                    If passBarn Then .txtSumTotal.Text = CStr(refusTot + egetTot)

                    .lblDate.Text = dlgDato
                    .lblDentistName.Text = dlgNavn
                    .lblDentistTel.Text = dlgTLF
                    .lblDentistAddress.Text = dlgADR1
                    .lblDentistPostOffice.Text = dlgADR2
                    .lblID.Text = "ID: " & jID
                End If
                .Document.Name = "Trygderefusjonsskjema NAV 05-06.12 - Del I"
                .imgCopyI.Visible = True
                .imgCopyII.Visible = False
                ' The report is run after every field is set, so the rendered pages hold these
                ' values before printing or returning.
                .Run()
                SkrivNoTrygdSkjema = rpt2
                ' The print job name carries the part number and the claim ID.
                If PrintRpt Then Call PrintUI.PrintReport(rpt2, "NAV05-06.12-I_ID" & jID, PrintType.SELECTED_PAGE)
            End With
            rpt2 = Nothing
            ' Lets pending window messages be handled between generating and printing the two
            ' parts.
            System.Windows.Forms.Application.DoEvents()
        End If

        If secondExec Then
            With rpt
                If jrID > 0 Then
                    .ID = jID
                    .Detail.Tag = regType
                    .lblName.Text = pn
                    .lblSSN.Text = ssn
                    .lblAddress.Text = adr
                    .lblCounty.Text = kom
                    .lblDiagnosis.Text = dgn
                    .lblICD10.Text = ICD10
                    If newpat Then
                        .imgNewPatCheck.Visible = True
                    Else
                        .imgNewPatCheck.Visible = False
                    End If
                    .lblPrevDentistName.Text = prevDentist
                    .lblIssueDate.Text = issueDate
                    .lblIssuedBy.Text = issuedBy

                    For i = 1 To 19
                        If dato(i) <> "" Then
                            .Fields.Add("txtDate" & CStr(i))
                            .Fields("txtDate" & CStr(i)).Value = Date.Parse(dato(i).ToString).ToShortDateString
                            .Detail.Controls("txtDate" & CStr(i)).DataField = "txtDate" & CStr(i)
                        End If
                        .Fields.Add("txtTooth" & CStr(i))
                        .Fields("txtTooth" & CStr(i)).Value = tann(i)
                        .Detail.Controls("txtTooth" & CStr(i)).DataField = "txtTooth" & CStr(i)
                        .Fields.Add("txtTime" & CStr(i))
                        .Fields("txtTime" & CStr(i)).Value = tid(i)
                        .Detail.Controls("txtTime" & CStr(i)).DataField = "txtTime" & CStr(i)
                        .Fields.Add("txtText" & CStr(i))
                        .Fields("txtText" & CStr(i)).Value = text(i)
                        .Detail.Controls("txtText" & CStr(i)).DataField = "txtText" & CStr(i)
                        .Fields.Add("txtRate" & CStr(i))
                        .Fields("txtRate" & CStr(i)).Value = sats(i)
                        .Detail.Controls("txtRate" & CStr(i)).DataField = "txtRate" & CStr(i)
                        .Fields.Add("txtRefund" & CStr(i))
                        .Fields("txtRefund" & CStr(i)).Value = refus(i)
                        .Detail.Controls("txtRefund" & CStr(i)).DataField = "txtRefund" & CStr(i)
                        .Fields.Add("txtOwnRisk" & CStr(i))
                        .Fields("txtOwnRisk" & CStr(i)).Value = eget(i)
                        .Detail.Controls("txtOwnRisk" & CStr(i)).DataField = "txtOwnRisk" & CStr(i)
                    Next i
                    .txtSumRefund.Text = CStr(refusTot)
                    .txtSumOwnRisk.Text = CStr(egetTot)
                    If passBarn Then .txtSumTotal.Text = CStr(refusTot + egetTot)

                    .lblDate.Text = dlgDato
                    .lblDentistName.Text = dlgNavn
                    .lblDentistTel.Text = dlgTLF
                    .lblDentistAddress.Text = dlgADR1
                    .lblDentistPostOffice.Text = dlgADR2
                    .lblID.Text = "ID: " & jID
                End If
                .Document.Name = "Trygderefusjonsskjema NAV 05-06.12 - Del II"
                .imgCopyI.Visible = False
                .imgCopyII.Visible = True
                .Run()
                If Not firstExec Then SkrivNoTrygdSkjema = rpt
                If PrintRpt Then Call PrintUI.PrintReport(rpt, "NAV05-06.12-II_ID" & jID, PrintType.SELECTED_PAGE)
            End With
            rpt = Nothing
            System.Windows.Forms.Application.DoEvents()
        End If

        Exit Function
' The error is reported under this method's name and an open recordset is closed. The function
' then returns whatever result was last assigned: the empty default or part I.
Feil:
        Call VisErr("Norsk.SkrivNoTrygdSkjema")
        If Not rs Is Nothing AndAlso rs.State <> ObjectStateEnum.adStateClosed Then rs.Close()
    End Function

End Module
