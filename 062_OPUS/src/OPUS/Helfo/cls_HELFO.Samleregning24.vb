' Turns one invoice into a collective refund claim. The function first finds the invoice's summary
' journal row (code 22000), which gives the practitioner and recipient IDs and the treatment date
' range. It then walks the invoice's other journal lines, joined with their TKassen rows, and adds
' each fee to a running total and to a subtotal for its refund type. Lines that RolledBackRecord
' reports are left out. Only the line count and the grand total reach the claim handler, which is
' filled through CreateBehandlerKrav and AddKrav and then returned. A runtime error instead sends
' control to a handler that closes the date recordset and returns Nothing.
Imports System.Windows.Forms
Imports System.Security.Cryptography
Imports OPUS.UI.General.clsGeneral
Imports HelfoWS5 = OPUS.Helfo.se.hel.services.pasientklientService.pasientklient.pasientklientSoap
Imports HelfowsTypes5 = OPUS.Helfo.se.hel.services.pasientklientService.pasientklient
Imports HelfoFoldertilgang = OPUS.Helfo.se.hel.services.foldertilgangService
Imports OPUS.GalbemexLink
Imports ActiveReports.Document
Imports VB = Microsoft.VisualBasic


Namespace OPUS.Helfo
Partial Public Class cls_HELFO

    ''' <summary>
    ''' Returns the same handler it receives, with one claim added. When FaktID is zero or less, the
    ''' database is not touched and the claim is added with zero lines and a zero total.
    ''' </summary>
    Function SkrivNoSamleregning24(ByVal BehandlerKrav As BehandlerKravHandler, ByVal FaktID As Long, ByVal InsuranceSystem As OpusNInsuranceSystem, ByVal PrintRpt As Boolean, Optional TOCnode As String = "", Optional EDI As Boolean = False) As BehandlerKravHandler
        ' Error handling covers the whole body. A failed query or a bad field value jumps straight
        ' to SkrivFEJL and skips the claim creation below.
        On Error GoTo SkrivFEJL
        ' Grand total of fees for every counted line. Together with NoOfLines, it is the only
        ' figure passed on to the claim.
        Dim TotHon As Double
        ' The Tot34nnnn variables hold one fee subtotal per refund type, chosen by RegningType
        ' and, for Bitt, also by RefusjonOrto. They are filled in the loop, but the claim below
        ' takes only TotHon.
        Dim Tot34nnnnA As Double
        Dim Tot34nnnnB As Double
        Dim Tot34nnnnC As Double
        Dim Tot34nnnnE As Double
        Dim Tot34nnnnF As Double
        Dim Tot34nnnnG As Double
        Dim Tot34nnnnH As Double
        Dim Tot34nnnnI As Double
        Dim Tot34nnnnJ As Double
        Dim Tot34nnnnK As Double
        Dim Tot34nnnnL As Double
        Dim Tot34nnnnM As Double
        Dim Tot34nnnnN As Double
        Dim Tot34nnnnO As Double
        Dim Tot34nnnnP As Double
        Dim Tot34nnnnQ As Double
        Dim Tot34nnnnR As Double
        Dim Tot34nnnnS As Double
        Dim Tot34nnnnT As Double
        Dim Tot34nnnnU As Double
        Dim Tot34nnnnV As Double
        Dim Tot34nnnnW As Double
        Dim Tot34nnnnX As Double
        Dim Tot34nnnnU1 As Double
        Dim Tot34nnnnD2 As Double
        ' Each xx34nnnn counterpart is decreased by a line's fee only when IncludeFrikort is True,
        ' which gives a negative adjustment for that type.
        Dim xx34nnnnA As Double
        Dim xx34nnnnB As Double
        Dim xx34nnnnC As Double
        Dim xx34nnnnE As Double
        Dim xx34nnnnF As Double
        Dim xx34nnnnG As Double
        Dim xx34nnnnH As Double
        Dim xx34nnnnI As Double
        Dim xx34nnnnJ As Double
        Dim xx34nnnnK As Double
        Dim xx34nnnnL As Double
        Dim xx34nnnnM As Double
        Dim xx34nnnnN As Double
        Dim xx34nnnnO As Double
        Dim xx34nnnnP As Double
        Dim xx34nnnnQ As Double
        Dim xx34nnnnR As Double
        Dim xx34nnnnS As Double
        Dim xx34nnnnT As Double
        Dim xx34nnnnU As Double
        Dim xx34nnnnV As Double
        Dim xx34nnnnW As Double
        Dim xx34nnnnX As Double
        Dim xx34nnnnU1 As Double

        Dim xx34nnnnD2 As Double

        Dim NoOfLines As Long

        Dim ExcludedAmount As Double
        ' IncludeFrikort starts False and is not assigned in this method. As written, the xx
        ' adjustments and the ExcludedAmount additions are therefore skipped, and every line that
        ' is not rolled back counts toward TotHon and NoOfLines.
        Dim IncludeFrikort As Boolean

        ' Sum of fees on PerioA, PerioB, SAMK and BittF lines that carry a PasFrikortDato. These
        ' lines get no type subtotal.
        Dim FrikortBelop As Double
        ' Declared outside the FaktID block so that the error handler at the end can reach it.
        Dim rsDate As ADODB.Recordset

        ' A non-positive ID skips all database work, leaving every total at zero.
        If FaktID > 0 Then

            Dim fakturaInfo As String
            Dim BID As Long
            Dim RID As Long
            Dim rs As ADODB.Recordset
            rs = New ADODB.Recordset

            ' Looks up the invoice's summary journal row, identified by code 22000 and the invoice
            ' ID.
            rs.Open("SELECT BID, RID, Dato FROM Journal WHERE Kode = 22000 AND FaktID = " & FaktID, Con, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)

            ' Without a summary row, the IDs fall back to pubWID and pubCID, and FraDato and
            ' TilDato keep whatever values they already held.
            If rs.EOF = True Then

                BID = pubWID
                RID = pubCID
                fakturaInfo = Format(Date.Today, "mmyy")
            Else
                BID = BNum(rs.Fields("BID").Value)
                RID = BNum(rs.Fields("RID").Value)

                rsDate = New ADODB.Recordset
                ' Fetches the dates of journal lines that share a TVRID with any row of this
                ' invoice, sorted by Dato and then BehDato, so the first and last rows bound the
                ' period.
                rsDate.Open("SELECT JLinje.Dato, JLinje.BehDato FROM Journal FaktLinje INNER JOIN Journal JLinje ON FaktLinje.TVRID = JLinje.TVRID WHERE (FaktLinje.FaktID = " & FaktID & ") ORDER BY JLinje.Dato, JLinje.BehDato", Con, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)

                If rsDate.EOF = False Then
                    ' The first row's BehDato becomes FraDato. A value that IsDate rejects, such
                    ' as Null, sets it to Nothing instead. FraDato and TilDato are not locals, so
                    ' their values outlive this call.
                    If IsDate(rsDate.Fields("BehDato").Value) Then
                        FraDato = CDate(rsDate.Fields("BehDato").Value)
                    Else
                        FraDato = Nothing
                    End If
                    ' MoveLast needs a cursor that can jump, which the keyset cursor opened above
                    ' allows. For example, lines treated on the 3rd, 10th and 24th, with Dato
                    ' rising in the same order, give FraDato on the 3rd and TilDato on the 24th.
                    rsDate.MoveLast()
                    If IsDate(rsDate.Fields("BehDato").Value) Then
                        TilDato = CDate(rsDate.Fields("BehDato").Value)
                    Else
                        TilDato = Nothing
                    End If
                    rsDate.Close()
                Else
                    'Avr.Dato will always be less than JLinje, so show only avr. dato
                    fakturaInfo = Format(rs.Fields("Dato").Value, "mmyy")
                    rsDate.Close()
                End If
            End If

            ' After the summary recordset is closed, the same variable is reused for the line
            ' query.
            rs.Close()
            rs = New ADODB.Recordset

            ' Filters on FaktID and leaves out code 22000, so the summary row is not summed again.
            ' The ordering keeps lines of the same RegningType and RefusjonOrto together.
            rs.Open("SELECT TKassen.RegningType, TKassen.PasFrikortDato, TKassen.RefusjonOrto, Journal.* " & _
            " FROM TKassen LEFT JOIN Journal ON Journal.TVRID = TKassen.ID WHERE FaktID = " & FaktID & _
            " AND Kode NOT IN (22000) ORDER BY RegningType, RefusjonOrto", Con, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)

            Dim isAutoApproved As Boolean

            While rs.EOF = False

                ' A line reported by RolledBackRecord for its ID is neither summed nor counted,
                ' but the loop still moves past it with MoveNext.
                If RolledBackRecord(rs.Fields("ID").Value) Then
                    isAutoApproved = False ' reduce sum for rolled back lines and don't count
                Else
                    isAutoApproved = True
                End If

                If isAutoApproved Then
                    ' A RegningType not listed here matches no case and gets no subtotal, yet its
                    ' fee is still added to TotHon below.
                    Select Case rs.Fields("Regningtype").Value

                        Case OpusNRefType15.PerioA, OpusNRefType15.PerioB, OpusNRefType15.SAMK, OpusNRefType15.BittF
                            ' A frikort line adds its fee to FrikortBelop and skips the type
                            ' subtotals. It still reaches TotHon below, because that step sits
                            ' outside this Select.
                            If BStr(rs.Fields("PasFrikortDato").Value) <> "" Then 'No refund
                                FrikortBelop += BNum(rs.Fields("Hon").Value)
                                If IncludeFrikort Then
                                    ExcludedAmount += BNum(rs.Fields("Hon").Value)
                                End If
                            Else 'refunded
                                ' Routes a refunded line of these four types to its own subtotal.
                                ' Note that BittF goes to the T bucket.
                                Select Case rs.Fields("Regningtype").Value
                                    Case OpusNRefType15.PerioA
                                        Tot34nnnnA += BNum(rs.Fields("Hon").Value)
                                        If IncludeFrikort Then
                                            xx34nnnnA -= BNum(rs.Fields("Hon").Value)
                                        End If
                                    Case OpusNRefType15.PerioB
                                        Tot34nnnnB += BNum(rs.Fields("Hon").Value)
                                        If IncludeFrikort Then
                                            xx34nnnnB -= BNum(rs.Fields("Hon").Value)
                                        End If
                                    Case OpusNRefType15.SAMK
                                        Tot34nnnnC += BNum(rs.Fields("Hon").Value)
                                        If IncludeFrikort Then
                                            xx34nnnnC -= BNum(rs.Fields("Hon").Value)
                                        End If
                                    Case OpusNRefType15.BittF
                                        Tot34nnnnT += BNum(rs.Fields("Hon").Value)
                                        If IncludeFrikort Then
                                            xx34nnnnT -= BNum(rs.Fields("Hon").Value)
                                        End If
                                End Select
                            End If

                        Case OpusNRefType15.sMT
                            Tot34nnnnG += BNum(rs.Fields("Hon").Value)
                            If IncludeFrikort Then
                                xx34nnnnG -= BNum(rs.Fields("Hon").Value)
                            End If

                        Case OpusNRefType15.YrkesSkade
                            Tot34nnnnH += BNum(rs.Fields("Hon").Value)
                            If IncludeFrikort Then
                                xx34nnnnH -= BNum(rs.Fields("Hon").Value)
                            End If

                        Case OpusNRefType15.Krigspensjon
                            Tot34nnnnI += BNum(rs.Fields("Hon").Value)
                            If IncludeFrikort Then
                                xx34nnnnI -= BNum(rs.Fields("Hon").Value)
                            End If
                        Case OpusNRefType15.IB
                            Tot34nnnnK += BNum(rs.Fields("Hon").Value)
                            If IncludeFrikort Then
                                xx34nnnnK -= BNum(rs.Fields("Hon").Value)
                            End If

                        Case OpusNRefType15.Kreft
                            Tot34nnnnL += BNum(rs.Fields("Hon").Value)
                            If IncludeFrikort Then
                                xx34nnnnL -= BNum(rs.Fields("Hon").Value)
                            End If
                        Case OpusNRefType15.Bitt
                            ' Bitt lines are split by RefusjonOrto: 1 goes to Q, 2 to O, 3 to M, 4
                            ' to P and 5 to N. Any other value adds to no subtotal.
                            Select Case BNum(rs.Fields("RefusjonOrto").Value)
                                Case 3
                                    Tot34nnnnM += BNum(rs.Fields("Hon").Value)
                                    If IncludeFrikort Then
                                        xx34nnnnM -= BNum(rs.Fields("Hon").Value)
                                    End If
                                Case 5
                                    Tot34nnnnN += BNum(rs.Fields("Hon").Value)
                                    If IncludeFrikort Then
                                        xx34nnnnN -= BNum(rs.Fields("Hon").Value)
                                    End If
                                Case 2
                                    Tot34nnnnO += BNum(rs.Fields("Hon").Value)
                                    If IncludeFrikort Then
                                        xx34nnnnO -= BNum(rs.Fields("Hon").Value)
                                    End If
                                Case 4
                                    Tot34nnnnP += BNum(rs.Fields("Hon").Value)
                                    If IncludeFrikort Then
                                        xx34nnnnP -= BNum(rs.Fields("Hon").Value)
                                    End If
                                Case 1
                                    Tot34nnnnQ += BNum(rs.Fields("Hon").Value)
                                    If IncludeFrikort Then
                                        xx34nnnnQ -= BNum(rs.Fields("Hon").Value)
                                    End If
                            End Select
                        Case OpusNRefType15.TUF
                            Tot34nnnnR += BNum(rs.Fields("Hon").Value)
                            If IncludeFrikort Then
                                xx34nnnnR -= BNum(rs.Fields("Hon").Value)
                            End If
                        Case OpusNRefType15.LKGSpalte
                            Tot34nnnnS += BNum(rs.Fields("Hon").Value)
                            If IncludeFrikort Then
                                xx34nnnnS -= BNum(rs.Fields("Hon").Value)
                            End If
                        Case OpusNRefType15.TannskadeB
                            Tot34nnnnV += BNum(rs.Fields("Hon").Value)
                            If IncludeFrikort Then
                                xx34nnnnV -= BNum(rs.Fields("Hon").Value)
                            End If
                        Case OpusNRefType15.Attrisjon
                            Tot34nnnnJ += BNum(rs.Fields("Hon").Value)
                            If IncludeFrikort Then
                                xx34nnnnJ -= BNum(rs.Fields("Hon").Value)
                            End If
                        Case OpusNRefType15.Hypo
                            Tot34nnnnE += BNum(rs.Fields("Hon").Value)
                            If IncludeFrikort Then
                                xx34nnnnE -= BNum(rs.Fields("Hon").Value)
                            End If
                        Case OpusNRefType15.Allergi
                            Tot34nnnnF += BNum(rs.Fields("Hon").Value)
                            If IncludeFrikort Then
                                xx34nnnnF -= BNum(rs.Fields("Hon").Value)
                            End If
                        Case OpusNRefType15.TannskadeA
                            Tot34nnnnU += BNum(rs.Fields("Hon").Value)
                            If IncludeFrikort Then
                                xx34nnnnU -= BNum(rs.Fields("Hon").Value)
                            End If
                        Case OpusNRefType15.MEvne
                            Tot34nnnnW += BNum(rs.Fields("Hon").Value)
                            If IncludeFrikort Then
                                xx34nnnnW -= BNum(rs.Fields("Hon").Value)
                            End If
                        Case OpusNRefType15.ErklYrkesskade
                            Tot34nnnnX += BNum(rs.Fields("Hon").Value)
                            If IncludeFrikort Then
                                xx34nnnnX -= BNum(rs.Fields("Hon").Value)
                            End If
                        Case OpusNRefType15.RøntgenLege
                            Tot34nnnnU1 += BNum(rs.Fields("Hon").Value)
                            If IncludeFrikort Then
                                xx34nnnnU1 -= BNum(rs.Fields("Hon").Value)
                            End If
                        Case OpusNRefType15.Tanntap
                            Tot34nnnnD2 += BNum(rs.Fields("Hon").Value)
                            If IncludeFrikort Then
                                xx34nnnnD2 -= BNum(rs.Fields("Hon").Value)
                            End If
                    End Select

                    ' Counting happens after the type Select, so every line that is not rolled
                    ' back reaches here, whatever its type or frikort status. For example, a
                    ' PerioA line of 500 without a frikort date, a Bitt line of 300 with
                    ' RefusjonOrto 3 and a PerioB line of 200 with a frikort date give Tot34nnnnA
                    ' 500, Tot34nnnnM 300, FrikortBelop 200, TotHon 1000 and NoOfLines 3.
                    If IncludeFrikort = False Then
                        TotHon += BNum(rs.Fields("Hon").Value)
                        NoOfLines += 1
                    End If

                End If

                rs.MoveNext()

            End While

            ' The recordset is closed before the reference is dropped, so the error handler below
            ' does not need to handle it on the normal path.
            rs.Close()
            rs = Nothing

            ' Reads the invoice number from Betaling using the same ID. The value is local to this
            ' block.
            Dim factnumber As String = BStr(sqlGet("SELECT [No] FROM Betaling WHERE ID = " & FaktID, True))

        End If

        '=======================================================================
        ' *******************      PRINT MASTER       *************************
        '=======================================================================

        System.Windows.Forms.Application.DoEvents()

        ' The DoEvents call just above lets the form process pending messages before the claim is
        ' built. The claim is created with an empty first argument and with bankAccount, which is
        ' not a local of this method.
        BehandlerKrav.CreateBehandlerKrav("", bankAccount)
        ' Adds the line count and total as an amount in NOK. When FaktID is zero or less, both are
        ' zero.
        BehandlerKrav.AddKrav(NoOfLines, TotHon, "NOK")

        ' Returning here keeps the normal path from falling into the error label below.
        Return BehandlerKrav

' Reached only through On Error. Err.Clear discards the error, so the caller sees no exception.
SkrivFEJL:
        Err.Clear()
        ' Only the date recordset is closed here. Because the function then ends without a Return,
        ' the caller receives Nothing instead of the handler.
        LukkRecordset(rsDate)
    End Function

End Class
End Namespace
