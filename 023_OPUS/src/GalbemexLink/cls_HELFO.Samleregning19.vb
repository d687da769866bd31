' Builds a BehandlerKrav for one samleregning (FaktID) from the journal. It first reads the
' invoice's Kode 22000 journal row and sets the treatment period in FraDato and TilDato from the
' linked journal lines. It then adds up the Hon of every service line under the invoice, both into
' one total per refund type and into one overall collect amount and line count. Only that overall
' count and amount are passed to the handler, after it is set up with the bank account and the
' application's name and version. FraDato and TilDato are not declared in this method. Any runtime
' error ends the method without returning a handler.
Imports Rallavik.BusinessLogic
Imports ADODB
Imports System.Windows.Forms

Namespace GalbemexLink
Partial Public Class cls_HELFO


    ''' <summary>
    ''' Fills the handler passed in and returns that same instance. When FaktID is zero or less, no
    ''' query runs and the krav is added with count 0 and amount 0.
    ''' </summary>
    Public Function SkrivNoSamleregning19(ByVal BehandlerKrav As Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.BehandlerKrav.BehandlerKravHandler, ByVal FaktID As Long, InsuranceSystem As OpusNInsuranceSystem, PrintRpt As Boolean, Optional ByVal TOCnode As String = "", Optional ByVal EDI As Boolean = False) As Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.BehandlerKrav.BehandlerKravHandler
        ' Any error, including a failed query, jumps to ErrorHandler and skips every remaining
        ' step, so CreateBehandlerKrav and AddKrav are not reached.
        On Error GoTo ErrorHandler
        'Kode 22000 Skrive samleregninger
        '*******************************************************************************
        '*Name.........: SkrivNoSamleregning19
        '*Content......: Print samleregning inkludert alle refusjonstyper
        '*******************************************************************************

        Dim sMT As Double
        ' Running totals, one per refund type, that each collect the Hon of matching service lines
        ' in Del 2.
        Dim YrkesSkade As Double
        Dim Krigspensjon As Double
        Dim PerioA As Double
        Dim PerioB As Double
        Dim SAMK As Double
        Dim TUF As Double
        Dim LKGSpalte, TannskadeA As Double
        Dim TannskadeB As Double
        Dim Attrisjon As Double
        Dim Hypo As Double
        Dim Allergi As Double
        Dim MEvne As Double
        Dim ErklYrkesskade As Double
        Dim Tanntap As Double
        Dim RøntgenLege As Double
        Dim KreftB, KreftB5, KreftB2, KreftB4, KreftB1 As Double
        Dim BittF As Double
        Dim IB As Double
        Dim Kreft As Double

        ' Matching totals for returned lines. They are only ever decreased, so while IsReturn is
        ' True they hold negative sums, for example two returned PerioA lines of 400 and 100 give
        ' ReturnPerioA = -500.
        Dim ReturnsMT As Double
        Dim ReturnYrkesSkade As Double
        Dim ReturnKrigspensjon As Double
        Dim ReturnPerioA As Double
        Dim ReturnPerioB As Double
        Dim ReturnSAMK As Double
        Dim ReturnIB As Double
        Dim ReturnKreft As Double
        Dim ReturnKreftB, ReturnKreftB5, ReturnKreftB2, ReturnKreftB4, ReturnKreftB1 As Double
        Dim ReturnBittF As Double
        Dim ReturnTUF As Double
        Dim ReturnLKGSpalte As Double
        Dim ReturnAttrisjon As Double
        Dim ReturnHypo As Double
        Dim ReturnAllergi As Double
        Dim ReturnTannskadeA As Double
        Dim ReturnTannskadeB As Double
        Dim ReturnMEvne As Double
        Dim ReturnErklYrkesskade As Double
        Dim ReturnRøntgenLege As Double
        Dim ReturnTanntap As Double
        ' FrikortAmount takes PerioA, PerioB, SAMK and BittF lines whose patient has a
        ' PasFrikortDato, instead of their own type total.
        Dim FrikortAmount As Double
        Dim CollectAppendixAmount As Double
        Dim CollectCount As Long
        ' IsReturn decides, for each row, whether the Return totals move or whether the row adds
        ' to CollectAmount and CollectCount.
        Dim IsReturn As Boolean
        Dim CollectAmount As Double

        Dim BID As Long
        Dim RID As Long
        Dim rsJournal As Recordset

        ' FaktID must be positive. With zero or a negative value, every total stays 0 and the
        ' method goes straight to building the handler.
        If FaktID > 0 Then
            ' Del 1
            rsJournal = New Recordset
            With rsJournal
                ' Only the first Kode 22000 row for this FaktID is read. Any further matching rows
                ' are ignored.
                .Open("SELECT BID, RID, Dato FROM Journal WHERE Kode = 22000 AND FaktID = " & FaktID, Con, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
                If Not .EOF Then
                    BID = BNum(.Fields("BID").Value)
                    RID = BNum(.Fields("RID").Value)
                    With New Recordset
                        ' The period comes from the first and last rows in this order. Rows sort
                        ' by BehDato before Dato, so FraDato is the earliest BehDato and TilDato
                        ' the latest.
                        .Open("SELECT JLinje.Dato, JLinje.BehDato FROM Journal FaktLinje " & "INNER JOIN Journal JLinje ON " & "FaktLinje.TVRID = JLinje.TVRID " & "WHERE (FaktLinje.FaktID = " & FaktID & ") " & "ORDER BY JLinje.BehDato, JLinje.Dato", Con, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
                        If Not .EOF Then
                            ' A null or non-date BehDato becomes Date.MinValue instead of raising
                            ' an error. The same rule applies to the last row below.
                            If IsDate(.Fields("BehDato").Value) Then
                                FraDato = .Fields("BehDato").Value
                            Else
                                FraDato = Date.MinValue
                            End If
                            ' The keyset cursor allows the jump to the last row. With a single
                            ' line, FraDato and TilDato end up equal.
                            .MoveLast()
                            If IsDate(.Fields("BehDato").Value) Then
                                TilDato = .Fields("BehDato").Value
                            Else
                                TilDato = Date.MinValue
                            End If
                        Else
                            'Datoen BUDT kommer fra datofeltet i journal for alle FaktID linjene.
                            Format(rsJournal.Fields("Dato").Value, "mmyy")
                        End If
                        .Close()
                    End With
                Else
                    ' With no 22000 row for the invoice, BID and RID fall back to pubWID and
                    ' pubCID.
                    BID = pubWID
                    RID = pubCID
                    Format(Date.Today, "mmyy")
                End If
            End With
            rsJournal.Close()


            Dim sMerk As String

            '-----------------------------------------
            'DEL 2 - BYGG OPP BEHANDLERKRAVET
            '-----------------------------------------

            'Del 2 - For hver tjenestelinje må beløp vurderes. Dette summeres og legges inn i summeringsfeltene over.
            With New Recordset
                ' The WHERE tests Journal's Kode. TKassen rows with no Journal match have a NULL
                ' Kode, so NOT IN (22000) is not true for them and they drop out. The LEFT JOIN
                ' therefore acts as an inner join. The 22000 samleregning row itself is excluded
                ' so it is not counted as a service line.
                .Open("SELECT TKassen.RegningType, TKassen.PasFrikortDato, TKassen.RefusjonOrto, Journal.*  FROM TKassen " & "LEFT JOIN Journal ON Journal.TVRID = TKassen.ID " & "WHERE FaktID = " & FaktID & " AND Kode NOT IN (22000) ORDER BY RegningType, RefusjonOrto", Con, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
                Do While Not .EOF
                    ' A rolled-back line is skipped entirely. It adds to no type total and also
                    ' not to CollectAmount or CollectCount.
                    Select Case RolledBackRecord(.Fields("ID").Value, Nothing)
                        Case True
                            'Do Nothing
                        Case Else
                            Select Case .Fields("Regningtype").Value
                                Case OpusNRefType15.PerioA, OpusNRefType15.PerioB, OpusNRefType15.SAMK, OpusNRefType15.BittF
                                    ' A non-empty PasFrikortDato sends the fee to FrikortAmount
                                    ' and keeps it out of PerioA, PerioB, SAMK and BittF. For
                                    ' example, a PerioA line of 300 with a frikort date gives
                                    ' FrikortAmount 300 and PerioA 0.
                                    If BStr(.Fields("PasFrikortDato").Value) <> "" Then
                                        FrikortAmount += BNum(.Fields("Hon").Value)
                                        If IsReturn = True Then CollectAppendixAmount += BNum(.Fields("Hon").Value)
                                    Else
                                        ' The RegningType is tested again here to pick the one
                                        ' total that the non-frikort fee belongs to.
                                        Select Case .Fields("Regningtype").Value
                                            Case OpusNRefType15.PerioA
                                                PerioA += BNum(.Fields("Hon").Value)
                                                If IsReturn = True Then ReturnPerioA -= BNum(.Fields("Hon").Value)
                                            Case OpusNRefType15.PerioB
                                                PerioB += BNum(.Fields("Hon").Value)
                                                If IsReturn = True Then ReturnPerioB -= BNum(.Fields("Hon").Value)
                                            Case OpusNRefType15.SAMK
                                                SAMK += BNum(.Fields("Hon").Value)
                                                If IsReturn = True Then ReturnSAMK -= BNum(.Fields("Hon").Value)
                                            Case OpusNRefType15.BittF
                                                BittF += BNum(.Fields("Hon").Value)
                                                If IsReturn = True Then ReturnBittF -= BNum(.Fields("Hon").Value)
                                        End Select
                                    End If
                                Case OpusNRefType15.sMT
                                    sMT += BNum(.Fields("Hon").Value)
                                    If IsReturn = True Then ReturnsMT -= BNum(.Fields("Hon").Value)
                                Case OpusNRefType15.YrkesSkade
                                    YrkesSkade += BNum(.Fields("Hon").Value)
                                    If IsReturn = True Then ReturnYrkesSkade -= BNum(.Fields("Hon").Value)
                                Case OpusNRefType15.Krigspensjon
                                    Krigspensjon += BNum(.Fields("Hon").Value)
                                    If IsReturn = True Then ReturnKrigspensjon -= BNum(.Fields("Hon").Value)
                                Case OpusNRefType15.IB
                                    IB += BNum(.Fields("Hon").Value)
                                    If IsReturn = True Then ReturnIB -= BNum(.Fields("Hon").Value)
                                Case OpusNRefType15.Kreft
                                    Kreft += BNum(.Fields("Hon").Value)
                                    If IsReturn = True Then ReturnKreft -= BNum(.Fields("Hon").Value)
                                Case OpusNRefType15.Bitt
                                    ' Bitt lines are split by RefusjonOrto into five totals. A
                                    ' RefusjonOrto other than 1 to 5 adds to none of them, but the
                                    ' line still counts below.
                                    Select Case BNum(.Fields("RefusjonOrto").Value)
                                        Case 3
                                            KreftB += BNum(.Fields("Hon").Value)
                                            If IsReturn = True Then ReturnKreftB -= BNum(.Fields("Hon").Value)
                                        Case 5
                                            KreftB5 += BNum(.Fields("Hon").Value)
                                            If IsReturn = True Then ReturnKreftB5 -= BNum(.Fields("Hon").Value)
                                        Case 2
                                            KreftB2 += BNum(.Fields("Hon").Value)
                                            If IsReturn = True Then ReturnKreftB2 -= BNum(.Fields("Hon").Value)
                                        Case 4
                                            KreftB4 += BNum(.Fields("Hon").Value)
                                            If IsReturn = True Then ReturnKreftB4 -= BNum(.Fields("Hon").Value)
                                        Case 1
                                            KreftB1 += BNum(.Fields("Hon").Value)
                                            If IsReturn = True Then ReturnKreftB1 -= BNum(.Fields("Hon").Value)
                                    End Select
                                Case OpusNRefType15.TUF
                                    TUF += BNum(.Fields("Hon").Value)
                                    If IsReturn = True Then ReturnTUF -= BNum(.Fields("Hon").Value)
                                Case OpusNRefType15.LKGSpalte
                                    LKGSpalte += BNum(.Fields("Hon").Value)
                                    If IsReturn = True Then ReturnLKGSpalte -= BNum(.Fields("Hon").Value)
                                Case OpusNRefType15.TannskadeB
                                    TannskadeB += BNum(.Fields("Hon").Value)
                                    If IsReturn = True Then ReturnTannskadeB -= BNum(.Fields("Hon").Value)
                                Case OpusNRefType15.Attrisjon
                                    Attrisjon += BNum(.Fields("Hon").Value)
                                    If IsReturn = True Then ReturnAttrisjon -= BNum(.Fields("Hon").Value)
                                Case OpusNRefType15.Hypo
                                    Hypo += BNum(.Fields("Hon").Value)
                                    If IsReturn = True Then ReturnHypo -= BNum(.Fields("Hon").Value)
                                Case OpusNRefType15.Allergi
                                    Allergi += BNum(.Fields("Hon").Value)
                                    If IsReturn = True Then ReturnAllergi -= BNum(.Fields("Hon").Value)
                                Case OpusNRefType15.TannskadeA
                                    TannskadeA += BNum(.Fields("Hon").Value)
                                    If IsReturn = True Then ReturnTannskadeA -= BNum(.Fields("Hon").Value)
                                Case OpusNRefType15.MEvne
                                    MEvne += BNum(.Fields("Hon").Value)
                                    If IsReturn = True Then ReturnMEvne -= BNum(.Fields("Hon").Value)
                                Case OpusNRefType15.ErklYrkesskade
                                    ErklYrkesskade += BNum(.Fields("Hon").Value)
                                    If IsReturn = True Then ReturnErklYrkesskade -= BNum(.Fields("Hon").Value)
                                Case OpusNRefType15.RøntgenLege
                                    RøntgenLege += BNum(.Fields("Hon").Value)
                                    If IsReturn = True Then ReturnRøntgenLege -= BNum(.Fields("Hon").Value)
                                Case OpusNRefType15.Tanntap
                                    Tanntap += BNum(.Fields("Hon").Value)
                                    If IsReturn = True Then ReturnTanntap -= BNum(.Fields("Hon").Value)
                            End Select

                            ' This count and sum cover every non-rolled-back line, whatever its
                            ' type or frikort status. For example, lines of 500, 300 (frikort) and
                            ' 200 (a RegningType with no Case) give CollectAmount 1000 and
                            ' CollectCount 3.
                            If IsReturn = False Then
                                CollectAmount += BNum(.Fields("Hon").Value)
                                CollectCount += 1
                            End If
                    End Select
                    .MoveNext()
                Loop
                .Close()
            End With


            ' Reads the No column of the Betaling row whose ID equals FaktID.
            sMerk = BStr(sqlGet("SELECT [No] FROM Betaling WHERE ID = " & FaktID, True, Nothing))

        End If
        ' Lets Windows Forms process pending messages before the handler is built.
        Application.DoEvents()
        ' The first argument is an empty string. The bank account comes from the class, and the
        ' application's product name and version are passed with it.
        BehandlerKrav.CreateBehandlerKrav(String.Empty, bankAccount, Application.ProductName.ToString, Application.ProductVersion.ToString)
        ' One krav is added with the overall line count and amount in NOK. The per-type totals are
        ' not passed to the handler.
        BehandlerKrav.AddKrav(CollectCount, CollectAmount, "NOK")

        ' Returns the same handler object that was passed in, now filled.
        Return BehandlerKrav

ErrorHandler:
        ' The error is cleared and the function ends without a Return, so the caller receives
        ' Nothing instead of the handler.
        Err.Clear()
    End Function

End Class
End Namespace
