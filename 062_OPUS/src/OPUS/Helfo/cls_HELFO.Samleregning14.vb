' Builds a collective claim for one invoice by reading its journal lines, summing their fees into
' totals by bill type, and passing a line count and fee sum to the supplied BehandlerKrav. Control
' starts with a lookup of the invoice's header line (journal code 22000), which sets the patient,
' record and date range. It then loops over the invoice's other lines joined to TKassen, and ends
' in the ExitSub block, which creates and fills the claim. The date range goes to the class
' members FraDato and TilDato, so code that reads them needs this method to run first. All queries
' use the shared connection Con.
Imports System.ServiceModel
Imports ADODB
Imports System.Windows.Forms
Imports RALLAVIK.BusinessLogic.Global
Imports RALLAVIK.BusinessLogic.Items
Imports RALLAVIK.RallavikModule.Duplicate
Imports RALLAVIK.BusinessLogic.Common
Imports OPUS.UI.General
Imports RALLAVIK.GalbemexLink.Global

Imports RALLAVIK.RallavikGlobal
Imports Rallavik.BusinessLogic

Namespace OPUS.Helfo
Partial Public Class cls_HELFO

    ''' <summary>
    ''' Returns the BehandlerKrav it was given, after CreateBehandlerKrav and AddKrav have run on
    ''' it; if an error reaches ErrorHandler, no Return follows, so the caller receives Nothing
    ''' instead.
    ''' </summary>
    Public Function SkrivNoSamleregning14(ByVal BehandlerKrav As BehandlerKravHandler, ByVal FaktID As Long, ByVal InsuranceSystem As OpusNInsuranceSystem, ByVal PrintRpt As Boolean, Optional ByVal TOCnode As String = "", Optional ByVal EDI As Boolean = False) As BehandlerKravHandler
        ' Any failing query, field access or conversion jumps to ErrorHandler and skips claim
        ' creation entirely.
        On Error GoTo ErrorHandler

        Dim RefusjonOrto As Double

        Dim sMT As Double '         10
        Dim YrkesSkade As Double '  20
        Dim Krigspensjon As Double '27
        Dim IB As Double '          30
        Dim SAMK As Double '        40
        Dim LKGSpalte As Double '   50
        Dim Kreft As Double '       70
        Dim ErklYrkesskade As Double '71
        Dim Tanntap As Double '     72
        Dim MEvne As Double '       80
        Dim BittOrto1 As Double '   90
        Dim BittOrto2 As Double '   90
        Dim BittOrto3 As Double '   90
        Dim BittOrto4 As Double '   90
        Dim BittOrto5 As Double '   90
        Dim TUF As Double '         100
        Dim BittF As Double '       110
        Dim TannskadeB As Double '  120
        Dim Attrisjon As Double '   130
        Dim Hypo As Double '        140
        Dim Allergi As Double '     150
        Dim TannskadeA As Double '  160
        Dim PerioA As Double '      170
        Dim PerioB As Double '      180
        Dim RøntgenLege As Double ' 210
        Dim Refusjon As Double

        ' Each UBO_ value pairs with the category total of the same code and is only changed, by
        ' subtraction, inside the If B blocks.
        Dim UBO_10 As Double
        Dim UBO_20 As Double
        Dim UBO_27 As Double
        Dim UBO_30 As Double
        Dim UBO_40 As Double
        Dim UBO_50 As Double
        Dim UBO_70 As Double
        Dim UBO_71 As Double
        Dim UBO_72 As Double
        Dim UBO_80 As Double
        Dim UBO_90_1 As Double
        Dim UBO_90_2 As Double
        Dim UBO_90_3 As Double
        Dim UBO_90_4 As Double
        Dim UBO_90_5 As Double
        Dim UBO_100 As Double
        Dim UBO_110 As Double
        Dim UBO_120 As Double
        Dim UBO_130 As Double
        Dim UBO_140 As Double
        Dim UBO_150 As Double
        Dim UBO_160 As Double
        Dim UBO_170 As Double
        Dim UBO_180 As Double
        Dim UBO_210 As Double

        Dim Rp_Refusjon As Double
        Dim SumHon As Double

        Dim TreatDate As String
        Dim BetalingFakt As String
        Dim Samlenr As Long
        Dim BID As Long
        Dim RID As Long
        Dim Rs As ADODB.Recordset
        Dim RsTmp As ADODB.Recordset
        ' B starts False and is tested per row, both to adjust Rp_Refusjon and the UBO_ values and
        ' to decide whether a row is counted into SumHon.
        Dim B As Boolean

        ' A non-positive FaktID skips every query, so the claim is built from zeroes: FaktID = 0
        ' leads to AddKrav(0, 0, "NOK").
        If FaktID <= 0 Then
            GoTo ExitSub
        Else
            Rs = New ADODB.Recordset
            ' The journal line with Kode 22000 serves as the invoice header; only its first
            ' matching row is read.
            Rs.Open("SELECT BID, RID, Dato FROM Journal WHERE Kode = 22000 AND FaktID = " & CStr(FaktID), Con, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)

            If Not Rs.EOF Then
                BID = BNum(Rs("BID").Value)
                RID = BNum(Rs("RID").Value)

                RsTmp = New ADODB.Recordset
                ' Joins the invoice's lines to every journal entry sharing the same TVRID and
                ' sorts by Dato then BehDato, so the first and last rows give the start and end of
                ' the treatment range.
                RsTmp.Open("SELECT JLinje.Dato, JLinje.BehDato " & _
                           "FROM Journal FaktLinje INNER JOIN Journal JLinje ON FaktLinje.TVRID = JLinje.TVRID " & _
                           "WHERE (FaktLinje.FaktID = " & CStr(FaktID) & ") " & _
                           "ORDER BY JLinje.Dato, JLinje.BehDato", Con, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)

                If Not RsTmp.EOF Then
                    ' A BehDato that is not a date leaves the bound as Nothing instead of raising
                    ' on CDate.
                    If IsDate(RsTmp("BehDato").Value) Then
                        FraDato = CDate(RsTmp("BehDato").Value)
                    Else
                        FraDato = Nothing
                    End If
                    ' MoveLast needs a cursor that can scroll, which the keyset cursor opened
                    ' above provides.
                    RsTmp.MoveLast()
                    If IsDate(RsTmp("BehDato").Value) Then
                        TilDato = CDate(RsTmp("BehDato").Value)
                    Else
                        TilDato = Nothing
                    End If
                    RsTmp.Close()
                Else
                    ' With no linked lines, only TreatDate is set, from the header's Dato, and
                    ' FraDato and TilDato keep whatever values they held.
                    TreatDate = Format(Rs("Dato").Value, "mmyy")
                    RsTmp.Close()
                End If
            Else
                ' Without a header row the patient and record fall back to pubWID and pubCID, and
                ' the date to today.
                BID = pubWID
                RID = pubCID
                TreatDate = Format(Date.Today, "mmyy")
            End If

            Rs.Close()
            Rs = New ADODB.Recordset
            ' The header line is excluded by Kode; since that filter tests Journal's column,
            ' TKassen rows with no matching journal line carry Null there and are filtered out as
            ' well. Sorting by RegningType and RefusjonOrto groups rows of one category together.
            Rs.Open("SELECT TKassen.RegningType, TKassen.PasFrikortDato, TKassen.RefusjonOrto, Journal.*  " &
                    "FROM TKassen LEFT JOIN Journal ON Journal.TVRID = TKassen.ID " & _
                    "WHERE FaktID = " & CStr(FaktID) & " AND Kode NOT IN (22000) " & _
                    "ORDER BY RegningType, RefusjonOrto", Con, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)

            ' Every row is processed in the same pass: it is checked for rollback, sorted into one
            ' category total, and then counted.
            While Not Rs.EOF
                If RolledBackRecord(CInt(Rs("ID").Value), Nothing) = False Then '!!!!!!!! Ignorer poster som narer er blitt tilbakefrt
                    ' Each row feeds at most one total, chosen by its bill type; a type not listed
                    ' here adds to no category total but still counts toward SumHon below.
                    Select Case Rs("Regningtype").Value
                        Case OpusNRefType14.PerioA, OpusNRefType14.PerioB, OpusNRefType14.SAMK, OpusNRefType14.BittF
                            '!!!!!!!! SAMK, PerioA, PerioB og BittF med SVP-dato regnes hit
                            If BStr(Rs("PasFrikortDato").Value) <> "" Then
                                Refusjon += BNum(Rs("Hon").Value)

                                If B Then
                                    Rp_Refusjon += BNum(Rs("Hon").Value)
                                End If
                            Else
                                ' The type is tested a second time here so that rows without a
                                ' PasFrikortDato go to their own category total.
                                Select Case Rs("Regningtype").Value
                                    Case OpusNRefType14.PerioA
                                        PerioA += BNum(Rs("Hon").Value)

                                        If B Then
                                            UBO_170 -= BNum(Rs("Hon").Value)
                                        End If

                                    Case OpusNRefType14.PerioB
                                        PerioB += BNum(Rs("Hon").Value)

                                        If B Then
                                            UBO_180 -= BNum(Rs("Hon").Value)
                                        End If

                                    Case OpusNRefType14.SAMK
                                        SAMK += BNum(Rs("Hon").Value)

                                        If B Then
                                            UBO_40 -= BNum(Rs("Hon").Value)
                                        End If

                                    Case OpusNRefType14.BittF
                                        BittF += BNum(Rs("Hon").Value)

                                        If B Then
                                            UBO_110 -= BNum(Rs("Hon").Value)
                                        End If
                                End Select
                            End If

                        Case OpusNRefType14.sMT
                            sMT += BNum(Rs("Hon").Value)

                            If B Then
                                UBO_10 -= BNum(Rs("Hon").Value)
                            End If

                        Case OpusNRefType14.YrkesSkade
                            YrkesSkade += BNum(Rs("Hon").Value)

                            If B Then
                                UBO_20 -= BNum(Rs("Hon").Value)
                            End If

                        Case OpusNRefType14.Krigspensjon
                            Krigspensjon += BNum(Rs("Hon").Value)

                            If B Then
                                UBO_27 -= BNum(Rs("Hon").Value)
                            End If

                        Case OpusNRefType14.IB
                            IB += BNum(Rs("Hon").Value)

                            If B Then
                                UBO_30 -= BNum(Rs("Hon").Value)
                            End If

                        Case OpusNRefType14.Kreft
                            Kreft += BNum(Rs("Hon").Value)

                            If B Then
                                UBO_70 -= BNum(Rs("Hon").Value)
                            End If

                        Case OpusNRefType14.Bitt
                            ' RefusjonOrto is read per row; values 1 to 5 pick one of the five
                            ' sub-totals, while any other value adds to none, though the row still
                            ' counts toward SumHon.
                            RefusjonOrto = BNum(Rs("RefusjonOrto").Value)

                            Select Case RefusjonOrto
                                Case 3
                                    BittOrto3 += BNum(Rs("Hon").Value)

                                    If B Then
                                        UBO_90_3 -= BNum(Rs("Hon").Value)
                                    End If

                                Case 5
                                    BittOrto5 += BNum(Rs("Hon").Value)

                                    If B Then
                                        UBO_90_5 -= BNum(Rs("Hon").Value)
                                    End If

                                Case 2
                                    BittOrto2 += BNum(Rs("Hon").Value)

                                    If B Then
                                        UBO_90_2 -= BNum(Rs("Hon").Value)
                                    End If

                                Case 4
                                    BittOrto4 += BNum(Rs("Hon").Value)

                                    If B Then
                                        UBO_90_4 -= BNum(Rs("Hon").Value)
                                    End If

                                Case 1
                                    BittOrto1 += BNum(Rs("Hon").Value)

                                    If B Then
                                        UBO_90_1 -= BNum(Rs("Hon").Value)
                                    End If
                            End Select

                        Case OpusNRefType14.TUF ' 100
                            TUF += BNum(Rs("Hon").Value)

                            If B Then
                                UBO_100 -= BNum(Rs("Hon").Value)
                            End If

                        Case OpusNRefType14.LKGSpalte ' 50
                            LKGSpalte += BNum(Rs("Hon").Value)

                            If B Then
                                UBO_50 -= BNum(Rs("Hon").Value)
                            End If

                        Case OpusNRefType14.TannskadeB ' 120
                            TannskadeB += BNum(Rs("Hon").Value)

                            If B Then
                                UBO_120 -= BNum(Rs("Hon").Value)
                            End If

                        Case OpusNRefType14.Attrisjon ' 130
                            Attrisjon += BNum(Rs("Hon").Value)

                            If B Then
                                UBO_130 -= BNum(Rs("Hon").Value)
                            End If

                        Case OpusNRefType14.Hypo ' 140
                            Hypo += BNum(Rs("Hon").Value)

                            If B Then
                                UBO_140 -= BNum(Rs("Hon").Value)
                            End If

                        Case OpusNRefType14.Allergi ' 150
                            Allergi += BNum(Rs("Hon").Value)

                            If B Then
                                UBO_150 -= BNum(Rs("Hon").Value)
                            End If

                        Case OpusNRefType14.TannskadeA ' 160
                            TannskadeA += BNum(Rs("Hon").Value)

                            If B Then
                                UBO_160 -= BNum(Rs("Hon").Value)
                            End If

                        Case OpusNRefType14.MEvne ' 80
                            MEvne += BNum(Rs("Hon").Value)

                            If B Then
                                UBO_80 -= BNum(Rs("Hon").Value)
                            End If

                        Case OpusNRefType14.ErklYrkesskade ' 71
                            ErklYrkesskade += BNum(Rs("Hon").Value)

                            If B Then
                                UBO_71 -= BNum(Rs("Hon").Value)
                            End If

                        Case OpusNRefType14.RøntgenLege ' 210
                            RøntgenLege += BNum(Rs("Hon").Value)

                            If B Then
                                UBO_210 -= BNum(Rs("Hon").Value)
                            End If

                        Case OpusNRefType14.Tanntap ' 72
                            Tanntap += BNum(Rs("Hon").Value)

                            If B Then
                                UBO_72 -= BNum(Rs("Hon").Value)
                            End If
                    End Select

                    ' While B is False, every row that passes the rollback check adds its Hon to
                    ' SumHon and one to Samlenr: three rows of 300, 200 and 150 give Samlenr 3 and
                    ' SumHon 650.
                    If Not B Then
                        SumHon += BNum(Rs("Hon").Value)
                        Samlenr += 1
                    End If
                End If

                ' MoveNext sits outside the rollback test, so rolled-back rows are stepped over
                ' instead of stalling the loop.
                Rs.MoveNext()
            End While

            Rs.Close()
            Rs = Nothing
            ' Looks up the payment number of the Betaling row whose ID equals FaktID; the True
            ' argument and Nothing are passed on to sqlGet as given.
            BetalingFakt = BStr(sqlGet("SELECT [No] FROM Betaling WHERE ID = " & CStr(FaktID), True, Nothing))
        End If

ExitSub:
        ' Lets the form process pending window messages before the claim is built; both the normal
        ' path and the FaktID check arrive here.
        Application.DoEvents()

        ' The claim is created with an empty first argument and the class member bankAccount,
        ' before any amount is added to it.
        BehandlerKrav.CreateBehandlerKrav("", bankAccount)

        ' CInt narrows the Long count to Integer; a count beyond the Integer range would raise an
        ' error and end in ErrorHandler.
        BehandlerKrav.AddKrav(CInt(Samlenr), SumHon, "NOK")

        Return BehandlerKrav

ErrorHandler:
        ' The error is discarded rather than reported, and RsTmp is passed to LukkRecordset for
        ' closing before the function ends.
        Err.Clear()
        LukkRecordset(RsTmp)
    End Function

End Class
End Namespace
