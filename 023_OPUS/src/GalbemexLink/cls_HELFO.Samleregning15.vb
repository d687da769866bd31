' Builds a type 15 collective claim for one invoice. It reads the invoice's journal entries over
' the connection Con and adds their fees into per-category sums by bill type. For one bill type,
' it splits the fees further by the RefusjonOrto value. It then adds a single claim to the
' BehandlerKravHandler it was given, holding the number of counted rows and their total in NOK,
' and returns that handler. Along the way it records the first and last BehDato of the linked
' entries in FraDato and TilDato. These two are not declared in the method, so their values
' outlast the call. Only the row count and the grand total reach the handler.
Option Strict Off
Option Explicit On

Imports OPUS.GardaRio.mod_Misc
Imports OPUS.GardaRio.mod_DatabaseParameters
Imports Galbemex.Unique.Common.Libraries.Samhandling
Imports ADODB
Imports ActiveReports
Imports VB = Microsoft.VisualBasic
Imports OPUS.GardaRio.mod_BusinessLogic
Imports OPUS.GardaRio.mod_BestUtil

Namespace GalbemexLink
Partial Public Class cls_HELFO


    '##################################################################################
    '###    Type 15
    Public Function SkrivNoSamleregning15(ByVal BehandlerKrav As MessageTools_v1.Messages.BehandlerKrav.BehandlerKravHandler, ByVal FaktID As Long, ByVal InsuranceSystem As OpusNInsuranceSystem, ByVal PrintRpt As Boolean, Optional ByVal TOCnode As String = "", Optional ByVal EDI As Boolean = False) As MessageTools_v1.Messages.BehandlerKrav.BehandlerKravHandler

        ' Any runtime error jumps to Feil, which closes both recordsets and clears the error. The
        ' function then ends without a Return, so the caller gets Nothing instead of the handler
        ' and has to check for it.
        On Error GoTo Feil

        ' BID and RID of the invoice's header entry (Kode 22000). They keep their default of 0
        ' when the invoice has no such entry.
        Dim OriginalBID As Long
        Dim OriginalRID As Long

        Dim JRs As ADODB.Recordset
        Dim _JLinjeRs As Recordset

        ' Number of counted journal rows. It goes to AddKrav together with CntSum as the claim's
        ' line count.
        Dim LinePoint As Long
        Dim OrigJournalNr As String

        ' Per-category fee totals. Sum9 takes the fees of the four bill types whose row carries a
        ' PasFrikortDato. Every other letter matches one bill type, or one RefusjonOrto value, in
        ' the Select Case below. The n variants change only while BeforeCntSum is True.
        Dim Sum9 As Double
        Dim Sum9n As Double
        Dim Sum1 As Double
        Dim Sum1n As Double

        Dim SumA As Double
        Dim SumB As Double
        Dim SumC As Double
        Dim SumD As Double
        Dim SumE As Double
        Dim SumF As Double
        Dim SumG As Double
        Dim SumH As Double
        Dim SumI As Double
        Dim SumJ As Double
        Dim SumK As Double
        Dim SumL As Double
        Dim SumM As Double
        Dim SumN As Double
        Dim SumO As Double
        Dim SumDent As Double
        Dim SumR As Double
        Dim SumS As Double
        Dim SumT As Double
        Dim SumU As Double
        Dim SumW As Double
        Dim SumX As Double
        Dim SumY As Double
        Dim SumZ As Double
        Dim SumAn As Double
        Dim SumBn As Double
        Dim SumCn As Double
        Dim SumDn As Double
        Dim SumEn As Double
        Dim SumFn As Double
        Dim SumGn As Double
        Dim SumHn As Double
        Dim SumIn As Double
        Dim SumJn As Double
        Dim SumKn As Double
        Dim SumLn As Double
        Dim SumMn As Double
        Dim SumNn As Double
        Dim SumOn As Double
        Dim SumDentn As Double
        Dim SumRn As Double
        Dim SumSn As Double
        Dim SumTn As Double
        Dim SumUn As Double
        Dim SumWn As Double
        Dim SumXn As Double
        Dim SumYn As Double
        Dim SumZn As Double
        ' Grand total of Hon over all counted rows. This is the amount given to AddKrav.
        Dim CntSum As Double

        ' Declared without a value, so it starts False. While it is False, each row that is not
        ' rolled back adds to CntSum and LinePoint, and the n sums are left alone.
        Dim BeforeCntSum As Boolean


        ' A FaktID of 0 or less skips all database reading. The claim is then created with 0 lines
        ' and a total of 0.
        If FaktID > 0 Then
            Dim _rs As Recordset
            _rs = New Recordset
            ' Kode 22000 marks the invoice's header entry. Only the first row found is used, for
            ' BID, RID and Dato.
            _rs.Open("SELECT BID, RID, Dato FROM Journal WHERE Kode = 22000 AND FaktID = " & CStr(FaktID), Con, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
            If Not _rs.EOF Then
                OriginalBID = BNum(_rs.Fields("BID").Value)
                OriginalRID = BNum(_rs.Fields("RID").Value)
                '1. Finne første dato samt siste dato blant tilhørende takseringer
                '   Hvis takseringene utgjøres av enkeltdirekte levert takst (json)
                '   skal primært BehDato på brukes som bestemmende (i følge Helfo)
                _JLinjeRs = New Recordset
                ' Joins each entry of the invoice to all journal entries that share its TVRID,
                ' sorted by Dato and then BehDato. The first row therefore holds the earliest date
                ' and the last row the latest, ordered by Dato first.
                _JLinjeRs.Open("SELECT JLinje.Dato, JLinje.BehDato" &
                               " FROM Journal FaktLinje" &
                               " INNER JOIN Journal JLinje ON FaktLinje.TVRID = JLinje.TVRID" &
                               " WHERE (FaktLinje.FaktID = " & CStr(FaktID) & ")" &
                               " ORDER BY JLinje.Dato, JLinje.BehDato", Con, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
                If Not _JLinjeRs.EOF Then
                    ' The BehDato of the first row becomes FraDato. A missing or non-date value
                    ' sets FraDato to Nothing, so a date left over from an earlier call is not
                    ' kept.
                    If IsDate(_JLinjeRs.Fields("BehDato").Value) Then
                        FraDato = CDate(_JLinjeRs.Fields("BehDato").Value)
                    Else
                        FraDato = Nothing
                    End If
                    ' Moving to the last row of the sorted set gives TilDato. With a single linked
                    ' row, FraDato and TilDato come from the same entry.
                    _JLinjeRs.MoveLast()
                    If IsDate(_JLinjeRs.Fields("BehDato").Value) Then
                        TilDato = CDate(_JLinjeRs.Fields("BehDato").Value)
                    Else
                        TilDato = Nothing
                    End If
                Else
                    Dim _Dato As String
                    _Dato = Format(_rs.Fields("Dato").Value, "mmyy")
                End If
                _JLinjeRs.Close()
            Else
                Dim _Dato As String
                _Dato = Format(Date.Today, "mmyy")
            End If
            _rs.Close()

            ' Reads every non-header entry of the invoice together with its TKassen bill type,
            ' free-card date and RefusjonOrto value. The ORDER BY only changes the order of
            ' adding, not the resulting totals.
            JRs = New ADODB.Recordset
            JRs.Open("SELECT TKassen.RegningType, TKassen.PasFrikortDato, TKassen.RefusjonOrto, Journal.* " & _
                     " FROM TKassen LEFT JOIN Journal ON Journal.TVRID = TKassen.ID" & _
                     " WHERE FaktID = " & CStr(FaktID) & " AND Kode NOT IN (22000)" & _
                     " ORDER BY RegningType, RefusjonOrto", Con, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)

            ' Each row is checked with RolledBackRecord on its ID, and a row for which it returns
            ' True adds to no sum and is not counted. Example: rows with Hon 500, 300 and 200, the
            ' last one rolled back, give LinePoint 2 and CntSum 800.
            Do While Not JRs.EOF
                'Sjekker om Kreditnotaen er RolledBack
                If Not RolledBackRecord(CInt(JRs.Fields("ID").Value), Nothing) Then

                    ' Picks the category by bill type. A RegningType not listed here still reaches
                    ' the counting step after this Select. It adds to CntSum and LinePoint without
                    ' entering any category sum.
                    Select Case JRs.Fields("Regningtype").Value
                        Case OpusNRefType15.PerioA, OpusNRefType15.PerioB, OpusNRefType15.SAMK, OpusNRefType15.BittF
                            ' For PerioA, PerioB, SAMK and BittF, a non-empty PasFrikortDato sends
                            ' the fee to Sum9 whatever the type. Only rows without that date are
                            ' split by type in the inner Select.
                            If Not BStr(JRs.Fields("PasFrikortDato").Value) = "" Then
                                Sum9 = Sum9 + BNum(JRs.Fields("Hon").Value)
                                If BeforeCntSum Then
                                    Sum9n = Sum9n + BNum(JRs.Fields("Hon").Value)
                                End If
                            Else
                                Select Case JRs.Fields("Regningtype").Value
                                    Case OpusNRefType15.PerioA
                                        SumA = SumA + BNum(JRs.Fields("Hon").Value)
                                        If BeforeCntSum Then
                                            SumAn = SumAn - BNum(JRs.Fields("Hon").Value)
                                        End If
                                    Case OpusNRefType15.PerioB
                                        SumB = SumB + BNum(JRs.Fields("Hon").Value)
                                        If BeforeCntSum Then
                                            SumBn = SumBn - BNum(JRs.Fields("Hon").Value)
                                        End If
                                    Case OpusNRefType15.SAMK
                                        SumC = SumC + BNum(JRs.Fields("Hon").Value)
                                        If BeforeCntSum Then
                                            SumCn = SumCn - BNum(JRs.Fields("Hon").Value)
                                        End If
                                    Case OpusNRefType15.BittF
                                        SumR = SumR + BNum(JRs.Fields("Hon").Value)
                                        If BeforeCntSum Then
                                            SumRn = SumRn - BNum(JRs.Fields("Hon").Value)
                                        End If
                                End Select
                            End If
                        Case OpusNRefType15.sMT
                            Sum1 = Sum1 + BNum(JRs.Fields("Hon").Value)
                            If BeforeCntSum Then
                                Sum1n = Sum1n - BNum(JRs.Fields("Hon").Value)
                            End If
                        Case OpusNRefType15.YrkesSkade
                            SumD = SumD + BNum(JRs.Fields("Hon").Value)
                            If BeforeCntSum Then
                                SumDn = SumDn - BNum(JRs.Fields("Hon").Value)
                            End If
                        Case OpusNRefType15.Krigspensjon
                            SumE = SumE + BNum(JRs.Fields("Hon").Value)
                            If BeforeCntSum Then
                                SumEn = SumEn - BNum(JRs.Fields("Hon").Value)
                            End If
                        Case OpusNRefType15.IB
                            SumG = SumG + BNum(JRs.Fields("Hon").Value)
                            If BeforeCntSum Then
                                SumGn = SumGn - BNum(JRs.Fields("Hon").Value)
                            End If
                        Case OpusNRefType15.Kreft
                            SumK = SumK + BNum(JRs.Fields("Hon").Value)
                            If BeforeCntSum Then
                                SumKn = SumKn - BNum(JRs.Fields("Hon").Value)
                            End If
                        Case OpusNRefType15.Bitt
                            ' Bitt rows are split by RefusjonOrto: 1 goes to SumI, 2 to SumN, 3 to
                            ' SumL, 4 to SumO and 5 to SumM. Any other value adds to no category,
                            ' but the row is still counted below.
                            Select Case BNum(JRs.Fields("RefusjonOrto").Value)
                                Case 3
                                    SumL = SumL + BNum(JRs.Fields("Hon").Value)
                                    If BeforeCntSum Then
                                        SumLn = SumLn - BNum(JRs.Fields("Hon").Value)
                                    End If
                                Case 5
                                    SumM = SumM + BNum(JRs.Fields("Hon").Value)
                                    If BeforeCntSum Then
                                        SumMn = SumMn - BNum(JRs.Fields("Hon").Value)
                                    End If
                                Case 2
                                    SumN = SumN + BNum(JRs.Fields("Hon").Value)
                                    If BeforeCntSum Then
                                        SumNn = SumNn - BNum(JRs.Fields("Hon").Value)
                                    End If
                                Case 4
                                    SumO = SumO + BNum(JRs.Fields("Hon").Value)
                                    If BeforeCntSum Then
                                        SumOn = SumOn - BNum(JRs.Fields("Hon").Value)
                                    End If
                                Case 1
                                    SumI = SumI + BNum(JRs.Fields("Hon").Value)
                                    If BeforeCntSum Then
                                        SumIn = SumIn - BNum(JRs.Fields("Hon").Value)
                                    End If
                            End Select
                        Case OpusNRefType15.TUF
                            SumS = SumS + BNum(JRs.Fields("Hon").Value)
                            If BeforeCntSum Then
                                SumSn = SumSn - BNum(JRs.Fields("Hon").Value)
                            End If
                        Case OpusNRefType15.LKGSpalte
                            SumH = SumH + BNum(JRs.Fields("Hon").Value)
                            If BeforeCntSum Then
                                SumHn = SumHn - BNum(JRs.Fields("Hon").Value)
                            End If
                        Case OpusNRefType15.TannskadeB
                            SumT = SumT + BNum(JRs.Fields("Hon").Value)
                            If BeforeCntSum Then
                                SumTn = SumTn - BNum(JRs.Fields("Hon").Value)
                            End If
                        Case OpusNRefType15.Attrisjon
                            SumJ = SumJ + BNum(JRs.Fields("Hon").Value)
                            If BeforeCntSum Then
                                SumJn = SumJn - BNum(JRs.Fields("Hon").Value)
                            End If
                        Case OpusNRefType15.Hypo
                            SumF = SumF + BNum(JRs.Fields("Hon").Value)
                            If BeforeCntSum Then
                                SumFn = SumFn - BNum(JRs.Fields("Hon").Value)
                            End If
                        Case OpusNRefType15.Allergi
                            SumU = SumU + BNum(JRs.Fields("Hon").Value)
                            If BeforeCntSum Then
                                SumUn = SumUn - BNum(JRs.Fields("Hon").Value)
                            End If
                        Case OpusNRefType15.TannskadeA
                            SumDent = SumDent + BNum(JRs.Fields("Hon").Value)
                            If BeforeCntSum Then
                                SumDentn = SumDentn - BNum(JRs.Fields("Hon").Value)
                            End If
                        Case OpusNRefType15.MEvne
                            SumY = SumY + BNum(JRs.Fields("Hon").Value)
                            If BeforeCntSum Then
                                SumYn = SumYn - BNum(JRs.Fields("Hon").Value)
                            End If
                        Case OpusNRefType15.ErklYrkesskade
                            SumX = SumX + BNum(JRs.Fields("Hon").Value)
                            If BeforeCntSum Then
                                SumXn = SumXn - BNum(JRs.Fields("Hon").Value)
                            End If
                        Case OpusNRefType15.RøntgenLege
                            SumW = SumW + BNum(JRs.Fields("Hon").Value)
                            If BeforeCntSum Then
                                SumWn = SumWn - BNum(JRs.Fields("Hon").Value)
                            End If
                        Case OpusNRefType15.Tanntap
                            SumZ = SumZ + BNum(JRs.Fields("Hon").Value)
                            If BeforeCntSum Then
                                SumZn = SumZn - BNum(JRs.Fields("Hon").Value)
                            End If
                    End Select
                    ' Counting sits after the category Select, so each row is counted once
                    ' whichever category it took. Example: a Bitt row with RefusjonOrto 3 and Hon
                    ' 400 adds 400 to SumL and to CntSum, and 1 to LinePoint.
                    If Not BeforeCntSum Then
                        CntSum = CntSum + BNum(JRs.Fields("Hon").Value)
                        LinePoint = LinePoint + 1
                    End If
                End If
                JRs.MoveNext()
            Loop

            JRs.Close()
            JRs = Nothing

            ' Reads the No column of the Betaling row whose ID equals FaktID into OrigJournalNr
            ' through sqlGet.
            OrigJournalNr = BStr(sqlGet("SELECT [No] FROM Betaling WHERE ID = " & FaktID, True, Nothing))

        End If

        ' Lets the Windows Forms message loop process pending messages, such as repaints, before
        ' the claim is built.
        System.Windows.Forms.Application.DoEvents()

        ' Starts the claim with an empty first argument, the account held in bankAccount, and this
        ' application's product name and version.
        BehandlerKrav.CreateBehandlerKrav("", bankAccount, System.Windows.Forms.Application.ProductName.ToString, System.Windows.Forms.Application.ProductVersion.ToString)
        ' Adds a single claim with the counted lines and their total in Norwegian kroner. When
        ' FaktID was 0 or less, both values are 0.
        BehandlerKrav.AddKrav(LinePoint, CntSum, "NOK")
        ' Returning here skips the Feil block, so the recordsets closed above are not handed to
        ' LukkRecordset again on success.
        Return BehandlerKrav

Feil:
        ' Reached only through On Error. Depending on where the error happened, each recordset may
        ' be open, closed or never created, and LukkRecordset receives each one as it stands.
        LukkRecordset(JRs)
        LukkRecordset(_JLinjeRs)
        VB.Err.Clear()

    End Function
End Class
End Namespace
