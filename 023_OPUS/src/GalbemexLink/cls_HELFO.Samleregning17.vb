' Builds a claim for one invoice from database rows read over the ADO connection Con, and hands it
' to the BehandlerKrav handler passed in. It first looks up the invoice's payment row (Kode 22000)
' and the earliest and latest treatment dates of the invoice's lines. It then walks the other
' journal lines of the invoice, skipping those that RolledBackRecord flags, and sorts each line's
' fee (Hon) into a per-category sum while also keeping an overall count and total. FraDato,
' TilDato, pubWID, pubCID, bankAccount and Con are not declared in this method, so reading or
' assigning them here shares state with the rest of the class. The handler receives only the
' overall count and total, after CreateBehandlerKrav has been called on it.
Imports VB = Microsoft.VisualBasic
Imports OPUS.UI.GUI_General

Imports Rallavik.BusinessLogic
Imports Rallavik.BusinessLogic.eventobjects
Imports Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1
Imports Galbemex.Unique.Common.Libraries.Error.MessageTools_v1
Imports Galbemex.Unique.Common.Libraries.Error.MessageTools_v1.Errormessages.ErrorMessageHandler

Imports ADODB
Imports System.Windows.Forms

Namespace GalbemexLink
Partial Public Class cls_HELFO
    ''' <summary>
    ''' Fills the handler in place and returns the same object, so the caller's reference and the
    ''' return value are one instance; when FaktID is zero or negative, no rows are read and the
    ''' claim is built with a count of 0 and a total of 0.
    ''' </summary>
    Public Function SkrivNoSamleregning17(ByVal BehandlerKrav As Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.BehandlerKrav.BehandlerKravHandler, _
                                          ByVal FaktID As Long, _
                                          ByVal InsuranceSystem As OpusNInsuranceSystem, _
                                          ByVal PrintRpt As Boolean, _
                                          Optional ByVal TOCnode As String = "", _
                                          Optional ByVal EDI As Boolean = False) As Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.BehandlerKrav.BehandlerKravHandler

        ' Per-category sums of Hon, all starting at zero; a counted row adds to the one sum chosen
        ' by its RegningType and, for Bitt rows, by RefusjonOrto.
        Dim SMT As Double
        Dim YSkade As Double
        Dim KSpens As Double
        Dim PerA As Double
        Dim PerB As Double
        Dim SAMK As Double
        Dim IBeh As Double
        Dim BIndirekte As Double
        Dim BIdirekte As Double
        Dim BIdireRFOL As Double
        Dim BIdireSkri As Double
        Dim BittF As Double
        Dim IKAT As Double
        Dim KREF As Double
        Dim Dekk0005 As Double 'Dekker 05-reseptformen
        Dim Dekk0006 As Double 'Dekker 06-reseptformen
        Dim TKASSE As Double
        Dim LKGSpalte As Double ' Legenes kveldsgudstjenestelístillegg
        Dim TannskadeB As Double 'Tannskade behandling utenfor avtale
        Dim Attrisjon As Double 'Attrisjonsalvorleg sjuke
        Dim Hypo As Double
        Dim Allergi As Double
        Dim TannskadeA As Double 'Tannskade behandling utenfor avtale
        Dim MEVNE As Double
        Dim ErklYrkesskade As Double 'Erklatring på yrkesskade (308-melding)
        Dim RøntgenLege As Double 'Røntgen hos lege
        Dim Tanntap As Double 'Tanntapsforsikring
        'Negative beløp for kreditt
        Dim SMTKreditt As Double
        Dim YSkadeKreditt As Double
        Dim KSpensKreditt As Double
        Dim PerAKreditt As Double
        Dim PerBKreditt As Double
        Dim SAMKKreditt As Double
        Dim IBehKreditt As Double
        Dim KREFKreditt As Double
        Dim BIdirekteKreditt As Double
        Dim BIdireRFOLKreditt As Double
        Dim BIdireSkriKreditt As Double
        Dim BIndirekteKreditt As Double
        Dim IKATKreditt As Double
        Dim BittFKreditt As Double
        Dim TKASSEKreditt As Double
        Dim LKGSpalteKreditt As Double
        Dim TannskadeBKreditt As Double
        Dim AttrisjonKreditt As Double
        Dim HypoKreditt As Double
        Dim AllergiKreditt As Double
        Dim TannskadeAKreditt As Double
        Dim MEVNEKreditt As Double
        Dim ErklYrkesskadeKreditt As Double
        Dim RøntgenLegeKreditt As Double
        Dim TanntapKreditt As Double
        ' ANT and TotalBeløp are the only figures passed to AddKrav: the number of counted rows
        ' and the sum of their Hon.
        Dim ANT As Long
        ' Selects the credit path: when True, each matching row's Hon is subtracted into its
        ' Kreditt sum, so those sums end up zero or negative, and the row is kept out of ANT and
        ' TotalBeløp.
        Dim blnKredit As Boolean
        ' Set again for every row: True means RolledBackRecord returned False, so the row is
        ' summed and counted; False means the row is ignored completely.
        Dim blnIkkeBrukt As Boolean
        Dim TotalBeløp As Double
        ' Taken from the payment row when one exists, otherwise from pubWID and pubCID.
        Dim BID As Long
        Dim RID As Long

        ' Any run-time error jumps to ErrHandler, skipping every later step, including
        ' CreateBehandlerKrav and AddKrav.
        On Error GoTo ErrHandler

        'Usikker på om jeg trenger denne sjekken og denne spørringen, men tar den med ennå
        If FaktID > 0 Then

            Dim RsBetaling As ADODB.Recordset
            RsBetaling = New ADODB.Recordset
            ' The Kode 22000 row for this invoice is treated as its payment; only the row at the
            ' cursor's first position is read, even if there are several.
            RsBetaling.Open("SELECT BID, RID, Dato FROM Journal WHERE Kode = 22000 AND FaktID = " & FaktID, Con, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
            If RsBetaling.EOF = False Then
                BID = mod_Misc.BNum(RsBetaling.Fields("BID").Value)
                RID = mod_Misc.BNum(RsBetaling.Fields("RID").Value)
                Dim Rs As ADODB.Recordset
                Rs = New ADODB.Recordset
                ' Self-join on Journal: finds every journal row sharing a TVRID with a line of
                ' this invoice; sorting by Dato, then BehDato, puts the earliest row first and the
                ' latest row last.
                Rs.Open("SELECT JLinje.Dato, JLinje.BehDato FROM Journal FaktLinje INNER JOIN Journal JLinje ON FaktLinje.TVRID = JLinje.TVRID WHERE (FaktLinje.FaktID = " & FaktID & ") ORDER BY JLinje.Dato, JLinje.BehDato", Con, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
                'The date FraDato and TilDato should be calculated for each reskontro entry that we send real claims for
                If Rs.EOF = False Then
                    ' BehDato may be null or not a date, so IsDate guards the assignment and
                    ' Date.MinValue marks a missing start date.
                    If VB.IsDate(Rs.Fields("BehDato").Value) Then
                        FraDato = Rs.Fields("BehDato").Value
                    Else
                        FraDato = Date.MinValue
                    End If
                    ' The keyset cursor can scroll, so MoveLast reaches the latest row directly;
                    ' with a single row, FraDato and TilDato come from the same BehDato.
                    Rs.MoveLast()
                    If VB.IsDate(Rs.Fields("BehDato").Value) Then
                        TilDato = Rs.Fields("BehDato").Value
                    Else
                        TilDato = Date.MinValue
                    End If
                    ' Each recordset is closed on its own branch, so Rs is closed whether or not
                    ' it returned rows.
                    Rs.Close()
                Else
                    VB.Format(RsBetaling.Fields("Dato").Value, "mmyy")
                    Rs.Close()
                End If
            Else
                'Finner ingen betaling på fakturaen 
                BID = pubWID
                RID = pubCID
                VB.Format(Date.Today, "mmyy")
            End If
            ' Closed only after both branches have finished reading its fields.
            RsBetaling.Close()

            Dim Rs1 As ADODB.Recordset
            Rs1 = New ADODB.Recordset
            ' Reads every line of the invoice except the Kode 22000 payment row; Fields("ID") used
            ' below comes from Journal.*, since TKassen.ID is not in the select list; ordering by
            ' RegningType, then RefusjonOrto, groups the rows by category.
            Rs1.Open("SELECT TKassen.RegningType, TKassen.PasFrikortDato, TKassen.RefusjonOrto, Journal.*  FROM TKassen LEFT JOIN Journal ON Journal.TVRID = TKassen.ID WHERE FaktID = " & FaktID & " AND Kode NOT IN (22000) ORDER BY RegningType, RefusjonOrto", Con, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)

            While Rs1.EOF = False
                ' Rows for which RolledBackRecord returns True add to no sum and are left out of
                ' ANT and TotalBeløp.
                If RolledBackRecord(Rs1.Fields("ID").Value, Nothing) Then
                    blnIkkeBrukt = False
                Else
                    blnIkkeBrukt = True
                End If

                If blnIkkeBrukt Then
                    Select Case Rs1.Fields("Regningtype").Value
                        ' Only these four types check the free card: when BStr of PasFrikortDato
                        ' is not empty, the whole Hon goes to Dekk0005 instead of the type's own
                        ' sum; for example, a PerioA row with Hon 400 and a free-card date adds
                        ' 400 to Dekk0005 and nothing to PerA.
                        Case cls_HELFO.OpusNRefType15.PerioA, cls_HELFO.OpusNRefType15.PerioB, cls_HELFO.OpusNRefType15.SAMK, cls_HELFO.OpusNRefType15.BittF

                            ' Check if the treatments are on a Pasient with valid Free card.
                            'Denne linjen er copy/paste fra SkrivNoSamleregning
                            If BStr(Rs1.Fields("PasFrikortDato").Value) <> "" Then
                                'HER SKAL VI BARE LEGGE DET PÅ DEKN 05
                                Dekk0005 = Dekk0005 + BNum(Rs1.Fields("Hon").Value)
                                If blnKredit Then
                                    Dekk0006 = Dekk0006 + BNum(Rs1.Fields("Hon").Value)
                                End If
                            Else

                                ' Without a free-card date, each of the four types adds to its own
                                ' sum.
                                Select Case Rs1.Fields("Regningtype").Value
                                    Case cls_HELFO.OpusNRefType15.PerioA
                                        PerA = PerA + BNum(Rs1.Fields("Hon").Value)
                                        If blnKredit Then  'Negative amount for credit
                                            PerAKreditt = PerAKreditt - BNum(Rs1.Fields("Hon").Value)
                                        End If
                                    Case cls_HELFO.OpusNRefType15.PerioB
                                        PerB = PerB + BNum(Rs1.Fields("Hon").Value)
                                        If blnKredit Then  'Negative amount for credit
                                            PerBKreditt = PerBKreditt - BNum(Rs1.Fields("Hon").Value)
                                        End If
                                    Case cls_HELFO.OpusNRefType15.SAMK
                                        SAMK = SAMK + BNum(Rs1.Fields("Hon").Value)
                                        If blnKredit Then  'Negative amount for credit
                                            SAMKKreditt = SAMKKreditt - BNum(Rs1.Fields("Hon").Value)
                                        End If
                                    Case cls_HELFO.OpusNRefType15.BittF
                                        BittF = BittF + BNum(Rs1.Fields("Hon").Value)
                                        If blnKredit Then  'Negative amount for credit
                                            BittFKreditt = BittFKreditt - BNum(Rs1.Fields("Hon").Value)
                                        End If
                                End Select
                            End If
                        Case cls_HELFO.OpusNRefType15.sMT
                            SMT = SMT + BNum(Rs1.Fields("Hon").Value)
                            If blnKredit Then  'Negative amount for credit
                                SMTKreditt = SMTKreditt - BNum(Rs1.Fields("Hon").Value)
                            End If
                        Case cls_HELFO.OpusNRefType15.YrkesSkade
                            YSkade = YSkade + BNum(Rs1.Fields("Hon").Value)
                            If blnKredit Then  'Negative amount for credit
                                YSkadeKreditt = YSkadeKreditt - BNum(Rs1.Fields("Hon").Value)
                            End If
                        Case cls_HELFO.OpusNRefType15.Krigspensjon
                            KSpens = KSpens + BNum(Rs1.Fields("Hon").Value)
                            If blnKredit Then  'Negative amount for credit
                                KSpensKreditt = KSpensKreditt - BNum(Rs1.Fields("Hon").Value)
                            End If
                        Case cls_HELFO.OpusNRefType15.IB ' Indirekte til Behandling
                            IBeh = IBeh + BNum(Rs1.Fields("Hon").Value)
                            If blnKredit Then  'Negative amount for credit
                                IBehKreditt = IBehKreditt - BNum(Rs1.Fields("Hon").Value)
                            End If
                        Case cls_HELFO.OpusNRefType15.Kreft
                            KREF = KREF + BNum(Rs1.Fields("Hon").Value)
                            If blnKredit Then  'Negative amount for credit
                                KREFKreditt = KREFKreditt - BNum(Rs1.Fields("Hon").Value)
                            End If
                        Case cls_HELFO.OpusNRefType15.Bitt
                            ' Bitt rows are split by RefusjonOrto into five sums (1 to IKAT, 2 to
                            ' BIdireSkri, 3 to BIdirekte, 4 to BIndirekte, 5 to BIdireRFOL); any
                            ' other value adds to none of them, but the row still counts toward
                            ' the total below.
                            Select Case BNum(Rs1.Fields("RefusjonOrto").Value)
                                Case 3  'Orto indirekte
                                    BIdirekte = BIdirekte + BNum(Rs1.Fields("Hon").Value)
                                    If blnKredit Then  'Negative amount for credit
                                        BIdirekteKreditt = BIdirekteKreditt - BNum(Rs1.Fields("Hon").Value)
                                    End If
                                Case 5  'Orto Indirekte Reiseforsikringsloven
                                    BIdireRFOL = BIdireRFOL + BNum(Rs1.Fields("Hon").Value)
                                    If blnKredit Then  'Negative amount for credit
                                        BIdireRFOLKreditt = BIdireRFOLKreditt - BNum(Rs1.Fields("Hon").Value)
                                    End If
                                Case 2  'Orto Indirekte Skriftlig
                                    BIdireSkri = BIdireSkri + BNum(Rs1.Fields("Hon").Value)
                                    If blnKredit Then  'Negative amount for credit
                                        BIdireSkriKreditt = BIdireSkriKreditt - BNum(Rs1.Fields("Hon").Value)
                                    End If
                                Case 4  'Orto Indirekte Taleforbud Orto Skriftlig Indirekte
                                    BIndirekte = BIndirekte + BNum(Rs1.Fields("Hon").Value)
                                    If blnKredit Then  'Negative amount for credit
                                        BIndirekteKreditt = BIndirekteKreditt - BNum(Rs1.Fields("Hon").Value)
                                    End If
                                Case 1
                                    IKAT = IKAT + BNum(Rs1.Fields("Hon").Value)
                                    If blnKredit Then  'Negative amount for credit
                                        IKATKreditt = IKATKreditt - BNum(Rs1.Fields("Hon").Value)
                                    End If
                            End Select
                        Case cls_HELFO.OpusNRefType15.TUF
                            TKASSE = TKASSE + BNum(Rs1.Fields("Hon").Value)
                            If blnKredit Then  'Negative amount for credit
                                TKASSEKreditt = TKASSEKreditt - BNum(Rs1.Fields("Hon").Value)
                            End If
                        Case cls_HELFO.OpusNRefType15.LKGSpalte
                            LKGSpalte = LKGSpalte + BNum(Rs1.Fields("Hon").Value)
                            If blnKredit Then  'Negative amount for credit
                                LKGSpalteKreditt = LKGSpalteKreditt - BNum(Rs1.Fields("Hon").Value)
                            End If
                        Case cls_HELFO.OpusNRefType15.TannskadeB
                            TannskadeB = TannskadeB + BNum(Rs1.Fields("Hon").Value)
                            If blnKredit Then  'Negative amount for credit
                                TannskadeBKreditt = TannskadeBKreditt - BNum(Rs1.Fields("Hon").Value)
                            End If
                        Case cls_HELFO.OpusNRefType15.Attrisjon
                            Attrisjon = Attrisjon + BNum(Rs1.Fields("Hon").Value)
                            If blnKredit Then  'Negative amount for credit
                                AttrisjonKreditt = AttrisjonKreditt - BNum(Rs1.Fields("Hon").Value)
                            End If
                        Case cls_HELFO.OpusNRefType15.Hypo
                            Hypo = Hypo + BNum(Rs1.Fields("Hon").Value)
                            If blnKredit Then  'Negative amount for credit
                                HypoKreditt = HypoKreditt - BNum(Rs1.Fields("Hon").Value)
                            End If
                        Case cls_HELFO.OpusNRefType15.Allergi
                            Allergi = Allergi + BNum(Rs1.Fields("Hon").Value)
                            If blnKredit Then  'Negative amount for credit
                                AllergiKreditt = AllergiKreditt - BNum(Rs1.Fields("Hon").Value)
                            End If
                        Case cls_HELFO.OpusNRefType15.TannskadeA
                            TannskadeA = TannskadeA + BNum(Rs1.Fields("Hon").Value)
                            If blnKredit Then  'Negative amount for credit
                                TannskadeAKreditt = TannskadeAKreditt - BNum(Rs1.Fields("Hon").Value)
                            End If
                        Case cls_HELFO.OpusNRefType15.MEvne
                            MEVNE = MEVNE + BNum(Rs1.Fields("Hon").Value)
                            If blnKredit Then  'Negative amount for credit
                                MEVNEKreditt = MEVNEKreditt - BNum(Rs1.Fields("Hon").Value)
                            End If
                        Case cls_HELFO.OpusNRefType15.ErklYrkesskade
                            ErklYrkesskade = ErklYrkesskade + BNum(Rs1.Fields("Hon").Value)
                            If blnKredit Then  'Negative amount for credit
                                ErklYrkesskadeKreditt = ErklYrkesskadeKreditt - BNum(Rs1.Fields("Hon").Value)
                            End If
                        Case cls_HELFO.OpusNRefType15.RøntgenLege
                            RøntgenLege = RøntgenLege + BNum(Rs1.Fields("Hon").Value)
                            If blnKredit Then  'Negative amount for credit
                                RøntgenLegeKreditt = RøntgenLegeKreditt - BNum(Rs1.Fields("Hon").Value)
                            End If
                        Case cls_HELFO.OpusNRefType15.Tanntap
                            Tanntap = Tanntap + BNum(Rs1.Fields("Hon").Value)
                            If blnKredit Then  'Negative amount for credit
                                TanntapKreditt = TanntapKreditt - BNum(Rs1.Fields("Hon").Value)
                            End If
                        ' A RegningType not listed above adds to no category sum, but because the
                        ' total is kept outside this Select, its Hon is still counted in ANT and
                        ' TotalBeløp.
                        Case Else

                    End Select

                    ' Counts every non-credit row that passed the rollback check, whatever its
                    ' category; for example, an SMT row with Hon 500 and a row of an unlisted type
                    ' with Hon 300 give SMT 500, TotalBeløp 800 and ANT 2.
                    If blnKredit = False Then
                        TotalBeløp = TotalBeløp + BNum(Rs1.Fields("Hon").Value)
                        ANT = ANT + 1
                    End If
                End If
                ' Runs for skipped rows too; without it the loop would never reach EOF.
                Rs1.MoveNext()
            End While
            ' Closes the cursor and drops the reference once all lines are read.
            Rs1.Close()
            Rs1 = Nothing
            Dim strNOref As String
            strNOref = BStr(sqlGet("SELECT [No] FROM Betaling WHERE ID = " & FaktID, True, Nothing))
        End If
        ' Lets the window handle pending messages before the claim is built; this runs whether or
        ' not any rows were read.
        Application.DoEvents()
        ' We can now start making the xml file.
        ' Notice that not all methods of creating a BehandlerKrav are necessarily available
        ' Check the base class for additional information
        BehandlerKrav.CreateBehandlerKrav("", bankAccount, Application.ProductName.ToString, Application.ProductVersion.ToString)

        ' Called after CreateBehandlerKrav on the same handler, with the count and total in NOK
        ' from the loop; amounts are the sum of Hon as read, with no rounding in this method.
        BehandlerKrav.AddKrav(ANT, TotalBeløp, "NOK")
        ' The handler passed in is returned unchanged in identity, now holding the created claim.
        Return BehandlerKrav

ErrHandler:
        ' The error is cleared and the function then ends without reaching a Return, so the caller
        ' receives Nothing instead of the handler and gets no error to inspect.
        Err.Clear()
    End Function

End Class
End Namespace
