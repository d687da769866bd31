' Totals the fee lines of one collective invoice and turns the result into a single claim on a
' BehandlerKravHandler. The invoice header is the Journal row with Kode 22000 for the given
' FaktID. Its linked journal lines give the treatment period, which is written to FraDato and
' TilDato, and the TKassen rows joined to Journal give the fees. Fees are sorted into subtotals by
' refund type, and the row count and grand total become one claim amount in NOK. The method reads
' or writes Con, bankAccount, FraDato and TilDato, none of which it declares.
Imports System
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports OPUS.UI.General
Imports RALLAVIK.UI.General.clsDataStore


Namespace OPUS.Helfo
    Partial Public Class cls_HELFO

        ''' <summary>
        ''' Returns the same handler it was given, after creating a claim on it and adding one
        ''' amount line. If FaktID is zero or below, every query is skipped and the claim gets a
        ''' count of 0 and a sum of 0. On a runtime error, control goes to Error_ and the function
        ''' reaches its end without a Return, so the caller gets Nothing.
        ''' </summary>
        Function SkrivNoSamleregning22(ByVal BehandlerKrav As BehandlerKravHandler, ByVal FaktID As Long, _
                                       ByVal InsuranceSystem As OpusNInsuranceSystem, ByVal PrintRpt As Boolean, Optional ByVal TOCnode As String = "", Optional ByVal EDI As Boolean = False) As BehandlerKravHandler
            ' This unstructured handler covers the whole body, including every recordset Open. A
            ' database failure therefore ends in the cleanup at Error_ instead of propagating to
            ' the caller.
            On Error GoTo Error_
            Dim BID As Long, RID As Long
            Dim Sum As Double, SumSMT As Double, sumYS As Double, SumIB As Double, SumKreft As Double, SumKjeveBrudd As Double, SumEp As Double
            Dim SumEpSG As Double, SumEpHA As Double, SumEplHK As Double, SumEpSt As Double, SumLabben As Double, SumKGSpalte As Double, SumTUF As Double
            Dim SumBittF As Double, SumSMTFSG As Double, SumYSFSG As Double, SumIBFSG As Double, SumKreftFSG As Double
            Dim SumKjeveBruddFSG As Double, SumEpFSG As Double, SumEpSGFSG As Double, SumEpHAFSG As Double, SumEplHKFSG As Double
            Dim SumEpStFSG As Double, SumLabbenFSG As Double, SumKGSpalteFSG As Double, SumTUFFSG As Double, SumBittFFSG As Double
            Dim SumHypoFSG As Double, SumHypo As Double, SumAllergi As Double, SumAllergiFSG As Double, SumTannskadeA As Double, SumTannskadeAFSG As Double
            Dim SumTannskadeB As Double, SumTannskadeBFSG As Double, sumMevne As Double, sumMevneFSG As Double, SumErklYrkesskade As Double
            Dim SumErklYrkesskadeFSG As Double, sumRøntgenLege As Double, sumRøntgenLegeFSG As Double, sumTanntap As Double, sumTanntapFSG As Double
            Dim SumEpl As Double, SumEplFSG As Double, SumKjevebatteri As Double, SumKjevebatteriFSG As Double, SumYtrebatteri As Double
            Dim SumYtrebatteriFSG As Double, SumProtese As Double, SumProteseFSG As Double

            Dim AntallPas As Long
            Dim pasRec As ADODB.Recordset, jourRec As ADODB.Recordset, tKassenRec As ADODB.Recordset
            Dim hasPasFrikort As Boolean, intBetalingID As Long, strBetalingsNo As String

            If FaktID > 0 Then
                pasRec = New ADODB.Recordset
                ' Looks up the invoice header row. Only the current (first) matching row supplies
                ' BID, RID and Dato.
                pasRec.Open("SELECT BID, RID, Dato FROM Journal WHERE Kode = 22000 AND FaktID = " & FaktID, Con, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
                If Not pasRec.EOF Then
                    BID = BNum(pasRec.Fields("BID").Value)
                    RID = BNum(pasRec.Fields("RID").Value)

                    jourRec = New ADODB.Recordset
                    ' The self-join on TVRID pulls every journal line that shares a treatment
                    ' record with a line of this invoice. Rows are sorted by Dato and then
                    ' BehDato, so FraDato comes from the first row in that order and TilDato from
                    ' the last.
                    jourRec.Open("SELECT JLinje.Dato, JLinje.BehDato " & _
                                 "FROM Journal FaktLinje INNER JOIN Journal JLinje ON FaktLinje.TVRID = JLinje.TVRID " & _
                                 "WHERE (FaktLinje.FaktID = " & FaktID & ") ORDER BY JLinje.Dato, JLinje.BehDato", Con, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
                    If Not jourRec.EOF Then
                        ' A BehDato that is not a date sets that end of the period to Nothing
                        ' instead of failing. One end can therefore be empty while the other is
                        ' set.
                        If IsDate(jourRec.Fields("BehDato").Value) Then
                            FraDato = jourRec.Fields("BehDato").Value
                        Else
                            FraDato = Nothing
                        End If
                        ' MoveLast needs the scrollable keyset cursor opened above. With only one
                        ' linked line, FraDato and TilDato both come from the same row.
                        jourRec.MoveLast()
                        If IsDate(jourRec.Fields("BehDato").Value) Then
                            TilDato = jourRec.Fields("BehDato").Value
                        Else
                            TilDato = Nothing
                        End If
                    Else
                        ' When the invoice has no linked journal lines, the payment number is
                        ' formatted from the header's Dato instead.
                        strBetalingsNo = Format(pasRec.Fields("Dato").Value, "mmyy")
                    End If
                    jourRec.Close()
                Else
                    ' This branch runs when no header row exists for this FaktID. The payment
                    ' number then falls back to today's date.
                    intBetalingID = pubWID : intBetalingID = pubCID
                    strBetalingsNo = Format(Date.Today, "mmyy")
                End If
                pasRec.Close()

                tKassenRec = New ADODB.Recordset
                ' Fetches every non-header journal line of the invoice together with its TKassen
                ' refund fields. The ORDER BY groups rows of the same category, but the sums below
                ' do not depend on the order.
                tKassenRec.Open("SELECT TKassen.RegningType, TKassen.PasFrikortDato, TKassen.RefusjonOrto, Journal.* " & _
                                " FROM TKassen LEFT JOIN Journal ON Journal.TVRID = TKassen.ID WHERE FaktID = " & FaktID & " AND Kode NOT IN (22000)" & _
                                " ORDER BY RegningType, RefusjonOrto", Con, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
                Do While Not tKassenRec.EOF
                    ' Rolled-back rows jump straight to NextRec. They add nothing to any subtotal,
                    ' to Sum or to AntallPas.
                    If RolledBackRecord(tKassenRec.Fields("ID").Value, Nothing) Then
                        GoTo NextRec
                    End If
                    ' Each row adds its Hon to at most one category subtotal. A RegningType that
                    ' matches no case still reaches the grand total below.
                    Select Case tKassenRec.Fields("Regningtype").Value
                        Case OpusNRefType15.PerioA, OpusNRefType15.PerioB, OpusNRefType15.SAMK, OpusNRefType15.BittF
                            ' For the four types in this case, a row with any PasFrikortDato goes
                            ' into SumBittF, whichever of the four it is. Only rows without that
                            ' date are split by type.
                            If BStr(tKassenRec.Fields("PasFrikortDato").Value) <> "" Then
                                SumBittF = SumBittF + BNum(tKassenRec.Fields("Hon").Value)
                                If hasPasFrikort Then SumBittFFSG = SumBittFFSG + BNum(tKassenRec.Fields("Hon").Value)
                            Else
                                Select Case tKassenRec.Fields("Regningtype").Value
                                    Case OpusNRefType15.PerioA
                                        SumEp = SumEp + BNum(tKassenRec.Fields("Hon").Value)
                                        If hasPasFrikort Then SumEpFSG = SumEpFSG - BNum(tKassenRec.Fields("Hon").Value)
                                    Case OpusNRefType15.PerioB
                                        SumEpSG = SumEpSG + BNum(tKassenRec.Fields("Hon").Value)
                                        If hasPasFrikort Then SumEpSGFSG = SumEpSGFSG - BNum(tKassenRec.Fields("Hon").Value)
                                    Case OpusNRefType15.SAMK
                                        SumEpHA = SumEpHA + BNum(tKassenRec.Fields("Hon").Value)
                                        If hasPasFrikort Then SumEpHAFSG = SumEpHAFSG - BNum(tKassenRec.Fields("Hon").Value)
                                    Case OpusNRefType15.BittF
                                        SumEpSt = SumEpSt + BNum(tKassenRec.Fields("Hon").Value)
                                        If hasPasFrikort Then SumEpStFSG = SumEpStFSG - BNum(tKassenRec.Fields("Hon").Value)
                                End Select
                            End If
                        Case OpusNRefType15.sMT
                            SumSMT = SumSMT + BNum(tKassenRec.Fields("Hon").Value)
                            If hasPasFrikort Then SumSMTFSG = SumSMTFSG - BNum(tKassenRec.Fields("Hon").Value)
                        Case OpusNRefType15.YrkesSkade
                            sumYS = sumYS + BNum(tKassenRec.Fields("Hon").Value)
                            If hasPasFrikort Then SumYSFSG = SumYSFSG - BNum(tKassenRec.Fields("Hon").Value)
                        ' Subtotal variables do not always match the case names. Krigspensjon
                        ' accumulates in SumKjeveBrudd, LKGSpalte in SumLabben and Attrisjon in
                        ' SumKGSpalte.
                        Case OpusNRefType15.Krigspensjon
                            SumKjeveBrudd = SumKjeveBrudd + BNum(tKassenRec.Fields("Hon").Value)
                            If hasPasFrikort Then SumKjeveBruddFSG = SumKjeveBruddFSG - BNum(tKassenRec.Fields("Hon").Value)
                        Case OpusNRefType15.IB
                            SumIB = SumIB + BNum(tKassenRec.Fields("Hon").Value)
                            If hasPasFrikort Then SumIBFSG = SumIBFSG - BNum(tKassenRec.Fields("Hon").Value)
                        Case OpusNRefType15.Kreft
                            SumKreft = SumKreft + BNum(tKassenRec.Fields("Hon").Value)
                            If hasPasFrikort Then SumKreftFSG = SumKreftFSG - BNum(tKassenRec.Fields("Hon").Value)
                        Case OpusNRefType15.Bitt
                            ' Bitt rows are split further by their RefusjonOrto code. Codes 1 to 5
                            ' each have their own subtotal, and any other code adds to none of
                            ' them, though the row still counts toward Sum.
                            Select Case BNum(tKassenRec.Fields("RefusjonOrto").Value)
                                Case 3
                                    SumEpl = SumEpl + BNum(tKassenRec.Fields("Hon").Value)
                                    If hasPasFrikort Then SumEplFSG = SumEplFSG - BNum(tKassenRec.Fields("Hon").Value)
                                Case 5
                                    SumEplHK = SumEplHK + BNum(tKassenRec.Fields("Hon").Value)
                                    If hasPasFrikort Then SumEplHKFSG = SumEplHKFSG - BNum(tKassenRec.Fields("Hon").Value)
                                Case 2
                                    SumKjevebatteri = SumKjevebatteri + BNum(tKassenRec.Fields("Hon").Value)
                                    If hasPasFrikort Then SumKjevebatteriFSG = SumKjevebatteriFSG - BNum(tKassenRec.Fields("Hon").Value)
                                Case 4
                                    SumYtrebatteri = SumYtrebatteri + BNum(tKassenRec.Fields("Hon").Value)
                                    If hasPasFrikort Then SumYtrebatteriFSG = SumYtrebatteriFSG - BNum(tKassenRec.Fields("Hon").Value)
                                Case 1
                                    SumProtese = SumProtese + BNum(tKassenRec.Fields("Hon").Value)
                                    If hasPasFrikort Then SumProteseFSG = SumProteseFSG - BNum(tKassenRec.Fields("Hon").Value)
                            End Select

                        Case OpusNRefType15.TUF
                            SumTUF = SumTUF + BNum(tKassenRec.Fields("Hon").Value)
                            If hasPasFrikort Then SumTUFFSG = SumTUFFSG - BNum(tKassenRec.Fields("Hon").Value)
                        Case OpusNRefType15.LKGSpalte
                            SumLabben = SumLabben + BNum(tKassenRec.Fields("Hon").Value)
                            If hasPasFrikort Then SumLabbenFSG = SumLabbenFSG - BNum(tKassenRec.Fields("Hon").Value)
                        Case OpusNRefType15.TannskadeB
                            SumTannskadeB = SumTannskadeB + BNum(tKassenRec.Fields("Hon").Value)
                            If hasPasFrikort Then SumTannskadeBFSG = SumTannskadeBFSG - BNum(tKassenRec.Fields("Hon").Value)
                        Case OpusNRefType15.Attrisjon
                            SumKGSpalte = SumKGSpalte + BNum(tKassenRec.Fields("Hon").Value)
                            If hasPasFrikort Then SumKGSpalteFSG = SumKGSpalteFSG - BNum(tKassenRec.Fields("Hon").Value)
                        Case OpusNRefType15.Hypo
                            SumHypo = SumHypo + BNum(tKassenRec.Fields("Hon").Value)
                            If hasPasFrikort Then SumHypoFSG = SumHypoFSG - BNum(tKassenRec.Fields("Hon").Value)
                        Case OpusNRefType15.Allergi
                            SumAllergi = SumAllergi + BNum(tKassenRec.Fields("Hon").Value)
                            If hasPasFrikort Then SumAllergiFSG = SumAllergiFSG - BNum(tKassenRec.Fields("Hon").Value)
                        Case OpusNRefType15.TannskadeA
                            SumTannskadeA = SumTannskadeA + BNum(tKassenRec.Fields("Hon").Value)
                            If hasPasFrikort Then SumTannskadeAFSG = SumTannskadeAFSG - BNum(tKassenRec.Fields("Hon").Value)
                        Case OpusNRefType15.MEvne
                            sumMevne = sumMevne + BNum(tKassenRec.Fields("Hon").Value)
                            If hasPasFrikort Then sumMevneFSG = sumMevneFSG - BNum(tKassenRec.Fields("Hon").Value)
                        Case OpusNRefType15.ErklYrkesskade
                            SumErklYrkesskade = SumErklYrkesskade + BNum(tKassenRec.Fields("Hon").Value)
                            If hasPasFrikort Then SumErklYrkesskadeFSG = SumErklYrkesskadeFSG - BNum(tKassenRec.Fields("Hon").Value)
                        Case OpusNRefType15.RøntgenLege
                            sumRøntgenLege = sumRøntgenLege + BNum(tKassenRec.Fields("Hon").Value)
                            If hasPasFrikort Then sumRøntgenLegeFSG = sumRøntgenLegeFSG - BNum(tKassenRec.Fields("Hon").Value)
                        Case OpusNRefType15.Tanntap
                            sumTanntap = sumTanntap + BNum(tKassenRec.Fields("Hon").Value)
                            If hasPasFrikort Then sumTanntapFSG = sumTanntapFSG - BNum(tKassenRec.Fields("Hon").Value)
                    End Select
                    ' The grand total and the count are taken per row, not per patient. For
                    ' example, two rows with Hon 500 and 300 give Sum 800 and AntallPas 2, even if
                    ' both rows belong to the same patient.
                    If Not hasPasFrikort Then
                        Sum += BNum(tKassenRec.Fields("Hon").Value)
                        AntallPas = AntallPas + 1
                    End If
NextRec:
                    tKassenRec.MoveNext()
                Loop
                tKassenRec.Close()
                tKassenRec = Nothing


                ' The payment number is read from the Betaling row whose ID equals FaktID. It
                ' replaces any value formatted from a date above.
                strBetalingsNo = BStr(sqlGet("SELECT [No] FROM Betaling WHERE ID = " & FaktID, True, Nothing))
            End If
            ' Lets the Windows Forms message loop run after the database work and before the claim
            ' is built.
            Application.DoEvents()

            ' The claim is created with an empty first argument and the bankAccount value. Only
            ' after that is its amount line added.
            BehandlerKrav.CreateBehandlerKrav("", bankAccount)

            ' The single amount line carries the row count and grand total from the loop, in NOK.
            ' When FaktID was not positive, both values are still zero.
            BehandlerKrav.AddKrav(AntallPas, Sum, "NOK")
            Return BehandlerKrav

' This label is reached only through On Error, because the normal path returns before it. The
' error is cleared and all three recordsets are passed to LukkRecordset, whichever of them had
' been opened.
Error_:
            Err.Clear()
            LukkRecordset(pasRec)
            LukkRecordset(jourRec)
            LukkRecordset(tKassenRec)
        End Function
    End Class
End Namespace
