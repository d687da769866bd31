' Builds print previews of two NAV claim forms for dental treatment, as part of the shared Norsk
' module. The orthodontic form is previewed without any data filled in. The occupational-injury
' form is filled from one journal entry in a fixed order: the patient row reached through
' Journal.PID, the linked TSoknad application with its injury details, the dentist loaded into the
' shared WkrPrint object, and then the application's journal lines ordered by date. Each line
' becomes one of at most 14 table rows, and its fees are added to practitioner, lab and total
' sums. All collected strings are then copied into report labels and bound fields before
' PrintUI.PrintReport opens the preview.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Imports OPUS.UI.General

Partial Public Module Norsk




    ''' <summary>
    ''' Creates the orthodontic report, sets only its document name and opens it as a preview, so
    ''' every field on the form is printed blank.
    ''' </summary>
    Public Sub SkrivNoTrygdSoknadOrto(ByVal jrID As Integer)
        Dim rpt As rptNoTSoknadOrto = New rptNoTSoknadOrto()
        With rpt
            .Document.Name = "Dekning av utgifter til tannregulering NAV 05-06.10"
            PrintUI.PrintReport(rpt, "NAV05-06.10", PrintType.Preview)
        End With
    End Sub

    ''' <summary>
    ''' Reads all data into local strings and arrays first and only then fills the report, so a jrID
    ''' of zero or below still previews an empty form with just the document name set.
    ''' </summary>
    Public Sub SkrivNoTrygdSoknadYrkesskade(ByVal jrID As Integer)
        Dim rstemp As ADODB.Recordset
        Dim SQLQuery As String = ""
        Dim teksten As String = ""
        Dim linjeantall As Integer
        Dim tannLinjeAntall As Integer
        Dim i As Integer
        Dim ii As Integer
        Dim iii As Integer
        Dim tann As Decimal
        Dim KSum As Decimal
        Dim TSID As Integer
        Dim behGodkjent As Boolean
        Dim totalLabKostnad As Decimal
        Dim totalFHKostnad As Decimal
        Dim totalKostnad As Decimal
        Dim forsteUgBeh As String = ""
        Dim sisteUgBeh As String = ""
        Dim klientnavn As String = ""
        Dim klientfnr As String = ""
        Dim klientkomm As String = ""
        Dim tannl As String = ""
        Dim tannladresse1 As String = ""
        Dim tannlkomm As String = ""
        Dim tannlpoststed As String = ""
        Dim tannltelefon As String = ""
        Dim dato As String = ""
        Dim yrkesskadeDato As String = ""
        Dim yrkesskadeBeskrivelse1 As String = ""
        Dim yrkesskadeBeskrivelse2 As String = ""
        Dim yrkesskadeDefFraFor As Boolean
        Dim yrkesskadeDefFraForBeskr As String = ""
        Dim yrkesskadeRotBehFraFor As Boolean
        Dim yrkesskadeRotBehFraForBeskr As String = ""
        Dim yrkesskadeBeskrivelse3 As String = ""
        Dim behandlingsforslag1 As String = ""
        Dim behandlingsforslag2 As String = ""
        Dim behandlingsforslag3 As String = ""
        Dim behandlingsforslag4 As String = ""
        Dim behandlingsforslag5 As String = ""
        Dim fremtidigBehandlingsforslag As String = ""
        Dim notater As String = ""
        Dim soknadIDTekst As String = ""

        ' Each table column is an array indexed 1 to 14 (slot 0 is never written), matching the 14
        ' rows of the printed form; unset slots stay Nothing and print as blank cells.
        Dim tand(14) As String
        Dim dato2(14) As String
        Dim min(14) As String
        Dim anm(14) As String
        Dim antall(14) As String
        Dim takst(14) As String
        Dim totalAvg(14) As String
        Dim beh(14) As String
        Dim honorar(14) As String

        Dim fhSum As String = ""
        Dim labSum As String = ""
        Dim totalSum As String = ""
        Dim legeJournalIDTekst As String = ""

        If jrID > 0 Then
            rstemp = New ADODB.Recordset
            SQLQuery = "SELECT Patient.* " & _
                    "FROM Patient " & _
                    "LEFT JOIN Journal ON Patient.ActorID = Journal.PID " & _
                    "WHERE Journal.ID = " & jrID
            rstemp.Open(SQLQuery, AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
            If Not rstemp.EOF Then
                klientnavn = IkkeNull(rstemp.Fields("Lastname").Value) & ", " & IkkeNull(rstemp.Fields("Firstname").Value)
                ' The identity number is the birth date formatted as ddmmyy followed by
                ' PersonalNo, for example a 1985-03-07 birth date and PersonalNo 12345 give
                ' "070385 12345".
                klientfnr = VB6.Format(IkkeNull(rstemp.Fields("BirthDate").Value), "ddmmyy") & " " & IkkeNull(rstemp.Fields("PersonalNo").Value)
                teksten = IkkeNull(rstemp.Fields("Address1").Value) & " " & IkkeNull(rstemp.Fields("PostalCode").Value) & " " & rstemp.Fields("City").Value
                ' The municipality name is looked up from MunicipalityCode when present; otherwise
                ' it falls back to a lookup by postal code.
                If Not IsDBNull(rstemp.Fields("MunicipalityCode").Value) Then
                    klientkomm = KommNavnAvKommnr(rstemp.Fields("MunicipalityCode").Value)
                Else
                    klientkomm = KommNavnAvPostnr(IkkeNull(rstemp.Fields("PostalCode").Value))
                End If
            End If
            rstemp.Close()
            rstemp = New ADODB.Recordset
            ' Joins through Journal.TSID, so the application row is the one linked to this journal
            ' entry; Journal.BID and RID identify the treating dentist.
            SQLQuery = "SELECT TSoknad.*, Journal.BID, Journal.RID, Journal.Dato " & _
                "FROM TSoknad " & _
                "LEFT JOIN Journal ON TSoknad.ID = Journal.TSID " & _
                "WHERE Journal.ID = " & jrID
            rstemp.Open(SQLQuery, AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)

            If Not rstemp.EOF Then
                TSID = IkkeNullTall(rstemp.Fields("ID").Value)
                dato = VB6.Format(IkkeNull(rstemp.Fields("Dato").Value), "Short Date")
                ' WkrPrint is shared, so it is pointed at the journal's dentist only long enough
                ' to copy that dentist's name, phone and address into locals.
                WkrPrint.IniWorker(IkkeNullTall(rstemp.Fields("BID").Value), IkkeNullTall(rstemp.Fields("RID").Value))
                tannl = WkrPrint.WkrFullName
                If WkrPrint.Tel1 <> "" Then
                    tannltelefon = "Tlf: " & WkrPrint.Tel1
                End If
                ' Address joining: if both lines are set the result is "Adr1, Adr2", if only one
                ' is set that one is used, and if neither is set it stays empty.
                If WkrPrint.Adr1 <> "" Then
                    tannladresse1 = WkrPrint.Adr1
                    If WkrPrint.Adr2 <> "" Then
                        tannladresse1 = WkrPrint.Adr1 & ", " & WkrPrint.Adr2
                    End If
                ElseIf WkrPrint.Adr2 <> "" Then
                    tannladresse1 = WkrPrint.Adr2
                End If
                tannlpoststed = WkrPrint.PostNo & " " & WkrPrint.PostAdr
                tannlkomm = WkrPrint.PostAdr
                ' Points WkrPrint back at the pubWID/pubCID worker once the dentist fields have
                ' been copied.
                WkrPrint.IniWorker(pubWID, pubCID)
                yrkesskadeDato = VB6.Format(IkkeNull(rstemp.Fields("YSkadeDato").Value), "Short Date")
                yrkesskadeBeskrivelse1 = IkkeNull(rstemp.Fields("YSkadeBeskr1").Value)
                yrkesskadeBeskrivelse2 = IkkeNull(rstemp.Fields("YSkadeBeskr2").Value)
                yrkesskadeDefFraFor = rstemp.Fields("YSkadeDefFraFor").Value
                yrkesskadeDefFraForBeskr = IkkeNull(rstemp.Fields("YSkadeDefFraForBeskr").Value)
                yrkesskadeRotBehFraFor = rstemp.Fields("YSkadeEndoFraFor").Value
                yrkesskadeRotBehFraForBeskr = IkkeNull(rstemp.Fields("YSkadeEndoFraForBeskr").Value)
                yrkesskadeBeskrivelse3 = IkkeNull(rstemp.Fields("YSkadeBeskr3").Value)
                behandlingsforslag1 = IkkeNull(rstemp.Fields("YSkadeBeh1").Value)
                behandlingsforslag2 = IkkeNull(rstemp.Fields("YSkadeBeh2").Value)
                behandlingsforslag3 = IkkeNull(rstemp.Fields("YSkadeBeh3").Value)
                behandlingsforslag4 = IkkeNull(rstemp.Fields("YSkadeBeh4").Value)
                behandlingsforslag5 = IkkeNull(rstemp.Fields("YSkadeBeh5").Value)
                fremtidigBehandlingsforslag = IkkeNull(rstemp.Fields("YSkadeBeh6").Value)
                notater = IkkeNull(rstemp.Fields("YSkadeVedleggMerknader").Value)
            End If

            ' If no application row matched, TSID stays 0 and both line queries run with TSID = 0;
            ' the same filter (excluded codes, Skjult = 0) is used here and in the line query
            ' below.
            SQLQuery = "SELECT COUNT(*) FROM Journal WHERE Journal.TSID = " & TSID & " AND Kode NOT IN (22301,22304) AND Skjult = 0"
            tannLinjeAntall = sqlGet(SQLQuery, True, Nothing)
            ' Number of 14-row pages needed, for example 30 lines give ((30 - 1) \ 14) + 1 = 3.
            linjeantall = ((tannLinjeAntall - 1) \ 14) + 1
            rstemp.Close()
            rstemp = New ADODB.Recordset
            SQLQuery = "SELECT * " & _
                 "FROM Journal " & _
                 "WHERE Journal.TSID = " & TSID & " AND Kode NOT IN (22301,22304) AND Skjult = 0 ORDER BY Dato"
            rstemp.Open(SQLQuery, AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)

            i = 1
            Do While Not rstemp.EOF

                ' A 15th matching line triggers a warning and ends the loop, so only the first 14
                ' lines by date reach the form and the totals.
                If i > 14 Then
                    UserMessage.ShowWarning("Flere enn " & 14 & " behandlingslinjer funnet")
                    Exit Do
                End If

                takst(i) = IkkeNull(rstemp.Fields("TakstIDRef").Value)

                'Finn evnt. 1. Ug.Beh.
                If IkkeNull(rstemp.Fields("Status").Value) = "U" And TakstNrErBeh(takst(i)) Then
                    behGodkjent = True
                    If forsteUgBeh = "" Then forsteUgBeh = Format(IkkeNull(rstemp.Fields("Dato").Value), "Short Date")
                    sisteUgBeh = Format(IkkeNull(rstemp.Fields("Dato").Value), "Short Date")
                End If

                dato2(i) = VB6.Format(IkkeNull(rstemp.Fields("Dato").Value), "Short Date")
                tand(i) = IkkeNull(rstemp.Fields("Tann").Value)
                min(i) = IkkeNull(rstemp.Fields("TidsDebTid").Value)

                ii = IkkeNullTall(rstemp.Fields("CodeX").Value)
                iii = IkkeNullTall(rstemp.Fields("TidsDebTid").Value)
                ' Three pricing modes: count-based rates show the count and a per-unit price,
                ' time-based lines show minutes and an hourly rate, and all other lines show
                ' FKHon2 as a flat price.
                If RateUsesNoOf(IkkeNullTall(rstemp.Fields("kode").Value)) Then
                    If ii > 0 Then
                        ' The marker " (count á" is stored so the remark text can be cut before it
                        ' further down.
                        legeJournalIDTekst = " (" & rstemp.Fields("CodeX").Value & " á"
                    Else
                        legeJournalIDTekst = ""
                    End If
                    If ii > 1 Then
                        antall(i) = ii
                        ' For example, FKHon2 of 600 with a count of 3 gives a unit price of 200;
                        ' a count of 0 or 1 leaves both cells blank.
                        beh(i) = IkkeNullTall(rstemp.Fields("FKHon2").Value) / ii
                    End If
                ElseIf iii > 0 Then
                    ' min(i) first holds the raw TidsDebTid text and is replaced here by the
                    ' integer minutes when they are above zero.
                    min(i) = iii
                    tann = IkkeNullTall(rstemp.Fields("FkHonTime").Value)
                    If tann = 0 Then
                        ' If no hourly rate is stored, it is derived from the line fee, for
                        ' example FKHon2 of 900 over 45 minutes gives Round(900 * 60 / 45) = 1200
                        ' per hour.
                        tann = Math.Round(IkkeNullTall(rstemp.Fields("FKHon2").Value) * 60 / iii)
                    End If
                    totalAvg(i) = tann
                Else
                    beh(i) = IkkeNullTall(rstemp.Fields("FKHon2").Value)
                End If

                ' UtskTekst is preferred over Tekst whenever it is not null, and either one is cut
                ' to 60 characters to fit the remark column.
                If IsDBNull(rstemp.Fields("UtskTekst").Value) Then
                    anm(i) = VB.Left(IkkeNull(rstemp.Fields("Tekst").Value), 60)
                Else
                    anm(i) = VB.Left(IkkeNull(rstemp.Fields("UtskTekst").Value), 60)
                End If
                If legeJournalIDTekst <> "" Then
                    ' When the marker is found, the remark keeps the text before it plus the
                    ' marker's leading space, so the count text is not printed twice.
                    ii = InStr(1, anm(i), legeJournalIDTekst)
                    If ii > 0 Then
                        anm(i) = VB.Left(anm(i), ii)
                    End If
                End If

                ' Only lines with a positive Kode add to the sums; debit type F or D takes the fee
                ' from FKHon, and any other value takes it from FKHon1.
                If IkkeNullTall(rstemp.Fields("Kode").Value) > 0 Then
                    Dim deb As Object
                    deb = IkkeNull(rstemp.Fields("Debitering").Value)
                    If (deb = "F") OrElse (deb = "D") Then
                        tann = IkkeNullTall(rstemp.Fields("FKHon").Value)
                    Else
                        tann = IkkeNullTall(rstemp.Fields("FKHon1").Value)
                    End If
                    ' For these two codes the amount is counted as a lab cost: it goes into KSum
                    ' and the fee cell stays blank, while the total still includes it. For
                    ' example, 1500 on such a line adds 1500 to the lab sum and the total but
                    ' nothing to the practitioner sum.
                    Select Case rstemp.Fields("kode").Value
                        Case 27500, 29397
                            KSum = tann
                            tann = 0
                        Case Else
                            KSum = 0
                    End Select
                    If tann <> 0 Then
                        honorar(i) = tann
                    End If
                    totalLabKostnad = totalLabKostnad + KSum
                    totalFHKostnad = totalFHKostnad + tann
                    totalKostnad = totalKostnad + tann + KSum
                End If

                i = i + 1
                rstemp.MoveNext()

            Loop

            ' Sums of zero leave their strings empty, so the form shows a blank rather than 0.
            If totalFHKostnad <> 0 Then
                fhSum = totalFHKostnad
            End If
            If totalLabKostnad <> 0 Then
                labSum = totalLabKostnad
            End If
            If totalKostnad <> 0 Then
                totalSum = totalKostnad
            End If

            rstemp.Close()
            rstemp = Nothing

            ' Set only after the lines are read; when jrID is 0 or below it stays empty.
            soknadIDTekst = "ID: " & TSID
        End If

        Dim rpt As rptNoTSoknadYrkesskade = New rptNoTSoknadYrkesskade
        With rpt
            .Document.Name = "Tannlegeerklæring og søknad ved yrkesskade NAV 13-00.08"
            If jrID > 0 Then
                .lblName.Text = klientnavn
                .lblSSN.Text = klientfnr
                .lblCounty.Text = klientkomm
                .lblDateInjury.Text = yrkesskadeDato
                .lblName2.Text = klientnavn
                .lblSSN2.Text = klientfnr
                .lblCounty2.Text = klientkomm
                .lblDateInjury2.Text = yrkesskadeDato
                .lblBeskrivelse1.Text = yrkesskadeBeskrivelse1
                .lblBeskrivelse2.Text = yrkesskadeBeskrivelse2
                ' Exactly one of the yes/no checkbox images is made visible, and the description
                ' text is filled only for yes.
                If yrkesskadeDefFraFor Then
                    .imgDefFraForJa.Visible = True
                    .lblDefFraForBeskrivelse.Text = yrkesskadeDefFraForBeskr
                Else
                    .imgDefFraForNei.Visible = True
                End If
                If yrkesskadeRotBehFraFor Then
                    .imgRotBehFraForJa.Visible = True
                    .lblRotBehFraForBeskrivelse.Text = yrkesskadeRotBehFraForBeskr
                Else
                    .imgRotBehFraForNei.Visible = True
                End If
                .lblStorreBehBeskrivelse.Text = yrkesskadeBeskrivelse3
                .lblBehForslag1.Text = behandlingsforslag1
                .lblBehForslag2.Text = behandlingsforslag2
                .lblBehForslag3.Text = behandlingsforslag3
                .lblBehForslag4.Text = behandlingsforslag4
                .lblBehForslag5.Text = behandlingsforslag5
                .lblFremtidigBehForslag.Text = fremtidigBehandlingsforslag
                ' The treatment period dates are filled only when at least one completed treatment
                ' line was found.
                If behGodkjent Then
                    .imgTreatmentFinishedYes.Visible = True
                    .lblDateFrom.Text = forsteUgBeh
                    .lblDateTo.Text = sisteUgBeh
                Else
                    .imgTreatmentFinishedNo.Visible = True
                End If
                .lblDatePlanned.Text = dato

                ' For each of the 14 rows a report field named after the control (for example
                ' "txtTooth3") is added, given the row's value and bound to the detail control of
                ' the same name; the control names must exist on the report or the lookup fails.
                For i = 1 To 14
                    .Fields.Add("txtTooth" & i)
                    .Fields("txtTooth" & i).Value = tand(i)
                    .Detail.Controls("txtTooth" & i).DataField = "txtTooth" & i
                    .Fields.Add("txtRate" & i)
                    .Fields("txtRate" & i).Value = takst(i)
                    .Detail.Controls("txtRate" & i).DataField = "txtRate" & i
                    .Fields.Add("txtTime" & i)
                    .Fields("txtTime" & i).Value = totalAvg(i)
                    .Detail.Controls("txtTime" & i).DataField = "txtTime" & i
                    .Fields.Add("txtMinutes" & i)
                    .Fields("txtMinutes" & i).Value = min(i)
                    .Detail.Controls("txtMinutes" & i).DataField = "txtMinutes" & i
                    .Fields.Add("txtPrice" & i)
                    .Fields("txtPrice" & i).Value = beh(i)
                    .Detail.Controls("txtPrice" & i).DataField = "txtPrice" & i
                    .Fields.Add("txtText" & i)
                    .Fields("txtText" & i).Value = anm(i)
                    .Detail.Controls("txtText" & i).DataField = "txtText" & i
                    .Fields.Add("txtFee" & i)
                    .Fields("txtFee" & i).Value = honorar(i)
                    .Detail.Controls("txtFee" & i).DataField = "txtFee" & i
                Next
                .txtSumHon.Text = fhSum
                .txtSumLab.Text = labSum
                .txtSumTotal.Text = totalSum
                .lblNotes.Text = notater
                .lblDate.Text = dato

                .lblDentist.Text = tannl
                .lblDentistTel.Text = tannltelefon
                .lblDentistAddress.Text = tannladresse1
                .lblDentistPostoffice.Text = tannlpoststed
                .lblDentistPostalOffice.Text = tannlkomm

                .lblID1.Text = soknadIDTekst
                .lblID2.Text = soknadIDTekst
                .lblID3.Text = soknadIDTekst
            End If
            ' soknadIDTekst already starts with "ID: ", so TSID 57 gives the name
            ' "NAV13-00.08_IDID: 57", and an empty jrID gives "NAV13-00.08_ID".
            PrintUI.PrintReport(rpt, "NAV13-00.08_ID" & soknadIDTekst, PrintType.Preview)
        End With
        rpt = Nothing
    End Sub

End Module
