' Sums the fee amounts of every journal line tied to one invoice and hands the resulting line
' count and total to a claim handler. The header row with code 22000 is looked up first and yields
' the first and last treatment dates from the linked lines. Each remaining line is then sorted
' into a running sum by its RegningType, with bite lines split further by RefusjonOrto. Lines that
' RolledBackRecord reports as rolled back are skipped entirely. Any runtime error ends the
' function with Nothing instead of the handler.
Imports System.Drawing.Printing
Imports Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.BehandlerKrav

Namespace GalbemexLink
Partial Public Class cls_HELFO


    ''' <summary>
    ''' Fills the passed BehandlerKrav with one claim and returns that same object, or Nothing on
    ''' error. When FaktID is zero or negative no query runs, so the claim carries a count of 0 and
    ''' a sum of 0.
    ''' </summary>
    Public Function SkrivNoSamleregning22(BehandlerKrav As BehandlerKravHandler, FaktID As Long, InsuranceSystem As OpusNInsuranceSystem, PrintRpt As Boolean, Optional TOCnode As String = "", Optional EDI As Boolean = False) As BehandlerKravHandler

        ' Every runtime error in the body, including database failures, jumps to TheEnd. Callers
        ' must therefore be ready to receive Nothing.
        On Error GoTo TheEnd

        ' These per-category sums start at 0 and only ever grow by the Hon of matching rows.
        Dim MT As Double, YD As Double, KSpens As Double, Samk As Double, PerA As Double, PerB As Double, BittA As Double, BittB As Double, Kjeve As Double, IB As Double, TUF As Double, LKGSpalte As Double
        Dim Kreft As Double, BittIB As Double, BittPerB As Double, BittF As Double
        Dim Tannskade As Double, Attrisjon As Double, Hypo As Double, TannskadeAvtale As Double, Allergi As Double, MEVNE As Double, ErklYrkesskade As Double, RoentgenLege As Double
        Dim PasientavgiftOver65 As Double, PasientavgiftUnder65 As Double

        Dim Tanntap As Double

        Dim AvgOver65 As Double, AvgUnder65 As Double

        Dim Fra As String
        Dim Til As String

        Dim Delregning As Boolean = False
        Dim DR_MT As Double, DR_YD As Double, DR_KSpens As Double, DR_Samk As Double, DR_PerA As Double, DR_PerB As Double, DR_Kjeve As Double, DR_IB As Double, DR_TUF As Double, DR_LKGSpalte As Double
        Dim DR_Kreft As Double, DR_BittA As Double, DR_BittB As Double, DR_BittIB As Double, DR_BittPerB As Double, DR_BittF As Double
        Dim DR_Tannskade As Double, DR_Attrisjon As Double, DR_Hypo As Double, DR_TannskadeAvtale As Double, DR_Allergi As Double, DR_MEVNE As Double, DR_ErklYrkesskade As Double, DR_RoentgenLege As Double
        Dim DR_PasientavgiftOver65 As Double, DR_PasientavgiftUnder65 As Double

        Dim DR_Tanntap As Double
        Dim DR_AvgOver65 As Double, DR_AvgUnder65 As Double

        Dim TotSum As Double
        Dim TotAntall As Long

        ' A positive FaktID is the only case that touches the database.
        If FaktID > 0 Then

            Dim RS2 As New ADODB.Recordset
            ' The row with code 22000 anchors the invoice. Cursor type 3 and lock type 3 are ADO's
            ' static cursor and optimistic locking; the static cursor is what allows the MoveLast
            ' further down.
            RS2.Open("SELECT BID, RID, Dato FROM Journal " & _
                     "WHERE Kode = 22000 AND FaktID = " & FaktID, Con, 3, 3)

            If Not RS2.EOF Then

                ' BID and RID are read from the first 22000 row only; if several match, the rest
                ' are ignored.
                Dim BID As Long = CLng(BNum(RS2.Fields("BID").Value))
                Dim RID As Long = CLng(BNum(RS2.Fields("RID").Value))

                Dim RS2a As New ADODB.Recordset
                ' Joins the invoice lines to their journal rows through TVRID and sorts by Dato,
                ' then BehDato. Because of that order, the first row holds the earliest treatment
                ' and the last row the latest.
                RS2a.Open("SELECT JLinje.Dato, JLinje.BehDato FROM Journal FaktLinje " & _
                         "INNER JOIN Journal JLinje ON FaktLinje.TVRID = JLinje.TVRID " & _
                         "WHERE (FaktLinje.FaktID = " & FaktID & ") ORDER BY JLinje.Dato, JLinje.BehDato", _
                         Con, 3, 3)

                If Not RS2a.EOF Then
                    ' A BehDato that is not a date clears FraDato to Nothing rather than keeping
                    ' an earlier value.
                    If IsDate(RS2a.Fields("BehDato").Value) Then
                        FraDato = RS2a.Fields("BehDato").Value
                    Else
                        FraDato = Nothing
                    End If

                    ' Jumping to the last row of the sorted set gives the end of the treatment
                    ' period, which may be the same row as the start when only one line exists.
                    RS2a.MoveLast()

                    If IsDate(RS2a.Fields("BehDato").Value) Then
                        TilDato = RS2a.Fields("BehDato").Value
                    Else
                        TilDato = Nothing
                    End If

                    RS2a.Close()
                Else
                    Dim trash As String = Format(RS2.Fields("Dato").Value, "mmyy")
                    RS2a.Close()
                End If

            Else
                Dim trash As String = pubWID & pubCID & Format(Date.Today, "mmyy")
            End If

            RS2.Close()

            Dim RS3 As New ADODB.Recordset
            ' Loads every journal line for this invoice except the 22000 header, together with the
            ' billing type, free-card date and orthodontic refund class from TKassen. A LEFT JOIN
            ' keeps TKassen rows that have no matching journal row.
            RS3.Open("SELECT TKassen.RegningType, TKassen.PasFrikortDato, TKassen.RefusjonOrto, Journal.*  " & _
                     "FROM TKassen " & _
                     "LEFT JOIN Journal ON Journal.TVRID = TKassen.ID " & _
                     "WHERE FaktID = " & FaktID & " AND Kode NOT IN (22000) ORDER BY RegningType, RefusjonOrto", _
                     Con, 3, 3)

            ' Walks all lines once. A rolled-back row jumps straight to NextRS3, so it adds
            ' neither to a category nor to TotSum or TotAntall.
            Do Until RS3.EOF
                'Trekk fra annullerte altså "nullstille", ikke legge til i summer
                '####################################################################################################

                If RolledBackRecord(RS3.Fields("ID").Value, Nothing) Then GoTo NextRS3

                '####################################################################################################


                If RS3.Fields("Regningtype").Value = OpusNRefType15.PerioA _
                    OrElse RS3.Fields("Regningtype").Value = OpusNRefType15.PerioB _
                        OrElse RS3.Fields("Regningtype").Value = OpusNRefType15.SAMK _
                            OrElse RS3.Fields("Regningtype").Value = OpusNRefType15.BittF Then

                    ' For the four types PerioA, PerioB, SAMK and BittF, a non-empty
                    ' PasFrikortDato sends the fee to the patient-charge sum instead of the type's
                    ' own sum. For example, PerioA rows of 300 without the date and 200 with it
                    ' give PerA = 300 and PasientavgiftUnder65 = 200.
                    If BStr(RS3.Fields("PasFrikortDato").Value) <> "" Then

                        PasientavgiftUnder65 = PasientavgiftUnder65 + BNum(RS3.Fields("Hon").Value)

                        If Delregning Then DR_PasientavgiftUnder65 = DR_PasientavgiftUnder65 + BNum(RS3.Fields("Hon").Value)

                    Else

                        ' Only reached when PasFrikortDato is empty, so each fee lands in exactly
                        ' one of the four type sums.
                        Select Case RS3.Fields("Regningtype").Value

                            Case OpusNRefType15.PerioA

                                PerA = PerA + BNum(RS3.Fields("Hon").Value)

                                If Delregning Then DR_PerA = DR_PerA - BNum(RS3.Fields("Hon").Value)

                            Case OpusNRefType15.PerioB

                                PerB = PerB + BNum(RS3.Fields("Hon").Value)

                                If Delregning Then DR_PerB = DR_PerB - BNum(RS3.Fields("Hon").Value)

                            Case OpusNRefType15.SAMK

                                Samk = Samk + BNum(RS3.Fields("Hon").Value)

                                If Delregning Then DR_Samk = DR_Samk - BNum(RS3.Fields("Hon").Value)

                            Case OpusNRefType15.BittF

                                BittF = BittF + BNum(RS3.Fields("Hon").Value)

                                If Delregning Then DR_BittF = DR_BittF - BNum(RS3.Fields("Hon").Value)

                            Case Else

                        End Select

                    End If


                Else

                    ' All other billing types map one-to-one onto their own sum; a type not listed
                    ' falls to Case Else and joins no category.
                    Select Case RS3.Fields("Regningtype").Value

                        Case OpusNRefType15.sMT

                            MT = MT + BNum(RS3.Fields("Hon").Value)

                            If Delregning Then DR_MT = DR_MT - BNum(RS3.Fields("Hon").Value)


                        Case OpusNRefType15.YrkesSkade

                            YD = YD + BNum(RS3.Fields("Hon").Value)

                            If Delregning Then DR_YD = DR_YD - BNum(RS3.Fields("Hon").Value)


                        Case OpusNRefType15.Krigspensjon

                            KSpens = KSpens + BNum(RS3.Fields("Hon").Value)

                            If Delregning Then DR_KSpens = DR_KSpens - BNum(RS3.Fields("Hon").Value)


                        Case OpusNRefType15.IB

                            IB = IB + BNum(RS3.Fields("Hon").Value)

                            If Delregning Then DR_IB = DR_IB - BNum(RS3.Fields("Hon").Value)


                        Case OpusNRefType15.Kreft

                            Kreft = Kreft + BNum(RS3.Fields("Hon").Value)

                            If Delregning Then DR_Kreft = DR_Kreft - BNum(RS3.Fields("Hon").Value)


                        Case OpusNRefType15.Bitt

                            ' Bite lines are split by RefusjonOrto: 3 to BittA, 5 to BittB, 2 to
                            ' BittIB, 4 to Kjeve and 1 to BittPerB. Any other value matches no
                            ' case.
                            Select Case BNum(RS3.Fields("RefusjonOrto").Value)

                                Case 3

                                    BittA = BittA + BNum(RS3.Fields("Hon").Value)

                                    If Delregning Then DR_BittA = DR_BittA - BNum(RS3.Fields("Hon").Value)


                                Case 5

                                    BittB = BittB + BNum(RS3.Fields("Hon").Value)

                                    If Delregning Then DR_BittB = DR_BittB - BNum(RS3.Fields("Hon").Value)

                                Case 2

                                    BittIB = BittIB + BNum(RS3.Fields("Hon").Value)

                                    If Delregning Then DR_BittIB = DR_BittIB - BNum(RS3.Fields("Hon").Value)

                                Case 4

                                    Kjeve = Kjeve + BNum(RS3.Fields("Hon").Value)

                                    If Delregning Then DR_Kjeve = DR_Kjeve - BNum(RS3.Fields("Hon").Value)

                                Case 1

                                    BittPerB = BittPerB + BNum(RS3.Fields("Hon").Value)

                                    If Delregning Then DR_BittPerB = DR_BittPerB - BNum(RS3.Fields("Hon").Value)

                            End Select


                        Case OpusNRefType15.TUF

                            TUF = TUF + BNum(RS3.Fields("Hon").Value)

                            If Delregning Then DR_TUF = DR_TUF - BNum(RS3.Fields("Hon").Value)


                        Case OpusNRefType15.LKGSpalte

                            LKGSpalte = LKGSpalte + BNum(RS3.Fields("Hon").Value)

                            If Delregning Then DR_LKGSpalte = DR_LKGSpalte - BNum(RS3.Fields("Hon").Value)


                        Case OpusNRefType15.TannskadeB

                            Tannskade = Tannskade + BNum(RS3.Fields("Hon").Value)

                            If Delregning Then DR_Tannskade = DR_Tannskade - BNum(RS3.Fields("Hon").Value)


                        Case OpusNRefType15.Attrisjon

                            Attrisjon = Attrisjon + BNum(RS3.Fields("Hon").Value)

                            If Delregning Then DR_Attrisjon = DR_Attrisjon - BNum(RS3.Fields("Hon").Value)


                        Case OpusNRefType15.Hypo

                            Hypo = Hypo + BNum(RS3.Fields("Hon").Value)

                            If Delregning Then DR_Hypo = DR_Hypo - BNum(RS3.Fields("Hon").Value)


                        Case OpusNRefType15.Allergi

                            Allergi = Allergi + BNum(RS3.Fields("Hon").Value)

                            If Delregning Then DR_Allergi = DR_Allergi - BNum(RS3.Fields("Hon").Value)


                        Case OpusNRefType15.TannskadeA

                            TannskadeAvtale = TannskadeAvtale + BNum(RS3.Fields("Hon").Value)

                            If Delregning Then DR_TannskadeAvtale = DR_TannskadeAvtale - BNum(RS3.Fields("Hon").Value)


                        Case OpusNRefType15.MEvne

                            MEVNE = MEVNE + BNum(RS3.Fields("Hon").Value)

                            If Delregning Then DR_MEVNE = DR_MEVNE - BNum(RS3.Fields("Hon").Value)


                        Case OpusNRefType15.ErklYrkesskade

                            ErklYrkesskade = ErklYrkesskade + BNum(RS3.Fields("Hon").Value)

                            If Delregning Then DR_ErklYrkesskade = DR_ErklYrkesskade - BNum(RS3.Fields("Hon").Value)


                        Case OpusNRefType15.RøntgenLege

                            RoentgenLege = RoentgenLege + BNum(RS3.Fields("Hon").Value)

                            If Delregning Then DR_RoentgenLege = DR_RoentgenLege - BNum(RS3.Fields("Hon").Value)

                        Case OpusNRefType15.Tanntap

                            Tanntap = Tanntap + BNum(RS3.Fields("Hon").Value)

                            If Delregning Then DR_Tanntap = DR_Tanntap - BNum(RS3.Fields("Hon").Value)

                        ' Rows matching no category still count in the totals below.
                        Case Else

                    End Select

                End If


                ' Every row that was not rolled back counts here, whatever its category. Rows of
                ' 300, 200 and an unmatched 50 give TotSum = 550 and TotAntall = 3.
                If Not Delregning Then
                    TotSum = TotSum + BNum(RS3.Fields("Hon").Value)
                    TotAntall = TotAntall + 1
                End If


' Jump target for skipped rows; it must sit before MoveNext, or the loop would never advance past
' a rolled-back row.
NextRS3:

                RS3.MoveNext()

            Loop

            ' Closing and releasing the recordset happens only on the normal path; an error inside
            ' the loop goes straight to TheEnd.
            RS3.Close()
            RS3 = Nothing


            Dim NicePID As String

            ' Reads the invoice number from Betaling for this FaktID through sqlGet.
            NicePID = BStr(sqlGet("SELECT [No] FROM Betaling WHERE ID = " & FaktID, True, Nothing))

        End If

        ' Lets the message loop process pending window events before the claim is built.
        Application.DoEvents()

        ' Starts the claim with an empty first argument, the configured bank account, and the
        ' application's product name and version.
        BehandlerKrav.CreateBehandlerKrav("", bankAccount, Application.ProductName.ToString(), Application.ProductVersion.ToString())

        ' Adds one claim line holding the count of counted rows and their summed fees, in NOK.
        BehandlerKrav.AddKrav(TotAntall, TotSum, "NOK")


        Return BehandlerKrav

TheEnd:

        ' The error is cleared so it does not leak to the caller, which sees only the Nothing
        ' return.
        Err.Clear()

        Return Nothing

    End Function

End Class
End Namespace
