' Builds a HELFO collective claim for one invoice by reading its journal lines through ADODB and
' summing their fees. The function first finds the invoice's journal entry with Kode 22000 to get
' its BID and RID. It also sets FraDato and TilDato, which are declared outside this function,
' from the first and last treatment dates of the billed lines. It then walks the invoice's other
' lines, skips rolled-back ones, and adds each fee to a per-refund-type subtotal and to a running
' count and total. Finally it fills the passed BehandlerKrav handler and adds one claim in NOK
' with that count and total.
Imports ADODB

Namespace GalbemexLink

    Partial Public Class cls_HELFO

#Region "HELFO Normaliserte samleregning"
        ''' <summary>
        ''' Fills and returns the same BehandlerKrav object it receives. When FaktID is zero or
        ''' negative, no database work is done, so the claim is created with a count of 0 and a
        ''' total of 0.
        ''' </summary>
        Public Function SkrivNoSamleregning20(ByVal BehandlerKrav As Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.BehandlerKrav.BehandlerKravHandler, ByVal FaktID As Long, ByVal InsuranceSystem As OpusNInsuranceSystem, ByVal PrintRpt As Boolean, Optional ByVal TOCnode As String = "", Optional ByVal EDI As Boolean = False) As Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.BehandlerKrav.BehandlerKravHandler
            ' Any runtime error jumps to Error_Handler, which ends the function without reaching
            ' Return. The function then returns Nothing rather than a handler.
            On Error GoTo Error_Handler
            ' Each Double below is a running sum of the Hon fee for one refund type. The _K twins
            ' further down hold the matching sums for written-off lines.
            Dim sMT, YrkesSkade, Krigspensjon As Double

            Dim BitF, SAMK, PerioB, PerioA As Double
            Dim Frikort As Double
            Dim IB, Kreft, Bitt3, Bitt5, Bitt2, Bitt4, Bitt1, LKGSpalte, TUF As Double
            Dim Attrisjon, Hypo, Allergi, TannskadeA, TannskadeB, MEvne, ErklYrkesskade As Double
            Dim RøntgenLege, Tanntap As Double

            Dim BitF_K, SAMK_K, PerioB_K, PerioA_K, sMT_K, YrkesSkade_K, Krigspensjon_K As Double
            Dim Frikort_K As Double
            Dim IB_K, Kreft_K, Bitt3_K, Bitt5_K, Bitt2_K, Bitt4_K, Bitt1_K, LKGSpalte_K, TUF_K As Double
            Dim Attrisjon_K, Hypo_K, Allergi_K, TannskadeA_K, TannskadeB_K, MEvne_K, ErklYrkesskade_K As Double
            Dim RøntgenLege_K, Tanntap_K As Double

            ' Never assigned in this function, so it keeps its default of False throughout the
            ' loop.
            Dim LinjeAvskrevet As Boolean

            ' TOT and Antall are the only sums passed to the claim. They are the fee total and the
            ' line count over every line that is not rolled back.
            Dim TOT As Double
            Dim Antall As Long

            Dim JournalBID As Long
            Dim JournalRID As Long

            Dim Rs As ADODB.Recordset = Nothing
            Dim RsF As ADODB.Recordset = Nothing

            If FaktID > 0 Then
                Rs = New ADODB.Recordset
                ' Finds the invoice's Kode 22000 journal entry. Its BID and RID are taken from the
                ' first match, if any.
                Rs.Open("SELECT BID, RID, Dato FROM Journal WHERE Kode = 22000 AND FaktID = " & FaktID, Con, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
                If Rs.EOF = False Then
                    JournalBID = BNum(Rs.Fields("BID").Value)
                    JournalRID = BNum(Rs.Fields("RID").Value)

                    RsF = New ADODB.Recordset
                    ' Joins each line billed on this invoice to the journal rows sharing its
                    ' TVRID. The rows are sorted by Dato and then BehDato, so the first row is the
                    ' earliest treatment and the last row is the latest.
                    RsF.Open("SELECT JLinje.Dato, JLinje.BehDato FROM Journal FaktLinje INNER JOIN Journal JLinje ON FaktLinje.TVRID = JLinje.TVRID WHERE (FaktLinje.FaktID = " & FaktID & ") ORDER BY JLinje.Dato, JLinje.BehDato", Con, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
                    If RsF.EOF = False Then

                        ' A BehDato that is not a valid date leaves the period bound as Nothing
                        ' instead of raising a cast error.
                        If IsDate(RsF.Fields("BehDato").Value) Then
                            FraDato = RsF.Fields("BehDato").Value
                        Else
                            FraDato = Nothing
                        End If
                        ' MoveLast needs a scrollable cursor, which the keyset cursor opened above
                        ' provides.
                        RsF.MoveLast()
                        If IsDate(RsF.Fields("BehDato").Value) Then
                            TilDato = RsF.Fields("BehDato").Value
                        Else
                            TilDato = Nothing
                        End If
                        RsF.Close()
                    Else
                        RsF.Close()
                        Format(Rs.Fields("Dato").Value, "mmyy")
                    End If
                Else
                    ' With no Kode 22000 entry, the IDs fall back to the current pubWID and pubCID
                    ' values.
                    JournalBID = pubWID
                    JournalRID = pubCID
                    Format(Today, "mmyy")
                End If

                Rs.Close()
                Rs = New ADODB.Recordset
                ' Loads every TKassen row of the invoice with its journal columns, leaving out the
                ' Kode 22000 entry itself. RegningType selects the subtotal below, PasFrikortDato
                ' marks exemption-card lines, and RefusjonOrto splits the Bitt type.
                Rs.Open("SELECT TKassen.RegningType, TKassen.PasFrikortDato, TKassen.RefusjonOrto, Journal.*  FROM TKassen LEFT JOIN Journal ON Journal.TVRID = TKassen.ID WHERE FaktID = " & FaktID & " AND Kode NOT IN (22000) ORDER BY RegningType, RefusjonOrto", Con, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)

                Antall = 0
                TOT = 0

                While Not Rs.EOF
                    Dim Jou As Boolean
                    ' The journal ID is converted with CInt, so a non-numeric or out-of-range ID
                    ' raises an error and sends control to Error_Handler.
                    Jou = (RolledBackRecord(CInt(Rs.Fields("ID").Value), Nothing))

                    If Jou = False Then
                        ' A RegningType that matches none of these cases adds to no subtotal, but
                        ' it still counts toward TOT and Antall below.
                        Select Case Rs.Fields("Regningtype").Value
                            Case OpusNRefType15.PerioA, OpusNRefType15.PerioB, OpusNRefType15.SAMK, OpusNRefType15.BittF
                                ' For these four types, a non-empty PasFrikortDato routes the fee
                                ' into Frikort instead of the type's own subtotal. For example, a
                                ' PerioA line of 500 with a date set and a PerioA line of 300
                                ' without one give Frikort 500 and PerioA 300.
                                If BStr(Rs.Fields("PasFrikortDato").Value) <> "" Then
                                    Frikort = Frikort + BNum(Rs.Fields("Hon").Value)
                                    If LinjeAvskrevet Then Frikort_K = Frikort_K + BNum(Rs.Fields("Hon").Value)
                                Else
                                    Select Case Rs.Fields("Regningtype").Value
                                        Case OpusNRefType15.PerioA
                                            PerioA = PerioA + BNum(Rs.Fields("Hon").Value)
                                            If LinjeAvskrevet Then PerioA_K = PerioA_K - BNum(Rs.Fields("Hon").Value)
                                        Case OpusNRefType15.PerioB
                                            PerioB = PerioB + BNum(Rs.Fields("Hon").Value)
                                            If LinjeAvskrevet Then PerioB_K = PerioB_K - BNum(Rs.Fields("Hon").Value)
                                        Case OpusNRefType15.SAMK
                                            SAMK = SAMK + BNum(Rs.Fields("Hon").Value)
                                            If LinjeAvskrevet Then SAMK_K = SAMK_K - BNum(Rs.Fields("Hon").Value)
                                        Case OpusNRefType15.BittF
                                            BitF = BitF + BNum(Rs.Fields("Hon").Value)
                                            If LinjeAvskrevet Then BitF_K = BitF_K - BNum(Rs.Fields("Hon").Value)
                                    End Select
                                End If
                            Case OpusNRefType15.sMT
                                sMT = sMT + BNum(Rs.Fields("Hon").Value)
                                If LinjeAvskrevet Then sMT_K = sMT_K - BNum(Rs.Fields("Hon").Value)
                            Case OpusNRefType15.YrkesSkade
                                YrkesSkade = YrkesSkade + BNum(Rs.Fields("Hon").Value)
                                If LinjeAvskrevet Then YrkesSkade_K = YrkesSkade_K - BNum(Rs.Fields("Hon").Value)
                            Case OpusNRefType15.Krigspensjon
                                Krigspensjon = Krigspensjon + BNum(Rs.Fields("Hon").Value)
                                If LinjeAvskrevet Then Krigspensjon_K = Krigspensjon_K - BNum(Rs.Fields("Hon").Value)
                            Case OpusNRefType15.IB
                                IB = IB + BNum(Rs.Fields("Hon").Value)
                                If LinjeAvskrevet Then IB_K = IB_K - BNum(Rs.Fields("Hon").Value)
                            Case OpusNRefType15.Kreft
                                Kreft = Kreft + BNum(Rs.Fields("Hon").Value)
                                If LinjeAvskrevet Then Kreft_K = Kreft_K - BNum(Rs.Fields("Hon").Value)
                            Case OpusNRefType15.Bitt
                                ' Only RefusjonOrto values 1 to 5 have a Bitt subtotal. A Bitt
                                ' line with value 6 and Hon 200 adds nothing here but still adds
                                ' 200 to TOT and 1 to Antall.
                                Select Case BNum(Rs.Fields("RefusjonOrto").Value)
                                    Case 3
                                        Bitt3 = Bitt3 + BNum(Rs.Fields("Hon").Value)
                                        If LinjeAvskrevet Then Bitt3_K = Bitt3_K - BNum(Rs.Fields("Hon").Value)
                                    Case 5
                                        Bitt5 = Bitt5 + BNum(Rs.Fields("Hon").Value)
                                        If LinjeAvskrevet Then Bitt5_K = Bitt5_K - BNum(Rs.Fields("Hon").Value)
                                    Case 2
                                        Bitt2 = Bitt2 + BNum(Rs.Fields("Hon").Value)
                                        If LinjeAvskrevet Then Bitt2_K = Bitt2_K - BNum(Rs.Fields("Hon").Value)
                                    Case 4
                                        Bitt4 = Bitt4 + BNum(Rs.Fields("Hon").Value)
                                        If LinjeAvskrevet Then Bitt4_K = Bitt4_K - BNum(Rs.Fields("Hon").Value)
                                    Case 1
                                        Bitt1 = Bitt1 + BNum(Rs.Fields("Hon").Value)
                                        If LinjeAvskrevet Then Bitt1_K = Bitt1_K - BNum(Rs.Fields("Hon").Value)
                                End Select
                            Case OpusNRefType15.TUF
                                TUF = TUF + BNum(Rs.Fields("Hon").Value)
                                If LinjeAvskrevet Then TUF_K = TUF_K - BNum(Rs.Fields("Hon").Value)
                            Case OpusNRefType15.LKGSpalte
                                LKGSpalte = LKGSpalte + BNum(Rs.Fields("Hon").Value)
                                If LinjeAvskrevet Then LKGSpalte_K = LKGSpalte_K - BNum(Rs.Fields("Hon").Value)
                            Case OpusNRefType15.TannskadeB
                                TannskadeB = TannskadeB + BNum(Rs.Fields("Hon").Value)
                                If LinjeAvskrevet Then TannskadeB_K = TannskadeB_K - BNum(Rs.Fields("Hon").Value)
                            Case OpusNRefType15.Attrisjon
                                Attrisjon = Attrisjon + BNum(Rs.Fields("Hon").Value)
                                If LinjeAvskrevet Then Attrisjon_K = Attrisjon_K - BNum(Rs.Fields("Hon").Value)
                            Case OpusNRefType15.Hypo
                                Hypo = Hypo + BNum(Rs.Fields("Hon").Value)
                                If LinjeAvskrevet Then Hypo_K = Hypo_K - BNum(Rs.Fields("Hon").Value)
                            Case OpusNRefType15.Allergi
                                Allergi = Allergi + BNum(Rs.Fields("Hon").Value)
                                If LinjeAvskrevet Then Allergi_K = Allergi_K - BNum(Rs.Fields("Hon").Value)
                            Case OpusNRefType15.TannskadeA
                                TannskadeA = TannskadeA + BNum(Rs.Fields("Hon").Value)
                                If LinjeAvskrevet Then TannskadeA_K = TannskadeA_K - BNum(Rs.Fields("Hon").Value)
                            Case OpusNRefType15.MEvne
                                MEvne = MEvne + BNum(Rs.Fields("Hon").Value)
                                If LinjeAvskrevet Then MEvne_K = MEvne_K - BNum(Rs.Fields("Hon").Value)
                            Case OpusNRefType15.ErklYrkesskade
                                ErklYrkesskade = ErklYrkesskade + BNum(Rs.Fields("Hon").Value)
                                If LinjeAvskrevet Then ErklYrkesskade_K = ErklYrkesskade_K - BNum(Rs.Fields("Hon").Value)
                            Case OpusNRefType15.RøntgenLege
                                RøntgenLege = RøntgenLege + BNum(Rs.Fields("Hon").Value)
                                If LinjeAvskrevet Then RøntgenLege_K = RøntgenLege_K - BNum(Rs.Fields("Hon").Value)
                            Case OpusNRefType15.Tanntap
                                Tanntap = Tanntap + BNum(Rs.Fields("Hon").Value)
                                If LinjeAvskrevet Then Tanntap_K = Tanntap_K - BNum(Rs.Fields("Hon").Value)
                        End Select
                        ' Counting happens after the type switch, so every surviving line is
                        ' counted exactly once whatever its type. For example, lines of 500, 300
                        ' and 200 give TOT 1000 and Antall 3.
                        If LinjeAvskrevet = False Then
                            TOT = TOT + BNum(Rs.Fields("Hon").Value)
                            Antall = Antall + 1
                        End If
                    End If
                    Rs.MoveNext()
                End While
                Rs.Close()
                Rs = Nothing
                Dim No As String

                No = BStr(sqlGet("SELECT [No] FROM Betaling WHERE ID = " & FaktID, True, Nothing))
            End If

            ' Lets the Windows Forms message loop handle pending UI events before the claim is
            ' built.
            System.Windows.Forms.Application.DoEvents()

            ' bankAccount comes from outside this function. The sending application's name and
            ' version are taken from the running Windows Forms application.
            BehandlerKrav.CreateBehandlerKrav("", bankAccount, System.Windows.Forms.Application.ProductName.ToString, System.Windows.Forms.Application.ProductVersion.ToString)
            ' Antall is a Long and is narrowed with CInt. A count beyond the Integer range would
            ' raise an error here.
            BehandlerKrav.AddKrav(CInt(Antall), TOT, "NOK")

            Return BehandlerKrav

Error_Handler:
            ' State is a bit mask, so the open flag is tested with And. This lets Close run only
            ' on recordsets that are still open, whichever point the error came from.
            If Not Rs Is Nothing AndAlso (Rs.State And ObjectStateEnum.adStateOpen) <> 0 Then Rs.Close()
            If Not RsF Is Nothing AndAlso (RsF.State And ObjectStateEnum.adStateOpen) <> 0 Then RsF.Close()
            ' Clears the error, so callers see only a Nothing result and no raised exception.
            Err.Clear()
        End Function

#End Region

    End Class
End Namespace
