' Builds and prints an application form for support towards dental treatment from the database
' data of one journal entry. With a journal ID above zero, it reads the patient, the application
' record linked to that entry and the treating worker. It then reads up to 14 visible treatment
' lines and fills row arrays and fee totals. Finally it copies all this onto the report's labels,
' check images and per-row bound fields, and sends the report straight to print. With no ID, a
' blank form is printed.
Option Strict Off
Option Explicit On

Imports OPUS.UI.General
Imports Microsoft.VisualBasic.Compatibility

Partial Public Module Norsk



    ''' <summary>
    ''' Takes the journal entry ID; only values above zero lead to any database reads, so zero or a
    ''' negative ID prints the empty form with just the document name set.
    ''' </summary>
    Public Sub SkrivNoTrygdSoknadStonadBidrag(ByVal jrID As Integer)
'***************************************************************************************
' SkrivNoTrygd = Trykking av Norsk trygd Rapportutskrift
'           04.09.2011 : Opprettet og utviklet for NAV 05-22.10
'***************************************************************************************
        Dim rs As ADODB.Recordset
        Dim sSQL As String = ""
        Dim tSkjema As Integer
        Dim l As Integer
        Dim X As Integer
        Dim i As Integer  'Tell antall linjer
        Dim nCurRevisjon As Integer
        Dim nPos As Integer
        Dim nFkLab As Decimal
        Dim nFkHon As Decimal
        Dim nTotFkLab As Decimal = 0
        Dim nTotFkHon As Decimal = 0
        Dim nTotFkMat As Decimal = 0
        Dim DebType As Object
        Dim innNo As Integer
        Dim mKode As Double
        Dim CodeX As String = ""
        Dim n As Decimal
        Dim rekv_Name As String = ""
        Dim rekv_SSN As String = ""
        Dim rekv_Address As String = ""
        Dim rekv_Municipality As String = ""
        Dim wkr_Name As String = ""
        Dim wkr_FullName As String = ""
        Dim wkr_Address As String = ""
        Dim wkr_PostAdr As String = ""
        Dim wkr_Tel1 As String = ""
        Dim pasDate As String = ""
        Dim pasEDate As String = ""
        Dim pasNewDentist As Boolean = False
        Dim PasPrevDent As String = ""
        Dim pasPrevMunicip As String = ""
        Dim pasKode As String = ""
        Dim pasDiagnosis As String = ""
        Dim pasReason As String = ""
        Dim pasDoneDate As String = ""
        Dim pasDentalHealth As Integer = 0
        Dim pasIllness As Boolean = False
        Dim pasHygiene As Integer = 0
        Dim pasStatus As String = ""
        Dim pasNursing As Boolean = False
        Dim pasTxTxt As String = ""
        Dim vedleggNorrador As Boolean = False
        Dim vedleggModeller As Boolean = False
        Dim vedleggLegeErklaring As Boolean = False
        Dim vedleggFoto As Boolean = False
        Dim vedleggAnnet As String = ""
        Dim pasSamtykkeVedtakSendes As Boolean = False
        Dim mUtfort As Boolean = False
        ' Row arrays are declared with upper bound 14 and filled from index 1, so slot 0 is never
        ' used; unfilled slots stay Nothing and print as empty cells.
        Dim pasDateArr(14) As String
        Dim pasToothArr(14) As String
        Dim pasHTimeArr(14) As String
        Dim pasFKHonArr(14) As String
        Dim pasRateArr(14) As String
        Dim pasPriceArr(14) As String
        Dim pasFeeArr(14) As String
        Dim pasMinArr(14) As String
        Dim pasTextArr(14) As String
        Dim nTotFkHonStr As String = ""
        Dim nTotFkMatStr As String = ""
        Dim nTotFkLabStr As String = ""
        Dim journalID As String = ""
        Dim jrDato As String = ""

        ' All data gathering is skipped for a missing ID, leaving every string empty and every
        ' flag False for the report section below.
        If jrID > 0 Then
            '***********************************************************************************
            'Finn data og skriv ut rekvisisjonshode
            '***********************************************************************************
            rs = New ADODB.Recordset
            ' The WHERE on Journal.ID discards unmatched rows of the LEFT JOIN, so a patient is
            ' found only when the journal entry exists; otherwise the patient fields stay empty.
            sSQL = "SELECT Patient.* FROM Patient LEFT JOIN Journal ON Patient.ActorID = Journal.PID WHERE Journal.ID = " & jrID
            rs.Open(sSQL, AdoCon)
            If Not rs.EOF Then
                rekv_Name = IkkeNull(rs.Fields("Lastname").Value) & ", " & IkkeNull(rs.Fields("Firstname").Value)
                ' Birth date is reduced to six digits and followed by the personal number, e.g. a
                ' birth date in the format ddmmyy "010190" plus "12345" gives "010190 12345".
                rekv_SSN = VB6.Format(IkkeNull(rs.Fields("Birthdate").Value), "ddmmyy") & " " & IkkeNull(rs.Fields("PersonalNo").Value)
                rekv_Address = IkkeNull(rs.Fields("Address1").Value) & " " & IkkeNull(rs.Fields("PostalCode").Value) & " " & rs.Fields("City").Value
                ' Municipality name comes from the stored municipality code when present,
                ' otherwise it is looked up from the postal code.
                If Not IsDBNull(rs.Fields("MunicipalityCode").Value) Then
                    rekv_Municipality = POST.KommNavnAvKommnr(rs.Fields("MunicipalityCode").Value)
                Else
                    rekv_Municipality = POST.KommNavnAvPostnr(IkkeNull(rs.Fields("PostalCode").Value))
                End If
            End If
            rs.Close()
            rs = New ADODB.Recordset
            ' Reads the application record that the journal entry points to via TSID, together
            ' with the entry's worker IDs and date.
            sSQL = "SELECT TSoknad.*, Journal.BID, Journal.RID, Journal.Dato FROM TSoknad LEFT JOIN Journal ON TSoknad.ID = Journal.TSID WHERE Journal.ID = " & jrID
            rs.Open(sSQL, AdoCon)
            If Not rs.EOF Then
                ' tSkjema stays 0 when no application row is found, and the treatment-line queries
                ' below then filter on TSID = 0.
                tSkjema = CInt(IkkeNullTall(rs.Fields("ID").Value))
                jrDato = VB6.Format(IkkeNull(rs.Fields("Dato").Value), "Short Date")
                ' IniWorker loads the shared WkrPrint state for the entry's BID and RID; the name,
                ' phone and address must be copied out before the state is reset.
                WkrPrint.IniWorker(CInt(IkkeNullTall(rs.Fields("BID").Value)), CInt(IkkeNullTall(rs.Fields("RID").Value)))
                wkr_Name = WkrPrint.WkrName
                wkr_FullName = WkrPrint.WkrFullName
                wkr_Tel1 = WkrPrint.Tel1
                If WkrPrint.Adr1 <> "" Then
                    wkr_Address = WkrPrint.Adr1
                    ' Address parts are joined with ", " only when both exist, then postal number
                    ' and place are appended.
                    If WkrPrint.Adr2 <> "" Then wkr_Address = WkrPrint.Adr1 & ", " & WkrPrint.Adr2
                ElseIf WkrPrint.Adr2 <> "" Then
                    wkr_Address = WkrPrint.Adr2
                End If
                wkr_Address = wkr_Address & " " & WkrPrint.PostNo & " " & WkrPrint.PostAdr
                wkr_PostAdr = WkrPrint.PostAdr
                ' Restores WkrPrint to the current worker and clinic (pubWID, pubCID) so later
                ' printing does not keep the treating worker loaded here.
                WkrPrint.IniWorker(pubWID, pubCID)
                pasNewDentist = IkkeNullBool(rs.Fields("PasNy").Value)
                ' Previous dentist and municipality are read only for a patient marked as new.
                If pasNewDentist = True Then
                    PasPrevDent = CStr(IkkeNull(rs.Fields("PasForrigeTannlege").Value))
                    pasPrevMunicip = CStr(IkkeNull(rs.Fields("PasForrigeKommune").Value))
                End If
                pasKode = CStr(IkkeNull(rs.Fields("PasICD10").Value))
                pasDiagnosis = CStr(IkkeNull(rs.Fields("PasDiagnose").Value))
                pasReason = CStr(IkkeNull(rs.Fields("PasBegrunnelse").Value))
                pasDoneDate = VB6.Format(IkkeNull(rs.Fields("PasSistFerdigDato").Value), "Short Date")
                pasDentalHealth = CInt(IkkeNullTall(rs.Fields("PasTannhelse").Value))
                pasIllness = IkkeNullBool(rs.Fields("PasMedFodtLidelse").Value)
                pasHygiene = CInt(IkkeNullTall(rs.Fields("PasMunnHygiene").Value))
                pasStatus = CStr(IkkeNull(rs.Fields("PasTannStatus").Value))
                pasNursing = IkkeNullBool(rs.Fields("PasHarHjemmesykepleie").Value)
                pasTxTxt = CStr(IkkeNull(rs.Fields("PasBehAlternativer").Value))
                vedleggNorrador = IkkeNullBool(rs.Fields("VedleggNorrador").Value)
                vedleggModeller = IkkeNullBool(rs.Fields("VedleggModeller").Value)
                vedleggLegeErklaring = IkkeNullBool(rs.Fields("VedleggLegeErklaring").Value)
                vedleggFoto = IkkeNullBool(rs.Fields("VedleggFoto").Value)
                vedleggAnnet = CStr(IkkeNull(rs.Fields("VedleggAnnet").Value))
                pasSamtykkeVedtakSendes = IkkeNullBool(rs.Fields("PasSamtykkeVedtakSendes").Value)
            End If
            '********************************************************************************************
            'Har en gyldig søknadsID
            '********************************************************************************************

            sSQL = "SELECT COUNT(*) FROM Journal WHERE Journal.TSID = " & tSkjema & " AND Kode NOT IN (22301,22304) AND Skjult = 0"
            innNo = CInt(modODBC.sqlGet(sSQL, True, Nothing))
            nCurRevisjon = (innNo - 1) \ 14 + 1
            rs.Close()
            rs = New ADODB.Recordset
            ' Same filter as the count above, ordered by date so the first and last completed
            ' treatment dates come out in chronological order.
            sSQL = "SELECT * FROM Journal WHERE Journal.TSID = " & tSkjema & " AND Kode NOT IN (22301,22304) AND Skjult = 0 ORDER BY Dato"
            rs.Open(sSQL, AdoCon)
            i = 1
            Do While Not rs.EOF
                ' Stops at the 15th row with a warning because the form and arrays hold only 14
                ' lines; later rows are not shown or totalled.
                If i > 14 Then
                    OPUS.UI.General.UserMessage.ShowWarning("Flere enn " & CStr(14) & " behandlingslinjer funnet")
                    Exit Do
                End If
                pasRateArr(i) = CStr(IkkeNull(rs.Fields("TakstIDRef").Value))
                ' Only rows with status "U" whose rate is a treatment rate mark the treatment as
                ' done; pasDate keeps the first such date and pasEDate is overwritten each time,
                ' ending at the last.
                If IkkeNull(rs.Fields("Status").Value) = "U" And TakstNrErBeh(pasRateArr(i)) Then
                    mUtfort = True
                    If pasDate = "" Then
                        pasDate = VB6.Format(IkkeNull(rs.Fields("Dato").Value), "Short Date")
                    End If
                    pasEDate = VB6.Format(IkkeNull(rs.Fields("Dato").Value), "Short Date")
                End If
                pasDateArr(i) = VB6.Format(IkkeNull(rs.Fields("Dato").Value), "Short Date")
                pasToothArr(i) = CStr(IkkeNull(rs.Fields("Tann").Value))
                pasHTimeArr(i) = CStr(IkkeNull(rs.Fields("TidsDebTid").Value))
                ' X holds the count and l the minutes of the row; both become 0 when the column is
                ' null.
                X = CInt(IkkeNullTall(rs.Fields("CodeX").Value))
                l = CInt(IkkeNullTall(rs.Fields("TidsDebTid").Value))
                Dim isRateUsesNo As Boolean
                isRateUsesNo = JOURNAL1.RateUsesNoOf(CInt(IkkeNullTall(rs.Fields("kode").Value)))
                ' Rates priced per unit fill the count and unit price; other rates are priced by
                ' time, or use a fixed price when no minutes are recorded.
                If isRateUsesNo Then
                    'Antall
                    If X > 0 Then
                        ' CodeX is the text " (<count> á" used below to cut the count suffix off
                        ' the line text.
                        CodeX = " (" & CStr(rs.Fields("CodeX").Value) & " á"
                    Else
                        CodeX = ""
                    End If
                    ' Unit price is the total divided by the count, e.g. FKHon2 300 with X = 3
                    ' gives 100; a count of 1 leaves the price cell empty.
                    If X > 1 Then
                        pasMinArr(i) = CStr(X)
                        pasPriceArr(i) = CStr(IkkeNullTall(rs.Fields("FKHon2").Value) / X)
                    End If
                Else
                    'Minutt
                    If l > 0 Then
                        ' Replaces the raw minutes text read above with the integer value.
                        pasHTimeArr(i) = CStr(l)
                        n = CDec(IkkeNullTall(rs.Fields("FkHonTime").Value))
                        ' Without a stored hourly fee, one is derived from the line fee, e.g.
                        ' FKHon2 450 over l = 30 minutes gives 450 * 60 / 30 = 900.
                        If n = 0 Then n = CDec(Math.Round(IkkeNullTall(rs.Fields("FKHon2").Value) * 60 / l))
                        pasFKHonArr(i) = CStr(n)
                    Else
                        pasPriceArr(i) = CStr(IkkeNullTall(rs.Fields("FKHon2").Value))
                    End If
                End If
                ' Printed text is preferred over the journal text, and either is cut to 60
                ' characters.
                If IsDBNull(rs.Fields("UtskTekst").Value) Then
                    pasTextArr(i) = Left(CStr(IkkeNull(rs.Fields("Tekst").Value)), 60)
                Else
                    pasTextArr(i) = Left(CStr(IkkeNull(rs.Fields("UtskTekst").Value)), 60)
                End If
                ' Cuts the line text at the start of the count suffix, keeping the space before
                ' it, e.g. "Fylling (3 á 100)" with CodeX " (3 á" finds position 8 and keeps
                ' "Fylling ".
                If CodeX <> "" Then
                    nPos = InStr(1, pasTextArr(i), CodeX)
                    If nPos > 0 Then
                        pasTextArr(i) = Left(pasTextArr(i), nPos)
                    End If
                End If
                ' Only rows with a positive code add to fees and totals.
                If IkkeNullTall(rs.Fields("Kode").Value) > 0 Then
                    DebType = IkkeNull(rs.Fields("Debitering").Value)
                    ' Debiting type "F" or "D" takes the fee from FKHon; any other type, including
                    ' empty, uses FKHon1.
                    If DebType = "F" OrElse DebType = "D" Then
                        nFkHon = CDec(IkkeNullTall(rs.Fields("FKHon").Value))
                    Else
                        nFkHon = CDec(IkkeNullTall(rs.Fields("FKHon1").Value))
                    End If
                    mKode = IkkeNullTall(rs.Fields("kode").Value)
                    ' Codes 27500 and 29397 move their whole fee to the lab column, so they add to
                    ' the lab and grand totals but leave the row fee cell empty.
                    If mKode = 27500 Or mKode = 29397 Then
                        nFkLab = nFkHon
                        nFkHon = 0
                    Else
                        nFkLab = 0
                    End If
                    ' Zero fees are left as empty cells rather than printed as 0.
                    If Not nFkHon = 0 Then pasFeeArr(i) = CStr(nFkHon)
                    nTotFkLab = nTotFkLab + nFkLab
                    nTotFkHon = nTotFkHon + nFkHon
                    ' The grand total is fee plus lab, e.g. a 500 fee line and a 1200 lab line
                    ' give hon 500, lab 1200 and total 1700.
                    nTotFkMat = nTotFkMat + nFkHon + nFkLab
                End If
                i = i + 1
                rs.MoveNext()
            Loop
            ' Totals of zero print as empty fields.
            If Not nTotFkHon = 0 Then nTotFkHonStr = CStr(nTotFkHon)
            If Not nTotFkLab = 0 Then nTotFkLabStr = CStr(nTotFkLab)
            If Not nTotFkMat = 0 Then nTotFkMatStr = CStr(nTotFkMat)
            rs.Close()
            rs = Nothing
            ' journalID already carries the "ID: " prefix, which also ends up in the print name
            ' built below.
            journalID = "ID: " & CStr(tSkjema)
        End If

        Dim rpt As rptNoTSoknad07
        rpt = New rptNoTSoknad07
        With rpt
            .Document.Name = "Søknad om stønad og bidrag til tannlegebehandling NAV 05-22.10"
            ' Every label and image is set only when an ID was given; otherwise the form prints
            ' blank.
            If jrID > 0 Then
                .lblName.Text = rekv_Name
                .lblSSN.Text = rekv_SSN
                .lblAddress.Text = rekv_Address
                .lblCounty.Text = rekv_Municipality
                .lblDentistName.Text = wkr_Name
                .lblDentistAddress.Text = wkr_Address
                .lblDentistTel.Text = wkr_Tel1
                If pasNewDentist = True Then
                    .imgNewPatCheck.Visible = True
                    .lblPrevDentistName.Text = PasPrevDent
                End If
                .lblDiagnosis.Text = pasDiagnosis
                .lblICD10.Text = pasKode
                .lblGrounds.Text = pasReason
                .lblLastFinished.Text = pasDoneDate
                If pasNewDentist = True Then .imgNewPatCheck.Visible = True
                ' The check image is found by name from the stored value, e.g. 2 selects
                ' "imgDentalHealth2"; a value with no matching control would fail here, and 0
                ' leaves all unchecked.
                If pasDentalHealth > 0 Then CType(.Detail, DataDynamics.ActiveReports.Section).Controls("imgDentalHealth" & CStr(pasDentalHealth)).Visible = True
                If pasIllness = True Then .imgCongenital.Visible = True
                If pasHygiene > 0 Then CType(.Detail, DataDynamics.ActiveReports.Section).Controls("imgHygiene" & CStr(pasHygiene)).Visible = True
                .lblStatusNotes.Text = pasStatus
                ' Exactly one of the two home-nursing images is shown, so the form always answers
                ' yes or no.
                If pasNursing = True Then .imgNursingAtHomeYes.Visible = True Else .imgNursingAtHomeNo.Visible = True
                ' Completed treatment shows the first to last completed dates; otherwise the "not
                ' finished" box is checked and the date fields stay empty.
                If mUtfort = True Then
                    .imgTreatmentFinishedYes.Visible = True
                    .lblDateFrom.Text = pasDate
                    .lblDateTo.Text = pasEDate
                Else
                    .imgTreatmentFinishedNo.Visible = True
                End If
                .lblDatePlanned.Text = jrDato
                ' For each of the 14 rows a report field is added, given the array value and bound
                ' to the detail control of the same name, so controls named txtTooth1 to txtFee14
                ' must exist.
                For i = 1 To 14
                    .Fields.Add("txtTooth" & CStr(i))
                    .Fields("txtTooth" & CStr(i)).Value = pasToothArr(i)
                    CType(.Detail, DataDynamics.ActiveReports.Section).Controls("txtTooth" & CStr(i)).DataField = "txtTooth" & CStr(i)
                    '
                    .Fields.Add("txtRate" & CStr(i))
                    .Fields("txtRate" & CStr(i)).Value = pasRateArr(i)
                    CType(.Detail, DataDynamics.ActiveReports.Section).Controls("txtRate" & CStr(i)).DataField = "txtRate" & CStr(i)
                    '
                    .Fields.Add("txtTime" & CStr(i))
                    ' The time column receives the hourly fee array and the minutes column the
                    ' minutes array.
                    .Fields("txtTime" & CStr(i)).Value = pasFKHonArr(i)
                    CType(.Detail, DataDynamics.ActiveReports.Section).Controls("txtTime" & CStr(i)).DataField = "txtTime" & CStr(i)
                    '
                    .Fields.Add("txtMinutes" & CStr(i))
                    .Fields("txtMinutes" & CStr(i)).Value = pasHTimeArr(i)
                    CType(.Detail, DataDynamics.ActiveReports.Section).Controls("txtMinutes" & CStr(i)).DataField = "txtMinutes" & CStr(i)
                    '
                    .Fields.Add("txtPrice" & CStr(i))
                    .Fields("txtPrice" & CStr(i)).Value = pasPriceArr(i)
                    CType(.Detail, DataDynamics.ActiveReports.Section).Controls("txtPrice" & CStr(i)).DataField = "txtPrice" & CStr(i)
                    '
                    .Fields.Add("txtText" & CStr(i))
                    .Fields("txtText" & CStr(i)).Value = pasTextArr(i)
                    CType(.Detail, DataDynamics.ActiveReports.Section).Controls("txtText" & CStr(i)).DataField = "txtText" & CStr(i)
                    '
                    .Fields.Add("txtFee" & CStr(i))
                    .Fields("txtFee" & CStr(i)).Value = pasFeeArr(i)
                    CType(.Detail, DataDynamics.ActiveReports.Section).Controls("txtFee" & CStr(i)).DataField = "txtFee" & CStr(i)
                    '
                Next
                .txtSumHon.Text = nTotFkHonStr
                .txtSumLab.Text = nTotFkLabStr
                .txtSumTotal.Text = nTotFkMatStr

                .lblAlternatives.Text = pasTxTxt
                If vedleggNorrador = True Then .imgAttachments1.Visible = True
                If vedleggModeller = True Then .imgAttachments2.Visible = True
                If vedleggLegeErklaring = True Then .imgAttachments3.Visible = True
                If vedleggFoto = True Then .imgAttachments4.Visible = True
                .lblAttachments.Text = vedleggAnnet
                If pasSamtykkeVedtakSendes = True Then .imgPatientAgrees.Visible = True

                .lblDentistPostOffice.Text = wkr_PostAdr
                .lblDate.Text = jrDato
                .lblDentist.Text = wkr_FullName
                .lblID1.Text = journalID
                .lblID2.Text = journalID
            End If

            ' Prints immediately, with a job name made of the fixed prefix followed by journalID,
            ' e.g. "ID: 123".
            PrintUI.PrintReport(rpt, "NAV05-22.10_ID" & journalID, PrintType.Direct)

        End With
        rpt = Nothing
    End Sub
End Module
