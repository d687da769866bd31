' Sums one patient's Journal rows for one RID into module-level TVR totals, then splits them into
' patient and FK shares. A single forward-only Recordset is reused for three queries in a fixed
' order. The first reads TVR and karens rows. The second reads treatment rows filtered through
' colInclude. The third reads code 1100 rows. Every total is reset first, so callers should read
' the globals only after the call returns. Old-system sums are split through TVRHelpFordel4 and
' new-system sums through TVRTypeOfCalculation and GetCompensationSum. The return value tells
' whether that split was made.
Option Strict Off
Option Explicit On

Imports ADODB

Partial Public Module Svensk

#Region "Globala variabler för TVR"

#End Region

    '--------------------------------------------------------------------


    Public Function TVRHelpSumTVR(ByVal PID As Integer,
                                  ByVal RID As Integer,
                                  ByVal SQL1 As String,
                                  ByVal SQL2 As String,
                                  ByVal SQL3 As String,
                                  ByVal colInclude As Collection,
                                  ByVal bTVR99 As Boolean,
                                  ByVal bForhojdErs As Boolean,
                                  ByVal Fordelning As Svensk.OpusSVFordelning) As Boolean
        ' Innehåller vissa delar av gamla TVRHelpSumma
        ' Sätter olika globala vartiabler
        '*** OBS OBS.. inför ny TVR 990117  har egentligen Delbetalning och vissa andra total-tal en innebörd endast
        '*** för nya TVR böunåven om de med endast "TVR" visas för gamla TVR. Detta för att undvika konflikter med mer
        '*** runtomkring liggandwe rutiner...
        Dim bUppraknas As Boolean
        ' One Recordset serves all three queries; each is closed before the next Open, and the
        ' last is closed at the end.
        Dim objRS As Recordset = New Recordset
        Dim strSql As String
        ' These receive values from the TVRHent helpers and are read back only through
        ' DataKonv.IkkeNullTall.
        Dim fkVarde As Object = Nothing
        Dim fkDelsum As Object = Nothing
        Dim fkPatFromOldTVR As Object = Nothing
        Dim fkProt65 As Object = Nothing
        Dim fkKarens As Object = Nothing
        Dim fkKarens65 As Object = Nothing
        Dim honorar As Double
        ' Per-row FK parts written by TVRBasProtProt65 and added into the 99 totals right after
        ' each call.
        Dim fk1Prisok As Double = 0
        Dim fk2Prisok As Double = 0
        Dim fkProt65Prisok As Double = 0
        Dim fkHon1 As Object = Nothing
        Dim fkHon2 As Object = Nothing


        ' All module-level totals are reset so sums from an earlier patient or RID never carry
        ' into this call. After a False return the 99 patient and FK shares are still zero from
        ' here.
        Total98N = 0
        Total98N_Delsum = 0
        Total98N_InHk = 0
        Total98N_Adel = 0
        Total98P = 0
        Total98F = 0
        Total98B = 0
        Total98N_Pat = 0
        Total98N_FK = 0
        Total98_Delbetalning = 0
        Total98N_PatFromOldTVR = 0
        Total99N = 0
        Total99N_InKarens = 0
        Total99N_FK1 = 0
        Total99N_FK2 = 0
        Total99P = 0
        Total99F = 0
        Total99B = 0
        Total99N_Pat = 0
        Total99N_FK = 0
        Total = 0
        Total99N_FK1_Visning = 0
        Total99N_FK2_Visning = 0
        ' totHelp collects fk1Prisok for rows that the date rules below route away from the FK1,
        ' FK2 and Prot65 totals. At the end it is added both to the FK share and to Total99N_FK2.
        Dim totHelp As Double = 0

        Total99N_InKarens65 = 0
        Total99N_FKProt65 = 0

        ' Reset so it only holds a date found in this call; empty means no code 32001 row had a
        ' positive protection value.
        gSenasteRaknDatum = ""


        ' First query: codes 32001, 1200, 1500, 1400 and 1401 from GlbPasBehStartLinjeId onward
        ' with Status 'U', leaving out InsuranceSystem 200807 but keeping rows where it is null.
        ' These rows feed the delsum and karens totals that the final split needs.
        strSql = "Select Dato,Kode,TVRID,RID,RefHon, Fordeling, ForhojdErs" &
                 " From Journal" &
                  " Where PID=" & PID & " And RID=" & RID &
                  " And (Kode=32001 or Kode=1200 or Kode=1500 Or Kode = 1400 or Kode = 1401) And  ID>=" & GlbPasBehStartLinjeId &
                         " AND (InsuranceSystem IS NULL or InsuranceSystem <> 200807) And Status='U'"
        objRS.Open(strSql, AdoCon, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)

        ' Accumulates the third value from TVRHentKarensFraFKasse over every karens row, whatever
        ' Fordelning is; it is handed to TVRTypeOfCalculation at the end.
        Dim total99N_FK1_65_Help As Double
        Dim total99N_FK1Help65 As Double

        While Not objRS.EOF
            Dim kode As Object = objRS.Fields("Kode").Value
            ' Kode is an Object, so under Option Strict Off these numeric comparisons are
            ' late-bound.
            If kode = 32001 Then
                Dim Dato_ As Object = objRS.Fields("Dato").Value
                ' For code 32001 rows the TVRID is looked up, and the delsum and old-TVR patient
                ' values read back are added to their totals.
                Call TVRHentFraFKasse(objRS.Fields("TVRID").Value, fkDelsum, fkVarde, fkPatFromOldTVR)
                Total98N_Delsum = Total98N_Delsum + DataKonv.IkkeNullTall(fkDelsum)
                Total98N_PatFromOldTVR = Total98N_PatFromOldTVR + DataKonv.IkkeNullTall(fkPatFromOldTVR)

                ' Karens is fetched only for Fordeling 'N' without ForhojdErs, or for any 'Ä' row.
                ' For example, an 'N' row with ForhojdErs true skips the lookup and both karens
                ' values are set to zero.
                If (DataKonv.IkkeNull(objRS.Fields("Fordeling").Value) = "N" And Not DataKonv.IkkeNullBool(objRS.Fields("ForhojdErs").Value)) _
                 Or DataKonv.IkkeNull(objRS.Fields("Fordeling").Value) = "Ä" Then
                    ' Karens skall göras andra fall; dvs om inte "vanlig" Ny-TVR skriver alltid Fkn ut karensen.
                    ' Borde nog innehålla en datum-kontroll mm tekniskt sätt.
                    ' Men vet ej tillräckligt om karens...
                    Call TVRHentKarensFraFKasse(objRS.Fields("TVRID").Value, fkKarens, fkKarens65, total99N_FK1_65_Help)

                    total99N_FK1Help65 = total99N_FK1Help65 + total99N_FK1_65_Help


                    ' The Fordelning parameter, not the row's own Fordeling, picks which karens
                    ' total is raised here.
                    If Fordelning = Svensk.OpusSVFordelning.Aldre65 Then
                        Total99N_InKarens65 = Total99N_InKarens65 + DataKonv.IkkeNullTall(fkKarens65)
                    Else
                        Total99N_InKarens = Total99N_InKarens + DataKonv.IkkeNullTall(fkKarens)
                    End If
                Else
                    fkKarens65 = 0
                    fkKarens = 0
                End If

                ' Zeroed before the lookup so the check below does not see the previous row's
                ' value if nothing is written.
                fkProt65 = 0
                Call TVRHentProtFraFKasse(objRS.Fields("TVRID").Value, fkProt65)

                ' Later rows overwrite the date, so the last code 32001 row read with a positive
                ' protection value wins; the query has no ORDER BY, so that means recordset order.
                If DataKonv.IkkeNullTall(fkProt65) > 0 Then
                    gSenasteRaknDatum = DataKonv.IkkeNull(objRS.Fields("Dato").Value)
                End If

            ElseIf kode = 1200 Then
                ' Code 1200 adds RefHon straight into the delsum, alongside the looked-up delsums
                ' of code 32001 rows.
                Total98N_Delsum = Total98N_Delsum + DataKonv.IkkeNullTall(objRS.Fields("RefHon").Value)
            ElseIf kode = 1500 Then
                ' Code 1500 picks the karens total by the row's Fordeling. Codes 1400 and 1401
                ' below pick by the Fordelning parameter instead, and are dropped when it does not
                ' match.
                If DataKonv.IkkeNull(objRS.Fields("Fordeling").Value) = "Ä" Then
                    Total99N_InKarens65 = Total99N_InKarens65 + DataKonv.IkkeNullTall(objRS.Fields("RefHon").Value)
                Else
                    Total99N_InKarens = Total99N_InKarens + DataKonv.IkkeNullTall(objRS.Fields("RefHon").Value)
                End If
            ElseIf kode = 1400 Then
                If Fordelning <> Svensk.OpusSVFordelning.Aldre65 Then
                    Total99N_InKarens = Total99N_InKarens + DataKonv.IkkeNullTall(objRS.Fields("RefHon").Value)
                End If
            ElseIf kode = 1401 Then
                If Fordelning = Svensk.OpusSVFordelning.Aldre65 Then
                    Total99N_InKarens65 = Total99N_InKarens65 + DataKonv.IkkeNullTall(objRS.Fields("RefHon").Value)
                End If
            End If
            objRS.MoveNext()
        End While

        ' Second query: unhidden rows with positive Kode, no TVRID and one of the five Fordeling
        ' letters; rows with any other letter never reach the Select Case blocks below.
        strSql = "Select Kode, OrgKode, CodeX, ID,Hon,TVR99,fordeling,Debitering,FKHon,FKHon2,ForhojdErs,TakstID,Dato From Journal" &
                  " Where PID=" & PID & " And RID=" & RID &
                         " And (Fordeling='N' or Fordeling='Ä' or Fordeling='F' or Fordeling = 'P' or Fordeling = 'B') And TVRID Is Null And Kode>0" &
                         " And Skjult= 0 And ID>=" & GlbPasBehStartLinjeId & " And Status='U'"
        objRS.Close()
        objRS.Open(strSql, AdoCon, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)
        While Not objRS.EOF
            ' Only rows whose ID TVRHelpInCollection accepts for colInclude are summed; skipped
            ' rows still advance the cursor at the end of the loop.
            If True = TVRHelpInCollection(objRS.Fields("ID").Value, colInclude) Then

                honorar = DataKonv.IkkeNullTall(objRS.Fields("Hon").Value)
                If objRS.Fields("TVR99").Value = False Then
                    Select Case objRS.Fields("Fordeling").Value
                        Case "N", "Ä"
                            ' For 'N' or 'Ä', Debitering 'M' or 'G' moves Hon into Total98N_Adel.
                            ' That total is later added to the patient share directly instead of
                            ' going through TVRHelpFordel4 with Total98N.
                            If objRS.Fields("Debitering").Value = "M" Or objRS.Fields("Debitering").Value = "G" Then
                                Total98N_Adel = Total98N_Adel + honorar
                            Else
                                Total98N = Total98N + honorar
                            End If
                        Case "F"
                            Total98F = Total98F + honorar
                        Case "P"
                            Total98P = Total98P + honorar
                        Case "B"
                            Total98B = Total98B + honorar
                    End Select

                ElseIf objRS.Fields("TVR99").Value = True Then
                    '*** OBS... Ett stort problem som man bör ta hänsyn till!!!  På kassa-plats kan man ej strunta i cent-andelar på TVR
                    ' Dvs en FK_HON som inte blir just en heltalskrona
                    Select Case objRS.Fields("Fordeling").Value
                        Case "N", "Ä"
                            ' Total99N takes the full Hon; the FK parts are subtracted from it at
                            ' the end to leave the patient share.
                            Total99N = Total99N + DataKonv.IkkeNullTall(objRS.Fields("Hon").Value)
                            ' TVRBasProtProt65 works out fk1Prisok, fk2Prisok and fkProt65Prisok
                            ' for this row from its amounts, TakstID, date and codes; the TakstID
                            ' routing below decides which totals get them.
                            Call TVRBasProtProt65(objPas.PasFDato,
                                                  objRS.Fields("Hon").Value,
                                                  objRS.Fields("FKHon").Value,
                                                  objRS.Fields("FKHon2").Value,
                                                  objRS.Fields("ForhojdErs").Value,
                                                  objRS.Fields("TakstID").Value,
                                                  False,
                                                  fk1Prisok,
                                                  fk2Prisok,
                                                  fkProt65Prisok,
                                                  objRS.Fields("Dato").Value,
                                                  DataKonv.IkkeNull(objRS.Fields("Fordeling").Value),
                                                  CInt(DataKonv.IkkeNullTall(objRS.Fields("Kode").Value)),
                                                  CInt(DataKonv.IkkeNullTall(objRS.Fields("CodeX").Value)),
                                                  CInt(DataKonv.IkkeNullTall(objRS.Fields("OrgKode").Value)),
                                                  bUppraknas)

                            ' TakstID 75 and 76: an 'Ä' row dated on or after the later MakeDate
                            ' cutoff adds all three parts. Otherwise, a row whose year passes the
                            ' DatePart test adds only fk1Prisok, to totHelp, and drops the other
                            ' two parts; older rows add all three. Example: an 'N' row with
                            ' fk1Prisok 120 and a year past the test adds 120 to totHelp and
                            ' leaves FK1 unchanged.
                            Select Case objRS.Fields("TakstID").Value
                                Case 75, 76
                                    If (DataKonv.IkkeNull(objRS.Fields("Fordeling").Value) = "Ä" And DateDiff(DateInterval.Day, DataKonv.MakeDate("2002", "07", "01"), objRS.Fields("Dato").Value) >= 0) Then
                                        Total99N_FK1 = Total99N_FK1 + fk1Prisok
                                        Total99N_FK2 = Total99N_FK2 + fk2Prisok
                                        Total99N_FKProt65 = Total99N_FKProt65 + fkProt65Prisok
                                    Else
                                        If DatePart(DateInterval.Year, objRS.Fields("Dato").Value) > 2000 Then
                                            totHelp = totHelp + fk1Prisok
                                        Else
                                            Total99N_FK1 = Total99N_FK1 + fk1Prisok
                                            Total99N_FK2 = Total99N_FK2 + fk2Prisok
                                            Total99N_FKProt65 = Total99N_FKProt65 + fkProt65Prisok

                                        End If
                                    End If


                                ' TakstID 70 to 74 and 78 to 79 use the same 'Ä' rule, but the
                                ' fallback uses the earlier MakeDate cutoff. On or after it, only
                                ' fk1Prisok goes to totHelp; before it, all three parts are added.
                                Case 70 To 74, 78 To 79

                                    If (DataKonv.IkkeNull(objRS.Fields("Fordeling").Value) = "Ä" And DateDiff(DateInterval.Day, DataKonv.MakeDate("2002", "07", "01"), objRS.Fields("Dato").Value) >= 0) Then

                                        Total99N_FK1 = Total99N_FK1 + fk1Prisok
                                        Total99N_FK2 = Total99N_FK2 + fk2Prisok
                                        Total99N_FKProt65 = Total99N_FKProt65 + fkProt65Prisok


                                    ElseIf DateDiff(DateInterval.Day, DataKonv.MakeDate("2002", "04", "01"), objRS.Fields("Dato").Value) >= 0 Then
                                        'Förhöjd Ers från och med 875100
                                        totHelp = totHelp + fk1Prisok

                                    Else
                                        Total99N_FK1 = Total99N_FK1 + fk1Prisok
                                        Total99N_FK2 = Total99N_FK2 + fk2Prisok
                                        Total99N_FKProt65 = Total99N_FKProt65 + fkProt65Prisok

                                    End If
                                Case Else
                                    ' Every other TakstID adds all three parts with no date check.
                                    Total99N_FK1 = Total99N_FK1 + fk1Prisok
                                    Total99N_FK2 = Total99N_FK2 + fk2Prisok
                                    Total99N_FKProt65 = Total99N_FKProt65 + fkProt65Prisok
                            End Select
                        Case "F"
                            If DataKonv.IkkeNull(objRS.Fields("Fordeling").Value) = "F" Then
                                ' For 'F' rows both FK inputs passed to TVRBasProtProt65 are the
                                ' row's Hon rather than FKHon and FKHon2.
                                fkHon1 = DataKonv.IkkeNullTall(objRS.Fields("Hon").Value)
                                fkHon2 = DataKonv.IkkeNullTall(objRS.Fields("Hon").Value)
                            Else
                                fkHon1 = DataKonv.IkkeNullTall(objRS.Fields("FKHon").Value)
                                fkHon2 = DataKonv.IkkeNullTall(objRS.Fields("FKHon2").Value)
                            End If
                            Call TVRBasProtProt65(objPas.PasFDato,
                                                  objRS.Fields("Hon").Value,
                                                  fkHon1,
                                                  fkHon2,
                                                  objRS.Fields("ForhojdErs").Value,
                                                  objRS.Fields("TakstID").Value,
                                                  False,
                                                  fk1Prisok,
                                                  fk2Prisok,
                                                  fkProt65Prisok,
                                                  objRS.Fields("Dato").Value,
                                                  DataKonv.IkkeNull(objRS.Fields("Fordeling").Value),
                                                  CInt(DataKonv.IkkeNullTall(objRS.Fields("Kode").Value)),
                                                  CInt(DataKonv.IkkeNullTall(objRS.Fields("CodeX").Value)),
                                                  CInt(DataKonv.IkkeNullTall(objRS.Fields("OrgKode").Value)),
                                                  bUppraknas)

                            ' 'F' rows count in both Total99F and Total99N, so the final patient
                            ' subtraction from Total99N covers them too.
                            Total99F = Total99F + DataKonv.IkkeNullTall(objRS.Fields("Hon").Value)
                            Total99N = Total99N + DataKonv.IkkeNullTall(objRS.Fields("Hon").Value)
                            ' Same TakstID and date routing as for 'N' and 'Ä', but 'F' rows feed
                            ' only Total99N_FK2_Visning and Total99N_FK1. Where the 'N' path would
                            ' use totHelp, fk1Prisok goes into Total99N_FK2_Visning and FK1 is
                            ' left alone. Total99N_FK2, Total99N_FKProt65 and totHelp are never
                            ' touched here.
                            Select Case objRS.Fields("TakstID").Value
                                Case 75, 76
                                    If DataKonv.IkkeNull(objRS.Fields("Fordeling").Value) = "Ä" And DateDiff(DateInterval.Day, DataKonv.MakeDate("2002", "07", "01"), objRS.Fields("Dato").Value) >= 0 Then

                                        Total99N_FK2_Visning = Total99N_FK2_Visning + fk2Prisok
                                        Total99N_FK1 = Total99N_FK1 + fk1Prisok
                                    Else
                                        If DatePart(DateInterval.Year, objRS.Fields("Dato").Value) > 2000 Then
                                            Total99N_FK2_Visning = Total99N_FK2_Visning + fk1Prisok
                                        Else
                                            Total99N_FK2_Visning = Total99N_FK2_Visning + fk2Prisok
                                            Total99N_FK1 = Total99N_FK1 + fk1Prisok
                                        End If
                                    End If

                                Case 70 To 74, 78 To 79
                                    If DataKonv.IkkeNull(objRS.Fields("Fordeling").Value) = "Ä" And DateDiff(DateInterval.Day, DataKonv.MakeDate("2002", "07", "01"), objRS.Fields("Dato").Value) >= 0 Then
                                        Total99N_FK2_Visning = Total99N_FK2_Visning + fk2Prisok
                                        Total99N_FK1 = Total99N_FK1 + fk1Prisok

                                    ElseIf DateDiff(DateInterval.Day, DataKonv.MakeDate("2002", "04", "01"), objRS.Fields("Dato").Value) >= 0 Then
                                        Total99N_FK2_Visning = Total99N_FK2_Visning + fk1Prisok
                                    Else
                                        Total99N_FK2_Visning = Total99N_FK2_Visning + fk2Prisok
                                        Total99N_FK1 = Total99N_FK1 + fk1Prisok
                                    End If
                                Case Else
                                    Total99N_FK2_Visning = Total99N_FK2_Visning + fk2Prisok
                                    Total99N_FK1 = Total99N_FK1 + fk1Prisok
                            End Select

                        Case "P"
                            ' 'P' and 'B' rows add honorar, the Hon read at the top of the loop.
                            Total99P = Total99P + honorar
                        Case "B"
                            Total99B = Total99B + honorar

                    End Select
                End If
            End If
            objRS.MoveNext()
        End While

        ' Detta skulle inte vara nödvändigt. Men visar att delsumma blir rätt i prislistorna.
        ' Inkl även fel-posteringar. Se kassa-plats

        objRS.Close()
        ' Third query: RefHon of unhidden code 1100 rows without TVRID, summed into Total98N_InHk,
        ' which TVRHelpFordel4 needs below.
        strSql = "Select RefHon From Journal" &
                  " Where PID=" & PID & " And RID=" & RID &
                         " And Kode=1100 And TVRID Is Null " &
                        " And Skjult= 0 And ID>=" & GlbPasBehStartLinjeId & " And Status='U'"
        objRS.Open(strSql, AdoCon, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)
        While Not objRS.EOF
            Total98N_InHk = Total98N_InHk + DataKonv.IkkeNullTall(objRS.Fields("RefHon").Value)
            objRS.MoveNext()
        End While


        Dim tvrPat1, tvrPat2, tvrPat3, tvrFK2, tvrFK3 As Double
        If bTVR99 = False Then
            ' ERS is not added....
            TVRHelpSumTVR = True
            ' Old system: TVRHelpFordel4 splits Total98N, using the InHk and Delsum totals, into
            ' three patient parts and two FK parts, which are copied to the Part globals. The
            ' return is True on this path.
            Call TVRHelpFordel4(Total98N, Total98N_InHk, Total98N_Delsum, tvrPat1, tvrPat2, tvrPat3, tvrFK2, tvrFK3)
            PartPat1 = tvrPat1
            PartPat2 = tvrPat2
            PartFK2 = tvrFK2
            PartPat3 = tvrPat3
            PartFK3 = tvrFK3
            ' Dessa fyra är ändrade. Motsvarar inte de svenska
            Total98_Delbetalning = TVRHelpHentBetaling()
            ' Example: patient parts 200, 100 and 50, Adel 80 and Delbetalning 30 give 200 + 100 +
            ' 50 + 80 - 30 = 400 for the patient.
            Total98N_Pat = PartPat1 + PartPat2 + PartPat3 + Total98N_Adel - Total98_Delbetalning
            Total98N_FK = PartFK2 + PartFK3

        ElseIf bTVR99 Then
            ' New system: TVRTypeOfCalculation gets both karens totals, the 65 helper sum, the
            ' constant 2 and Fordelning. Only when it returns True are the FK and patient shares
            ' computed; otherwise both stay zero from the reset.
            TVRHelpSumTVR = TVRTypeOfCalculation(Total99N_InKarens, Total99N_InKarens65, total99N_FK1Help65, 2, Fordelning)
            If TVRHelpSumTVR = True Then

                ' With bForhojdErs the FK share is FK2 plus Prot65 directly. Otherwise
                ' GetCompensationSum pairs each karens total with its FK total and a fixed limit,
                ' 3500 for the ordinary pair and 7700 for the 65 pair, and the two results are
                ' added.
                If bForhojdErs Then
                    Total99N_FK = Total99N_FK2 + Total99N_FKProt65
                Else
                    Total99N_FK = GetCompensationSum(Total99N_InKarens, Total99N_FK2, 3500) + GetCompensationSum(Total99N_InKarens65, Total99N_FKProt65, 7700)
                End If
                ' totHelp joins the FK share before the patient share is derived from it.
                Total99N_FK += totHelp

                ' Example: Total99N 1000, Total99N_FK1 100 and Total99N_FK 600 leave 1000 - 100 -
                ' 600 = 300 for the patient.
                Total99N_Pat = Total99N - Total99N_FK1 - Total99N_FK
                ' FK2 is raised by totHelp only after GetCompensationSum has used it, so the FK
                ' share above holds totHelp once. Raising FK2 before that step would count totHelp
                ' twice there.
                Total99N_FK2 = Total99N_FK2 + totHelp
            End If
        End If

        ' Closes the third query's Recordset on both the old-system and new-system paths.
        objRS.Close()
        objRS = Nothing

    End Function
End Module
