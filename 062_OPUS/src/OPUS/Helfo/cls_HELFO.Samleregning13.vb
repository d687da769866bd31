Namespace OPUS.Helfo
Partial Public Class cls_HELFO

    ' FraDato and TilDato are class fields. When an invoice has no joined lines, or FaktID is not
    ' positive, they keep the period from the previous call on the same instance.

    ''' <summary>
    ''' This builds one claim for the invoice FaktID and appends it to BehandlerKrav. Only active
    ''' lines are summed. On any error it returns Nothing, even though the batch was passed in.
    ''' </summary>
    Public Function SkrivNoSamleregning13(ByVal BehandlerKrav As BehandlerKravHandler, ByVal FaktID As Long, ByVal InsuranceSystem As OpusNInsuranceSystem, ByVal PrintRpt As Boolean, _
                                          Optional ByVal TOCnode As String = "", Optional ByVal EDI As Boolean = False) As BehandlerKravHandler
        ' From here on, any failure skips the rest of the method, including adding the claim to
        ' the batch.
        On Error GoTo Errtyp
        ' Skriver ikke til UTbetaling

        Dim PeriodeA As Double
        Dim YrkesSkade As Double
        Dim Krigspensjon As Double
        Dim PeriodeB As Double
        Dim SAMK As Double
        Dim SMT As Double
        Dim Kreft As Double
        Dim BittPOrto3 As Double
        Dim BittPOrto5 As Double
        Dim BittPOrto2 As Double
        Dim BittPOrto4 As Double
        Dim BittPOrto1 As Double
        Dim BittFritak As Double
        Dim Tannfup As Double
        Dim LKGSpalte As Double
        Dim TannskadeB As Double
        Dim Attrisjon As Double
        Dim Hypo As Double
        Dim Allergi As Double
        Dim TannskadeA As Double
        Dim MEvne As Double
        Dim ErklYrkesskade As Double
        Dim Rontgen As Double
        Dim IB As Double
        Dim us75årsRabatt As Double

        Dim PeriodeAKI As Double
        Dim PeriodeBKI As Double
        Dim SAMKKI As Double
        Dim SMTKI As Double
        Dim YrkesskadeKI As Double
        Dim KrigspensjonKI As Double
        Dim IBKI As Double
        Dim BittKI As Double
        Dim KreftKI As Double
        Dim KreftBittPorto3KI As Double
        Dim KreftBittPorto5KI As Double
        Dim KreftBittPorto2KI As Double
        Dim KreftBittPorto4KI As Double
        Dim KreftBittPorto1KI As Double
        Dim TUFKI As Double
        Dim LKGSpalteKI As Double
        Dim TannskadeBKI As Double
        Dim AttrisjonKI As Double
        Dim HypoKI As Double
        Dim AllergiKI As Double
        Dim TannskadeAKI As Double
        Dim MEvneKI As Double
        Dim ErklYrkesskadeKI As Double
        Dim RontgenKI As Double
        Dim US75årsRabattKI As Double

        Dim TorTann As Double
        Dim TorTannKI As Double
        Dim rs As ADODB.Recordset
        Dim rsL As ADODB.Recordset
        Dim InvNo As String
        Dim TotalCount As Long
        Dim TotalFakt As Double
        Dim RekvNoInKravadv As Boolean

        ' When FaktID is zero or negative, no rows are read, and the claim below is added with
        ' count 0 and total 0.
        If FaktID > 0 Then
            Dim rsO As New ADODB.Recordset
            ' The journal row with code 22000 marks the invoice itself. Its BID and RID are used
            ' for the claim, and the later line query excludes it so it is not counted as a fee.
            rsO.Open("SELECT BID, RID, Dato FROM Journal WHERE Kode = 22000 AND FaktID = " & FaktID, Con, 3, 3)

            If Not rsO.EOF Then

                BID = BNum(rsO.Fields("BID").Value)
                RID = BNum(rsO.Fields("RID").Value)
                ' sjekk dato, dra ut hele perioden vedk faktura fra første til siste behandling
                rsL = New ADODB.Recordset
                ' This joins the invoice lines to the journal rows that share their TVRID. Sorting
                ' by Dato then BehDato puts the earliest treatment first and the latest last.
                ' Cursor type 3 is the ADO static cursor, which MoveLast below needs.
                rsL.Open("SELECT JLinje.Dato, JLinje.BehDato FROM Journal FaktLinje INNER JOIN Journal JLinje ON FaktLinje.TVRID = JLinje.TVRID WHERE (FaktLinje.FaktID = " & FaktID & ") ORDER BY JLinje.Dato, JLinje.BehDato", Con, 3, 3)
                If Not rsL.EOF Then
                    ' A BehDato value that is not a date leaves the period open at that end
                    ' instead of stopping the claim.
                    If IsDate(rsL.Fields("BehDato").Value) Then
                        FraDato = rsL.Fields("BehDato").Value
                    Else
                        ' Nothing assigned to a Date gives Date.MinValue, not an empty value, so
                        ' later checks must compare against that.
                        FraDato = Nothing
                    End If
                    ' With a single row, MoveLast stays on it, so FraDato and TilDato get the same
                    ' date.
                    rsL.MoveLast()
                    If IsDate(rsL.Fields("BehDato").Value) Then
                        TilDato = rsL.Fields("BehDato").Value
                    Else
                        TilDato = Nothing
                    End If
                Else
                    Format(rsO.Fields("Dato").Value, "mmyy")
                End If
                rsL.Close()

            Else
                ' With no code 22000 row, BID and RID fall back to the class fields pubWID and
                ' pubCID, in that cross order.
                BID = pubWID
                RID = pubCID
                Format(Date.Today, "mmyy")
            End If
            rsO.Close()
            rs = New ADODB.Recordset
            'ONR15387 - 01 08 60 R - Like refusjonssatser i samme xml og samme to-siders a4 regning
            rs.Open("SELECT TKassen.RegningType, TKassen.PasFrikortDato, TKassen.RefusjonOrto, Journal.* " & _
                      " FROM TKassen LEFT JOIN Journal ON Journal.TVRID = TKassen.ID WHERE FaktID = " & FaktID & " AND Kode NOT IN (22000) ORDER BY RegningType, RefusjonOrto", Con, 3, 3)

            ' Each row is one fee line on the invoice. The Hon field holds its amount, and an
            ' empty value is read through BNum.
            While Not rs.EOF

                Debug.Print(BStr(rs.Fields("ID").Value))
                ' Rolled-back lines are skipped entirely, so they add to no category, no total and
                ' no line count.
                If RolledBackRecord(rs.Fields("ID").Value, Nothing) = False Then
                    ' if false then it is not rolledback, ie is an active record.

                    Select Case rs.Fields("Regningtype").Value
                        ' Cases match on the value of the RegningType column. A type not listed
                        ' here adds to no category sum, but the line is still counted in the total
                        ' below.
                        Case OpusNRefType09.PerioA, OpusNRefType09.PerioB, OpusNRefType09.SAMK, OpusNRefType09.BittF

                            ' For these four types, a patient exemption card date moves the fee to
                            ' TorTann. The fee is then left out of its own category sum, but it
                            ' still counts toward TotalFakt.
                            If BStr(rs.Fields("PasFrikortDato").Value) <> "" Then
                                ' 01.04.05 ONR5181 Når det er skrevet pasientfrikort skal kravet flyttes til NLP
                                TorTann = TorTann + BNum(rs.Fields("Hon").Value)
                                If RekvNoInKravadv Then
                                    TorTannKI = TorTannKI + BNum(rs.Fields("Hon").Value)
                                End If
                            Else
                                Select Case rs.Fields("Regningtype").Value
                                    Case OpusNRefType09.PerioA
                                        PeriodeA = PeriodeA + BNum(rs.Fields("Hon").Value)
                                        'ONR4413 Ikke regnings-ID ved ekstra-linje
                                        If RekvNoInKravadv Then
                                            'Ikke signert kravreferanse fra brukeren ønskes tatt med på regningen fra og med 01.10.2002
                                            PeriodeAKI = PeriodeAKI - BNum(rs.Fields("Hon").Value)
                                        End If
                                    Case OpusNRefType09.PerioB
                                        PeriodeB = PeriodeB + BNum(rs.Fields("Hon").Value)
                                        'ONR4413 Ikke regnings-ID ved ekstra-linje
                                        If RekvNoInKravadv Then
                                            'Ikke signert kravreferanse fra brukeren ønskes tatt med på regningen fra og med 01.10.2002
                                            PeriodeBKI = PeriodeBKI - BNum(rs.Fields("Hon").Value)
                                        End If
                                    Case OpusNRefType09.SAMK
                                        SAMK = SAMK + BNum(rs.Fields("Hon").Value)
                                        'ONR4413 Ikke regnings-ID ved ekstra-linje
                                        If RekvNoInKravadv Then
                                            'Ikke signert kravreferanse fra brukeren ønskes tatt med på regningen fra og med 01.10.2002
                                            SAMKKI = SAMKKI - BNum(rs.Fields("Hon").Value)
                                        End If
                                        ' Bittfritak
                                    Case OpusNRefType09.BittF
                                        BittFritak = BittFritak + BNum(rs.Fields("Hon").Value)
                                        'ONR4413 Ikke regnings-ID ved ekstra-linje
                                        If RekvNoInKravadv Then
                                            'Ikke signert kravreferanse fra brukeren ønskes tatt med på regningen fra og med 01.10.2002
                                            BittKI = BittKI - BNum(rs.Fields("Hon").Value)
                                        End If
                                End Select
                            End If

                        Case OpusNRefType09.SMT
                            SMT = SMT + BNum(rs.Fields("Hon").Value)
                            'ONR4413 Ikke regnings-ID ved ekstra-linje
                            If RekvNoInKravadv Then
                                'Ikke signert kravreferanse fra brukeren ønskes tatt med på regningen fra og med 01.10.2002
                                SMTKI = SMTKI - BNum(rs.Fields("Hon").Value)
                            End If
                        Case OpusNRefType09.Yrkesskade
                            YrkesSkade = YrkesSkade + BNum(rs.Fields("Hon").Value)
                            'ONR4413 Ikke regnings-ID ved ekstra-linje
                            If RekvNoInKravadv Then
                                'Ikke signert kravreferanse fra brukeren ønskes tatt med på regningen fra og med 01.10.2002
                                YrkesskadeKI = YrkesskadeKI - BNum(rs.Fields("Hon").Value)
                            End If
                        Case OpusNRefType09.Krigspensjon
                            Krigspensjon = Krigspensjon + BNum(rs.Fields("Hon").Value)
                            'ONR4413 Ikke regnings-ID ved ekstra-linje
                            If RekvNoInKravadv Then
                                'Ikke signert kravreferanse fra brukeren ønskes tatt med på regningen fra og med 01.10.2002
                                KrigspensjonKI = KrigspensjonKI - BNum(rs.Fields("Hon").Value)
                            End If
                        Case OpusNRefType09.IB
                            IB = IB + BNum(rs.Fields("Hon").Value)
                            'ONR4413 Ikke regnings-ID ved ekstra-linje
                            If RekvNoInKravadv Then
                                'Ikke signert kravreferanse fra brukeren ønskes tatt med på regningen fra og med 01.10.2002
                                IBKI = IBKI - BNum(rs.Fields("Hon").Value)
                            End If
                        Case OpusNRefType09.Kreft
                            Kreft = Kreft + BNum(rs.Fields("Hon").Value)
                            'ONR4413 Ikke regnings-ID ved ekstra-linje
                            If RekvNoInKravadv Then
                                'Ikke signert kravreferanse fra brukeren ønskes tatt med på regningen fra og med 01.10.2002
                                KreftKI = KreftKI - BNum(rs.Fields("Hon").Value)
                            End If
                            ' 06.01.06 ONR7708 - Kreft Bittporto
                        Case OpusNRefType09.Bitt
                            ' Only RefusjonOrto values 1 to 5 have a bucket. Any other value,
                            ' including an empty field read as 0, leaves the fee out of every Bitt
                            ' sum.
                            Select Case BNum(rs.Fields("RefusjonOrto").Value)
                                Case 3
                                    BittPOrto3 = BittPOrto3 + BNum(rs.Fields("Hon").Value)
                                    'ONR4413 Ikke regnings-ID ved ekstra-linje
                                    If RekvNoInKravadv Then
                                        'Ikke signert kravreferanse fra brukeren ønskes tatt med på regningen fra og med 01.10.2002
                                        KreftBittPorto3KI = KreftBittPorto3KI - BNum(rs.Fields("Hon").Value)
                                    End If
                                Case 5
                                    BittPOrto5 = BittPOrto5 + BNum(rs.Fields("Hon").Value)
                                    'ONR4413 Ikke regnings-ID ved ekstra-linje
                                    If RekvNoInKravadv Then
                                        'Ikke signert kravreferanse fra brukeren ønskes tatt med på regningen fra og med 01.10.2002
                                        KreftBittPorto5KI = KreftBittPorto5KI - BNum(rs.Fields("Hon").Value)
                                    End If
                                Case 2
                                    BittPOrto2 = BittPOrto2 + BNum(rs.Fields("Hon").Value)
                                    'ONR4413 Ikke regnings-ID ved ekstra-linje
                                    If RekvNoInKravadv Then
                                        'Ikke signert kravreferanse fra brukeren ønskes tatt med på regningen fra og med 01.10.2002
                                        KreftBittPorto2KI = KreftBittPorto2KI - BNum(rs.Fields("Hon").Value)
                                    End If
                                Case 4
                                    BittPOrto4 = BittPOrto4 + BNum(rs.Fields("Hon").Value)
                                    'ONR4413 Ikke regnings-ID ved ekstra-linje
                                    If RekvNoInKravadv Then
                                        'Ikke signert kravreferanse fra brukeren ønskes tatt med på regningen fra og med 01.10.2002
                                        KreftBittPorto4KI = KreftBittPorto4KI - BNum(rs.Fields("Hon").Value)
                                    End If
                                Case 1
                                    BittPOrto1 = BittPOrto1 + BNum(rs.Fields("Hon").Value)
                                    'ONR4413 Ikke regnings-ID ved ekstra-linje
                                    If RekvNoInKravadv Then
                                        'Ikke signert kravreferanse fra brukeren ønskes tatt med på regningen fra og med 01.10.2002
                                        KreftBittPorto1KI = KreftBittPorto1KI - BNum(rs.Fields("Hon").Value)
                                    End If
                            End Select
                        Case OpusNRefType09.TUF
                            Tannfup = Tannfup + BNum(rs.Fields("Hon").Value)
                            'ONR4413 Ikke regnings-ID ved ekstra-linje
                            If RekvNoInKravadv Then
                                'Ikke signert kravreferanse fra brukeren ønskes tatt med på regningen fra og med 01.10.2002
                                TUFKI = TUFKI - BNum(rs.Fields("Hon").Value)
                            End If
                        Case OpusNRefType09.LKGSpalte
                            LKGSpalte = LKGSpalte + BNum(rs.Fields("Hon").Value)
                            'ONR4413 Ikke regnings-ID ved ekstra-linje
                            If RekvNoInKravadv Then
                                'Ikke signert kravreferanse fra brukeren ønskes tatt med på regningen fra og med 01.10.2002
                                LKGSpalteKI = LKGSpalteKI - BNum(rs.Fields("Hon").Value)
                            End If
                        Case OpusNRefType09.TannskadeB
                            TannskadeB = TannskadeB + BNum(rs.Fields("Hon").Value)
                            'ONR4413 Ikke regnings-ID ved ekstra-linje
                            If RekvNoInKravadv Then
                                'Ikke signert kravreferanse fra brukeren ønskes tatt med på regningen fra og med 01.10.2002
                                TannskadeBKI = TannskadeBKI - BNum(rs.Fields("Hon").Value)
                            End If
                        Case OpusNRefType09.Attrisjon
                            Attrisjon = Attrisjon + BNum(rs.Fields("Hon").Value)
                            'ONR4413 Ikke regnings-ID ved ekstra-linje
                            If RekvNoInKravadv Then
                                'Ikke signert kravreferanse fra brukeren ønskes tatt med på regningen fra og med 01.10.2002
                                AttrisjonKI = AttrisjonKI - BNum(rs.Fields("Hon").Value)
                            End If
                        Case OpusNRefType09.Hypo
                            Hypo = Hypo + BNum(rs.Fields("Hon").Value)
                            'ONR4413 Ikke regnings-ID ved ekstra-linje
                            If RekvNoInKravadv Then
                                'Ikke signert kravreferanse fra brukeren ønskes tatt med på regningen fra og med 01.10.2002
                                HypoKI = HypoKI - BNum(rs.Fields("Hon").Value)
                            End If
                        Case OpusNRefType09.Allergi
                            Allergi = Allergi + BNum(rs.Fields("Hon").Value)
                            'ONR4413 Ikke regnings-ID ved ekstra-linje
                            If RekvNoInKravadv Then
                                'Ikke signert kravreferanse fra brukeren ønskes tatt med på regningen fra og med 01.10.2002
                                AllergiKI = AllergiKI - BNum(rs.Fields("Hon").Value)
                            End If

                        Case OpusNRefType09.TannskadeA
                            TannskadeA = TannskadeA + BNum(rs.Fields("Hon").Value)
                            'ONR4413 Ikke regnings-ID ved ekstra-linje
                            If RekvNoInKravadv Then
                                'Ikke signert kravreferanse fra brukeren ønskes tatt med på regningen fra og med 01.10.2002
                                TannskadeAKI = TannskadeAKI - BNum(rs.Fields("Hon").Value)
                            End If
                        Case OpusNRefType09.MEvne
                            MEvne = MEvne + BNum(rs.Fields("Hon").Value)
                            'ONR4413 Ikke regnings-ID ved ekstra-linje
                            If RekvNoInKravadv Then
                                'Ikke signert kravreferanse fra brukeren ønskes tatt med på regningen fra og med 01.10.2002
                                MEvneKI = MEvneKI - BNum(rs.Fields("Hon").Value)
                            End If
                        Case OpusNRefType09.ErklYrkesskade
                            ErklYrkesskade = ErklYrkesskade + BNum(rs.Fields("Hon").Value)
                            'ONR4413 Ikke regnings-ID ved ekstra-linje
                            If RekvNoInKravadv Then
                                'Ikke signert kravreferanse fra brukeren ønskes tatt med på regningen fra og med 01.10.2002
                                ErklYrkesskadeKI = ErklYrkesskadeKI - BNum(rs.Fields("Hon").Value)
                            End If
                        Case OpusNRefType09.RøntgenLege
                            Rontgen = Rontgen + BNum(rs.Fields("Hon").Value)
                            'ONR4413 Ikke regnings-ID ved ekstra-linje
                            If RekvNoInKravadv Then
                                'Ikke signert kravreferanse fra brukeren ønskes tatt med på regningen fra og med 01.10.2002
                                RontgenKI = RontgenKI - BNum(rs.Fields("Hon").Value)
                            End If
                        ' This case compares the same column against a value from the 13
                        ' enumeration, while all the other cases use the 09 enumeration.
                        Case OpusNRefType13.US75år
                            us75årsRabatt = us75årsRabatt + BNum(rs.Fields("Hon").Value)
                            'ONR4413 Ikke regnings-ID ved ekstra-linje
                            If RekvNoInKravadv Then
                                'Ikke signert kravreferanse fra brukeren ønskes tatt med på regningen fra og med 01.10.2002
                                US75årsRabattKI = US75årsRabattKI - BNum(rs.Fields("Hon").Value)
                            End If
                    End Select

                    ' RekvNoInKravadv is a local Boolean and is False unless assigned, so while it
                    ' stays False every active line counts here and no KI sum changes.
                    If Not RekvNoInKravadv Then
                        ' Every active line adds to the total, whatever its category. This
                        ' includes lines moved to TorTann and Bitt lines whose RefusjonOrto is not
                        ' 1 to 5. For example, lines of 500 and 300 kroner where the 300 line is
                        ' rolled back give TotalFakt 500 and TotalCount 1.
                        TotalFakt = TotalFakt + BNum(rs.Fields("Hon").Value)
                        TotalCount = TotalCount + 1
                    End If
                End If
                rs.MoveNext()
            End While
            rs.Close()
            rs = Nothing
            ' The invoice number comes from the Betaling row whose ID equals FaktID.
            InvNo = BStr(sqlGet("SELECT [No] FROM Betaling WHERE ID = " & FaktID, True, Nothing))
        End If
        ' This lets Windows Forms handle pending messages before the claim is built, so other form
        ' events can run at this point.
        System.Windows.Forms.Application.DoEvents()

        '3.4.6 starter ny gruppe for hvert krav (regning). RegNR/PersonNum 
        BehandlerKrav.CreateBehandlerKrav("", bankAccount)
        '3.4.7 starter ny gruppe for hvert kravtype (regnings-type) på hvert krav (regning) 
        BehandlerKrav.AddKrav(TotalCount, TotalFakt, "NOK")

        ' The handler passed in is returned with the new claim added, so the caller can chain
        ' invoices into one batch.
        SkrivNoSamleregning13 = BehandlerKrav

        Exit Function
Errtyp:
        ' Any runtime error above jumps here, and the error is cleared without a message. The
        ' return value was never assigned, so the caller gets Nothing instead of the handler and
        ' must check for it.
        LukkRecordset(rs)
        LukkRecordset(rsL)
        Err.Clear()
    End Function

End Class
End Namespace
