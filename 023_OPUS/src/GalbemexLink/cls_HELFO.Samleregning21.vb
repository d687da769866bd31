' Fills the passed BehandlerKrav handler with one claim for an invoice ID. It first reads the
' invoice's Kode 22000 header row in Journal to set the class-level BID and RID, and reads the
' linked Journal rows to set FraDato and TilDato. It then walks the invoice's fee lines from
' TKassen joined to Journal, adding each line's Hon amount to a per-category total chosen by its
' bill type. Lines that RolledBackRecord reports are skipped. BID, RID, FraDato and TilDato are
' class-level state that this method overwrites. Only the line count and the summed amount are
' passed to AddKrav.
Imports Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.BehandlerKrav

Namespace GalbemexLink
Partial Public Class cls_HELFO

    Public Function SkrivNoSamleregning21(ByVal BehandlerKrav As Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.BehandlerKrav.BehandlerKravHandler, ByVal FaktID As Long, ByVal InsuranceSystem As OpusNInsuranceSystem, ByVal PrintRpt As Boolean, Optional ByVal TOCnode As String = "", Optional ByVal EDI As Boolean = False) As BehandlerKravHandler

        ' Any runtime error jumps to err_Renamed, so nothing after the failing step runs and the
        ' handler is not returned.
        On Error GoTo err_Renamed

        ' Running totals of the Hon amount, one per bill category. Each starts at 0 and only grows
        ' as matching lines are read.
        Dim PerioA As Double
        Dim YrkesSkade As Double
        Dim Krigspensjon As Double
        Dim PerioB As Double
        Dim SAMK As Double
        Dim MT As Double
        Dim IB As Double
        Dim Kreft As Double
        Dim BA As Double
        Dim BB As Double
        Dim BK As Double
        Dim BI As Double
        Dim BT As Double
        Dim TUF As Double
        Dim LKGSpalte As Double
        Dim BittF As Double
        Dim Attrisjon As Double
        Dim TannskadeA As Double
        Dim Hypo As Double
        Dim Allergi As Double
        Dim TannskadeB As Double
        Dim MEvne As Double
        Dim ErklYrkesskade As Double
        Dim RontgenLege As Double
        Dim Tanntap As Double
        Dim Frikort As Double

        ' The C_ counterparts change only while BredSamlet is True. Most are subtracted from, but
        ' C_Frikort is added to.
        Dim C_PerioA As Double
        Dim C_YrkesSkade As Double
        Dim C_Krigspensjon As Double
        Dim C_PerioB As Double
        Dim C_SAMK As Double
        Dim C_MT As Double
        Dim C_IB As Double
        Dim C_Kreft As Double
        Dim C_BK As Double
        Dim C_BA As Double
        Dim C_BB As Double
        Dim C_BI As Double
        Dim C_BT As Double
        Dim C_TUF As Double
        Dim C_LKGSpalte As Double
        Dim C_BittF As Double
        Dim C_Attrisjon As Double
        Dim C_TannskadeA As Double
        Dim C_Hypo As Double
        Dim C_Allergi As Double
        Dim C_TannskadeB As Double
        Dim C_MEvne As Double
        Dim C_ErklYrkesskade As Double
        Dim C_RontgenLege As Double
        Dim C_Tanntap As Double
        Dim C_Frikort As Double

        ' SumStorrelse and Antall are the amount and line count handed to AddKrav. When FaktID is
        ' 0 or negative, both stay 0 and a zero claim entry is added.
        Dim SumStorrelse As Double
        Dim Antall As Long
        Dim TempPerioDato As String
        Dim Refusjon As Double
        Dim RefusjonCN As Long
        Dim Rpt As Object
        Dim Nr As String
        Dim SQL As String
        Dim BredSamlet As Boolean

        ' A non-positive ID skips every database read, leaving BID, RID, FraDato, TilDato and Nr
        ' as they were.
        If FaktID > 0 Then
            Dim J As ADODB.Recordset
            J = New ADODB.Recordset
            ' The Kode 22000 row is the invoice's header in Journal. When it exists, its BID and
            ' RID are copied into the class-level fields.
            J.Open("SELECT BID, RID, Dato FROM Journal WHERE Kode = 22000 AND FaktID = " & CStr(FaktID), Con, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
            If Not J.EOF Then
                BID = BNum(J.Fields("BID").Value)
                RID = BNum(J.Fields("RID").Value)

                Dim L As ADODB.Recordset
                L = New ADODB.Recordset
                ' This self-join finds every Journal row that shares a TVRID with a row of this
                ' invoice. It sorts them by Dato, then BehDato, so the first and last rows bound
                ' the date span.
                L.Open("SELECT JLinje.Dato, JLinje.BehDato FROM Journal FaktLinje INNER JOIN Journal JLinje ON FaktLinje.TVRID = JLinje.TVRID WHERE (FaktLinje.FaktID = " & CStr(FaktID) & ") " & "ORDER BY JLinje.Dato, JLinje.BehDato", Con, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
                If Not L.EOF Then
                    ' A null or non-date BehDato sets the bound to Nothing instead of letting
                    ' CDate fail. For example, rows in Dato order with BehDato 3 Jan, 10 Jan and
                    ' 24 Jan give FraDato 3 Jan and TilDato 24 Jan.
                    If IsDate(L.Fields("BehDato").Value) Then
                        FraDato = CDate(L.Fields("BehDato").Value)
                    Else
                        FraDato = Nothing
                    End If
                    ' With only one row, MoveLast stays on it, so FraDato and TilDato get the same
                    ' date.
                    L.MoveLast()
                    If IsDate(L.Fields("BehDato").Value) Then
                        TilDato = CDate(L.Fields("BehDato").Value)
                    Else
                        TilDato = Nothing
                    End If
                    L.Close()
                Else
                    ' With no linked rows, the header's Dato is formatted with the "mmyy" pattern
                    ' into TempPerioDato. FraDato and TilDato keep whatever they held before.
                    TempPerioDato = Format(J.Fields("Dato").Value, "mmyy")
                    L.Close()
                End If
            Else
                ' Without a header row, BID and RID are taken from pubWID and pubCID, and today's
                ' date goes into TempPerioDato.
                BID = pubWID
                RID = pubCID
                TempPerioDato = Format(Today, "mmyy")
            End If
            J.Close()

            Dim O As New ADODB.Recordset
            ' These are the fee lines of the invoice, excluding the 22000 header row. Sorting by
            ' RegningType, then RefusjonOrto, keeps the lines of one category together.
            O.Open("SELECT TKassen.RegningType, TKassen.PasFrikortDato, TKassen.RefusjonOrto, Journal.*  FROM TKassen LEFT JOIN Journal ON Journal.TVRID = TKassen.ID WHERE FaktID = " & CStr(FaktID) & " AND Kode NOT IN (22000) ORDER BY RegningType, RefusjonOrto", Con, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
            Do While Not O.EOF
                ' Rolled-back rows jump to NestePost, so they add to neither a category total nor
                ' SumStorrelse or Antall.
                If Not RolledBackRecord(O.Fields("ID").Value, Nothing) Then
                Else
                    GoTo NestePost
                End If

                Select Case O.Fields("Regningtype").Value
                    ' These four types go to Frikort instead of their own total whenever the row
                    ' has a non-empty PasFrikortDato. For example, a PerioA line with Hon 450 adds
                    ' 450 to PerioA when there is no date, and to Frikort when there is one.
                    Case OpusNRefType15.PerioA, OpusNRefType15.PerioB, OpusNRefType15.SAMK, OpusNRefType15.BittF
                        If BStr(O.Fields("PasFrikortDato").Value) <> "" Then
                            Frikort += BNum(O.Fields("Hon").Value)
                            If BredSamlet Then
                                C_Frikort += BNum(O.Fields("Hon").Value)

                            End If
                        Else
                            Select Case O.Fields("Regningtype").Value
                                Case OpusNRefType15.PerioA
                                    PerioA += BNum(O.Fields("Hon").Value)
                                    If BredSamlet Then
                                        C_PerioA -= BNum(O.Fields("Hon").Value)
                                    End If
                                Case OpusNRefType15.PerioB
                                    PerioB += BNum(O.Fields("Hon").Value)
                                    If BredSamlet Then
                                        C_PerioB -= BNum(O.Fields("Hon").Value)
                                    End If
                                Case OpusNRefType15.SAMK
                                    SAMK += BNum(O.Fields("Hon").Value)
                                    If BredSamlet Then
                                        C_SAMK -= BNum(O.Fields("Hon").Value)
                                    End If
                                Case OpusNRefType15.BittF
                                    BittF += BNum(O.Fields("Hon").Value)
                                    If BredSamlet Then
                                        C_BittF -= BNum(O.Fields("Hon").Value)
                                    End If
                            End Select
                        End If
                    Case OpusNRefType15.sMT
                        MT += BNum(O.Fields("Hon").Value)
                        If BredSamlet Then
                            C_MT -= BNum(O.Fields("Hon").Value)
                        End If
                    Case OpusNRefType15.YrkesSkade
                        YrkesSkade += BNum(O.Fields("Hon").Value)
                        If BredSamlet Then
                            C_YrkesSkade -= BNum(O.Fields("Hon").Value)
                        End If
                    Case OpusNRefType15.Krigspensjon
                        Krigspensjon += BNum(O.Fields("Hon").Value)
                        If BredSamlet Then
                            C_Krigspensjon -= BNum(O.Fields("Hon").Value)
                        End If
                    Case OpusNRefType15.IB
                        IB += BNum(O.Fields("Hon").Value)
                        If BredSamlet Then
                            C_IB -= BNum(O.Fields("Hon").Value)
                        End If
                    Case OpusNRefType15.Kreft
                        Kreft += BNum(O.Fields("Hon").Value)
                        If BredSamlet Then
                            C_Kreft -= BNum(O.Fields("Hon").Value)
                        End If
                    Case OpusNRefType15.Bitt
                        ' Bitt lines are split by RefusjonOrto: 1 goes to BT, 2 to BB, 3 to BK, 4
                        ' to BI and 5 to BA. Any other value adds to no category but is still
                        ' counted below. For example, RefusjonOrto 5 with Hon 1200 adds 1200 to
                        ' BA.
                        Select Case BNum(O.Fields("RefusjonOrto").Value)
                            Case 3
                                BK += BNum(O.Fields("Hon").Value)
                                If BredSamlet Then
                                    C_BK -= BNum(O.Fields("Hon").Value)
                                End If
                            Case 5
                                BA += BNum(O.Fields("Hon").Value)
                                If BredSamlet Then
                                    C_BA -= BNum(O.Fields("Hon").Value)
                                End If
                            Case 2
                                BB += BNum(O.Fields("Hon").Value)
                                If BredSamlet Then
                                    C_BB -= BNum(O.Fields("Hon").Value)
                                End If
                            Case 4
                                BI += BNum(O.Fields("Hon").Value)
                                If BredSamlet Then
                                    C_BI -= BNum(O.Fields("Hon").Value)
                                End If
                            Case 1
                                BT += BNum(O.Fields("Hon").Value)
                                If BredSamlet Then
                                    C_BT -= BNum(O.Fields("Hon").Value)
                                End If
                        End Select

                    Case OpusNRefType15.TUF
                        TUF += BNum(O.Fields("Hon").Value)
                        If BredSamlet Then
                            C_TUF -= BNum(O.Fields("Hon").Value)
                        End If
                    Case OpusNRefType15.LKGSpalte
                        LKGSpalte += BNum(O.Fields("Hon").Value)
                        If BredSamlet Then
                            C_LKGSpalte -= BNum(O.Fields("Hon").Value)
                        End If
                    Case OpusNRefType15.TannskadeB
                        TannskadeB += BNum(O.Fields("Hon").Value)
                        If BredSamlet Then
                            C_TannskadeB -= BNum(O.Fields("Hon").Value)
                        End If
                    Case OpusNRefType15.Attrisjon
                        Attrisjon += BNum(O.Fields("Hon").Value)
                        If BredSamlet Then
                            C_Attrisjon -= BNum(O.Fields("Hon").Value)
                        End If
                    Case OpusNRefType15.Hypo
                        Hypo += BNum(O.Fields("Hon").Value)
                        If BredSamlet Then
                            C_Hypo -= BNum(O.Fields("Hon").Value)
                        End If
                    Case OpusNRefType15.Allergi
                        Allergi += BNum(O.Fields("Hon").Value)
                        If BredSamlet Then
                            C_Allergi -= BNum(O.Fields("Hon").Value)
                        End If
                    Case OpusNRefType15.TannskadeA
                        TannskadeA += BNum(O.Fields("Hon").Value)
                        If BredSamlet Then
                            C_TannskadeA -= BNum(O.Fields("Hon").Value)
                        End If
                    Case OpusNRefType15.MEvne
                        MEvne += BNum(O.Fields("Hon").Value)
                        If BredSamlet Then
                            C_MEvne -= BNum(O.Fields("Hon").Value)
                        End If
                    Case OpusNRefType15.ErklYrkesskade
                        ErklYrkesskade += BNum(O.Fields("Hon").Value)
                        If BredSamlet Then
                            C_ErklYrkesskade -= BNum(O.Fields("Hon").Value)
                        End If
                    Case OpusNRefType15.RøntgenLege
                        RontgenLege += BNum(O.Fields("Hon").Value)
                        If BredSamlet Then
                            C_RontgenLege -= BNum(O.Fields("Hon").Value)
                        End If
                    Case OpusNRefType15.Tanntap
                        Tanntap += BNum(O.Fields("Hon").Value)
                        If BredSamlet Then
                            C_Tanntap -= BNum(O.Fields("Hon").Value)
                        End If

                End Select
                ' Each line that is not skipped is counted here whatever its category, including
                ' types no Case above matches. For example, lines of 450, 1200 and 300 give
                ' SumStorrelse 1950 and Antall 3 while BredSamlet is False.
                If Not BredSamlet Then
                    SumStorrelse += BNum(O.Fields("Hon").Value)
                    Antall += 1
                End If
NestePost:
                O.MoveNext()
            Loop
            O.Close()
            O = Nothing
            ' Nr receives the [No] value of the Betaling row whose ID is this invoice ID, read
            ' through sqlGet and converted with BStr.
            Nr = BStr(sqlGet("SELECT [No] FROM Betaling WHERE ID = " & CStr(FaktID), True, Nothing))
        End If

        ' Lets the application process pending window messages before the claim is built.
        Application.DoEvents()

        ' Starts the claim in the handler with an empty first argument, the class's bankAccount,
        ' and the application's product name and version.
        BehandlerKrav.CreateBehandlerKrav("", bankAccount, Application.ProductName.ToString, Application.ProductVersion.ToString)
        ' Adds one claim entry made of the line count, the total Hon amount and the currency code
        ' NOK.
        BehandlerKrav.AddKrav(Antall, SumStorrelse, "NOK")
        Return BehandlerKrav
' Only the On Error jump reaches this label, because the Return above ends the normal path.
err_Renamed:
        ' After the error is cleared, the function ends without a Return, so the caller receives
        ' Nothing.
        Err.Clear()


    End Function

End Class
End Namespace
