Imports Rallavik.BusinessLogic
Imports System.Data.SqlClient

Namespace OPUS.Helfo
Partial Public Class cls_HELFO


    ''' <summary>
    ''' On any error the handler clears it and the function ends without a Return, so the caller
    ''' gets Nothing instead of BehandlerKrav and must check for it.
    ''' </summary>
    Public Function SkrivNoSamleregning20(ByVal BehandlerKrav As BehandlerKravHandler, _
                                          ByVal FaktID As Long, _
                                          ByVal InsuranceSystem As OpusNInsuranceSystem, _
                                          ByVal PrintRpt As Boolean, _
                                          Optional ByVal TOCnode As String = "", _
                                          Optional ByVal EDI As Boolean = False) As BehandlerKravHandler
        ' Every runtime error after this point jumps to ErrHandler. That includes a failed query,
        ' a missing field name, or a BehandlerKrav that is Nothing when CreateBehandlerKrav is
        ' called. A failure in the middle of the loop therefore throws away every sum already
        ' built.
        On Error GoTo ErrHandler
        ' Grand total of the Hon fees of all counted lines, passed to AddKrav as the amount. It is
        ' a Double, so sums of fractional fees can carry binary rounding.
        Dim txtRegCap As Double
        ' Number of counted lines, passed to AddKrav as the quantity alongside txtRegCap. It stays
        ' 0 when FaktID is not positive or the line query returns no rows.
        Dim txtRegCapQty As Long
        ' When FaktID is zero or negative nothing is read, and the claim still gets one line with
        ' count 0 and total 0.
        If FaktID > 0 Then
            ' The same Recordset variable is reused for the fee-line query after this one is
            ' closed.
            Dim rs As New ADODB.Recordset
            ' The Kode 22000 row carries the invoice's BID, RID and Dato. Only the first matching
            ' row is read.
            rs.Open("SELECT BID, RID, Dato FROM Journal WHERE Kode = 22000 AND FaktID = " & FaktID, Con, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
            ' When the invoice has no Kode 22000 row, the Else branch uses pubWID, pubCID and
            ' today's date, and FraDato and TilDato are not touched. They are not declared in this
            ' method, so they keep whatever value they already held.
            If Not rs.EOF Then
                Dim BKodid As Long = BNum(rs.Fields("BID").Value)
                Dim RefTypeID As Long = BNum(rs.Fields("RID").Value)
                ' A second recordset is needed because rs must stay open: its Dato field is still
                ' read when this query returns no rows.
                Dim rs2 As New ADODB.Recordset
                ' The order is by Dato and then BehDato, so FraDato comes from the first row and
                ' TilDato from the last in that order. This is not necessarily the earliest and
                ' latest BehDato.
                rs2.Open("SELECT JLinje.Dato, JLinje.BehDato FROM Journal FaktLinje INNER JOIN Journal JLinje ON FaktLinje.TVRID = JLinje.TVRID WHERE (FaktLinje.FaktID = " & FaktID & ") ORDER BY JLinje.Dato, JLinje.BehDato", Con, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
                ' The query joins the invoice's own rows to every journal row sharing their TVRID.
                ' The period therefore covers all treatment rows tied to the invoice, not only
                ' rows carrying this FaktID.
                If Not rs2.EOF Then
                    ' IsDate returns False for DBNull, so an empty BehDato takes the Else branch
                    ' instead of raising a cast error.
                    If IsDate(rs2.Fields("BehDato").Value) Then
                        FraDato = rs2.Fields("BehDato").Value
                    Else
                        ' Assigning Nothing to a Date gives its default value, not an empty date.
                        FraDato = Nothing
                    End If
                    ' The keyset cursor opened above allows the move back to the last row.
                    rs2.MoveLast()
                    ' With one row, MoveLast stays on it and FraDato equals TilDato. Suppose the
                    ' earlier Dato has BehDato day 5 and the later Dato has BehDato day 3. FraDato
                    ' then ends as day 5 and TilDato as day 3.
                    If IsDate(rs2.Fields("BehDato").Value) Then
                        TilDato = rs2.Fields("BehDato").Value
                    Else
                        TilDato = Nothing
                    End If
                    ' Both branches close rs2 before rs is closed below, so on the normal path no
                    ' date recordset is left open.
                    rs2.Close()
                Else
                    Dim avDato As String = Format(rs.Fields("Dato").Value, "mmyy")
                    rs2.Close()
                End If
            Else
                ' These fall back to pubWID and pubCID when the invoice row is missing.
                Dim BKodid As Long = pubWID
                Dim RefTypeID As Long = pubCID
                Dim avDato As String = Format(Date.Today, "mmyy")

            End If

            ' rs must be closed before the variable is pointed at a new Recordset for the fee-line
            ' query.
            rs.Close()
            rs = New ADODB.Recordset
            ' Kode 22000 is excluded so the invoice row itself is not counted as a fee line. The
            ' ORDER BY does not change the totals.
            rs.Open("SELECT TKassen.RegningType, TKassen.PasFrikortDato, TKassen.RefusjonOrto, Journal.*  FROM TKassen LEFT JOIN Journal ON Journal.TVRID = TKassen.ID WHERE FaktID = " & FaktID & " AND Kode NOT IN (22000) ORDER BY RegningType, RefusjonOrto", Con, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
            ' Each Sum and Supp pair belongs to one Regningtype, or, for Bitt, to one RefusjonOrto
            ' value. A Sum grows by the line's Hon. Its Supp shrinks by the same amount only while
            ' ortoSuppApplied is True.
            Dim txtSMTSum As Double
            Dim txtYrkesskadeSum As Double
            Dim txtKrigspensjonSum As Double
            Dim txtperioASum As Double
            Dim txtPerioBSum As Double
            Dim txtSAMKSum As Double
            Dim txtprotSum As Double
            Dim txtKreftBehandlingSum As Double
            Dim txtEndoSum As Double
            Dim txtBittPerioSum As Double
            Dim txtBittUnerSum As Double
            Dim txtBittSAMKSum As Double
            Dim txtAlgeSum As Double
            Dim txtBittFSum As Double
            Dim txtTUFSum As Double
            Dim txtLKGSpalteSum As Double
            Dim txtAttrisjonSum As Double
            Dim txtHypoSum As Double
            Dim txtAllergiSum As Double
            Dim txtSkadeMatSkade As Double
            Dim txtTannskadeBSum As Double
            Dim txtMEvneSum As Double
            Dim txtErklYrkesskadeSum As Double
            Dim txtRontgenLegeSum As Double
            Dim txtOrtoTrygdSum As Double
            Dim txtSMTSupp As Double
            Dim txtYrkesskadeSupp As Double
            Dim txtKrigspensjonSupp As Double
            Dim txtperioASupp As Double
            Dim txtPerioBSupp As Double
            Dim txtSAMKSupp As Double
            Dim txtprotSupp As Double
            Dim txtKreftBehandlingSupp As Double
            Dim txtEndoSupp As Double
            Dim txtBittPerioSupp As Double
            Dim txtBittUnerSupp As Double
            Dim txtBittSAMKSupp As Double
            Dim txtAlgeSupp As Double
            Dim txtBittFSupp As Double
            Dim txtTUFSupp As Double
            Dim txtLKGSpalteSupp As Double
            Dim txtAttrisjonSupp As Double
            Dim txtHypoSupp As Double
            Dim txtAllergiSupp As Double
            Dim txtSkadeMatSkadeSupp As Double
            Dim txtTannskadeBSupp As Double
            Dim txtMEvneSupp As Double
            Dim txtErklYrkesskadeSupp As Double
            Dim txtRontgenLegeSupp As Double
            Dim txtOrtoTrygdSupp As Double
            ' Collects the fees of PerioA, PerioB, SAMK and BittF lines that carry a
            ' PasFrikortDato, so those fees never appear in the four category sums.
            Dim txtFrikortSum As Double
            Dim txtFrikortSuppSum As Double
            ' Starts as False, the Boolean default. When True, a line feeds the Supp counters and
            ' is kept out of the count and the total.
            Dim ortoSuppApplied As Boolean

            ' Each row pairs a Journal fee line with its TKassen row. Because the WHERE tests
            ' Journal columns, TKassen rows with no matching Journal row are filtered out despite
            ' the LEFT JOIN.
            While Not rs.EOF
                ' A local declared inside a loop keeps its value between passes in VB, so both
                ' branches assign it on every row.
                Dim ValidRecord As Boolean
                ' CInt raises an overflow for an ID above the Integer range. The handler catches
                ' it and the whole claim is lost.
                If RolledBackRecord(CInt(rs.Fields("ID").Value), Nothing) = True Then
                    ' RolledBackRecord receives the line's journal ID. A True result keeps the row
                    ' out of every category sum, the total and the count.
                    ValidRecord = False
                Else
                    ValidRecord = True
                End If

                ' A Regningtype that matches no Case below changes no category sum, but the line
                ' is still added to the total and the count.
                If ValidRecord Then

                    'on ortho supplement patients by default no ortho consideration.


                    Select Case rs.Fields("Regningtype").Value
                        ' For these four types only, a non-empty PasFrikortDato sends the fee to
                        ' the frikort sum instead of the category sum. Other types ignore
                        ' PasFrikortDato.
                        Case OpusNRefType15.PerioA, OpusNRefType15.PerioB, OpusNRefType15.SAMK, OpusNRefType15.BittF
                            If BStr(rs.Fields("PasFrikortDato").Value) <> "" Then
                                txtFrikortSum += BNum(rs.Fields("Hon").Value)
                                If ortoSuppApplied = True Then
                                    txtFrikortSuppSum += BNum(rs.Fields("Hon").Value)
                                End If
                            Else
                                ' The outer Case already limits Regningtype to these four values,
                                ' so exactly one of the inner Cases runs.
                                Select Case rs.Fields("Regningtype").Value
                                    Case OpusNRefType15.PerioA
                                        txtperioASum += BNum(rs.Fields("Hon").Value)
                                        If ortoSuppApplied = True Then
                                            txtperioASupp -= BNum(rs.Fields("Hon").Value)
                                        End If
                                    Case OpusNRefType15.PerioB
                                        txtPerioBSum += BNum(rs.Fields("Hon").Value)
                                        If ortoSuppApplied = True Then
                                            txtPerioBSupp -= BNum(rs.Fields("Hon").Value)
                                        End If
                                    Case OpusNRefType15.SAMK
                                        txtSAMKSum += BNum(rs.Fields("Hon").Value)
                                        If ortoSuppApplied = True Then
                                            txtSAMKSupp -= BNum(rs.Fields("Hon").Value)
                                        End If
                                    Case OpusNRefType15.BittF
                                        txtBittFSum += BNum(rs.Fields("Hon").Value)
                                        If ortoSuppApplied = True Then
                                            txtBittFSupp -= BNum(rs.Fields("Hon").Value)
                                        End If
                                End Select
                            End If
                        Case OpusNRefType15.sMT
                            txtSMTSum += BNum(rs.Fields("Hon").Value)
                            If ortoSuppApplied = True Then
                                txtSMTSupp -= BNum(rs.Fields("Hon").Value)
                            End If
                        Case OpusNRefType15.YrkesSkade
                            txtYrkesskadeSum += BNum(rs.Fields("Hon").Value)
                            If ortoSuppApplied = True Then
                                txtYrkesskadeSupp -= BNum(rs.Fields("Hon").Value)
                            End If
                        Case OpusNRefType15.Krigspensjon
                            txtKrigspensjonSum += BNum(rs.Fields("Hon").Value)
                            If ortoSuppApplied = True Then
                                txtKrigspensjonSupp -= BNum(rs.Fields("Hon").Value)
                            End If
                        ' IB lines are summed into the prot pair.
                        Case OpusNRefType15.IB
                            txtprotSum += BNum(rs.Fields("Hon").Value)
                            If ortoSuppApplied = True Then
                                txtprotSupp -= BNum(rs.Fields("Hon").Value)
                            End If
                        Case OpusNRefType15.Kreft
                            txtKreftBehandlingSum += BNum(rs.Fields("Hon").Value)
                            If ortoSuppApplied = True Then
                                txtKreftBehandlingSupp -= BNum(rs.Fields("Hon").Value)
                            End If
                        Case OpusNRefType15.Bitt
                            ' RefusjonOrto is converted with BNum and compared exactly, so only
                            ' the values 1 to 5 reach a Bitt sum. For example, a Bitt line with
                            ' RefusjonOrto 6 and Hon 300 adds nothing to any Bitt sum, yet it
                            ' raises txtRegCap by 300 and the count by 1.
                            Select Case BNum(rs.Fields("RefusjonOrto").Value)
                                Case 3.0 'Endodonti under 19 år
                                    txtEndoSum += BNum(rs.Fields("Hon").Value)
                                    If ortoSuppApplied = True Then
                                        txtEndoSupp -= BNum(rs.Fields("Hon").Value)
                                    End If
                                Case 5.0 'Periodontitt
                                    txtBittPerioSum += BNum(rs.Fields("Hon").Value)
                                    If ortoSuppApplied = True Then
                                        txtBittPerioSupp -= BNum(rs.Fields("Hon").Value)
                                    End If
                                Case 2.0 'UNER
                                    txtBittUnerSum += BNum(rs.Fields("Hon").Value)
                                    If ortoSuppApplied = True Then
                                        txtBittUnerSupp -= BNum(rs.Fields("Hon").Value)
                                    End If
                                Case 4.0 'SAMK
                                    txtBittSAMKSum += BNum(rs.Fields("Hon").Value)
                                    If ortoSuppApplied = True Then
                                        txtBittSAMKSupp -= BNum(rs.Fields("Hon").Value)
                                    End If
                                Case 1.0 'Alge
                                    txtAlgeSum += BNum(rs.Fields("Hon").Value)
                                    If ortoSuppApplied = True Then
                                        txtAlgeSupp -= BNum(rs.Fields("Hon").Value)
                                    End If
                            End Select
                        Case OpusNRefType15.TUF
                            txtTUFSum += BNum(rs.Fields("Hon").Value)
                            If ortoSuppApplied = True Then
                                txtTUFSupp -= BNum(rs.Fields("Hon").Value)
                            End If
                        Case OpusNRefType15.LKGSpalte
                            txtLKGSpalteSum += BNum(rs.Fields("Hon").Value)
                            If ortoSuppApplied = True Then
                                txtLKGSpalteSupp -= BNum(rs.Fields("Hon").Value)
                            End If
                        Case OpusNRefType15.TannskadeB
                            txtTannskadeBSum += BNum(rs.Fields("Hon").Value)
                            If ortoSuppApplied = True Then
                                txtTannskadeBSupp -= BNum(rs.Fields("Hon").Value)
                            End If
                        Case OpusNRefType15.Attrisjon
                            txtAttrisjonSum += BNum(rs.Fields("Hon").Value)
                            If ortoSuppApplied = True Then
                                txtAttrisjonSupp -= BNum(rs.Fields("Hon").Value)
                            End If
                        Case OpusNRefType15.Hypo
                            txtHypoSum += BNum(rs.Fields("Hon").Value)
                            If ortoSuppApplied = True Then
                                txtHypoSupp -= BNum(rs.Fields("Hon").Value)
                            End If
                        Case OpusNRefType15.Allergi
                            txtAllergiSum += BNum(rs.Fields("Hon").Value)
                            If ortoSuppApplied = True Then
                                txtAllergiSupp -= BNum(rs.Fields("Hon").Value)
                            End If
                        ' TannskadeA lines are summed into the SkadeMatSkade pair.
                        Case OpusNRefType15.TannskadeA
                            txtSkadeMatSkade += BNum(rs.Fields("Hon").Value)
                            If ortoSuppApplied = True Then
                                txtSkadeMatSkadeSupp -= BNum(rs.Fields("Hon").Value)
                            End If
                        Case OpusNRefType15.MEvne
                            txtMEvneSum += BNum(rs.Fields("Hon").Value)
                            If ortoSuppApplied = True Then
                                txtMEvneSupp -= BNum(rs.Fields("Hon").Value)
                            End If
                        Case OpusNRefType15.ErklYrkesskade
                            txtErklYrkesskadeSum += BNum(rs.Fields("Hon").Value)
                            If ortoSuppApplied = True Then
                                txtErklYrkesskadeSupp -= BNum(rs.Fields("Hon").Value)
                            End If
                        Case OpusNRefType15.RøntgenLege
                            txtRontgenLegeSum += BNum(rs.Fields("Hon").Value)
                            If ortoSuppApplied = True Then
                                txtRontgenLegeSupp -= BNum(rs.Fields("Hon").Value)
                            End If
                        ' Tanntap lines are summed into the OrtoTrygd pair.
                        Case OpusNRefType15.Tanntap
                            txtOrtoTrygdSum += BNum(rs.Fields("Hon").Value)
                            If ortoSuppApplied = True Then
                                txtOrtoTrygdSupp -= BNum(rs.Fields("Hon").Value)
                            End If
                    End Select

                    ' Only this running total and count go into the claim, so every
                    ' non-rolled-back line counts whatever its Regningtype or RefusjonOrto. The
                    ' per-category sums stay local. Example: lines of 500, 300 and 200 with the
                    ' 300 line rolled back give a count of 2 and a total of 700.
                    If ortoSuppApplied = False Then
                        ' Uses the same Hon value as the category step. While ortoSuppApplied is
                        ' False, the total equals all category sums plus the frikort sum plus the
                        ' fees of lines that no Case matched.
                        txtRegCap += BNum(rs.Fields("Hon").Value)
                        txtRegCapQty += 1
                    End If
                End If
                ' MoveNext sits outside the ValidRecord test, so the loop also moves past
                ' rolled-back rows. Moving it inside would loop forever on the first rolled-back
                ' row.
                rs.MoveNext()
            End While
            rs.Close()
            ' The recordset is released before the Betaling lookup, so no journal cursor stays
            ' open during it.
            rs = Nothing
            ' Betaling is looked up by the same FaktID used for the journal rows.
            Dim NO_InvoiceNo As String = BStr(sqlGet("SELECT [No] FROM Betaling WHERE ID = " & FaktID, True, Nothing))
        End If
        ' This pumps pending window messages, so UI events can run before the claim is created.
        System.Windows.Forms.Application.DoEvents()
        ' bankAccount is the class field. This method does not assign it.
        BehandlerKrav.CreateBehandlerKrav("", bankAccount)
        'Add one line for each phase
        BehandlerKrav.AddKrav(txtRegCapQty, txtRegCap, "NOK")
        ' A single AddKrav call per invoice puts one line on the claim. With the earlier example,
        ' that line carries quantity 2 and amount 700 in NOK. The returned object is the one
        ' passed in.
        Return BehandlerKrav
ErrHandler:
        ' Err.Clear resets the Err object, so a caller reading Err afterwards sees no error. Only
        ' the Nothing result shows that the call failed.
        Err.Clear()
    End Function

End Class
End Namespace
