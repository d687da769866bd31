' Builds a claim on the given BehandlerKravHandler from the journal rows tied to FaktID. First it
' reads the 22000 journal row for that id. It then finds the span of treatment dates of the linked
' journal lines and stores it in FraDato and TilDato, which belong to the class rather than to
' this method. Next it walks the other journal rows joined to TKassen, adding each row's Hon to a
' total per refund category and to an overall sum and count. The handler is then created, given
' one claim of that count and sum in NOK, and returned; a runtime error ends the function with
' Nothing.
Imports Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1
Imports Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.BehandlerKrav

Namespace GalbemexLink
Partial Public Class cls_HELFO
    ''' <summary>
    ''' Returns the same handler it receives, after CreateBehandlerKrav and AddKrav have been called
    ''' on it. With FaktID of zero or less no database read happens, and the claim is added with a
    ''' count of 0 and a sum of 0.
    ''' </summary>
    Public Function SkrivNoSamleregning11(BehandlerKrav As BehandlerKravHandler, FaktID As Long, InsuranceSystem As OpusNInsuranceSystem, PrintRpt As Boolean, Optional TOCnode As String = "", Optional EDI As Boolean = False) As Messages.BehandlerKrav.BehandlerKravHandler
        ' Any runtime error below jumps to ErrExit. That path skips the Return, so the caller gets
        ' Nothing instead of the handler and should be ready for it.
        On Error GoTo ErrExit
        Dim tmpText As String
        Dim tmpText2 As String
        Dim tmpText3 As String
        Dim tmpField As Long
        Dim rsJrnl As ADODB.Recordset
        Dim rs As ADODB.Recordset
        Dim rsGotoJournal As ADODB.Recordset
        Dim tmpBID As Long
        Dim tmpRID As Long
        Dim tmpClientName As String
        Dim tmpFinanceNo As String
        Dim BeDato As Date
        Dim tmpAAR As String
        Dim tmpF As String
        Dim tmpArt As Integer
        Dim tmpRefType As String
        Dim tmpClientID As String
        Dim tmpDiag As String
        Dim LegeTxt As String
        Dim BehTxt As String
        Dim tmpNFaktID As Long
        Dim tmpNFaktNo As String
        Dim tmpHonFaktID As Long
        Dim tmpHonFaktNo As String
        Dim tmpHTxt As String
        ' tmpAllSum and tmpAntall are the only values passed on to the handler. They come from the
        ' loop over the journal rows.
        Dim tmpAllSum As Double

        ' These hold one running total of Hon per refund category, filled by the Select Case in
        ' the loop according to each row's RegningType.
        Dim tmpSMT As Double
        Dim tmpYrkesskade As Double
        Dim tmpKrigspensjon As Double
        Dim tmpBitt66 As Double
        Dim tmpIB As Double
        Dim tmpKreft As Double
        Dim tmpBittR As Double
        Dim tmpBittE As Double
        Dim tmpBittW As Double
        Dim tmpBittB As Double
        Dim tmpBittT As Double
        Dim tmpBittP As Double
        Dim tmpBittH As Double
        Dim tmpTUF As Double
        Dim tmpLKGSpalte As Double
        Dim tmpTannskadeB As Double
        Dim tmpAttrisjon As Double
        Dim tmpHypo As Double
        Dim tmpAllergi As Double
        Dim tmpTannskadeA As Double
        Dim tmpMEvne As Double
        Dim tmpErklYrkesskade As Double
        Dim tmpRøntgenLege As Double

        ' These are the matching Bruddtid totals. Most change only inside If tmpFirst branches,
        ' while tmpBruddtidBitt66 also gains Hon from rows with a PasFrikortDato.
        Dim tmpBruddtidSMT As Double
        Dim tmpBruddtidYrkesskade As Double
        Dim tmpBruddtidKrigspensjon As Double
        Dim tmpBruddtidBitt66 As Double
        Dim tmpBruddtidIB As Double
        Dim tmpBruddtidKreft As Double
        Dim tmpBruddtidBittR As Double
        Dim tmpBruddtidBittE As Double
        Dim tmpBruddtidBittW As Double
        Dim tmpBruddtidBittB As Double
        Dim tmpBruddtidBittT As Double
        Dim tmpBruddtidBittP As Double
        Dim tmpBruddtidBittH As Double
        Dim tmpBruddtidTUF As Double
        Dim tmpBruddtidLKGSpalte As Double
        Dim tmpBruddtidTannskadeB As Double
        Dim tmpBruddtidAttrisjon As Double
        Dim tmpBruddtidHypo As Double
        Dim tmpBruddtidAllergi As Double
        Dim tmpBruddtidTannskadeA As Double
        Dim tmpBruddtidMEvne As Double
        Dim tmpBruddtidErklYrkesskade As Double
        Dim tmpBruddtidRøntgenLege As Double
        Dim tmpBruddtid As Double

        Dim tmpAntall As Long
        Dim tmpBelop As Double
        Dim tmpDelBelop As Double
        Dim tmpDelAntall As Long
        Dim tmpOrgnr As String
        Dim oData() As String
        Dim Kontonr As String
        Dim AvdNavn As String
        Dim AvdNr As String
        Dim tmpEID As Long
        Dim tmpPeriode As String
        Dim rsREC As ADODB.Recordset
        Dim tmpFirst As Boolean
        Dim tmpPrevTVRID As String
        Dim CreationDate As Date

        'Dette kallet er for å hente LegeDetaljer gjeldende på oppgjørstidspunkt.
        'Lagt til her for å vite gjeldende datoperiode
        If FaktID > 0 Then
            ' Cursor type 1 and lock type 3 are ADO's keyset cursor and optimistic locking. The
            ' 22000 row supplies BID and RID, and also the Dato used for tmpAAR when no journal
            ' lines are linked.
            rs = New ADODB.Recordset

            rs.Open("SELECT BID, RID, Dato FROM Journal WHERE Kode = 22000 AND FaktID = " & FaktID, Con, 1, 3)
            If Not rs.EOF Then
                tmpBID = BNum(rs.Fields("BID").Value)
                tmpRID = BNum(rs.Fields("RID").Value)

                '**Begynner på minste BehDato i Journallinjene
                '**Slutter på største BehDato i Journallinjene
                rsJrnl = New ADODB.Recordset
                ' The sort is by BehDato first. The first and last rows therefore give the
                ' smallest and largest BehDato.
                rsJrnl.Open("SELECT JLinje.Dato, JLinje.BehDato " & _
                        "FROM Journal FaktLinje INNER JOIN Journal JLinje ON FaktLinje.TVRID = JLinje.TVRID " & _
                        "WHERE (FaktLinje.FaktID = " & FaktID & ") " & _
                        "ORDER BY JLinje.BehDato, JLinje.Dato", Con, 1, 3)

                ' FraDato comes from the first row and TilDato from the last, because of the
                ' BehDato sort. A BehDato that is not a date leaves that bound as Nothing. For
                ' example, lines with BehDato on days 3, 5 and 9 of one month give FraDato day 3
                ' and TilDato day 9.
                If Not rsJrnl.EOF Then
                    If IsDate(rsJrnl.Fields("BehDato").Value) Then
                        FraDato = CDate(rsJrnl.Fields("BehDato").Value)
                    Else
                        FraDato = Nothing
                    End If

                    ' MoveLast needs a scrollable cursor, which the keyset cursor provides. It is
                    ' reached only when at least one row exists, so it never runs on an empty
                    ' recordset.
                    rsJrnl.MoveLast()

                    If IsDate(rsJrnl.Fields("BehDato").Value) Then
                        TilDato = CDate(rsJrnl.Fields("BehDato").Value)
                    Else
                        TilDato = Nothing
                    End If

                    rsJrnl.Close()
                Else
                    rsJrnl.Close()
                    ' Without linked journal lines, the period falls back to the 22000 row's Dato
                    ' formatted as two-digit month then two-digit year, four characters in all.
                    tmpAAR = Format(rs.Fields("Dato").Value, "MMyy")
                End If

            Else
                ' With no 22000 row, the ids fall back to pubWID and pubCID and the period to
                ' today's month and year. FraDato and TilDato are left as they were.
                tmpEID = pubWID
                tmpRID = pubCID
                tmpAAR = Format(Date.Today, "MMyy")
            End If

            rs.Close()
            rs = New ADODB.Recordset

            ' Rows are sorted by RegningType and then RefusjonOrto, so rows of one category come
            ' together. The 22000 row is excluded here because it was already read above.
            rs.Open("SELECT TKassen.RegningType, TKassen.PasFrikortDato, TKassen.RefusjonOrto, Journal.*  " & _
                    "FROM TKassen LEFT JOIN Journal ON Journal.TVRID = TKassen.ID " & _
                    "WHERE FaktID = " & FaktID & " AND Kode NOT IN (22000) " & _
                    "ORDER BY RegningType, RefusjonOrto", Con, 1, 3)
            While Not rs.EOF
                ' Rolled-back records jump straight to NextTvrid. They therefore add to no
                ' category and are also left out of tmpAllSum and tmpAntall.
                If RolledBackRecord(CInt(rs.Fields("ID").Value), Nothing) Then GoTo NextTvrid
                ' Each row's Hon lands in at most one category total. A RegningType that matches
                ' no Case adds to no category, but the row is still counted in the overall sum
                ' below.
                Select Case rs.Fields("Regningtype").Value
                    Case OpusNRefType09.PerioA, OpusNRefType09.PerioB, OpusNRefType09.SAMK, OpusNRefType09.BittF
                        ' For PerioA, PerioB, SAMK and BittF, a filled PasFrikortDato sends the
                        ' row's Hon to tmpBruddtidBitt66 instead of the row's own category.
                        ' Without a PasFrikortDato, PerioA joins SMT, PerioB joins Yrkesskade,
                        ' SAMK joins Krigspensjon and BittF joins Bitt66.
                        If BStr(rs.Fields("PasFrikortDato").Value) <> "" Then
                            tmpBruddtidBitt66 = tmpBruddtidBitt66 + BNum(rs.Fields("Hon").Value)
                            If tmpFirst Then tmpBruddtid = tmpBruddtid + BNum(rs.Fields("Hon").Value)
                        Else
                            Select Case rs.Fields("Regningtype").Value
                                Case OpusNRefType09.PerioA
                                    tmpSMT = tmpSMT + BNum(rs.Fields("Hon").Value)
                                    If tmpFirst Then tmpBruddtidSMT = tmpBruddtidSMT - BNum(rs.Fields("Hon").Value)

                                Case OpusNRefType09.PerioB
                                    tmpYrkesskade = tmpYrkesskade + BNum(rs.Fields("Hon").Value)
                                    If tmpFirst Then tmpBruddtidYrkesskade = tmpBruddtidYrkesskade - BNum(rs.Fields("Hon").Value)

                                Case OpusNRefType09.SAMK
                                    tmpKrigspensjon = tmpKrigspensjon + BNum(rs.Fields("Hon").Value)
                                    If tmpFirst Then tmpBruddtidKrigspensjon = tmpBruddtidKrigspensjon - BNum(rs.Fields("Hon").Value)

                                Case OpusNRefType09.BittF
                                    tmpBitt66 = tmpBitt66 + BNum(rs.Fields("Hon").Value)
                                    If tmpFirst Then tmpBruddtidBitt66 = tmpBruddtidBitt66 - BNum(rs.Fields("Hon").Value)

                            End Select
                        End If

                    ' The remaining types add to their own total whether or not PasFrikortDato is
                    ' filled, because only the four types above check that field.
                    Case OpusNRefType09.SMT
                        tmpSMT = tmpSMT + BNum(rs.Fields("Hon").Value)
                        If tmpFirst Then tmpBruddtidSMT = tmpBruddtidSMT - BNum(rs.Fields("Hon").Value)

                    Case OpusNRefType09.Yrkesskade
                        tmpYrkesskade = tmpYrkesskade + BNum(rs.Fields("Hon").Value)
                        If tmpFirst Then tmpBruddtidYrkesskade = tmpBruddtidYrkesskade - BNum(rs.Fields("Hon").Value)

                    Case OpusNRefType09.Krigspensjon
                        tmpKrigspensjon = tmpKrigspensjon + BNum(rs.Fields("Hon").Value)
                        If tmpFirst Then tmpBruddtidKrigspensjon = tmpBruddtidKrigspensjon - BNum(rs.Fields("Hon").Value)

                    Case OpusNRefType09.IB
                        tmpIB = tmpIB + BNum(rs.Fields("Hon").Value)
                        If tmpFirst Then tmpBruddtidIB = tmpBruddtidIB - BNum(rs.Fields("Hon").Value)

                    Case OpusNRefType09.Kreft
                        tmpKreft = tmpKreft + BNum(rs.Fields("Hon").Value)
                        If tmpFirst Then tmpBruddtidKreft = tmpBruddtidKreft - BNum(rs.Fields("Hon").Value)

                    Case OpusNRefType09.Bitt
                        ' Bitt rows are split again by RefusjonOrto: 3, 5, 2, 4 and 1 each have
                        ' their own total. Any other value reaches no category total but still
                        ' counts in the overall sum.
                        Select Case BNum(rs.Fields("RefusjonOrto").Value)
                            Case 3
                                tmpBittR = tmpBittR + BNum(rs.Fields("Hon").Value)
                                If tmpFirst Then tmpBruddtidBittR = tmpBruddtidBittR - BNum(rs.Fields("Hon").Value)
                            Case 5
                                tmpBittE = tmpBittE + BNum(rs.Fields("Hon").Value)
                                If tmpFirst Then tmpBruddtidBittE = tmpBruddtidBittE - BNum(rs.Fields("Hon").Value)
                            Case 2
                                tmpBittW = tmpBittW + BNum(rs.Fields("Hon").Value)
                                If tmpFirst Then tmpBruddtidBittW = tmpBruddtidBittW - BNum(rs.Fields("Hon").Value)
                            Case 4
                                tmpBittB = tmpBittB + BNum(rs.Fields("Hon").Value)
                                If tmpFirst Then tmpBruddtidBittB = tmpBruddtidBittB - BNum(rs.Fields("Hon").Value)
                            Case 1
                                tmpBittT = tmpBittT + BNum(rs.Fields("Hon").Value)
                                If tmpFirst Then tmpBruddtidBittT = tmpBruddtidBittT - BNum(rs.Fields("Hon").Value)
                        End Select

                    Case OpusNRefType09.TUF
                        tmpTUF = tmpTUF + BNum(rs.Fields("Hon").Value)
                        If tmpFirst Then tmpBruddtidTUF = tmpBruddtidTUF - BNum(rs.Fields("Hon").Value)

                    Case OpusNRefType09.LKGSpalte
                        tmpLKGSpalte = tmpLKGSpalte + BNum(rs.Fields("Hon").Value)
                        If tmpFirst Then tmpBruddtidLKGSpalte = tmpBruddtidLKGSpalte - BNum(rs.Fields("Hon").Value)

                    Case OpusNRefType09.TannskadeB
                        tmpTannskadeB = tmpTannskadeB + BNum(rs.Fields("Hon").Value)
                        If tmpFirst Then tmpBruddtidTannskadeB = tmpBruddtidTannskadeB - BNum(rs.Fields("Hon").Value)

                    Case OpusNRefType09.Attrisjon
                        tmpAttrisjon = tmpAttrisjon + BNum(rs.Fields("Hon").Value)
                        If tmpFirst Then tmpBruddtidAttrisjon = tmpBruddtidAttrisjon - BNum(rs.Fields("Hon").Value)

                    Case OpusNRefType09.Hypo
                        tmpHypo = tmpHypo + BNum(rs.Fields("Hon").Value)
                        If tmpFirst Then tmpBruddtidHypo = tmpBruddtidHypo - BNum(rs.Fields("Hon").Value)

                    Case OpusNRefType09.Allergi
                        tmpAllergi = tmpAllergi + BNum(rs.Fields("Hon").Value)
                        If tmpFirst Then tmpBruddtidAllergi = tmpBruddtidAllergi - BNum(rs.Fields("Hon").Value)

                    Case OpusNRefType09.TannskadeA
                        tmpTannskadeA = tmpTannskadeA + BNum(rs.Fields("Hon").Value)
                        If tmpFirst Then tmpBruddtidTannskadeA = tmpBruddtidTannskadeA - BNum(rs.Fields("Hon").Value)

                    Case OpusNRefType09.MEvne
                        tmpMEvne = tmpMEvne + BNum(rs.Fields("Hon").Value)
                        If tmpFirst Then tmpBruddtidMEvne = tmpBruddtidMEvne - BNum(rs.Fields("Hon").Value)

                    Case OpusNRefType09.ErklYrkesskade
                        tmpErklYrkesskade = tmpErklYrkesskade + BNum(rs.Fields("Hon").Value)
                        If tmpFirst Then tmpBruddtidErklYrkesskade = tmpBruddtidErklYrkesskade - BNum(rs.Fields("Hon").Value)

                    Case OpusNRefType09.RøntgenLege
                        tmpRøntgenLege = tmpRøntgenLege + BNum(rs.Fields("Hon").Value)
                        If tmpFirst Then tmpBruddtidRøntgenLege = tmpBruddtidRøntgenLege - BNum(rs.Fields("Hon").Value)

                End Select

                ' tmpFirst keeps its default False in this method, so each row that is not rolled
                ' back adds its Hon to tmpAllSum and one to tmpAntall. For example, three rows
                ' with Hon 200, 350 and 0 give tmpAllSum 550 and tmpAntall 3.
                If Not tmpFirst Then
                    tmpAllSum = tmpAllSum + BNum(rs.Fields("Hon").Value)
                    tmpAntall += 1
                End If

' Rolled-back rows jump to this point, which only advances the cursor.
NextTvrid:
                rs.MoveNext()
            End While
            rs.Close()
            rs = Nothing
            BStr(sqlGet("SELECT [No] FROM Betaling WHERE ID = " & FaktID, True, Nothing))
        End If

        ' DoEvents lets the Windows Forms message loop handle pending events before the claim is
        ' built.
        System.Windows.Forms.Application.DoEvents()
        ' The claim header uses the class's bankAccount together with the running application's
        ' product name and version.
        BehandlerKrav.CreateBehandlerKrav("", bankAccount, Application.ProductName.ToString, Application.ProductVersion.ToString)
        ' One claim carries the row count and the summed Hon in NOK. When FaktID is zero or less,
        ' both values stay at zero.
        BehandlerKrav.AddKrav(tmpAntall, tmpAllSum, "NOK")
        Return BehandlerKrav
ErrExit:
        ' Depending on where the error struck, rs may be Nothing, still open or already closed.
        ' Each recordset is therefore closed only when it exists and is open.
        If rs IsNot Nothing AndAlso rs.State <> ADODB.ObjectStateEnum.adStateClosed Then rs.Close()
        If rsJrnl IsNot Nothing AndAlso rsJrnl.State <> ADODB.ObjectStateEnum.adStateClosed Then rsJrnl.Close()
        ' Err.Clear resets the error state. Control then leaves at End Function without a Return,
        ' so the function yields Nothing.
        Err.Clear()

    End Function

End Class
End Namespace
