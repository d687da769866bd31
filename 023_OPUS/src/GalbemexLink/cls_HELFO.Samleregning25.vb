' Fills a BehandlerKrav handler with a single claim line for one invoice, identified by FaktID, by
' reading journal and TKassen rows through the ADODB connection Con and totalling their Hon
' amounts. The method first reads the invoice's Kode 22000 journal row to get BID, RID and the
' date range of its lines. It then walks the invoice's other journal rows, skips rolled-back ones
' and adds each Hon into a total chosen by RegningType. The running total and row count go to
' CreateBehandlerKrav and then AddKrav, in that order, and the same handler is returned. FraDato,
' TilDato, Con, bankAccount, pubWID and pubCID are not declared here and are shared with the rest
' of the class or program.
Option Strict Off
Option Explicit On

Imports System.Windows.Forms

Namespace GalbemexLink
Partial Public Class cls_HELFO


    ''' <summary>
    ''' Only BehandlerKrav and FaktID drive the shown logic. If FaktID is zero or negative, all
    ''' database work is skipped and the claim is created with a count of 0 and a total of 0.
    ''' </summary>
    Public Function SkrivNoSamleregning25(BehandlerKrav As Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.BehandlerKrav.BehandlerKravHandler, FaktID As Long, InsuranceSystem As OpusNInsuranceSystem, PrintRpt As Boolean, Optional TOCnode As String = "", Optional EDI As Boolean = False) As Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.BehandlerKrav.BehandlerKravHandler
        ' Any runtime error jumps to the handler at the end of the method, which closes the main
        ' recordset.
        On Error GoTo SkrivNoSamleregning_Error
        ' TotBeløp and AntAdrTot, declared below, are the only sums passed into the claim. The
        ' per-category doubles hold the Hon totals for each RegningType.
        Dim TotBeløp As Double
        Dim sMT As Double, YrkesSkade As Double, Krigspensjon As Double, PerioA As Double, PerioB As Double, SAMK As Double, IB As Double
        Dim Kreft As Double, BittOrto3 As Double, BittOrto5 As Double, BittOrto2 As Double, BittOrto4 As Double, BittOrto1 As Double, BittF As Double, TUF As Double, LKGSpalte As Double
        Dim Attrisjon As Double, Hypo As Double, Allergi As Double, TannskadeA As Double, TannskadeB As Double
        Dim MEvne As Double, ErklYrkesskade As Double, RøntgenLege As Double
        Dim Tanntap As Double
        ' Each Kred variable mirrors a category above and is decremented by Hon rather than
        ' incremented.
        Dim KredSMT As Double, KredYrkesSkade As Double, KredKrigspensjon As Double, KredPerioA As Double, KredPerioB As Double, KredSAMK As Double, KredIB As Double
        Dim KredKreft As Double, KredBittOrto3 As Double, KredBittOrto5 As Double, KredBittOrto2 As Double, KredBittOrto4 As Double, KredBittOrto1 As Double, KredBittF As Double, KredTUF As Double, KredLKGSpalte As Double
        Dim KredAttrisjon As Double, KredHypo As Double, KredAllergi As Double, KredTannskadeA As Double, KredTannskadeB As Double
        Dim KredMEvne As Double, KredErklYrkesskade As Double, KredRøntgenLege As Double
        Dim KredTanntap As Double
        ' gpFrikort collects PerioA, PerioB, SAMK and BittF rows that carry a PasFrikortDato,
        ' instead of their own category totals.
        Dim gpFrikort As Double, KredFrikort As Double

        Dim IsFinal As Boolean
        Dim rsJournal As ADODB.Recordset, rsFaktLinje As ADODB.Recordset
        Dim GiroID As String
        ' Set from the header row when one exists, otherwise from pubWID and pubCID.
        Dim myBID, myRID As Long
        Dim BMnavn As String
        Dim AntAdrTot As Long

        If FaktID > 0 Then
            rsJournal = New ADODB.Recordset
            ' Looks up the invoice's header row, the one with Kode 22000, and uses its first match
            ' for BID and RID.
            rsJournal.Open("SELECT BID, RID, Dato FROM Journal WHERE Kode = 22000 AND FaktID = " & FaktID, Con, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdUnspecified)
            If Not rsJournal.EOF Then
                myBID = BNum(rsJournal("BID").Value)
                myRID = BNum(rsJournal("RID").Value)
                rsFaktLinje = New ADODB.Recordset
                ' Joins the invoice's journal rows to other journal rows on TVRID, ordered by Dato
                ' and then BehDato. The first row gives FraDato and the last gives TilDato, so
                ' TilDato comes from the row that sorts last by Dato, not necessarily the latest
                ' BehDato.
                rsFaktLinje.Open("SELECT JLinje.Dato, JLinje.BehDato FROM Journal FaktLinje INNER JOIN Journal JLinje ON FaktLinje.TVRID = JLinje.TVRID WHERE (FaktLinje.FaktID = " & FaktID & ") ORDER BY JLinje.Dato, JLinje.BehDato", Con, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdUnspecified)
                If Not rsFaktLinje.EOF Then
                    ' A BehDato that is not a date clears FraDato with Nothing instead of raising
                    ' a conversion error.
                    If IsDate(rsFaktLinje("BehDato").Value) Then
                        FraDato = CDate(rsFaktLinje("BehDato").Value)
                    Else
                        FraDato = Nothing
                    End If
                    rsFaktLinje.MoveLast()
                    If IsDate(rsFaktLinje("BehDato").Value) Then
                        TilDato = CDate(rsFaktLinje("BehDato").Value)
                    Else
                        TilDato = Nothing
                    End If
                    rsFaktLinje.Close()
                Else
                    rsFaktLinje.Close()
                    ' With no joined lines, GiroID takes the header row's Dato as a two-digit
                    ' month followed by a two-digit year.
                    GiroID = Format(rsJournal("Dato").Value, "MMyy")
                End If
            Else
                ' With no header row, the IDs fall back to pubWID and pubCID, and GiroID uses
                ' today's month and year.
                myBID = pubWID
                myRID = pubCID
                GiroID = Format(Date.Today, "MMyy")
            End If
            rsJournal.Close()
            rsJournal = New ADODB.Recordset
            ' Reads every journal row of the invoice except the Kode 22000 header, together with
            ' the TKassen RegningType, PasFrikortDato and RefusjonOrto columns used below to pick
            ' the category.
            rsJournal.Open("SELECT TKassen.RegningType, TKassen.PasFrikortDato, TKassen.RefusjonOrto, Journal.*  FROM TKassen LEFT JOIN Journal ON Journal.TVRID = TKassen.ID WHERE FaktID = " & FaktID & " AND Kode NOT IN (22000) ORDER BY RegningType, RefusjonOrto", Con, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdUnspecified)
            Do While Not rsJournal.EOF
                Dim utskrevet As Boolean
                ' Rows that RolledBackRecord reports as rolled back are skipped entirely, so they
                ' add to no category, to the total or to the count.
                If RolledBackRecord(CInt(rsJournal("ID").Value), Nothing) Then
                    utskrevet = False
                Else
                    utskrevet = True
                End If
                ' all but rolled back transactions
                If utskrevet Then
                    Select Case rsJournal("Regningtype").Value
                        ' For these four types, a non-empty PasFrikortDato sends Hon to gpFrikort.
                        ' For example, a PerioA row with Hon 500 and a frikort date adds 500 to
                        ' gpFrikort and nothing to PerioA.
                        Case OpusNRefType15.PerioA, OpusNRefType15.PerioB, OpusNRefType15.SAMK, OpusNRefType15.BittF
                            If BStr(rsJournal("PasFrikortDato").Value) <> "" Then
                                gpFrikort += BNum(rsJournal("Hon").Value)
                                If IsFinal Then KredFrikort += BNum(rsJournal("Hon").Value)
                            Else
                                Select Case rsJournal("Regningtype").Value
                                    Case OpusNRefType15.PerioA
                                        PerioA += BNum(rsJournal("Hon").Value)
                                        If IsFinal Then KredPerioA -= BNum(rsJournal("Hon").Value)
                                    Case OpusNRefType15.PerioB
                                        PerioB += BNum(rsJournal("Hon").Value)
                                        If IsFinal Then KredPerioB -= BNum(rsJournal("Hon").Value)
                                    Case OpusNRefType15.SAMK
                                        SAMK += BNum(rsJournal("Hon").Value)
                                        If IsFinal Then KredSAMK -= BNum(rsJournal("Hon").Value)
                                    Case OpusNRefType15.BittF
                                        BittF += BNum(rsJournal("Hon").Value)
                                        If IsFinal Then KredBittF -= BNum(rsJournal("Hon").Value)
                                End Select
                            End If
                        Case OpusNRefType15.sMT
                            sMT += BNum(rsJournal("Hon").Value)
                            If IsFinal Then KredSMT -= BNum(rsJournal("Hon").Value)
                        Case OpusNRefType15.YrkesSkade
                            YrkesSkade += BNum(rsJournal("Hon").Value)
                            If IsFinal Then KredYrkesSkade -= BNum(rsJournal("Hon").Value)
                        Case OpusNRefType15.Krigspensjon
                            Krigspensjon += BNum(rsJournal("Hon").Value)
                            If IsFinal Then KredKrigspensjon -= BNum(rsJournal("Hon").Value)
                        Case OpusNRefType15.IB
                            IB += BNum(rsJournal("Hon").Value)
                            If IsFinal Then KredIB -= BNum(rsJournal("Hon").Value)
                        Case OpusNRefType15.Kreft
                            Kreft += BNum(rsJournal("Hon").Value)
                            If IsFinal Then KredKreft -= BNum(rsJournal("Hon").Value)
                        Case OpusNRefType15.Bitt
                            ' Bitt rows are split by RefusjonOrto values 1 to 5. Any other value
                            ' matches no case and lands in no Bitt total, but still counts toward
                            ' TotBeløp below.
                            Select Case BNum(rsJournal("RefusjonOrto").Value)
                                Case 3
                                    BittOrto3 += BNum(rsJournal("Hon").Value)
                                    If IsFinal Then KredBittOrto3 -= BNum(rsJournal("Hon").Value)
                                Case 5
                                    BittOrto5 += BNum(rsJournal("Hon").Value)
                                    If IsFinal Then KredBittOrto5 -= BNum(rsJournal("Hon").Value)
                                Case 2
                                    BittOrto2 += BNum(rsJournal("Hon").Value)
                                    If IsFinal Then KredBittOrto2 -= BNum(rsJournal("Hon").Value)
                                Case 4
                                    BittOrto4 += BNum(rsJournal("Hon").Value)
                                    If IsFinal Then KredBittOrto4 -= BNum(rsJournal("Hon").Value)
                                Case 1
                                    BittOrto1 += BNum(rsJournal("Hon").Value)
                                    If IsFinal Then KredBittOrto1 -= BNum(rsJournal("Hon").Value)
                            End Select
                        Case OpusNRefType15.TUF
                            TUF += BNum(rsJournal("Hon").Value)
                            If IsFinal Then KredTUF -= BNum(rsJournal("Hon").Value)
                        Case OpusNRefType15.LKGSpalte
                            LKGSpalte += BNum(rsJournal("Hon").Value)
                            If IsFinal Then KredLKGSpalte -= BNum(rsJournal("Hon").Value)
                        Case OpusNRefType15.TannskadeB
                            TannskadeB += BNum(rsJournal("Hon").Value)
                            If IsFinal Then KredTannskadeB -= BNum(rsJournal("Hon").Value)
                        Case OpusNRefType15.Attrisjon
                            Attrisjon += BNum(rsJournal("Hon").Value)
                            If IsFinal Then KredAttrisjon -= BNum(rsJournal("Hon").Value)
                        Case OpusNRefType15.Hypo
                            Hypo += BNum(rsJournal("Hon").Value)
                            If IsFinal Then KredHypo -= BNum(rsJournal("Hon").Value)
                        Case OpusNRefType15.Allergi
                            Allergi += BNum(rsJournal("Hon").Value)
                            If IsFinal Then KredAllergi -= BNum(rsJournal("Hon").Value)
                        Case OpusNRefType15.TannskadeA
                            TannskadeA += BNum(rsJournal("Hon").Value)
                            If IsFinal Then KredTannskadeA -= BNum(rsJournal("Hon").Value)
                        Case OpusNRefType15.MEvne
                            MEvne += BNum(rsJournal("Hon").Value)
                            If IsFinal Then KredMEvne -= BNum(rsJournal("Hon").Value)
                        Case OpusNRefType15.ErklYrkesskade
                            ErklYrkesskade += BNum(rsJournal("Hon").Value)
                            If IsFinal Then KredErklYrkesskade -= BNum(rsJournal("Hon").Value)
                        Case OpusNRefType15.RøntgenLege
                            RøntgenLege += BNum(rsJournal("Hon").Value)
                            If IsFinal Then KredRøntgenLege -= BNum(rsJournal("Hon").Value)
                        Case OpusNRefType15.Tanntap
                            Tanntap += BNum(rsJournal("Hon").Value)
                            If IsFinal Then KredTanntap -= BNum(rsJournal("Hon").Value)
                    End Select
                    ' Every non-rolled-back row adds here, whatever its category or even with an
                    ' unmatched RegningType. For example, three rows with Hon 100, 200 and 300
                    ' give TotBeløp 600 and AntAdrTot 3.
                    If Not IsFinal Then
                        TotBeløp += BNum(rsJournal("Hon").Value)
                        AntAdrTot = AntAdrTot + 1
                    End If
                End If
                rsJournal.MoveNext()
            Loop
            rsJournal.Close()
            ' Releasing the reference means the error handler does not touch this recordset if
            ' sqlGet below fails.
            rsJournal = Nothing
            ' Reads the [No] column of the Betaling row whose ID equals FaktID.
            BMnavn = BStr(sqlGet("SELECT [No] FROM Betaling WHERE ID = " & (FaktID), True, Nothing))
        End If
        ' Processes pending Windows Forms messages before the claim is built, keeping the UI
        ' responsive after the database loops.
        Application.DoEvents()
        ' The claim header takes an empty first argument, the shared bankAccount, and the running
        ' application's product name and version.
        BehandlerKrav.CreateBehandlerKrav("", bankAccount, Application.ProductName.ToString, Application.ProductVersion.ToString)
        ' AntAdrTot is narrowed to Integer for AddKrav, and the amount is always stated in NOK.
        BehandlerKrav.AddKrav(CInt(AntAdrTot), TotBeløp, "NOK")

        ' Returns the same handler instance that was passed in, now holding the claim.
        Return BehandlerKrav

' After clearing the error and closing an open rsJournal, control falls through to End Function,
' so on failure the function returns Nothing instead of the handler.
SkrivNoSamleregning_Error:
        Err.Clear()
        If Not rsJournal Is Nothing Then
            If rsJournal.State = ADODB.ObjectStateEnum.adStateOpen Then rsJournal.Close()
        End If

    End Function

End Class

End Namespace
