' Builds a collective claim for one invoice from its journal rows and hands it to the
' BehandlerKrav object passed in. The invoice header row (Kode 22000) supplies BID and RID, and
' the invoice's linked journal lines supply the earliest and latest treatment dates. Each line is
' then sorted into a running amount by its RegningType, with RefusjonOrto deciding the split for
' one type. Only the row count and the grand total reach the claim, through CreateBehandlerKrav
' and then AddKrav. When EDI is False, lines are counted and summed; when EDI is True, per-type
' negative counterparts are kept instead.
Imports RALLAVIK.ADOKonstanter
Imports System.Math
Imports Microsoft.Office.Interop
Imports ActiveReports
Imports ActiveReports.ActiveReport
Imports System.Threading.Thread
Imports OPUS.UI.General
Imports System.ServiceModel

Namespace OPUS.Helfo
Partial Public Class cls_HELFO

    ''' <summary>
    ''' Returns the same BehandlerKrav it receives, after one CreateBehandlerKrav and one AddKrav
    ''' call, or Nothing if any step raises an error. BID, RID, FraDato and TilDato are assigned on
    ''' the class rather than returned, so callers read them from the instance after this call.
    ''' </summary>
    Public Function SkrivNoSamleregning23(ByVal BehandlerKrav As BehandlerKravHandler, ByVal FaktID As Long, ByVal InsuranceSystem As OpusNInsuranceSystem, ByVal PrintRpt As Boolean, Optional ByVal TOCnode As String = "", Optional ByVal EDI As Boolean = False) As BehandlerKravHandler
        ' Positive running amounts, one per bucket, summed from the Hon field; as Doubles they
        ' start at 0, so a bucket with no matching rows stays 0.
        Dim FraddAv As Double
        Dim sMT As Double
        Dim YrF As Double
        Dim slut As Double
        Dim Kreft As Double

        Dim Ortoa As Double
        Dim Ortob As Double
        Dim Ortoc As Double
        Dim Ortod As Double
        Dim Ortoe As Double

        Dim Bitt As Double
        Dim TUF As Double
        Dim LKG As Double
        Dim EM As Double
        Dim Atr As Double
        Dim Muskel As Double
        Dim ProteseT As Double
        Dim MHals As Double
        Dim Erk As Double
        Dim Røntgen As Double
        Dim Egen As Double
        Dim TannTap As Double

        ' Counterparts of the buckets above, decreased by the same Hon amount only when EDI is
        ' True, so each ends as the negation of its bucket in EDI mode and 0 otherwise.
        Dim FraddAvEgen As Double
        Dim sMTEgen As Double
        Dim YFEgen As Double
        Dim slutEgen As Double
        Dim KreftEgen As Double

        Dim OrtoaEgen As Double
        Dim OrtobEgen As Double
        Dim OrtocEgen As Double
        Dim OrtodEgen As Double
        Dim OrtoeEgen As Double

        Dim BittEgen As Double
        Dim TUFEgen As Double
        Dim LKGEgen As Double
        Dim EMEgen As Double
        Dim AtrEgen As Double
        Dim MuskelEgen As Double
        Dim ProteseEgen As Double
        Dim MHalsEgen As Double
        Dim ErkEgen As Double
        Dim RøntgenEgen As Double
        Dim TannTapEgen As Double

        ' SumTotal is the only sum passed on to the claim; SumEgen and SumEgenHB collect frikort
        ' rows.
        Dim SumEgen As Double
        Dim SumEgenHB As Double
        Dim SumTotal As Double
        Dim SumKrav As Double
        Dim SumHB As Double
        Dim SumUnderslag As Double

        Dim SumMaterialer As Double
        Dim SumMaterialerHB As Double


        ' Number of non-rolled-back lines counted when EDI is False; passed as the first argument
        ' to AddKrav.
        Dim Tk_neste As Long
        Dim TKB As Double


        ' Any runtime error jumps to ErrorHandler, skipping the claim calls entirely.
        On Error GoTo ErrorHandler

        ' With FaktID of 0 or less no query runs, and the claim is still created with a count of 0
        ' and a total of 0.
        If FaktID > 0 Then
            Dim rs As New ADODB.Recordset
            ' Looks up the invoice header row (Kode 22000) to take BID and RID from it.
            rs.Open("SELECT BID, RID, Dato FROM Journal WHERE Kode = 22000 AND FaktID = " & FaktID, Con, 1, 3)
            If Not rs.EOF Then
                BID = BNum(rs.Fields("BID").Value)
                RID = BNum(rs.Fields("RID").Value)

                Dim rs2 As New ADODB.Recordset
                ' Joins the invoice's journal rows to the journal lines sharing their TVRID,
                ' sorted by Dato then BehDato, so the first and last rows bound the treatment
                ' period.
                rs2.Open("SELECT JLinje.Dato, JLinje.BehDato FROM Journal FaktLinje INNER JOIN Journal JLinje " & _
                         "ON FaktLinje.TVRID = JLinje.TVRID WHERE (FaktLinje.FaktID = " & FaktID & ") " & _
                         "ORDER BY JLinje.Dato, JLinje.BehDato", _
                         Con, 1, 3)
                ' Takes FraDato from the first sorted row when its BehDato is a valid date.
                If Not rs2.EOF Then
                    If IsDate(rs2.Fields("BehDato").Value) Then
                        FraDato = rs2.Fields("BehDato").Value
                    Else
                        ' A missing or non-date BehDato leaves the bound as Nothing rather than
                        ' failing.
                        FraDato = Nothing
                    End If

                    ' Jumping to the last row needs a scrollable cursor; the cursor type 1 passed
                    ' to Open is the ADO keyset cursor, which allows it.
                    rs2.MoveLast()
                    If IsDate(rs2.Fields("BehDato").Value) Then
                        TilDato = rs2.Fields("BehDato").Value
                    Else
                        TilDato = Nothing
                    End If
                Else
                    Format(rs.Fields("Dato").Value, "mmyy")
                End If
                rs2.Close()
            Else
                If pubWID <> 0 And pubCID <> 0 Then
                    Format(Date.Today, "mmyy")
                End If
            End If
            rs.Close()


            ' Reset before counting so the AddKrav count reflects only the rows read below.
            Tk_neste = 0

            Dim rstTK2 As New ADODB.Recordset
            With rstTK2
                ' Reads every line row of the invoice except the Kode 22000 header, ordered by
                ' RegningType and then RefusjonOrto.
                .Open("SELECT TKassen.RegningType, TKassen.PasFrikortDato, TKassen.RefusjonOrto, Journal.*  " & _
                      "FROM TKassen LEFT JOIN Journal ON Journal.TVRID = TKassen.ID " & _
                      "WHERE FaktID = " & FaktID & " AND Kode NOT IN (22000) ORDER BY RegningType, RefusjonOrto", _
                      Con, 1, 3)

                Do While Not .EOF
                    ' Rows for which RolledBackRecord returns True are skipped completely: they
                    ' add to no bucket, total or count.
                    If RolledBackRecord(.Fields("ID").Value, Nothing) = False Then
                        Select Case .Fields("Regningtype").Value
                            ' For these four types a non-empty PasFrikortDato sends the amount to
                            ' SumEgen instead of the type's own bucket; an empty one falls through
                            ' to the per-type split below.
                            Case OpusNRefType15.PerioA, OpusNRefType15.PerioB, OpusNRefType15.SAMK, OpusNRefType15.BittF
                                If BStr(.Fields("PasFrikortDato").Value) <> "" Then
                                    SumEgen = SumEgen + BNum(.Fields("Hon").Value)
                                    If EDI = True Then
                                        SumEgenHB = SumEgenHB + BNum(.Fields("Hon").Value)
                                    End If
                                Else
                                    ' Example with EDI True: a PerioA row with Hon 400 and no
                                    ' PasFrikortDato gives FraddAv 400 and FraddAvEgen -400; with
                                    ' a PasFrikortDato it gives SumEgen 400 and SumEgenHB 400.
                                    Select Case .Fields("Regningtype").Value
                                        Case OpusNRefType15.PerioA
                                            FraddAv = FraddAv + BNum(.Fields("Hon").Value)
                                            If EDI = True Then
                                                FraddAvEgen = FraddAvEgen - BNum(.Fields("Hon").Value)
                                            End If
                                        Case OpusNRefType15.PerioB
                                            sMT = sMT + BNum(.Fields("Hon").Value)
                                            If EDI = True Then
                                                sMTEgen = sMTEgen - BNum(.Fields("Hon").Value)
                                            End If
                                        Case OpusNRefType15.SAMK
                                            YrF = YrF + BNum(.Fields("Hon").Value)
                                            If EDI = True Then
                                                YFEgen = YFEgen - BNum(.Fields("Hon").Value)
                                            End If
                                        Case OpusNRefType15.BittF
                                            Bitt = Bitt + BNum(.Fields("Hon").Value)
                                            If EDI = True Then
                                                BittEgen = BittEgen - BNum(.Fields("Hon").Value)
                                            End If
                                    End Select
                                End If

                            ' From here on each type adds to exactly one bucket; several types
                            ' share a bucket, so a bucket's amount cannot be split back by type
                            ' afterwards.
                            Case OpusNRefType15.sMT
                                TUF = TUF + BNum(.Fields("Hon").Value)
                                If EDI = True Then
                                    TUFEgen = TUFEgen - BNum(.Fields("Hon").Value)
                                End If
                            Case OpusNRefType15.YrkesSkade
                                LKG = LKG + BNum(.Fields("Hon").Value)
                                If EDI = True Then
                                    LKGEgen = LKGEgen - BNum(.Fields("Hon").Value)
                                End If
                            ' EM also receives TannskadeB and TannskadeA rows further down.
                            Case OpusNRefType15.Krigspensjon
                                EM = EM + BNum(.Fields("Hon").Value)
                                If EDI = True Then
                                    EMEgen = EMEgen - BNum(.Fields("Hon").Value)
                                End If
                            ' Atr is shared with Attrisjon, Muskel with Hypo, and Røntgen is
                            ' shared by MEvne and RøntgenLege.
                            Case OpusNRefType15.IB
                                Atr = Atr + BNum(.Fields("Hon").Value)
                                If EDI = True Then
                                    AtrEgen = AtrEgen - BNum(.Fields("Hon").Value)
                                End If
                            Case OpusNRefType15.Kreft
                                Muskel = Muskel + BNum(.Fields("Hon").Value)
                                If EDI = True Then
                                    MuskelEgen = MuskelEgen - BNum(.Fields("Hon").Value)
                                End If
                            Case OpusNRefType15.Bitt
                                ' Bitt rows are split by RefusjonOrto into the five Orto buckets;
                                ' a value matching none of the five adds to no bucket.
                                Select Case BNum(.Fields("RefusjonOrto").Value)
                                    Case OrtoRefusjonType.OrtoC
                                        Ortoc = Ortoc + BNum(.Fields("Hon").Value)
                                        If EDI = True Then
                                            OrtocEgen = OrtocEgen - BNum(.Fields("Hon").Value)
                                        End If
                                    Case OrtoRefusjonType.OrtoE
                                        Ortoe = Ortoe + BNum(.Fields("Hon").Value)
                                        If EDI = True Then
                                            OrtoeEgen = OrtoeEgen - BNum(.Fields("Hon").Value)
                                        End If
                                    Case OrtoRefusjonType.OrtoB
                                        Ortob = Ortob + BNum(.Fields("Hon").Value)
                                        If EDI = True Then
                                            OrtobEgen = OrtobEgen - BNum(.Fields("Hon").Value)
                                        End If
                                    Case OrtoRefusjonType.OrtoD
                                        Ortod = Ortod + BNum(.Fields("Hon").Value)
                                        If EDI = True Then
                                            OrtodEgen = OrtodEgen - BNum(.Fields("Hon").Value)
                                        End If
                                    Case OrtoRefusjonType.OrtoA
                                        Ortoa = Ortoa + BNum(.Fields("Hon").Value)
                                        If EDI = True Then
                                            OrtoaEgen = OrtoaEgen - BNum(.Fields("Hon").Value)
                                        End If

                                End Select
                            Case OpusNRefType15.TUF
                                ProteseT = ProteseT + BNum(.Fields("Hon").Value)
                                If EDI = True Then
                                    ProteseEgen = ProteseEgen - BNum(.Fields("Hon").Value)
                                End If
                            Case OpusNRefType15.LKGSpalte
                                slut = slut + BNum(.Fields("Hon").Value)
                                If EDI = True Then
                                    slutEgen = slutEgen - BNum(.Fields("Hon").Value)
                                End If
                            Case OpusNRefType15.TannskadeB
                                EM = EM + BNum(.Fields("Hon").Value)
                                If EDI = True Then
                                    EMEgen = EMEgen - BNum(.Fields("Hon").Value)
                                End If
                            Case OpusNRefType15.Attrisjon
                                Atr = Atr + BNum(.Fields("Hon").Value)
                                If EDI = True Then
                                    AtrEgen = AtrEgen - BNum(.Fields("Hon").Value)
                                End If
                            Case OpusNRefType15.Hypo
                                Muskel = Muskel + BNum(.Fields("Hon").Value)
                                If EDI = True Then
                                    MuskelEgen = MuskelEgen - BNum(.Fields("Hon").Value)
                                End If
                            Case OpusNRefType15.Allergi
                                MHals = MHals + BNum(.Fields("Hon").Value)
                                If EDI = True Then
                                    MHalsEgen = MHalsEgen - BNum(.Fields("Hon").Value)
                                End If
                            Case OpusNRefType15.TannskadeA
                                EM = EM + BNum(.Fields("Hon").Value)
                                If EDI = True Then
                                    EMEgen = EMEgen - BNum(.Fields("Hon").Value)
                                End If
                            Case OpusNRefType15.MEvne
                                Røntgen = Røntgen + BNum(.Fields("Hon").Value)
                                If EDI = True Then
                                    RøntgenEgen = RøntgenEgen - BNum(.Fields("Hon").Value)
                                End If
                            Case OpusNRefType15.ErklYrkesskade
                                Erk = Erk + BNum(.Fields("Hon").Value)
                                If EDI = True Then
                                    ErkEgen = ErkEgen - BNum(.Fields("Hon").Value)
                                End If
                            Case OpusNRefType15.RøntgenLege
                                Røntgen = Røntgen + BNum(.Fields("Hon").Value)
                                If EDI = True Then
                                    RøntgenEgen = RøntgenEgen - BNum(.Fields("Hon").Value)
                                End If
                            Case OpusNRefType15.Tanntap
                                TannTap = TannTap + BNum(.Fields("Hon").Value)
                                If EDI = True Then
                                    TannTapEgen = TannTapEgen - BNum(.Fields("Hon").Value)
                                End If
                        End Select
                        ' Counting sits outside the Select Case, so every non-rolled-back row
                        ' counts, including types with no case. Example with EDI False: rows of
                        ' 500, 300 and 200 give SumTotal 1000 and Tk_neste 3.
                        If EDI = False Then
                            SumTotal = SumTotal + BNum(.Fields("Hon").Value)
                            Tk_neste = Tk_neste + 1
                        End If

                    End If
                    .MoveNext()
                Loop
                .Close()
            End With


            Dim sisteBetaling As String
            ' Reads the No column of the Betaling row whose ID equals FaktID.
            sisteBetaling = BStr(sqlGet("SELECT [No] FROM Betaling WHERE ID = " & FaktID, True, Nothing))

        End If

        ' Lets the UI process pending messages before the claim is built.
        System.Windows.Forms.Application.DoEvents()

        ' Starts the claim with an empty first argument and the class-level bankAccount; it runs
        ' even when FaktID was 0 or less.
        BehandlerKrav.CreateBehandlerKrav("", bankAccount)

        ' Adds one entry in NOK with the count and total from the loop; with EDI True both are 0,
        ' because the loop only fills the Egen counterparts in that mode.
        BehandlerKrav.AddKrav(Tk_neste, SumTotal, "NOK")


        ' Returns the caller's own object, now holding the new claim.
        Return BehandlerKrav

ErrorHandler:
        ' Clears the error and falls through to End Function, so the function returns Nothing.
        ' Class state already assigned before the error, such as BID, RID or the dates, is left as
        ' it was.
        Err.Clear()

    End Function

End Class
End Namespace
