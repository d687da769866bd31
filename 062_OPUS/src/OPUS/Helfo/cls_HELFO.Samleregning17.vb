' Totals the lines of one invoice into a single practitioner claim and returns the handler passed
' in, with that claim added. The invoice header row is read first, and the treatment dates of its
' lines set FraDato and TilDato. The method then walks the invoice lines and skips rolled-back
' ones. It adds each remaining honorarium to a per-category total and to the claim's running sum
' and line count. Those two figures go to CreateBehandlerKrav and AddKrav on the handler. A
' runtime error jumps to a handler that closes the recordset and returns Nothing.
Imports OPUS.Helfo.mod_Misc
Imports System.ServiceModel
Imports OPUS.Helfo.Numeral
Imports System
Imports OPUS.Helfo.OpusSync
Imports OPUS.Helfo.OpusMedOne
Imports OPUS.Helfo.Mesta
Imports OPUS.Helfo.SoftCare
Imports OPUS.Helfo.OPUSERP
Imports OPUS.UI.Helfo.TextFiles
Imports OPUS.Helfo.cls_HELFO.R10DATA
Imports OPUS.Helfo.TRUEnTegn
Imports Chilkat
Imports OPUS.Helfo.edifact
Imports OPUS.Helfo.cls_HELFO
Imports System.Xml.Serialization
Imports OPUS.Helfo.Msgtools20110701
Imports System.Security.Cryptography.X509Certificates
Imports System.Security.Cryptography
Imports OPUS.Helfo.Dedi
Imports System.Windows.Forms

Namespace OPUS.Helfo
Partial Public Class cls_HELFO

    ''' <summary>
    ''' BehandlerKrav must already exist, because the method calls it and returns the same instance
    ''' instead of creating a new one. Of the other parameters, only FaktID affects the result shown
    ''' here.
    ''' </summary>
    Function SkrivNoSamleregning17(ByVal BehandlerKrav As BehandlerKravHandler, ByVal FaktID As Long, ByVal InsuranceSystem As OpusNInsuranceSystem, ByVal PrintRpt As Boolean, Optional TOCnode As String = "", Optional EDI As Boolean = False) As BehandlerKravHandler
        ' Any runtime error, including a failed query or a CInt overflow, jumps to ErrM. Because
        ' that path has no Return, the caller gets Nothing.
        On Error GoTo ErrM

        ' SumAnm counts the invoice lines that are added to the claim, and SumKrav is the sum of
        ' their honorariums. Both start at zero, so a FaktID of zero or below produces a claim
        ' with 0 lines and 0.
        Dim SumAnm As Long
        Dim SumKrav As Double
        Dim RS = New ADODB.Recordset

        ' Every database query and all totalling run only for a positive FaktID.
        If FaktID > 0 Then

            ' The row with Kode 22000 is the invoice header for this FaktID. Cursor type 1
            ' (keyset) and lock type 3 (optimistic) let the recordset be moved both ways.
            RS.Open("SELECT BID, RID, Dato FROM Journal WHERE Kode = 22000 AND FaktID = " & FaktID, Con, 1, 3)
            If Not RS.EOF Then
                Dim BID As Long = BNum(RS.Fields("BID").Value)
                Dim RID As Long = BNum(RS.Fields("RID").Value)
                Dim RS2 = New ADODB.Recordset
                ' The invoice lines are joined to their journal rows through TVRID and sorted by
                ' Dato and then BehDato. That order puts the earliest line first and the latest
                ' line last.
                RS2.Open("SELECT JLinje.Dato, JLinje.BehDato FROM Journal FaktLinje INNER JOIN Journal JLinje ON FaktLinje.TVRID = JLinje.TVRID WHERE (FaktLinje.FaktID = " & FaktID & ") ORDER BY JLinje.Dato, JLinje.BehDato", Con, 1, 3)
                If Not RS2.EOF Then
                    ' The first row's BehDato becomes FraDato, or Nothing when it is not a valid
                    ' date. FraDato and TilDato are not declared in this method.
                    If IsDate(RS2.Fields("BehDato").Value) Then
                        FraDato = RS2.Fields("BehDato").Value
                    Else
                        FraDato = Nothing
                    End If
                    ' MoveLast needs the scrollable keyset cursor opened above. It reaches the
                    ' latest line, whose BehDato becomes TilDato. With a single line, both dates
                    ' come from the same row.
                    RS2.MoveLast()
                    If IsDate(RS2.Fields("BehDato").Value) Then
                        TilDato = RS2.Fields("BehDato").Value
                    Else
                        TilDato = Nothing
                    End If
                    RS2.Close()
                Else
                    RS2.Close()
                    ' When the invoice has no linked lines, the dates are left as they were, and a
                    ' month string is built from the header's Dato.
                    Dim KravMnd As String = Format(RS.Fields("Dato").Value, "mmyy")
                End If
            Else
                ' Without a header row, the practitioner and clinic identifiers fall back to
                ' pubWID and pubCID, and the month string is built from today's date.
                Dim BID As Long = pubWID
                Dim RID As Long = pubCID
                Dim KravMnd As String = Format(Date.Today, "mmyy")
            End If

            RS.Close()
            RS = New ADODB.Recordset
            ' The same recordset variable is reopened for the invoice lines. Excluding Kode 22000
            ' keeps the header row out of the totals. The sort by RegningType and RefusjonOrto
            ' groups lines of one category together.
            RS.Open("SELECT TKassen.RegningType, TKassen.PasFrikortDato, TKassen.RefusjonOrto, Journal.*  FROM TKassen LEFT JOIN Journal ON Journal.TVRID = TKassen.ID WHERE FaktID = " & FaktID & " AND Kode NOT IN (22000) ORDER BY RegningType, RefusjonOrto", Con, 1, 3)

            ' These are the honorarium totals per refund category, filled by the Select Case
            ' below. A line whose RegningType matches no case adds to none of them but still
            ' counts in SumKrav.
            Dim SMT As Double
            Dim YS As Double
            Dim KP As Double
            Dim PerAHon As Double
            Dim PerBHon As Double
            Dim SAMKHon As Double
            Dim IB As Double
            Dim Kreft As Double
            Dim BA As Double
            Dim BS As Double
            Dim BU As Double
            Dim BB As Double
            Dim BF As Double
            Dim BittFHon As Double
            Dim TUF As Double
            Dim LKG As Double
            Dim AT As Double
            Dim Hyp As Double
            Dim All As Double
            Dim TAA As Double
            Dim TAB As Double
            Dim MR As Double
            Dim YSt As Double
            Dim Rontgen As Double
            Dim TanBe As Double
            Dim FrikortHon As Double
            Dim TotHonor As Double

            ' These are matching totals that receive each line's honorarium negated, and only
            ' while OH is True. FrikortM is the exception, because it adds the amount.
            Dim SMTM As Double
            Dim YSM As Double
            Dim KPM As Double
            Dim PerAM As Double
            Dim PerBM As Double
            Dim SAMKM As Double
            Dim IBM As Double
            Dim KreftM As Double
            Dim BAM As Double
            Dim BSM As Double
            Dim BUM As Double
            Dim BBM As Double
            Dim BFM As Double
            Dim BittFM As Double
            Dim TUFM As Double
            Dim LKGM As Double
            Dim ATM As Double
            Dim HypM As Double
            Dim AllM As Double
            Dim TAAM As Double
            Dim TABM As Double
            Dim MRM As Double
            Dim YStM As Double
            Dim RontgenM As Double
            Dim TanBeM As Double
            Dim FrikortM As Double
            ' OH decides whether a line goes into the M totals or into the claim's SumKrav and
            ' SumAnm. The two are exclusive for each line.
            Dim OH As Boolean

            While Not RS.EOF

                Dim T As Boolean
                ' Lines that RolledBackRecord reports as rolled back are skipped entirely. They
                ' add to no category total, to SumKrav or to SumAnm, but the loop still advances
                ' past them.
                If Not RolledBackRecord(RS.Fields("ID").Value, Nothing) Then
                    T = True
                Else
                    T = False
                End If

                If T Then

                    Select Case RS.Fields("Regningtype").Value

                        Case OpusNRefType15.PerioA, OpusNRefType15.PerioB, OpusNRefType15.SAMK, OpusNRefType15.BittF

                            ' For these four categories, a line with any non-empty PasFrikortDato
                            ' goes to FrikortHon instead of its own category total. For example, a
                            ' PerioA line of 400 with a date set raises FrikortHon by 400 and
                            ' leaves PerAHon unchanged.
                            If BStr(RS.Fields("PasFrikortDato").Value) <> "" Then
                                FrikortHon = FrikortHon + BNum(RS.Fields("Hon").Value)
                                If OH Then
                                    FrikortM = FrikortM + BNum(RS.Fields("Hon").Value)
                                End If
                            Else
                                ' This is reached only when PasFrikortDato is empty. The line's
                                ' honorarium then goes to the total for its own category.
                                Select Case RS.Fields("Regningtype").Value

                                    Case OpusNRefType15.PerioA
                                        PerAHon = PerAHon + BNum(RS.Fields("Hon").Value)
                                        If OH Then
                                            PerAM = PerAM - BNum(RS.Fields("Hon").Value)
                                        End If
                                    Case OpusNRefType15.PerioB
                                        PerBHon = PerBHon + BNum(RS.Fields("Hon").Value)
                                        If OH Then
                                            PerBM = PerBM - BNum(RS.Fields("Hon").Value)
                                        End If
                                    Case OpusNRefType15.SAMK
                                        SAMKHon = SAMKHon + BNum(RS.Fields("Hon").Value)
                                        If OH Then
                                            SAMKM = SAMKM - BNum(RS.Fields("Hon").Value)
                                        End If
                                    Case OpusNRefType15.BittF
                                        BittFHon = BittFHon + BNum(RS.Fields("Hon").Value)
                                        If OH Then
                                            BittFM = BittFM - BNum(RS.Fields("Hon").Value)
                                        End If
                                End Select
                            End If
                        Case OpusNRefType15.sMT
                            SMT = SMT + BNum(RS.Fields("Hon").Value)
                            If OH Then
                                SMTM = SMTM - BNum(RS.Fields("Hon").Value)
                            End If
                        Case OpusNRefType15.YrkesSkade
                            YS = YS + BNum(RS.Fields("Hon").Value)
                            If OH Then
                                YSM = YSM - BNum(RS.Fields("Hon").Value)
                            End If
                        Case OpusNRefType15.Krigspensjon
                            KP = KP + BNum(RS.Fields("Hon").Value)
                            If OH Then
                                KPM = KPM - BNum(RS.Fields("Hon").Value)
                            End If
                        Case OpusNRefType15.IB
                            IB = IB + BNum(RS.Fields("Hon").Value)
                            If OH Then
                                IBM = IBM - BNum(RS.Fields("Hon").Value)
                            End If
                        Case OpusNRefType15.Kreft
                            Kreft = Kreft + BNum(RS.Fields("Hon").Value)
                            If OH Then
                                KreftM = KreftM - BNum(RS.Fields("Hon").Value)
                            End If
                        Case OpusNRefType15.Bitt
                            ' Bitt lines are split by RefusjonOrto, where values 1 to 5 each have
                            ' their own total. Any other value, including a null that BNum turns
                            ' into a number outside that range, adds to no Bitt total but still
                            ' counts in the claim.
                            Select Case BNum(RS.Fields("RefusjonOrto").Value)
                                Case 3
                                    BA = BA + BNum(RS.Fields("Hon").Value)
                                    If OH Then
                                        BAM = BAM - BNum(RS.Fields("Hon").Value)
                                    End If
                                Case 5
                                    BU = BU + BNum(RS.Fields("Hon").Value)
                                    If OH Then
                                        BUM = BUM - BNum(RS.Fields("Hon").Value)
                                    End If
                                Case 2
                                    BB = BB + BNum(RS.Fields("Hon").Value)
                                    If OH Then
                                        BBM = BBM - BNum(RS.Fields("Hon").Value)
                                    End If
                                Case 4
                                    BS = BS + BNum(RS.Fields("Hon").Value)
                                    If OH Then
                                        BSM = BSM - BNum(RS.Fields("Hon").Value)
                                    End If
                                Case 1
                                    BF = BF + BNum(RS.Fields("Hon").Value)
                                    If OH Then
                                        BFM = BFM - BNum(RS.Fields("Hon").Value)
                                    End If
                            End Select
                        Case OpusNRefType15.TUF
                            TUF = TUF + BNum(RS.Fields("Hon").Value)
                            If OH Then
                                TUFM = TUFM - BNum(RS.Fields("Hon").Value)
                            End If
                        Case OpusNRefType15.LKGSpalte
                            LKG = LKG + BNum(RS.Fields("Hon").Value)
                            If OH Then
                                LKGM = LKGM - BNum(RS.Fields("Hon").Value)
                            End If
                        Case OpusNRefType15.TannskadeB
                            TAB = TAB + BNum(RS.Fields("Hon").Value)
                            If OH Then
                                TABM = TABM - BNum(RS.Fields("Hon").Value)
                            End If
                        Case OpusNRefType15.Attrisjon
                            AT = AT + BNum(RS.Fields("Hon").Value)
                            If OH Then
                                ATM = ATM - BNum(RS.Fields("Hon").Value)
                            End If
                        Case OpusNRefType15.Hypo
                            Hyp = Hyp + BNum(RS.Fields("Hon").Value)
                            If OH Then
                                HypM = HypM - BNum(RS.Fields("Hon").Value)
                            End If
                        Case OpusNRefType15.Allergi
                            All = All + BNum(RS.Fields("Hon").Value)
                            If OH Then
                                AllM = AllM - BNum(RS.Fields("Hon").Value)
                            End If
                        Case OpusNRefType15.TannskadeA
                            TAA = TAA + BNum(RS.Fields("Hon").Value)
                            If OH Then
                                TAAM = TAAM - BNum(RS.Fields("Hon").Value)
                            End If
                        Case OpusNRefType15.MEvne
                            MR = MR + BNum(RS.Fields("Hon").Value)
                            If OH Then
                                MRM = MRM - BNum(RS.Fields("Hon").Value)
                            End If
                        Case OpusNRefType15.ErklYrkesskade
                            YSt = YSt + BNum(RS.Fields("Hon").Value)
                            If OH Then
                                YStM = YStM - BNum(RS.Fields("Hon").Value)
                            End If
                        Case OpusNRefType15.RøntgenLege
                            Rontgen = Rontgen + BNum(RS.Fields("Hon").Value)
                            If OH Then
                                RontgenM = RontgenM - BNum(RS.Fields("Hon").Value)
                            End If
                        Case OpusNRefType15.Tanntap
                            TanBe = TanBe + BNum(RS.Fields("Hon").Value)
                            If OH Then
                                TanBeM = TanBeM - BNum(RS.Fields("Hon").Value)
                            End If
                    End Select
                    ' Every line that is not rolled back reaches this point whatever its category.
                    ' For example, three lines of 500, 300 and 200 where the 300 line is rolled
                    ' back give SumKrav 700 and SumAnm 2.
                    If Not OH Then
                        SumKrav = SumKrav + BNum(RS.Fields("Hon").Value)
                        SumAnm = SumAnm + 1
                    End If
                End If

                ' MoveNext runs for rolled-back lines too. Without it the While loop would never
                ' reach EOF.
                RS.MoveNext()
            End While

            RS.Close()
            RS = Nothing

            ' The invoice's [No] value is read from Betaling by the same FaktID and converted to a
            ' string with BStr.
            Dim BehNr As String = BStr(sqlGet("SELECT [No] FROM Betaling WHERE ID = " & FaktID, True, Nothing))

        End If

        ' DoEvents lets the Windows Forms message loop handle pending events before the claim is
        ' built.
        Application.DoEvents()

            ' The claim is created with an empty first argument and with bankAccount, a value not
            ' declared in this method.
            BehandlerKrav.CreateBehandlerKrav("", bankAccount)
            ' SumAnm is narrowed to Integer, so a count above Integer.MaxValue raises an overflow
            ' and goes to ErrM. The amount is passed in NOK.
            BehandlerKrav.AddKrav(CInt(SumAnm), SumKrav, "NOK")


        Return BehandlerKrav

' The error path is reached only through On Error. The normal path leaves at Return above.
ErrM:
        Err.Clear()
        ' LukkRecordset receives whatever RS holds at the time of the error. After the loop, RS is
        ' set to Nothing, so an error raised later reaches LukkRecordset with RS as Nothing.
        LukkRecordset(RS)
    End Function

End Class
End Namespace
