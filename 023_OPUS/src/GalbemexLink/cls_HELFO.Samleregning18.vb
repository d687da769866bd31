' Builds a summary claim for one FaktID: it reads the matching Journal and TKassen rows, totals
' their fees, and records the count and sum on the BehandlerKravHandler passed in. Control runs
' top to bottom through a single method. The Journal row with Kode 22000 supplies BID, RID and a
' treatment-date range in FraDato and TilDato. Every other linked row is then sorted by
' RegningType into per-category Double accumulators, and rows that RolledBackRecord reports as
' True are passed over. CreateBehandlerKrav is called before AddKrav, and any runtime error goes
' to one handler that closes the TKassen recordset.
Imports System.Drawing.Printing
Imports Opus.DataAccess
Imports Opus.Forms.Printing
Imports Opus.Print.PrintModule
Imports Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.BehandlerKrav
Imports Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1

Namespace GalbemexLink
    Partial Public Class cls_HELFO

#Region "Print samleregning"

        ''' <summary>
        ''' Returns the same handler it was given, after creating the claim header and adding one
        ''' claim line. When FaktID is zero or negative, no query runs and the line is added with
        ''' count 0 and sum 0.
        ''' </summary>
        Public Function SkrivNoSamleregning18(ByVal BehandlerKrav As BehandlerKravHandler, ByVal FaktID As Long, ByVal InsuranceSystem As OpusNInsuranceSystem, ByVal PrintRpt As Boolean, Optional ByVal TOCnode As String = "", Optional ByVal EDI As Boolean = False) As BehandlerKravHandler

            ' Any runtime error jumps to Err_, which exits without a Return, so the caller then
            ' gets Nothing instead of the handler.
            On Error GoTo Err_

            ' The accumulators come in pairs: each category total (for example I15a) has a partner
            ' (I15b) that is reduced by the same Hon when isCorrigated is True. I25 is the one
            ' total without a partner; its corrected amounts go to badAmount instead, with a
            ' positive sign.
            Dim I15a, I15b, I15c, I15d, I15e, I15f, I15g, I15h, I15i, I15j, I25, I15k, I15l, I15m, I15n As Double
            Dim I15o, I15p, I15q, I15r, I15s, I15t, I15u, I15v, I15w, I15x, I15y As Double
            Dim I15z, I15aa, I15ab, I15ac, I15ad As Double
            Dim I15ay, I15az, I15de, I15ef, I15fg, I15gh, I15hi, I15ij, I15jk, I15kl, I15lm, I15mn, I15no, I15op, I15pq, I15qr, I15rs, I15st, I15tu, I15uv As Double
            Dim H_19 As String
            Dim antallRegninger As Long
            Dim sumRegninger As Double
            Dim badAmount As Double
            Dim BID As Long
            Dim RID As Long
            Dim KabCntCID, KabCntWID As Long
            Dim rstTK As ADODB.Recordset = Nothing

            I15a = 0 : I15b = 0 : I15c = 0 : I15d = 0 : I15e = 0 : I15f = 0 : I15g = 0 : I15h = 0
            I15i = 0 : I15j = 0 : I25 = 0 : I15k = 0 : I15l = 0 : I15m = 0 : I15n = 0
            I15o = 0 : I15p = 0 : I15q = 0 : I15r = 0 : I15s = 0 : I15t = 0 : I15u = 0 : I15v = 0 : I15w = 0 : I15x = 0 : I15y = 0
            I15z = 0 : I15aa = 0 : I15ab = 0 : I15ac = 0 : I15ad = 0
            I15ay = 0 : I15az = 0 : I15de = 0 : I15ef = 0 : I15fg = 0 : I15gh = 0 : I15hi = 0 : I15ij = 0 : I15jk = 0 : I15kl = 0
            I15lm = 0 : I15mn = 0 : I15no = 0 : I15op = 0 : I15pq = 0 : I15qr = 0 : I15rs = 0 : I15st = 0 : I15tu = 0 : I15uv = 0
            H_19 = ""

            ' These two feed AddKrav at the end, so they must start at zero for the FaktID ≤ 0
            ' path.
            antallRegninger = 0
            sumRegninger = 0


            'åpne kreditnota:
            If FaktID > 0 Then
                Dim rstF As New ADODB.Recordset
                ' Looks up the Kode 22000 journal row for this FaktID; if there are several, only
                ' the first one the cursor returns is used.
                rstF.Open("SELECT BID, RID, Dato FROM Journal WHERE Kode = 22000 AND FaktID = " & CStr(FaktID), Con, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
                If Not rstF.EOF Then
                    BID = BNum(rstF.Fields("BID").Value)
                    RID = BNum(rstF.Fields("RID").Value)
                    Dim rstJ As New ADODB.Recordset
                    ' Self-join through TVRID: it finds every journal line that shares a TVRID
                    ' with a line on this FaktID, sorted by Dato and then BehDato, so the first
                    ' and last rows give the ends of the range.
                    rstJ.Open("SELECT JLinje.Dato, JLinje.BehDato FROM Journal FaktLinje INNER JOIN Journal JLinje ON FaktLinje.TVRID = JLinje.TVRID WHERE (FaktLinje.FaktID = " & FaktID & ") ORDER BY JLinje.Dato, JLinje.BehDato", Con, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
                    If Not rstJ.EOF Then
                        If IsDate(rstJ.Fields("BehDato").Value) Then
                            ' FraDato and TilDato are not locals, so the range set here stays
                            ' visible after the method returns. It follows Dato order, so a line
                            ' with an earlier Dato supplies FraDato even if its BehDato is later.
                            FraDato = rstJ.Fields("BehDato").Value
                        Else
                            FraDato = Nothing
                        End If
                        ' MoveLast needs a cursor that can scroll; the keyset cursor opened above
                        ' allows it.
                        rstJ.MoveLast()
                        If IsDate(rstJ.Fields("BehDato").Value) Then
                            TilDato = rstJ.Fields("BehDato").Value
                        Else
                            TilDato = Nothing
                        End If
                    Else
                        ' With no linked lines, FraDato and TilDato keep whatever values they held
                        ' before this call.
                        Call Format(rstF.Fields("Dato").Value, "mmyy")
                    End If
                    rstJ.Close()
                Else
                    ' Without a Kode 22000 row, BID and RID stay 0, and the KabCnt values are
                    ' taken from pubWID and pubCID.
                    KabCntWID = pubWID
                    KabCntCID = pubCID
                    Call Format(Date.Today, "mmyy")
                End If
                rstF.Close()


                rstTK = New ADODB.Recordset
                ' The WHERE clause tests Journal columns, so TKassen rows with no matching Journal
                ' row have a null FaktID and drop out despite the LEFT JOIN. Ordering by
                ' RegningType and RefusjonOrto groups rows of the same category together.
                rstTK.Open("SELECT TKassen.RegningType, TKassen.PasFrikortDato, TKassen.RefusjonOrto, Journal.*  " & _
                    "FROM TKassen LEFT JOIN Journal ON Journal.TVRID = TKassen.ID " & _
                    "WHERE FaktID = " & CStr(FaktID) & " AND Kode NOT IN (22000) " & _
                    "ORDER BY RegningType, RefusjonOrto", Con, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
                While Not rstTK.EOF
                    ' Locals declared inside a loop body without an initializer keep their value
                    ' between iterations. issRolled is set on every row, while isCorrigated keeps
                    ' whatever value it already holds.
                    Dim issRolled As Boolean
                    Dim isCorrigated As Boolean

                    ' The flag is inverted: issRolled is True only when RolledBackRecord does not
                    ' return True, and only those rows are counted below.
                    If RolledBackRecord(rstTK.Fields("ID").Value, Nothing) = True Then
                        issRolled = False
                    Else
                        issRolled = True
                    End If
                    If issRolled = True Then
                        Dim tempA As Double
                        Select Case rstTK.Fields("Regningtype").Value
                            ' These four types share one rule: when PasFrikortDato is filled, the
                            ' fee goes to I25 instead of the type's own column. For example, a
                            ' PerioA row with Hon 500 and a frikort date adds 500 to I25 and
                            ' leaves I15a unchanged.
                            Case OpusNRefType15.PerioA, OpusNRefType15.PerioB, OpusNRefType15.SAMK, OpusNRefType15.BittF
                                If BStr(rstTK.Fields("PasFrikortDato").Value) <> "" Then
                                    I25 = I25 + BNum(rstTK.Fields("Hon").Value)
                                    If isCorrigated = True Then
                                        badAmount = badAmount + BNum(rstTK.Fields("Hon").Value)
                                    End If
                                Else
                                    With rstTK
                                        ' Rows reach this point only with an empty PasFrikortDato,
                                        ' so each Hon goes to the column for its own type.
                                        Select Case .Fields("Regningtype").Value
                                            Case OpusNRefType15.PerioA
                                                I15a = I15a + BNum(.Fields("Hon").Value)
                                                If isCorrigated = True Then
                                                    I15b = I15b - BNum(.Fields("Hon").Value)
                                                End If
                                            Case OpusNRefType15.PerioB
                                                I15c = I15c + BNum(.Fields("Hon").Value)
                                                If isCorrigated = True Then
                                                    I15d = I15d - BNum(.Fields("Hon").Value)
                                                End If
                                            Case OpusNRefType15.SAMK
                                                I15e = I15e + BNum(.Fields("Hon").Value)
                                                If isCorrigated = True Then
                                                    I15f = I15f - BNum(.Fields("Hon").Value)
                                                End If
                                            Case OpusNRefType15.BittF
                                                I15ab = I15ab + BNum(.Fields("Hon").Value)
                                                If isCorrigated = True Then
                                                    I15ac = I15ac - BNum(.Fields("Hon").Value)
                                                End If
                                        End Select
                                    End With
                                End If
                            Case OpusNRefType15.sMT
                                I15i = I15i + BNum(rstTK.Fields("Hon").Value)
                                If isCorrigated = True Then
                                    I15az = I15az - BNum(rstTK.Fields("Hon").Value)
                                End If
                            Case OpusNRefType15.YrkesSkade
                                I15g = I15g + BNum(rstTK.Fields("Hon").Value)
                                If isCorrigated = True Then
                                    I15ay = I15ay - BNum(rstTK.Fields("Hon").Value)
                                End If
                            Case OpusNRefType15.Krigspensjon
                                I15h = I15h + BNum(rstTK.Fields("Hon").Value)
                                If isCorrigated = True Then
                                    I15aa = I15aa - BNum(rstTK.Fields("Hon").Value)
                                End If
                            Case OpusNRefType15.IB
                                I15j = I15j + BNum(rstTK.Fields("Hon").Value)
                                If isCorrigated = True Then
                                    I15de = I15de - BNum(rstTK.Fields("Hon").Value)
                                End If
                            Case OpusNRefType15.Kreft
                                I15k = I15k + BNum(rstTK.Fields("Hon").Value)
                                If isCorrigated = True Then
                                    I15ef = I15ef - BNum(rstTK.Fields("Hon").Value)
                                End If
                            ' Bitt rows are split further by RefusjonOrto: 3, 5, 2, 4 and 1 go to
                            ' I15l, I15m, I15n, I15o and I15p. Any other value adds to no column,
                            ' but the row still counts in the totals below.
                            Case OpusNRefType15.Bitt
                                With rstTK
                                    ' tempA holds RefusjonOrto passed through BNum, so the
                                    ' comparisons below are numeric.
                                    tempA = BNum(.Fields("RefusjonOrto").Value)
                                    If tempA = 3 Then
                                        I15l = I15l + BNum(.Fields("Hon").Value)
                                        If isCorrigated = True Then
                                            I15fg = I15fg - BNum(.Fields("Hon").Value)
                                        End If
                                    ElseIf tempA = 5 Then
                                        I15m = I15m + BNum(.Fields("Hon").Value)
                                        If isCorrigated = True Then
                                            I15gh = I15gh - BNum(.Fields("Hon").Value)
                                        End If
                                    ElseIf tempA = 2 Then
                                        I15n = I15n + BNum(.Fields("Hon").Value)
                                        If isCorrigated = True Then
                                            I15hi = I15hi - BNum(.Fields("Hon").Value)
                                        End If
                                    ElseIf tempA = 4 Then
                                        I15o = I15o + BNum(.Fields("Hon").Value)
                                        If isCorrigated = True Then
                                            I15ij = I15ij - BNum(.Fields("Hon").Value)
                                        End If
                                    ElseIf tempA = 1 Then
                                        I15p = I15p + BNum(.Fields("Hon").Value)
                                        If isCorrigated = True Then
                                            I15jk = I15jk - BNum(.Fields("Hon").Value)
                                        End If
                                    End If
                                End With
                            Case OpusNRefType15.TUF
                                I15q = I15q + BNum(rstTK.Fields("Hon").Value)
                                If isCorrigated = True Then
                                    I15kl = I15kl - BNum(rstTK.Fields("Hon").Value)
                                End If
                            Case OpusNRefType15.LKGSpalte
                                I15r = I15r + BNum(rstTK.Fields("Hon").Value)
                                If isCorrigated = True Then
                                    I15lm = I15lm - BNum(rstTK.Fields("Hon").Value)
                                End If
                            Case OpusNRefType15.TannskadeB
                                I15v = I15v + BNum(rstTK.Fields("Hon").Value)
                                If isCorrigated = True Then
                                    I15pq = I15pq - BNum(rstTK.Fields("Hon").Value)
                                End If
                            Case OpusNRefType15.Attrisjon
                                I15s = I15s + BNum(rstTK.Fields("Hon").Value)
                                If isCorrigated = True Then
                                    I15mn = I15mn - BNum(rstTK.Fields("Hon").Value)
                                End If
                            Case OpusNRefType15.Hypo
                                I15t = I15t + BNum(rstTK.Fields("Hon").Value)
                                If isCorrigated = True Then
                                    I15no = I15no - BNum(rstTK.Fields("Hon").Value)
                                End If
                            Case OpusNRefType15.Allergi
                                I15u = I15u + BNum(rstTK.Fields("Hon").Value)
                                If isCorrigated = True Then
                                    I15op = I15op - BNum(rstTK.Fields("Hon").Value)
                                End If
                            Case OpusNRefType15.TannskadeA
                                I15w = I15w + BNum(rstTK.Fields("Hon").Value)
                                If isCorrigated = True Then
                                    I15qr = I15qr - BNum(rstTK.Fields("Hon").Value)
                                End If
                            Case OpusNRefType15.MEvne
                                I15x = I15x + BNum(rstTK.Fields("Hon").Value)
                                If isCorrigated = True Then
                                    I15rs = I15rs - BNum(rstTK.Fields("Hon").Value)
                                End If
                            Case OpusNRefType15.ErklYrkesskade
                                I15y = I15y + BNum(rstTK.Fields("Hon").Value)
                                If isCorrigated = True Then
                                    I15st = I15st - BNum(rstTK.Fields("Hon").Value)
                                End If
                            Case OpusNRefType15.RøntgenLege
                                I15z = I15z + BNum(rstTK.Fields("Hon").Value)
                                If isCorrigated = True Then
                                    I15tu = I15tu - BNum(rstTK.Fields("Hon").Value)
                                End If
                            Case OpusNRefType15.Tanntap
                                I15ad = I15ad + BNum(rstTK.Fields("Hon").Value)
                                If isCorrigated = True Then
                                    I15uv = I15uv - BNum(rstTK.Fields("Hon").Value)
                                End If
                        End Select
                        ' Only rows that are not corrected add to the claim totals. For example,
                        ' two counted rows with Hon 300 and 450 give antallRegninger 2 and
                        ' sumRegninger 750.
                        If isCorrigated = False Then
                            sumRegninger = sumRegninger + BNum(rstTK.Fields("Hon").Value)
                            antallRegninger = antallRegninger + 1
                        End If
                    End If
                    rstTK.MoveNext()
                End While
                rstTK.Close()
                ' Setting rstTK to Nothing after Close means that if a later step fails, the error
                ' handler is passed Nothing rather than a closed recordset.
                rstTK = Nothing

                ' Reads the [No] column of the Betaling row whose ID equals FaktID.
                H_19 = BStr(sqlGet("SELECT [No] FROM Betaling WHERE ID = " & CStr(FaktID), True, Nothing))
            End If
            ' Lets pending window messages run before the claim is built.
            System.Windows.Forms.Application.DoEvents()
            ' Starts the claim with an empty first argument, the bankAccount value and the running
            ' application's product name and version. This has to happen before AddKrav.
            Call BehandlerKrav.CreateBehandlerKrav("", bankAccount, System.Windows.Forms.Application.ProductName.ToString(), System.Windows.Forms.Application.ProductVersion.ToString())
            ' Adds the totals as one claim line in NOK; the category accumulators are not passed
            ' on here.
            Call BehandlerKrav.AddKrav(antallRegninger, sumRegninger, "NOK")

            Return BehandlerKrav

Err_:
            ' Closes the TKassen recordset if it is still open when the error occurs, then clears
            ' the error before leaving.
            LukkRecordset(rstTK)
            Err.Clear()
            Exit Function

        End Function

#End Region

    End Class
End Namespace
