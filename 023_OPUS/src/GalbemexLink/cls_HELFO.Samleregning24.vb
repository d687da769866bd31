' Builds a Norwegian samleregning 2.4 claim for one invoice by reading its journal lines from the
' database and summing their fees into a BehandlerKravHandler. SkrivNoSamleregning24 first reads
' the invoice's code-22000 journal row and the line dates, setting FraDato and TilDato, which are
' held outside the method. It then walks the TKassen/Journal lines and adds each fee to a category
' sum chosen by its RegningType and, for Bitt lines, by RefusjonOrto. Only the line count and fee
' total reach the handler, through CreateBehandlerKrav followed by AddKrav. The method depends on
' the connection Con and the members bankAccount, pubWID and pubCID, all declared outside it.
Option Strict Off
Option Explicit On

Imports System.Xml.XPath
Imports System.Xml.Serialization
Imports System.Xml.Schema
Imports ActiveReports.Document
Imports Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Enums
Imports Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.BehandlerKrav

Namespace GalbemexLink
Partial Public Class cls_HELFO

    ''' <summary>
    ''' Returns the same handler that was passed in, after adding one claim to it. A FaktID of zero
    ''' or less skips every database read, so the claim gets 0 lines and a sum of 0. On any runtime
    ''' error the method returns Nothing instead.
    ''' </summary>
    Public Function SkrivNoSamleregning24(ByVal BehandlerKrav As BehandlerKravHandler, ByVal FaktID As Int64, ByVal InsuranceSystem As OpusNInsuranceSystem, ByVal PrintRpt As Boolean, Optional ByVal TOCnode As String = "", Optional ByVal EDI As Boolean = False) As BehandlerKravHandler
        ' Any runtime error, such as a failed query, jumps straight to ErrDescription and abandons
        ' the rest of the method, including creating the claim.
        On Error GoTo ErrDescription

        ' Norsk samleregning 2.4 

        Dim rs As ADODB.Recordset
        Dim rsTemp As ADODB.Recordset

        ' Period string in mmyy form. It is set only when the header row has no matching line
        ' dates, or when no header row exists at all.
        Dim currFraDato As String
        Dim currBID As Int64
        Dim currRID As Int64
        Dim currWID As Int64
        Dim currCID As Int64

        ' True when RolledBackRecord does not flag the current row; only such rows are counted.
        Dim NewRecord As Boolean
        ' When True, a line's fee goes into the matching _F sum as a negative amount and is left
        ' out of TotHon and TotLinjer.
        Dim EDIlinje As Boolean
        Dim Jokerfelt15 As String

        ' Category fee sums, one per RegningType or, for Bitt lines, one per RefusjonOrto value.
        ' IB collects both IB-typed lines and Bitt lines with RefusjonOrto 2.
        Dim sMT As Double
        Dim YrkesSkade As Double
        Dim Krigspensjon As Double
        Dim PerioA As Double
        Dim PerioB As Double
        Dim SAMK As Double
        Dim Kreft As Double
        Dim Prev As Double
        Dim PrevB As Double
        Dim Bitt As Double
        Dim BittF As Double
        Dim Ortodonti As Double
        Dim IB As Double
        Dim TUF As Double
        Dim LKGSpalte As Double
        Dim TannskadeA As Double
        Dim TannskadeB As Double
        Dim Attrisjon As Double
        Dim Hypo As Double
        Dim Allergi As Double
        Dim MEvne As Double
        Dim ErklYrkesskade As Double
        Dim RøntgenLege As Double
        Dim Tanntap As Double

        ' Counterparts to the sums above. They are decreased rather than increased, so they hold
        ' negative amounts.
        Dim sMT_F As Double
        Dim YrkesSkade_F As Double
        Dim Krigspensjon_F As Double
        Dim PerioA_F As Double
        Dim PerioB_F As Double
        Dim SAMK_F As Double
        Dim Kreft_F As Double
        Dim Prev_F As Double
        Dim PrevB_F As Double
        Dim Bitt_F As Double
        Dim BittF_F As Double
        Dim Ortodonti_F As Double
        Dim IB_F As Double
        Dim TUF_F As Double
        Dim LKGSpalte_F As Double
        Dim TannskadeA_F As Double
        Dim TannskadeB_F As Double
        Dim Attrisjon_F As Double
        Dim Hypo_F As Double
        Dim Allergi_F As Double
        Dim MEvne_F As Double
        Dim ErklYrkesskade_F As Double
        Dim RøntgenLege_F As Double
        Dim Tanntap_F As Double

        ' Fees of PerioA, PerioB, SAMK and BittF lines that carry a PasFrikortDato. Such lines go
        ' here instead of into their own category sum.
        Dim TotFrikort As Double
        Dim TotFrikort_E As Double

        ' Claim totals: the fee sum and the line count handed to AddKrav.
        Dim TotHon As Double
        Dim TotLinjer As Int64

        ' Turns True on the first counted line that has a PasFrikortDato and is never reset to
        ' False.
        Dim HarFrikortlinjer As Boolean


        If FaktID > 0 Then
            rs = New ADODB.Recordset
            ' Reads this invoice's code-22000 journal row. The line query further down excludes
            ' that code, so this row is never summed.
            rs.Open("SELECT BID, RID, Dato FROM Journal WHERE Kode = 22000 AND FaktID = " & FaktID, Con, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
            If Not rs.EOF Then
                currBID = BNum(rs.Fields("BID").Value)
                currRID = BNum(rs.Fields("RID").Value)

                rsTemp = New ADODB.Recordset
                ' Collects the dates of every Journal row that shares a TVRID with a row of this
                ' invoice, sorted by Dato and then BehDato. The first row therefore gives the
                ' start date and the last row gives the end date.
                rsTemp.Open("SELECT JLinje.Dato, JLinje.BehDato FROM Journal FaktLinje INNER JOIN Journal JLinje ON FaktLinje.TVRID = JLinje.TVRID WHERE (FaktLinje.FaktID = " & FaktID & ") ORDER BY JLinje.Dato, JLinje.BehDato", Con, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
                If Not rsTemp.EOF Then

                    ' A BehDato that is not a date, such as Null, leaves FraDato as Nothing. The
                    ' value stays set on the class after this method returns.
                    If IsDate(rsTemp.Fields("BehDato").Value) Then
                        FraDato = CDate(rsTemp.Fields("BehDato").Value)
                    Else
                        FraDato = Nothing
                    End If
                    ' MoveLast jumps to the final sorted row. With a single row, FraDato and
                    ' TilDato come from the same BehDato.
                    rsTemp.MoveLast()
                    If IsDate(rsTemp.Fields("BehDato").Value) Then
                        TilDato = CDate(rsTemp.Fields("BehDato").Value)
                    Else
                        TilDato = Nothing
                    End If
                    rsTemp.Close()
                Else
                    ' When there are no line dates, only currFraDato is set, from the header row's
                    ' Dato using the mmyy pattern. FraDato and TilDato keep whatever values they
                    ' held before.
                    currFraDato = Format(rs.Fields("Dato").Value, "mmyy")
                    rsTemp.Close()
                End If
            Else
                ' With no code-22000 row, the IDs come from the pubWID and pubCID members and the
                ' period string from today's date.
                currWID = pubWID
                currCID = pubCID
                currFraDato = Format(Date.Today, "mmyy")
            End If

            rs.Close()
            rs = New ADODB.Recordset
            ' Every non-header line of the invoice, with its TKassen RegningType, PasFrikortDato
            ' and RefusjonOrto. The ORDER BY does not affect the sums, because each line is added
            ' independently.
            rs.Open("SELECT TKassen.RegningType, TKassen.PasFrikortDato, TKassen.RefusjonOrto, Journal.*  FROM TKassen LEFT JOIN Journal ON Journal.TVRID = TKassen.ID WHERE FaktID = " & FaktID & " AND Kode NOT IN (22000) ORDER BY RegningType, RefusjonOrto", Con, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
            Do While Not rs.EOF()

                ' Rows that RolledBackRecord flags are skipped completely, so they add to no
                ' category sum and to neither total.
                If Not RolledBackRecord(rs.Fields("ID").Value, Nothing) Then
                    NewRecord = True
                Else
                    NewRecord = False
                End If

                If NewRecord Then

                    Select Case rs.Fields("Regningtype").Value
                        Case OpusNRefType15.PerioA, OpusNRefType15.PerioB, OpusNRefType15.SAMK, OpusNRefType15.BittF
                            ' Example: a PerioA line with Hon 500 and a PasFrikortDato adds 500 to
                            ' TotFrikort and nothing to PerioA. Without the date, it adds 500 to
                            ' PerioA. Either way, it still adds 500 to TotHon further down.
                            If BStr(rs.Fields("PasFrikortDato").Value) <> "" Then
                                HarFrikortlinjer = True
                                TotFrikort = TotFrikort + BNum(rs.Fields("Hon").Value)

                                If EDIlinje Then
                                    TotFrikort_E = TotFrikort_E + BNum(rs.Fields("Hon").Value)
                                End If
                            Else
                                Select Case rs.Fields("Regningtype").Value
                                    Case OpusNRefType15.PerioA
                                        PerioA = PerioA + BNum(rs.Fields("Hon").Value)
                                        If EDIlinje Then
                                            PerioA_F = PerioA_F - BNum(rs.Fields("Hon").Value)
                                        End If
                                    Case OpusNRefType15.PerioB
                                        PerioB = PerioB + BNum(rs.Fields("Hon").Value)
                                        If EDIlinje Then
                                            PerioB_F = PerioB_F - BNum(rs.Fields("Hon").Value)
                                        End If
                                    Case OpusNRefType15.SAMK
                                        SAMK = SAMK + BNum(rs.Fields("Hon").Value)
                                        If EDIlinje Then
                                            SAMK_F = SAMK_F - BNum(rs.Fields("Hon").Value)
                                        End If
                                    Case OpusNRefType15.BittF
                                        BittF = BittF + BNum(rs.Fields("Hon").Value)
                                        If EDIlinje Then
                                            BittF_F = BittF_F - BNum(rs.Fields("Hon").Value)
                                        End If
                                End Select
                            End If
                        Case OpusNRefType15.sMT
                            sMT = sMT + BNum(rs.Fields("Hon").Value)
                            If EDIlinje Then
                                sMT_F = sMT_F - BNum(rs.Fields("Hon").Value)
                            End If
                        Case OpusNRefType15.YrkesSkade
                            YrkesSkade = YrkesSkade + BNum(rs.Fields("Hon").Value)
                            If EDIlinje Then
                                YrkesSkade_F = YrkesSkade_F - BNum(rs.Fields("Hon").Value)
                            End If
                        Case OpusNRefType15.Krigspensjon
                            Krigspensjon = Krigspensjon + BNum(rs.Fields("Hon").Value)
                            If EDIlinje Then
                                Krigspensjon_F = Krigspensjon_F - BNum(rs.Fields("Hon").Value)
                            End If
                        Case OpusNRefType15.IB
                            IB = IB + BNum(rs.Fields("Hon").Value)
                            If EDIlinje Then
                                IB_F = IB_F - BNum(rs.Fields("Hon").Value)
                            End If
                        Case OpusNRefType15.Kreft
                            Kreft = Kreft + BNum(rs.Fields("Hon").Value)
                            If EDIlinje Then
                                Kreft_F = Kreft_F - BNum(rs.Fields("Hon").Value)
                            End If
                        Case OpusNRefType15.Bitt
                            ' Bitt lines are split further by RefusjonOrto. A value outside 1 to 5
                            ' lands in no category sum but is still counted in TotHon and
                            ' TotLinjer. Example: Hon 300 with RefusjonOrto 2 is added to IB, the
                            ' same sum used by IB-typed lines.
                            Select Case BNum(rs.Fields("RefusjonOrto").Value)
                                Case 3
                                    Prev = Prev + BNum(rs.Fields("Hon").Value)
                                    If EDIlinje Then
                                        Prev_F = Prev_F - BNum(rs.Fields("Hon").Value)
                                    End If
                                Case 5
                                    Bitt = Bitt + BNum(rs.Fields("Hon").Value)
                                    If EDIlinje Then
                                        Bitt_F = Bitt_F - BNum(rs.Fields("Hon").Value)
                                    End If
                                Case 2
                                    IB = IB + BNum(rs.Fields("Hon").Value)
                                    If EDIlinje Then
                                        IB_F = IB_F - BNum(rs.Fields("Hon").Value)
                                    End If
                                Case 4
                                    Ortodonti = Ortodonti + BNum(rs.Fields("Hon").Value)
                                    If EDIlinje Then
                                        Ortodonti_F = Ortodonti_F - BNum(rs.Fields("Hon").Value)
                                    End If
                                Case 1
                                    PrevB = PrevB + BNum(rs.Fields("Hon").Value)
                                    If EDIlinje Then
                                        PrevB_F = PrevB_F - BNum(rs.Fields("Hon").Value)
                                    End If
                            End Select
                        Case OpusNRefType15.TUF
                            TUF = TUF + BNum(rs.Fields("Hon").Value)
                            If EDIlinje Then
                                TUF_F = TUF_F - BNum(rs.Fields("Hon").Value)
                            End If
                        Case OpusNRefType15.LKGSpalte
                            LKGSpalte = LKGSpalte + BNum(rs.Fields("Hon").Value)
                            If EDIlinje Then
                                LKGSpalte_F = LKGSpalte_F - BNum(rs.Fields("Hon").Value)
                            End If
                        Case OpusNRefType15.TannskadeB
                            TannskadeB = TannskadeB + BNum(rs.Fields("Hon").Value)
                            If EDIlinje Then
                                TannskadeB_F = TannskadeB_F - BNum(rs.Fields("Hon").Value)
                            End If
                        Case OpusNRefType15.Attrisjon
                            Attrisjon = Attrisjon + BNum(rs.Fields("Hon").Value)
                            If EDIlinje Then
                                Attrisjon_F = Attrisjon_F - BNum(rs.Fields("Hon").Value)
                            End If
                        Case OpusNRefType15.Hypo
                            Hypo = Hypo + BNum(rs.Fields("Hon").Value)
                            If EDIlinje Then
                                Hypo_F = Hypo_F - BNum(rs.Fields("Hon").Value)
                            End If
                        Case OpusNRefType15.Allergi
                            Allergi = Allergi + BNum(rs.Fields("Hon").Value)
                            If EDIlinje Then
                                Allergi_F = Allergi_F - BNum(rs.Fields("Hon").Value)
                            End If
                        Case OpusNRefType15.TannskadeA
                            TannskadeA = TannskadeA + BNum(rs.Fields("Hon").Value)
                            If EDIlinje Then
                                TannskadeA_F = TannskadeA_F - BNum(rs.Fields("Hon").Value)
                            End If
                        Case OpusNRefType15.MEvne
                            MEvne = MEvne + BNum(rs.Fields("Hon").Value)
                            If EDIlinje Then
                                MEvne_F = MEvne_F - BNum(rs.Fields("Hon").Value)
                            End If
                        Case OpusNRefType15.ErklYrkesskade
                            ErklYrkesskade = ErklYrkesskade + BNum(rs.Fields("Hon").Value)
                            If EDIlinje Then
                                ErklYrkesskade_F = ErklYrkesskade_F - BNum(rs.Fields("Hon").Value)
                            End If
                        Case OpusNRefType15.RøntgenLege
                            RøntgenLege = RøntgenLege + BNum(rs.Fields("Hon").Value)
                            If EDIlinje Then
                                RøntgenLege_F = RøntgenLege_F - BNum(rs.Fields("Hon").Value)
                            End If
                        Case OpusNRefType15.Tanntap
                            Tanntap = Tanntap + BNum(rs.Fields("Hon").Value)
                            If EDIlinje Then
                                Tanntap_F = Tanntap_F - BNum(rs.Fields("Hon").Value)
                            End If
                    End Select

                    ' The totals are updated after the Select, so every counted line adds to them
                    ' whatever its RegningType. That includes types no Case matches and lines with
                    ' a PasFrikortDato. Example: three counted lines of 500, 300 and 200 give
                    ' TotLinjer 3 and TotHon 1000.
                    If Not EDIlinje Then
                        TotHon = TotHon + BNum(rs.Fields("Hon").Value)
                        TotLinjer = TotLinjer + 1
                    End If
                End If
                rs.MoveNext()
            Loop
            rs.Close()
            rs = Nothing

            ' Reads the No column of the Betaling row whose ID equals FaktID.
            Jokerfelt15 = BStr(sqlGet("SELECT [No] FROM Betaling WHERE ID = " & FaktID, True, Nothing))
        End If

        ' Lets the Windows Forms message loop process pending messages before the claim is built.
        System.Windows.Forms.Application.DoEvents()

        'Samleregning 2.4
        With BehandlerKrav
            ' The handler is set up first, with an empty first argument, the bankAccount member
            ' and the running application's product name and version. The claim is added only
            ' after this call.
            .CreateBehandlerKrav("", bankAccount, System.Windows.Forms.Application.ProductName.ToString, System.Windows.Forms.Application.ProductVersion.ToString)
            ' The currency is always NOK, whatever the line data holds. With a FaktID of zero or
            ' less, both values passed here are 0.
            .AddKrav(TotLinjer, TotHon, "NOK") ' Internal counter and sumBalance
        End With
        Return BehandlerKrav

' Reached only on a runtime error. The error is cleared, and because no Return follows, the
' function ends with its default value, so the caller gets Nothing rather than the handler.
ErrDescription:
        Err.Clear()
    End Function

End Class
End Namespace
