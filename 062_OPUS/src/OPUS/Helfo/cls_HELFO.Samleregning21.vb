' Builds a paper collective claim for one invoice ID and hands it to a BehandlerKravHandler. When
' FaktID is positive, it reads the invoice's Kode 22000 row from Journal and sets FraDato and
' TilDato from the linked journal lines. It then walks the invoice's TKassen lines and adds each
' honorarium to a bucket chosen by RegningType, or by RefusjonOrto for bite cases. Every line that
' is not rolled back also adds to a grand total and a line count, and only those two figures go to
' AddKrav. Any runtime error jumps to Feil, which clears it and returns Nothing instead of the
' handler.
Imports System.Data.SqlClient

Namespace OPUS.Helfo
Partial Public Class cls_HELFO

#Region "Samleregning Heftet klasse 1.1 og 2.1 (paper)"

    ''' <summary>
    ''' Returns the BehandlerKrav object it was given, after one claim has been created and added on
    ''' it. A FaktID of zero or less skips every database read and yields a claim with count 0 and
    ''' total 0.
    ''' </summary>
    Public Function SkrivNoSamleregning21(ByVal BehandlerKrav As BehandlerKravHandler, ByVal FaktID As Long, InsuranceSystem As OpusNInsuranceSystem, ByVal PrintRpt As Boolean, Optional ByVal TOCnode As String = "", Optional EDI As Boolean = False) As BehandlerKravHandler


        ' With On Error GoTo, a failure in any query, field read or claim call below jumps
        ' straight to Feil, so the partial sums are lost and nothing reaches the handler if the
        ' error comes before AddKrav.
        On Error GoTo Feil

        Dim BehdID, PatientID As Long
        Dim TmpRID As Long
        Dim EkstraInfo, TmpAvtaleNr As String

        Dim Tmp As Double

        ' KreditToSB starts False, and each Kred bucket and heftTotal change only when it is True;
        ' while it is False every line is also counted in TotalNo at the end of the loop.
        Dim KreditToSB As Boolean = False

        Dim TVRID As String
        Dim TotalNo As Double

        Dim PerioA As Double
        Dim YrkesSkade As Double
        Dim KrigsPensjon As Double
        Dim PerioB As Double
        Dim SAMK As Double
        Dim IB As Double
        Dim Kreft As Double

        Dim KredsMT, KredYrkesSkade, KredKrigsPensjon, KredPerioA, KredPerioB, KredSAMK, KredIB, KredKreft As Double
        Dim KredBittB1, KredBittB2, KredBittG, KredBittB3, KredBittA, KredBittF As Double
        Dim KredTUF, KredLKGSpalte, KredTannskadeB, KredAttrisjon, KredHypo, KredAllergi, KredTannskadeA, KredMEvne, KredErklYrkesskade, KredRøntgenLege, KredTanntap As Double

        Dim tmpFaktID As Long

        Dim BittG As Double
        Dim BittB1 As Double
        Dim BittB2 As Double
        Dim BittB3 As Double
        Dim BittA As Double
        Dim BittF As Double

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
        Dim Tanntap As Double
        Dim sMT As Double

        Dim RegDato As Date

        Dim PasFrikort As Double
        Dim heftTotal As Double

        Dim heftCount As Long

        Dim Rs As ADODB.Recordset
        Dim TmpFodt As String
        Dim clsJournal As cls_Journal
        Dim LegeInfo As String

        Dim CountJournal, CountTKassen As Long
        Dim FraAvdelingName As String

        If FaktID > 0 Then

            Dim FrR As ADODB.Recordset
            FrR = New ADODB.Recordset
            ' Cursor type 1 and lock type 3 are ADO's keyset cursor and optimistic locking. The
            ' Kode 22000 row for this FaktID supplies BehdID and TmpRID.
            FrR.Open("SELECT BID, RID, Dato FROM Journal WHERE Kode = 22000 AND FaktID = " & FaktID, Con, 1, 3)
            If Not FrR.EOF Then
                BehdID = BNum(FrR.Fields("BID").Value)

                TmpRID = BNum(FrR.Fields("RID").Value)

                Dim rsDato As ADODB.Recordset
                rsDato = New ADODB.Recordset

                ' This self-join follows the TVRID of each row tagged with this FaktID to its
                ' journal line and sorts those lines by Dato, then BehDato. The first row's
                ' BehDato becomes FraDato and, after MoveLast, the last row's becomes TilDato;
                ' because Dato sorts first, these need not be the smallest and largest BehDato.
                rsDato.Open("SELECT JLinje.Dato, JLinje.BehDato FROM Journal FaktLinje INNER JOIN Journal JLinje ON FaktLinje.TVRID = JLinje.TVRID WHERE (FaktLinje.FaktID = " & FaktID & ") ORDER BY JLinje.Dato, JLinje.BehDato", Con, 1, 3)

                If Not rsDato.EOF Then

                    ' A null or non-date BehDato sets the bound to Nothing instead of raising an
                    ' error.
                    If IsDate(rsDato.Fields("BehDato").Value) Then
                        FraDato = rsDato.Fields("BehDato").Value
                    Else
                        FraDato = Nothing
                    End If

                    rsDato.MoveLast()
                    If IsDate(rsDato.Fields("BehDato").Value) Then
                        TilDato = rsDato.Fields("BehDato").Value
                    Else
                        TilDato = Nothing
                    End If

                    rsDato.Close()

                Else
                    rsDato.Close()
                    Dim serialID As String

                    Format(FrR.Fields("Dato").Value, "mmyy")
                End If

            Else

                Dim TmpWID As Long = pubWID
                Dim TmpCID As Long = pubCID

                Const d_DateMask = "mmyy"

                Format(Date.Today, d_DateMask)

            End If

            ' The same variable is reused for the line query, so the header recordset is closed
            ' first.
            FrR.Close()
            FrR = New ADODB.Recordset


            ' The Kode filter excludes the header row. Because FaktID and Kode come from Journal,
            ' TKassen rows with no matching journal row have nulls there and are filtered out, so
            ' the LEFT JOIN acts like an inner join. The ordering groups lines by RegningType,
            ' then RefusjonOrto.
            FrR.Open("SELECT TKassen.RegningType, TKassen.PasFrikortDato, TKassen.RefusjonOrto, Journal.*  FROM TKassen LEFT JOIN Journal ON Journal.TVRID = TKassen.ID WHERE FaktID = " & FaktID & " AND Kode NOT IN (22000) ORDER BY RegningType, RefusjonOrto", Con, 1, 3)

            While Not FrR.EOF


                ' Lines whose journal ID RolledBackRecord reports as rolled back are skipped
                ' whole: they reach no bucket, no total and no count.
                If RolledBackRecord(FrR.Fields("ID").Value, Nothing) = False Then

                    Select Case FrR.Fields("Regningtype").Value

                        Case OpusNRefType15.PerioA, OpusNRefType15.PerioB, OpusNRefType15.SAMK, OpusNRefType15.BittF

                            ' For these four types, a line with any PasFrikortDato goes into
                            ' PasFrikort instead of its type bucket. Example: PerioA lines of 500
                            ' without a date and 300 with one give PerioA 500 and PasFrikort 300,
                            ' while both still add 800 to TotalNo.
                            If BStr(FrR.Fields("PasFrikortDato").Value) <> "" Then

                                PasFrikort = PasFrikort + BNum(FrR.Fields("Hon").Value)
                                If KreditToSB = True Then heftTotal = heftTotal + BNum(FrR.Fields("Hon").Value)

                            Else

                                Select Case FrR.Fields("Regningtype").Value

                                    Case OpusNRefType15.PerioA

                                        PerioA = PerioA + BNum(FrR.Fields("Hon").Value)
                                        If KreditToSB = True Then KredPerioA = KredPerioA - BNum(FrR.Fields("Hon").Value)

                                    Case OpusNRefType15.PerioB

                                        PerioB = PerioB + BNum(FrR.Fields("Hon").Value)
                                        If KreditToSB = True Then KredPerioB = KredPerioB - BNum(FrR.Fields("Hon").Value)

                                    Case OpusNRefType15.SAMK

                                        SAMK = SAMK + BNum(FrR.Fields("Hon").Value)
                                        If KreditToSB = True Then KredSAMK = KredSAMK - BNum(FrR.Fields("Hon").Value)

                                    Case OpusNRefType15.BittF

                                        BittF = BittF + BNum(FrR.Fields("Hon").Value)
                                        If KreditToSB = True Then KredBittF = KredBittF - BNum(FrR.Fields("Hon").Value)

                                End Select

                            End If

                        Case OpusNRefType15.sMT

                            sMT = sMT + BNum(FrR.Fields("Hon").Value)
                            If KreditToSB = True Then KredsMT = KredsMT - BNum(FrR.Fields("Hon").Value)

                        Case OpusNRefType15.YrkesSkade

                            YrkesSkade = YrkesSkade + BNum(FrR.Fields("Hon").Value)
                            If KreditToSB = True Then KredYrkesSkade = KredYrkesSkade - BNum(FrR.Fields("Hon").Value)

                        Case OpusNRefType15.Krigspensjon

                            KrigsPensjon = KrigsPensjon + BNum(FrR.Fields("Hon").Value)
                            If KreditToSB = True Then KredKrigsPensjon = KredKrigsPensjon - BNum(FrR.Fields("Hon").Value)

                        Case OpusNRefType15.IB

                            IB = IB + BNum(FrR.Fields("Hon").Value)
                            If KreditToSB = True Then KredIB = KredIB - BNum(FrR.Fields("Hon").Value)

                        Case OpusNRefType15.Kreft

                            Kreft = Kreft + BNum(FrR.Fields("Hon").Value)
                            If KreditToSB = True Then KredKreft = KredKreft - BNum(FrR.Fields("Hon").Value)

                        Case OpusNRefType15.Bitt


                            ' Bite lines are split by RefusjonOrto: 1 to BittA, 2 to BittG, 3 to
                            ' BittB1, 4 to BittB3, 5 to BittB2. Any other value lands in no Bitt
                            ' bucket but still counts toward TotalNo.
                            Select Case BNum(FrR.Fields("RefusjonOrto").Value)

                                Case 3
                                    BittB1 = BittB1 + BNum(FrR.Fields("Hon").Value)
                                    If KreditToSB = True Then KredBittB1 = KredBittB1 - BNum(FrR.Fields("Hon").Value)

                                Case 5
                                    BittB2 = BittB2 + BNum(FrR.Fields("Hon").Value)
                                    If KreditToSB = True Then KredBittB2 = KredBittB2 - BNum(FrR.Fields("Hon").Value)

                                Case 2
                                    BittG = BittG + BNum(FrR.Fields("Hon").Value)
                                    If KreditToSB = True Then KredBittG = KredBittG - BNum(FrR.Fields("Hon").Value)

                                Case 4
                                    BittB3 = BittB3 + BNum(FrR.Fields("Hon").Value)
                                    If KreditToSB = True Then KredBittB3 = KredBittB3 - BNum(FrR.Fields("Hon").Value)

                                Case 1
                                    BittA = BittA + BNum(FrR.Fields("Hon").Value)
                                    If KreditToSB = True Then KredBittA = KredBittA - BNum(FrR.Fields("Hon").Value)

                            End Select


                        Case OpusNRefType15.TUF

                            TUF = TUF + BNum(FrR.Fields("Hon").Value)
                            If KreditToSB = True Then KredTUF = KredTUF - BNum(FrR.Fields("Hon").Value)

                        Case OpusNRefType15.LKGSpalte

                            LKGSpalte = LKGSpalte + BNum(FrR.Fields("Hon").Value)
                            If KreditToSB = True Then KredLKGSpalte = KredLKGSpalte - BNum(FrR.Fields("Hon").Value)

                        Case OpusNRefType15.TannskadeB

                            TannskadeB = TannskadeB + BNum(FrR.Fields("Hon").Value)
                            If KreditToSB = True Then KredTannskadeB = KredTannskadeB - BNum(FrR.Fields("Hon").Value)

                        Case OpusNRefType15.Attrisjon

                            Attrisjon = Attrisjon + BNum(FrR.Fields("Hon").Value)
                            If KreditToSB = True Then KredAttrisjon = KredAttrisjon - BNum(FrR.Fields("Hon").Value)

                        Case OpusNRefType15.Hypo

                            Hypo = Hypo + BNum(FrR.Fields("Hon").Value)
                            If KreditToSB = True Then KredHypo = KredHypo - BNum(FrR.Fields("Hon").Value)

                        Case OpusNRefType15.Allergi

                            Allergi = Allergi + BNum(FrR.Fields("Hon").Value)
                            If KreditToSB = True Then KredAllergi = KredAllergi - BNum(FrR.Fields("Hon").Value)

                        Case OpusNRefType15.TannskadeA

                            TannskadeA = TannskadeA + BNum(FrR.Fields("Hon").Value)
                            If KreditToSB = True Then KredTannskadeA = KredTannskadeA - BNum(FrR.Fields("Hon").Value)

                        Case OpusNRefType15.MEvne

                            MEvne = MEvne + BNum(FrR.Fields("Hon").Value)
                            If KreditToSB = True Then KredMEvne = KredMEvne - BNum(FrR.Fields("Hon").Value)

                        Case OpusNRefType15.ErklYrkesskade

                            ErklYrkesskade = ErklYrkesskade + BNum(FrR.Fields("Hon").Value)
                            If KreditToSB = True Then KredErklYrkesskade = KredErklYrkesskade - BNum(FrR.Fields("Hon").Value)

                        Case OpusNRefType15.RøntgenLege

                            RøntgenLege = RøntgenLege + BNum(FrR.Fields("Hon").Value)
                            If KreditToSB = True Then KredRøntgenLege = KredRøntgenLege - BNum(FrR.Fields("Hon").Value)

                        Case OpusNRefType15.Tanntap

                            Tanntap = Tanntap + BNum(FrR.Fields("Hon").Value)
                            If KreditToSB = True Then KredTanntap = KredTanntap - BNum(FrR.Fields("Hon").Value)

                    End Select

                    If Not KreditToSB Then ' grand total and line count of all invoice lines in the claim
                        ' A RegningType that matched no Case above is still added here, so TotalNo
                        ' can exceed the sum of the named buckets.
                        TotalNo = TotalNo + BNum(FrR.Fields("Hon").Value)
                        CountTKassen = CountTKassen + 1
                    End If

                End If
                ' MoveNext sits outside the rolled-back check, so skipped rows still advance the
                ' cursor; moving it inside that check would loop forever on the first rolled-back
                ' row.
                FrR.MoveNext()
            End While


            FrR.Close()
            FrR = Nothing

            ' The [No] column of the Betaling row whose ID equals FaktID is read through sqlGet
            ' and turned into a string by BStr.
            Dim sql As String = "SELECT [No] FROM Betaling WHERE ID = " & FaktID

            TmpAvtaleNr = BStr(sqlGet(sql, True, Nothing))

        End If

        ' DoEvents lets the Windows Forms message loop run after the database work and before the
        ' claim is built.
        System.Windows.Forms.Application.DoEvents()

        ' The claim is created with an empty first argument and bankAccount, which is not declared
        ' in this method. AddKrav then gets the count of lines that were not rolled back, the
        ' grand total and the currency code NOK. Example: lines of 500, 300 and 200 with none
        ' rolled back give AddKrav(3, 1000, "NOK").
        BehandlerKrav.CreateBehandlerKrav("", bankAccount)
        BehandlerKrav.AddKrav(CountTKassen, TotalNo, "NOK")

        Return BehandlerKrav

' On the error exit the error is cleared and Exit Function returns the unassigned function result,
' which is Nothing, so callers get Nothing rather than an exception.
Feil:
        Err.Clear()
        Exit Function

    End Function

#End Region

End Class
End Namespace
