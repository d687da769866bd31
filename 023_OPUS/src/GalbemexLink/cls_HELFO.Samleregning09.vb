' Totals the billable lines of one invoice and wraps them in a claim object for the national
' health insurance settlement. The single method first reads the invoice's header journal row
' (code 22000) and its linked journal lines to find the period they cover. It then walks every
' non-header line of the invoice, adds each amount into a per-category total keyed by bill type,
' and also adds it to a grand total and a line count. Only the grand total and line count reach
' the returned BehandlerKravHandler, via CreateBehandlerKrav followed by AddKrav. Any runtime
' error closes the main recordset and makes the function return Nothing.
Option Strict Off
Option Explicit On

Imports ADODB
Imports Opus.Core
Imports Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1

Namespace GalbemexLink
Partial Public Class cls_HELFO

    ''' <summary>
    ''' Takes the caller's handler, fills it with one claim for invoice FaktID and hands the same
    ''' object back. When FaktID is zero or negative no query runs, so the claim is created with a
    ''' count of 0 and an amount of 0.
    ''' </summary>
    Public Function SkrivNoSamleregning09(ByVal BehandlerKrav As Messages.BehandlerKrav.BehandlerKravHandler, ByVal FaktID As Int64, ByVal InsuranceSystem As OpusNInsuranceSystem, PrintRpt As Boolean, Optional ByVal TOCnode As String = "", Optional ByVal EDI As Boolean = False) As Messages.BehandlerKrav.BehandlerKravHandler

        ' Any failure below jumps to errh, where the function ends without reaching Return, so the
        ' caller gets Nothing rather than the handler.
        On Error GoTo errh

        Dim Rs As ADODB.Recordset
        Dim RsR As ADODB.Recordset

        ' One running sum of the Hon column per bill type; every sum starts at 0 and only grows by
        ' whole line amounts.
        Dim SMT As Double
        Dim Yrkesskade As Double
        Dim Krigspensjon As Double
        Dim IB As Double
        Dim Kreft As Double
        Dim TUF As Double
        Dim LKGSpalte As Double
        Dim TannskadeB As Double
        Dim Attrisjon As Double
        Dim Hypo As Double
        Dim Allergi As Double
        Dim TannskadeA As Double
        Dim MEvne As Double
        Dim ErklYrkesskade As Double
        Dim RøntgenLege As Double

        Dim Bitt3 As Double
        Dim Bitt5 As Double
        Dim Bitt2 As Double
        Dim Bitt4 As Double
        Dim Bitt1 As Double

        Dim PerioA As Double
        Dim PerioB As Double
        Dim SAMK As Double
        Dim BittF As Double

        ' Counterparts to the sums above, reduced by the same amounts when Kombi11Mode is set.
        Dim SMTFrikC As Double
        Dim YrkesskadeFrikC As Double
        Dim KrigspensjonFrikC As Double
        Dim IBFrikC As Double
        Dim KreftFrikC As Double
        Dim TUFFrikC As Double
        Dim LKGSpalteFrikC As Double
        Dim TannskadeBFrikC As Double
        Dim AttrisjonFrikC As Double
        Dim HypoFrikC As Double
        Dim AllergiFrikC As Double
        Dim TannskadeAFrikC As Double
        Dim MEvneFrikC As Double
        Dim ErklYrkesskadeFrikC As Double
        Dim RøntgenLegeFrikC As Double

        Dim Bitt3FrikC As Double
        Dim Bitt5FrikC As Double
        Dim Bitt2FrikC As Double
        Dim Bitt4FrikC As Double
        Dim Bitt1FrikC As Double

        Dim PerioAFrikC As Double
        Dim PerioBFrikC As Double
        Dim SAMKFrikC As Double
        Dim BittFFrikC As Double

        ' Collects the Hon of PerioA, PerioB, SAMK and BittF lines that carry a PasFrikortDato,
        ' which then bypass their own category sum.
        Dim FrikC As Double
        ' Grand total sent as the claim amount; it includes every counted line, whether or not its
        ' bill type matched a category.
        Dim Pasienttur As Double
        Dim PasienttFrikC As Double

        ' Number of lines summed into Pasienttur, sent together with it in AddKrav.
        Dim TotCount As Int64

        ' Being a local Boolean it starts as False, so the else path of every Kombi11Mode test is
        ' the one that runs when it is not set.
        Dim Kombi11Mode As Boolean

        Dim JournalBID As Int64
        Dim JournalRID As Int64
        Dim WID As Int64
        Dim CID As Int64
        Dim Periode As String

        Dim X As String

        If FaktID > 0 Then

            Rs = New ADODB.Recordset
            ' Looks for the invoice's header row, identified by journal code 22000; its BID and
            ' RID are kept from it.
            Rs.Open("SELECT BID, RID, Dato FROM Journal WHERE Kode = 22000 AND FaktID = " & FaktID, Con, 1, 3)

            If Not Rs.EOF Then

                JournalBID = CLng(BNum(Rs.Fields("BID").Value))
                JournalRID = CLng(BNum(Rs.Fields("RID").Value))

                RsR = New Recordset
                ' Finds the journal lines tied to the invoice through TVRID, oldest Dato first, so
                ' the first row gives the start of the period and the last row the end.
                RsR.Open("SELECT JLinje.Dato, JLinje.BehDato FROM Journal FaktLinje INNER JOIN Journal JLinje ON FaktLinje.TVRID = JLinje.TVRID " & _
                         "WHERE (FaktLinje.FaktID = " & FaktID & ") " & _
                         "ORDER BY JLinje.Dato, JLinje.BehDato", Con, 1, 3)

                If Not RsR.EOF Then

                    ' A missing or non-date BehDato gives Date.MinValue instead of stopping with
                    ' an error.
                    If IsDate(RsR.Fields("BehDato").Value) Then
                        FraDato = RsR.Fields("BehDato").Value
                    Else
                        FraDato = Date.MinValue
                    End If

                    ' Cursor type 1 (keyset) allows the jump to the last row; with a single linked
                    ' line FraDato and TilDato end up equal.
                    RsR.MoveLast()

                    If IsDate(RsR.Fields("BehDato").Value) Then
                        TilDato = RsR.Fields("BehDato").Value
                    Else
                        TilDato = Date.MinValue
                    End If

                    RsR.Close()

                Else

                    RsR.Close()
                    ' With no linked lines the period comes from the header row's own Dato,
                    ' formatted with the "mmyy" pattern.
                    Periode = Format(Rs.Fields("Dato").Value, "mmyy")

                End If

            Else

                ' Without a header row the values come from pubWID and pubCID, and the period from
                ' today's date.
                WID = pubWID
                CID = pubCID

                Periode = Format(Date.Today, "mmyy")

            End If

            Rs.Close()
            Rs = New Recordset
            ' Fetches every line of the invoice except the header; the ordering groups lines by
            ' bill type and then by RefusjonOrto.
            Rs.Open("SELECT TKassen.RegningType, TKassen.PasFrikortDato, TKassen.RefusjonOrto, Journal.*  " & _
                    "FROM TKassen LEFT JOIN Journal ON Journal.TVRID = TKassen.ID " & _
                    "WHERE FaktID = " & FaktID & " " & _
                    "AND Kode NOT IN (22000) " & _
                    "ORDER BY RegningType, RefusjonOrto", Con, 1, 3)

            While Not Rs.EOF

                Dim addBill As Boolean

                ' Lines for which RolledBackRecord returns True are passed over completely: no
                ' category sum, no grand total and no count.
                If RolledBackRecord(Rs.Fields("ID").Value, Nothing) Then

                    addBill = False

                Else

                    addBill = True

                End If

                If addBill Then

                    Select Case Rs.Fields("Regningtype").Value

                        Case OpusNRefType09.PerioA, OpusNRefType09.PerioB, OpusNRefType09.SAMK, OpusNRefType09.BittF
                            ' For these four bill types a non-empty PasFrikortDato sends the
                            ' amount to FrikC instead of the type's own sum; for example a PerioA
                            ' line of 400 with that date adds 400 to FrikC and leaves PerioA
                            ' unchanged.
                            If BStr(Rs.Fields("PasFrikortDato").Value) <> "" Then

                                FrikC += BNum(Rs.Fields("Hon").Value)

                                If Kombi11Mode Then
                                    PasienttFrikC += BNum(Rs.Fields("Hon").Value)
                                End If

                            Else

                                ' Lines of the four types without that date are split into their
                                ' own sums by a second test of the same field.
                                Select Case Rs.Fields("Regningtype").Value

                                    Case OpusNRefType09.PerioA

                                        PerioA += BNum(Rs.Fields("Hon").Value)

                                        If Kombi11Mode Then
                                            PerioAFrikC -= BNum(Rs.Fields("Hon").Value)
                                        End If

                                    Case OpusNRefType09.PerioB

                                        PerioB += BNum(Rs.Fields("Hon").Value)

                                        If Kombi11Mode Then
                                            PerioBFrikC -= BNum(Rs.Fields("Hon").Value)
                                        End If

                                    Case OpusNRefType09.SAMK

                                        SAMK += BNum(Rs.Fields("Hon").Value)

                                        If Kombi11Mode Then
                                            SAMKFrikC -= BNum(Rs.Fields("Hon").Value)
                                        End If

                                    Case OpusNRefType09.BittF

                                        BittF += BNum(Rs.Fields("Hon").Value)

                                        If Kombi11Mode Then
                                            BittFFrikC -= BNum(Rs.Fields("Hon").Value)
                                        End If

                                End Select

                            End If

                        Case OpusNRefType09.SMT

                            SMT += BNum(Rs.Fields("Hon").Value)
                            If Kombi11Mode Then
                                SMTFrikC -= BNum(Rs.Fields("Hon").Value)
                            End If

                        Case OpusNRefType09.Yrkesskade

                            Yrkesskade += BNum(Rs.Fields("Hon").Value)
                            If Kombi11Mode Then
                                YrkesskadeFrikC -= BNum(Rs.Fields("Hon").Value)
                            End If

                        Case OpusNRefType09.Krigspensjon

                            Krigspensjon += BNum(Rs.Fields("Hon").Value)
                            If Kombi11Mode Then
                                KrigspensjonFrikC -= BNum(Rs.Fields("Hon").Value)
                            End If

                        Case OpusNRefType09.IB

                            IB += BNum(Rs.Fields("Hon").Value)
                            If Kombi11Mode Then
                                IBFrikC -= BNum(Rs.Fields("Hon").Value)
                            End If

                        Case OpusNRefType09.Kreft

                            Kreft += BNum(Rs.Fields("Hon").Value)
                            If Kombi11Mode Then
                                KreftFrikC -= BNum(Rs.Fields("Hon").Value)
                            End If

                        Case OpusNRefType09.Bitt

                            ' Bitt lines are split further by RefusjonOrto into five sums; a value
                            ' matching none of the five cases adds to no Bitt sum.
                            Select Case BNum(Rs.Fields("RefusjonOrto").Value)

                                Case RefusjonsOrto.Væreførerbehov

                                    Bitt3 += BNum(Rs.Fields("Hon").Value)
                                    If Kombi11Mode Then
                                        Bitt3FrikC -= BNum(Rs.Fields("Hon").Value)
                                    End If

                                Case RefusjonsOrto.Grunnstønad

                                    Bitt5 += BNum(Rs.Fields("Hon").Value)
                                    If Kombi11Mode Then
                                        Bitt5FrikC -= BNum(Rs.Fields("Hon").Value)
                                    End If

                                Case RefusjonsOrto.Transporthjelp

                                    Bitt2 += BNum(Rs.Fields("Hon").Value)
                                    If Kombi11Mode Then
                                        Bitt2FrikC -= BNum(Rs.Fields("Hon").Value)
                                    End If

                                Case RefusjonsOrto.Hjelpestønad

                                    Bitt4 += BNum(Rs.Fields("Hon").Value)
                                    If Kombi11Mode Then
                                        Bitt4FrikC -= BNum(Rs.Fields("Hon").Value)
                                    End If

                                Case RefusjonsOrto.Basisbehandling

                                    Bitt1 += BNum(Rs.Fields("Hon").Value)
                                    If Kombi11Mode Then
                                        Bitt1FrikC -= BNum(Rs.Fields("Hon").Value)
                                    End If

                            End Select

                        Case OpusNRefType09.TUF

                            TUF += BNum(Rs.Fields("Hon").Value)
                            If Kombi11Mode Then
                                TUFFrikC -= BNum(Rs.Fields("Hon").Value)
                            End If

                        Case OpusNRefType09.LKGSpalte

                            LKGSpalte += BNum(Rs.Fields("Hon").Value)
                            If Kombi11Mode Then
                                LKGSpalteFrikC -= BNum(Rs.Fields("Hon").Value)
                            End If

                        Case OpusNRefType09.TannskadeB

                            TannskadeB += BNum(Rs.Fields("Hon").Value)
                            If Kombi11Mode Then
                                TannskadeBFrikC -= BNum(Rs.Fields("Hon").Value)
                            End If

                        Case OpusNRefType09.Attrisjon

                            Attrisjon += BNum(Rs.Fields("Hon").Value)
                            If Kombi11Mode Then
                                AttrisjonFrikC -= BNum(Rs.Fields("Hon").Value)
                            End If

                        Case OpusNRefType09.Hypo

                            Hypo += BNum(Rs.Fields("Hon").Value)
                            If Kombi11Mode Then
                                HypoFrikC -= BNum(Rs.Fields("Hon").Value)
                            End If

                        Case OpusNRefType09.Allergi

                            Allergi += BNum(Rs.Fields("Hon").Value)
                            If Kombi11Mode Then
                                AllergiFrikC -= BNum(Rs.Fields("Hon").Value)
                            End If

                        Case OpusNRefType09.TannskadeA

                            TannskadeA += BNum(Rs.Fields("Hon").Value)
                            If Kombi11Mode Then
                                TannskadeAFrikC -= BNum(Rs.Fields("Hon").Value)
                            End If

                        Case OpusNRefType09.MEvne

                            MEvne += BNum(Rs.Fields("Hon").Value)
                            If Kombi11Mode Then
                                MEvneFrikC -= BNum(Rs.Fields("Hon").Value)
                            End If

                        Case OpusNRefType09.ErklYrkesskade

                            ErklYrkesskade += BNum(Rs.Fields("Hon").Value)
                            If Kombi11Mode Then
                                ErklYrkesskadeFrikC -= BNum(Rs.Fields("Hon").Value)
                            End If

                        Case OpusNRefType09.RøntgenLege

                            RøntgenLege += BNum(Rs.Fields("Hon").Value)
                            If Kombi11Mode Then
                                RøntgenLegeFrikC -= BNum(Rs.Fields("Hon").Value)
                            End If

                    End Select

                    ' Runs after the bill-type test, so every counted line adds to the grand
                    ' total, including unmatched types and the PasFrikortDato lines. Example:
                    ' lines of 500 and 300 plus a rolled-back line of 200 give Pasienttur 800 and
                    ' TotCount 2.
                    If Not Kombi11Mode Then
                        Pasienttur += BNum(Rs.Fields("Hon").Value)
                        TotCount = TotCount + 1
                    End If

                End If

                Rs.MoveNext()

            End While
            Rs.Close()
            Rs = Nothing

            ' Reads the No column of the Betaling row whose ID equals the invoice ID.
            X = BStr(sqlGet("SELECT [No] FROM Betaling WHERE ID = " & FaktID, True, Nothing))

        End If

        ' Lets the Windows Forms message loop handle pending events before the claim is built.
        System.Windows.Forms.Application.DoEvents()

        ' Starts the claim with an empty first argument, bankAccount, and the running program's
        ' product name and version.
        BehandlerKrav.CreateBehandlerKrav("",
                                          bankAccount,
                                          System.Windows.Forms.Application.ProductName.ToString(),
                                          System.Windows.Forms.Application.ProductVersion.ToString())

        ' Adds a single claim line with the count and total gathered above, in Norwegian kroner.
        BehandlerKrav.AddKrav(TotCount, Pasienttur, "NOK")

        ' Returning here keeps normal flow from running into the error handler below.
        Return BehandlerKrav

errh:
        ' Rs is Nothing when the error came before its first Open or after it was released;
        ' otherwise it is closed if still open.
        If Not Rs Is Nothing Then
            If Rs.State = ObjectStateEnum.adStateOpen Then Rs.Close()
        End If
        ' Clears the error so it does not reach the caller, which only sees the Nothing result.
        Err.Clear()

    End Function

End Class
End Namespace
