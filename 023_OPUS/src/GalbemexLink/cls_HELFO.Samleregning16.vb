' Builds one collective claim for the HELFO invoice given by FaktID. It reads the invoice's
' journal rows from the database and sorts the Hon amount of each row that is not rolled back into
' a total per RegningType; for Bitt it splits further by RefusjonOrto. It also counts those rows
' and sums their amounts. The count and sum go into the BehandlerKravHandler the caller passes in,
' as one NOK claim, and that handler is returned. When the invoice has linked lines, it also sets
' FraDato and TilDato from their earliest and latest treatment dates. Any runtime error makes the
' function return Nothing.
Option Strict Off
Option Explicit On

Imports System.Windows.Forms

Namespace GalbemexLink
Partial Public Class cls_HELFO

    '---------------------------------------------------------------------------------------
    ' Procedure : SkrivNoSamleregning16
    ' Date      : 25.08.2008 - Fakturaregning for all HELFO (april)
    '---------------------------------------------------------------------------------------
    Public Function SkrivNoSamleregning16(ByVal BehandlerKrav As Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.BehandlerKrav.BehandlerKravHandler, ByVal FaktID As Long, ByVal InsuranceSystem As OpusNInsuranceSystem, ByVal PrintRpt As Boolean, Optional ByVal TOCnode As String = "", Optional ByVal EDI As Boolean = False) As Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.BehandlerKrav.BehandlerKravHandler
        ' Any error below, such as a failed query or a bad field conversion, jumps to Err_Handler.
        ' The caller then gets Nothing instead of an exception and has to check for it.
        On Error GoTo Err_Handler

        ' LpRs counts the claim lines and NSamlereg sums their Hon amounts. Both start at zero and
        ' are the values handed to AddKrav at the end.
        Dim LpRs As Long
        Dim NSamlereg As Double

        ' With a FaktID of zero or less, no database work happens, so the claim is still created,
        ' with 0 lines and an amount of 0.
        If FaktID > 0 Then

            Dim rs As ADODB.Recordset
            Dim BehDato As String
            Dim JournalBID As Long
            Dim JournalRID As Long
            Dim WID As Long
            Dim CID As Long

            ' Running totals of Hon, one per RegningType case below. Bitt rows are split further
            ' by RefusjonOrto into bt15, rt15, th15, lk15 and tb15.
            Dim smt15 As Double
            Dim ys15 As Double
            Dim kg15 As Double
            Dim mt15 As Double
            Dim pb15 As Double
            Dim sk15 As Double
            Dim ib15 As Double
            Dim kr15 As Double
            Dim bt15 As Double
            Dim rt15 As Double
            Dim th15 As Double
            Dim lk15 As Double
            Dim tb15 As Double
            Dim bf15 As Double
            Dim ah15 As Double
            Dim hp15 As Double
            Dim ag15 As Double
            Dim me15 As Double
            Dim al15 As Double
            Dim yk15 As Double
            Dim tsb15 As Double
            Dim mev15 As Double
            Dim tt15 As Double
            Dim rl15 As Double
            Dim tp15 As Double

            ' Bit counterparts of the totals above. Each is only changed inside a NotSameHospital
            ' branch, where it is reduced by the same Hon that is added to its total.
            Dim smt15Bit As Double
            Dim ys15Bit As Double
            Dim kg15Bit As Double
            Dim mt15Bit As Double
            Dim pb15Bit As Double
            Dim sk15Bit As Double
            Dim ib15Bit As Double
            Dim kr15Bit As Double
            Dim bt15Bit As Double
            Dim rt15Bit As Double
            Dim th15Bit As Double
            Dim lk15Bit As Double
            Dim tb15Bit As Double
            Dim bf15Bit As Double
            Dim ah15Bit As Double
            Dim hp15Bit As Double
            Dim ag15Bit As Double
            Dim me15Bit As Double
            Dim al15Bit As Double
            Dim yk15Bit As Double
            Dim tsb15Bit As Double
            Dim mev15Bit As Double
            Dim tt15Bit As Double
            Dim rl15Bit As Double
            Dim tp15Bit As Double

            ' i16Bit gathers Hon for PerioA, PerioB, SAMK and BittF rows that carry a
            ' PasFrikortDato. i16 gets the same amounts only when NotSameHospital is True.
            Dim i16Bit As Double
            Dim i16 As Double

            Dim Sign As String

            ' Decides how each valid row is booked: while it is False, Hon goes into NSamlereg and
            ' LpRs; while it is True, it goes into the Bit and i16 adjustments instead. As a local
            ' Boolean it starts as False.
            Dim NotSameHospital As Boolean

            rs = New ADODB.Recordset
            ' Kode 22000 marks the invoice's header row in Journal. Its BID and RID are read, and
            ' its Dato is the fallback when the invoice has no linked lines.
            rs.Open("SELECT BID, RID, Dato FROM Journal WHERE Kode = 22000 AND FaktID = " & FaktID, Con, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
            If Not rs.EOF Then

                JournalBID = CLng(BNum(rs.Fields("BID").Value))
                JournalRID = CLng(BNum(rs.Fields("RID").Value))

                Dim rsLinje As ADODB.Recordset
                rsLinje = New ADODB.Recordset
                ' Joins the invoice's lines to the journal rows with the same TVRID, ordered by
                ' Dato then BehDato. The first row therefore gives the earliest treatment date,
                ' and after MoveLast the last row gives the latest.
                rsLinje.Open("SELECT JLinje.Dato, JLinje.BehDato FROM Journal FaktLinje INNER JOIN Journal JLinje ON FaktLinje.TVRID = JLinje.TVRID WHERE (FaktLinje.FaktID = " & FaktID & ") ORDER BY JLinje.Dato, JLinje.BehDato", Con, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
                If Not rsLinje.EOF Then

                    ' A missing or non-date BehDato sets the bound to Date.MinValue instead of
                    ' failing the assignment.
                    If IsDate(rsLinje.Fields("BehDato").Value) Then
                        FraDato = rsLinje.Fields("BehDato").Value
                    Else
                        FraDato = Date.MinValue
                    End If
                    ' The keyset cursor opened above lets the recordset jump to its last row after
                    ' reading the first.
                    rsLinje.MoveLast()
                    If IsDate(rsLinje.Fields("BehDato").Value) Then
                        TilDato = rsLinje.Fields("BehDato").Value
                    Else
                        TilDato = Date.MinValue
                    End If
                    rsLinje.Close()
                Else
                    ' No linked lines, so the header's own Dato is formatted into BehDato and
                    ' FraDato and TilDato are left as they were.
                    BehDato = Format(rs.Fields("Dato").Value, "mmyy")
                    rsLinje.Close()
                End If
            Else

                ' No header row for this FaktID, so WID and CID come from pubWID and pubCID, and
                ' BehDato comes from today's date.
                WID = pubWID
                CID = pubCID

                BehDato = Format(System.DateTime.Today, "mmyy")

            End If

            ' The same variable is reused for the row query, so the header recordset is closed
            ' before being replaced.
            rs.Close()
            rs = New ADODB.Recordset
            'store Journal poster
            rs.Open("SELECT TKassen.RegningType, TKassen.PasFrikortDato, TKassen.RefusjonOrto, Journal.*  FROM TKassen LEFT JOIN Journal ON Journal.TVRID = TKassen.ID WHERE FaktID = " & FaktID & " AND Kode NOT IN (22000) ORDER BY RegningType, RefusjonOrto", Con, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
            ' Visits every non-header row of the invoice once, in RegningType then RefusjonOrto
            ' order. Hon is read through BNum each time it is used.
            Do While Not rs.EOF

                Dim ValidRecord As Boolean
                ' If RolledBackRecord reports True for a row, the row is skipped entirely. It then
                ' adds to no category total and not to the line count or sum.
                If RolledBackRecord(CInt(rs.Fields("ID").Value), Nothing) Then
                    ValidRecord = False
                Else
                    ValidRecord = True
                End If

                If ValidRecord Then

                    ' Each RegningType adds the row's Hon to its own total. A type that matches no
                    ' case adds to no category but still counts toward NSamlereg and LpRs below.
                    Select Case rs.Fields("Regningtype").Value

                        Case OpusNRefType15.PerioA, OpusNRefType15.PerioB, OpusNRefType15.SAMK, OpusNRefType15.BittF
                            ' For these four types, a non-empty PasFrikortDato sends Hon to i16Bit
                            ' instead of the type's own total.
                            If BStr(rs.Fields("PasFrikortDato").Value) <> "" Then
                                i16Bit = i16Bit + BNum(rs.Fields("Hon").Value)
                                If NotSameHospital Then
                                    i16 = i16 + BNum(rs.Fields("Hon").Value)
                                End If
                            Else
                                Select Case rs.Fields("Regningtype").Value
                                    Case OpusNRefType15.PerioA
                                        mt15 = mt15 + BNum(rs.Fields("Hon").Value)
                                        If NotSameHospital Then
                                            mt15Bit = mt15Bit - BNum(rs.Fields("Hon").Value)
                                        End If
                                    Case OpusNRefType15.PerioB
                                        pb15 = pb15 + BNum(rs.Fields("Hon").Value)
                                        If NotSameHospital Then
                                            pb15Bit = pb15Bit - BNum(rs.Fields("Hon").Value)
                                        End If
                                    Case OpusNRefType15.SAMK
                                        sk15 = sk15 + BNum(rs.Fields("Hon").Value)
                                        If NotSameHospital Then
                                            sk15Bit = sk15Bit - BNum(rs.Fields("Hon").Value)
                                        End If
                                    Case OpusNRefType15.BittF
                                        bf15 = bf15 + BNum(rs.Fields("Hon").Value)
                                        If NotSameHospital Then
                                            bf15Bit = bf15Bit - BNum(rs.Fields("Hon").Value)
                                        End If
                                End Select
                            End If

                        Case OpusNRefType15.sMT
                            smt15 = smt15 + BNum(rs.Fields("Hon").Value)
                            If NotSameHospital Then
                                smt15Bit = smt15Bit - BNum(rs.Fields("Hon").Value)
                            End If
                        Case OpusNRefType15.YrkesSkade
                            ys15 = ys15 + BNum(rs.Fields("Hon").Value)
                            If NotSameHospital Then
                                ys15Bit = ys15Bit - BNum(rs.Fields("Hon").Value)
                            End If
                        Case OpusNRefType15.Krigspensjon
                            kg15 = kg15 + BNum(rs.Fields("Hon").Value)
                            If NotSameHospital Then
                                kg15Bit = kg15Bit - BNum(rs.Fields("Hon").Value)
                            End If
                        Case OpusNRefType15.IB
                            ib15 = ib15 + BNum(rs.Fields("Hon").Value)
                            If NotSameHospital Then
                                ib15Bit = ib15Bit - BNum(rs.Fields("Hon").Value)
                            End If
                        Case OpusNRefType15.Kreft
                            kr15 = kr15 + BNum(rs.Fields("Hon").Value)
                            If NotSameHospital Then
                                kr15Bit = kr15Bit - BNum(rs.Fields("Hon").Value)
                            End If

                        Case OpusNRefType15.Bitt

                            ' For Bitt rows, RefusjonOrto values 1 to 5 each pick one sub-total.
                            ' Any other value adds to none of them, though the row is still
                            ' counted below.
                            Select Case BNum(rs.Fields("RefusjonOrto").Value)

                                Case 3
                                    bt15 = bt15 + BNum(rs.Fields("Hon").Value)
                                    If NotSameHospital Then
                                        bt15Bit = bt15Bit - BNum(rs.Fields("Hon").Value)
                                    End If
                                Case 5
                                    rt15 = rt15 + BNum(rs.Fields("Hon").Value)
                                    If NotSameHospital Then
                                        rt15Bit = rt15Bit - BNum(rs.Fields("Hon").Value)
                                    End If
                                Case 2
                                    th15 = th15 + BNum(rs.Fields("Hon").Value)
                                    If NotSameHospital Then
                                        th15Bit = th15Bit - BNum(rs.Fields("Hon").Value)
                                    End If
                                Case 4
                                    lk15 = lk15 + BNum(rs.Fields("Hon").Value)
                                    If NotSameHospital Then
                                        lk15Bit = lk15Bit - BNum(rs.Fields("Hon").Value)
                                    End If
                                Case 1
                                    tb15 = tb15 + BNum(rs.Fields("Hon").Value)
                                    If NotSameHospital Then
                                        tb15Bit = tb15Bit - BNum(rs.Fields("Hon").Value)
                                    End If

                            End Select

                        Case OpusNRefType15.TUF
                            ah15 = ah15 + BNum(rs.Fields("Hon").Value)
                            If NotSameHospital Then
                                ah15Bit = ah15Bit - BNum(rs.Fields("Hon").Value)
                            End If
                        Case OpusNRefType15.LKGSpalte
                            hp15 = hp15 + BNum(rs.Fields("Hon").Value)
                            If NotSameHospital Then
                                hp15Bit = hp15Bit - BNum(rs.Fields("Hon").Value)
                            End If
                        Case OpusNRefType15.TannskadeB
                            tsb15 = tsb15 + BNum(rs.Fields("Hon").Value)
                            If NotSameHospital Then
                                tsb15Bit = tsb15Bit - BNum(rs.Fields("Hon").Value)
                            End If
                        Case OpusNRefType15.Attrisjon
                            ag15 = ag15 + BNum(rs.Fields("Hon").Value)
                            If NotSameHospital Then
                                ag15Bit = ag15Bit - BNum(rs.Fields("Hon").Value)
                            End If
                        Case OpusNRefType15.Hypo
                            me15 = me15 + BNum(rs.Fields("Hon").Value)
                            If NotSameHospital Then
                                me15Bit = me15Bit - BNum(rs.Fields("Hon").Value)
                            End If
                        Case OpusNRefType15.Allergi
                            al15 = al15 + BNum(rs.Fields("Hon").Value)
                            If NotSameHospital Then
                                al15Bit = al15Bit - BNum(rs.Fields("Hon").Value)
                            End If
                        Case OpusNRefType15.TannskadeA
                            yk15 = yk15 + BNum(rs.Fields("Hon").Value)
                            If NotSameHospital Then
                                yk15Bit = yk15Bit - BNum(rs.Fields("Hon").Value)
                            End If
                        Case OpusNRefType15.MEvne
                            mev15 = mev15 + BNum(rs.Fields("Hon").Value)
                            If NotSameHospital Then
                                mev15Bit = mev15Bit - BNum(rs.Fields("Hon").Value)
                            End If
                        Case OpusNRefType15.ErklYrkesskade
                            tt15 = tt15 + BNum(rs.Fields("Hon").Value)
                            If NotSameHospital Then
                                tt15Bit = tt15Bit - BNum(rs.Fields("Hon").Value)
                            End If
                        Case OpusNRefType15.RøntgenLege
                            rl15 = rl15 + BNum(rs.Fields("Hon").Value)
                            If NotSameHospital Then
                                rl15Bit = rl15Bit - BNum(rs.Fields("Hon").Value)
                            End If
                        Case OpusNRefType15.Tanntap
                            tp15 = tp15 + BNum(rs.Fields("Hon").Value)
                            If NotSameHospital Then
                                tp15Bit = tp15Bit - BNum(rs.Fields("Hon").Value)
                            End If

                    End Select

                    ' Worked example: three valid rows with Hon 400, 250 and 0, and
                    ' NotSameHospital False, give LpRs = 3 and NSamlereg = 650. A rolled-back row
                    ' of 100 changes neither value.
                    If Not NotSameHospital Then
                        NSamlereg = NSamlereg + BNum(rs.Fields("Hon").Value)
                        LpRs = LpRs + 1
                    End If

                End If

                rs.MoveNext()
            Loop
            rs.Close()
            rs = Nothing

            ' Sign takes the No field of the Betaling row whose ID equals FaktID. The True
            ' argument and Nothing are passed to sqlGet as given.
            Sign = BStr(sqlGet("SELECT [No] FROM Betaling WHERE ID = " & FaktID, True, Nothing))
        End If

        ' Lets pending window messages be handled after the database loop and before the claim is
        ' built.
        Application.DoEvents()

        ' Initialises the handler with an empty first argument, the bankAccount value, and this
        ' application's product name and version. It is called before AddKrav adds the totals.
        BehandlerKrav.CreateBehandlerKrav("", bankAccount, Application.ProductName.ToString, Application.ProductVersion.ToString)
        ' LpRs is narrowed to Integer for the line count, and NSamlereg is passed as the claim
        ' amount in NOK.
        BehandlerKrav.AddKrav(CInt(LpRs), NSamlereg, "NOK")

        ' The returned handler is the same object the caller passed in, now holding the added
        ' claim.
        Return BehandlerKrav

Err_Handler:
        ' The error details are cleared without being reported, so the caller learns of a failure
        ' only from the Nothing result.
        Err.Clear()
        Return Nothing
    End Function

End Class
End Namespace
