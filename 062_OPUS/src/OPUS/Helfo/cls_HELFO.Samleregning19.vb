' Builds a claim for one FaktID from its journal rows, then hands it back on the given
' BehandlerKrav. A journal row with Kode 22000 is read first; it gives the BID, RID and treatment
' period, and if no such row exists, values from the current session are used. The remaining
' journal rows for the FaktID are read, joined to TKassen. They are summed per bill type into
' running totals, and rows that RolledBackRecord flags are skipped. Finally the row count and fee
' total go to CreateBehandlerKrav and AddKrav, and the same handler object is returned.
Imports ADODB.DataTypeEnum


Imports System.Data.SqlClient
Imports RALLAVIK.Core
Imports ADODB.CursorTypeEnum
Imports ADODB.LockTypeEnum
Imports VB = Microsoft.VisualBasic
Imports System.ServiceModel.Syndication
Imports Chilkat
Imports OPUS.UI.General
Imports RALLAVIK.Admin.EDISubs14
Imports RALLAVIK.Admin

Namespace OPUS.Helfo
Partial Public Class cls_HELFO

    ''' <summary>
    ''' The result is the BehandlerKrav passed in, after CreateBehandlerKrav and AddKrav have run on
    ''' it. When FaktID is zero or negative, no query runs and AddKrav receives a count of 0 and a
    ''' cost of 0. If any step raises an error, control skips to ErrHandler and the function ends
    ''' without assigning a return value, so the caller gets Nothing.
    ''' </summary>
    Public Function SkrivNoSamleregning19(BehandlerKrav As BehandlerKravHandler, FaktID As Long, InsuranceSystem As OpusNInsuranceSystem, PrintRpt As Boolean, Optional TOCnode As String = "", Optional EDI As Boolean = False) As BehandlerKravHandler
        ' Any runtime error from the recordsets or helpers below jumps straight to ErrHandler, so
        ' the claim is never created on that path.
        On Error GoTo ErrHandler

        Dim FraRID As Long, FraDate As String
        Dim BID As Long, RID As Long

        ' TravelCnt and TravelCost are the only totals passed to AddKrav; they accumulate inside
        ' the row loop.
        Dim TravelCnt As Long
        Dim Refusjon As Boolean
        Dim TravelCost As Double

        ' Every database read is inside this guard, so a non-positive FaktID never reaches the SQL
        ' strings.
        If (FaktID > 0) Then

            ' hent BID og RID
            Dim QBID As New ADODB.Recordset
            ' FaktID is a Long, so concatenating it yields only digits in the SQL. The Kode 22000
            ' row supplies BID, RID and Dato, and only its first row is read.
            QBID.Open("SELECT BID, RID, Dato FROM Journal WHERE Kode = 22000 AND FaktID = " & FaktID, Con, adOpenKeyset, adLockOptimistic)

            ' With no Kode 22000 row, the BID, RID and period fall back to pubWID, pubCID and
            ' today's date.
            If Not QBID.EOF Then
                BID = BNum(QBID!BID)
                RID = BNum(QBID!RID)

                Dim QLinje As New ADODB.Recordset
                ' Joining on TVRID reaches every journal line that shares a TVRID with the
                ' invoice. Sorting by BehDato, then Dato, makes the first row the period start
                ' (earliest BehDato) and the last row the period end (latest BehDato).
                QLinje.Open("SELECT JLinje.Dato, JLinje.BehDato FROM Journal FaktLinje INNER JOIN Journal JLinje ON FaktLinje.TVRID = JLinje.TVRID WHERE (FaktLinje.FaktID = " & FaktID & ") ORDER BY JLinje.BehDato, JLinje.Dato", Con, adOpenKeyset, adLockOptimistic)

                ' When no rows share a TVRID with the FaktID, FraDate is built from the header
                ' row's Dato instead of from treatment dates.
                If Not QLinje.EOF Then
                    ' A Null or non-date BehDato is not converted; FraDato is set to Nothing
                    ' instead, so CDate never raises on a bad value.
                    If IsDate(QLinje!BehDato) Then
                        FraDato = CDate(QLinje!BehDato)
                    Else
                        FraDato = Nothing
                    End If

                    ' The keyset cursor allows jumping to the last row, which holds the latest
                    ' BehDato. With a single matching row, FraDato and TilDato end up equal.
                    QLinje.MoveLast()
                    If IsDate(QLinje!BehDato) Then
                        TilDato = CDate(QLinje!BehDato)
                    Else
                        TilDato = Nothing
                    End If
                    QLinje.Close()
                Else
                    ' QBID is still open here, so its Dato can be read; it is closed only after
                    ' this branch.
                    FraDate = VB.Format(QBID!Dato, "mmyy")
                    QLinje.Close()
                End If
            Else
                ' These fallback values come from outside this method, so the result depends on
                ' the current session state.
                BID = pubWID
                RID = pubCID
                FraDate = VB.Format(DateTime.Today, "mmyy")
            End If
            QBID.Close()

            ' There is one running total per bill category, each named A plus a number. Each PM
            ' twin is decreased by the same Hon when Refusjon is True.
            Dim A16 As Double
            Dim A17 As Double
            Dim A18 As Double
            Dim A0 As Double
            Dim A1 As Double
            Dim A2 As Double
            Dim A13 As Double
            Dim A14 As Double
            Dim A15 As Double
            Dim A21 As Double
            Dim A4 As Double
            Dim A5 As Double
            Dim A6 As Double
            Dim A7 As Double
            Dim A8 As Double
            Dim A19 As Double
            Dim A3 As Double
            Dim A22 As Double
            Dim A23 As Double
            Dim A10 As Double
            Dim A12 As Double
            Dim A9 As Double
            Dim A20 As Double
            Dim A25 As Double
            Dim A24 As Double

            Dim A16PM As Double
            Dim A17PM As Double
            Dim A18PM As Double
            Dim A0PM As Double
            Dim A1PM As Double
            Dim A2PM As Double
            Dim A13PM As Double
            Dim A14PM As Double
            Dim A15PM As Double
            Dim A21PM As Double
            Dim A4PM As Double
            Dim A5PM As Double
            Dim A6PM As Double
            Dim A7PM As Double
            Dim A8PM As Double
            Dim A19PM As Double
            Dim A3PM As Double
            Dim A22PM As Double
            Dim A23PM As Double
            Dim A10PM As Double
            Dim A12PM As Double
            Dim A9PM As Double
            Dim A20PM As Double
            Dim A25PM As Double
            Dim A24PM As Double

            ' A11 collects fees for rows whose PasFrikortDato is filled, for any of the four types
            ' tested first in the loop.
            Dim A11 As Double
            Dim A11PM As Double

            Dim RQ As New ADODB.Recordset
            ' Excluding Kode 22000 keeps the header row out of the sums. Ordering by RegningType,
            ' then RefusjonOrto, places rows of one category next to each other.
            RQ.Open("SELECT TKassen.RegningType, TKassen.PasFrikortDato, TKassen.RefusjonOrto, Journal.*  FROM TKassen LEFT JOIN Journal ON Journal.TVRID = TKassen.ID WHERE FaktID = " & FaktID & " AND Kode NOT IN (22000) ORDER BY RegningType, RefusjonOrto", Con, adOpenKeyset, adLockOptimistic)

            While Not RQ.EOF
                Dim RefusjonRef As Boolean

                ' Rows that RolledBackRecord reports are left out entirely, from both the category
                ' totals and the travel count.
                If RolledBackRecord(RQ!ID, Nothing) Then
                    RefusjonRef = False
                Else
                    RefusjonRef = True
                End If

                If RefusjonRef Then
                    ' A RegningType not listed here adds to no category, but the row still reaches
                    ' the TravelCost step below.
                    Select Case RQ!Regningtype
                        Case OpusNRefType15.PerioA, OpusNRefType15.PerioB, OpusNRefType15.SAMK, OpusNRefType15.BittF
                            ' A filled PasFrikortDato takes priority over the type. A PerioB row
                            ' with a date goes to A11, not A1.
                            If BStr(RQ!PasFrikortDato) <> "" Then
                                A11 += BNum(RQ!Hon)
                                If Refusjon Then
                                    A11PM += BNum(RQ!Hon)
                                End If
                            Else
                                ' Without a PasFrikortDato, each of the four types has its own
                                ' total. For example, a PerioA row with Hon 500 raises A0 by 500.
                                Select Case RQ!Regningtype
                                    Case OpusNRefType15.PerioA
                                        A0 += BNum(RQ!Hon)
                                        If Refusjon Then
                                            A0PM -= BNum(RQ!Hon)
                                        End If
                                    Case OpusNRefType15.PerioB
                                        A1 += BNum(RQ!Hon)
                                        If Refusjon Then
                                            A1PM -= BNum(RQ!Hon)
                                        End If
                                    Case OpusNRefType15.SAMK
                                        A2 += BNum(RQ!Hon)
                                        If Refusjon Then
                                            A2PM -= BNum(RQ!Hon)
                                        End If
                                    Case OpusNRefType15.BittF
                                        A7 += BNum(RQ!Hon)
                                        If Refusjon Then
                                            A7PM -= BNum(RQ!Hon)
                                        End If
                                End Select
                            End If

                        Case OpusNRefType15.sMT
                            A16 += BNum(RQ!Hon)
                            If Refusjon Then
                                A16PM -= BNum(RQ!Hon)
                            End If

                        Case OpusNRefType15.YrkesSkade
                            A17 += BNum(RQ!Hon)
                            If Refusjon Then
                                A17PM -= BNum(RQ!Hon)
                            End If
                        Case OpusNRefType15.Krigspensjon
                            A18 += BNum(RQ!Hon)
                            If Refusjon Then
                                A18PM -= BNum(RQ!Hon)
                            End If
                        Case OpusNRefType15.IB
                            A13 += BNum(RQ!Hon)
                            If Refusjon Then
                                A13PM -= BNum(RQ!Hon)
                            End If
                        Case OpusNRefType15.Kreft
                            A14 += BNum(RQ!Hon)
                            If Refusjon Then
                                A14PM -= BNum(RQ!Hon)
                            End If
                        Case OpusNRefType15.Bitt
                            ' Bitt rows are split further by RefusjonOrto: 1 to A6, 2 to A4, 3 to
                            ' A15, 4 to A5 and 5 to A21. Any other value adds to no total. For
                            ' example, RefusjonOrto 3 with Hon 1200 raises A15 by 1200.
                            Select Case BNum(RQ!RefusjonOrto)
                                Case 3
                                    A15 += BNum(RQ!Hon)
                                    If Refusjon Then
                                        A15PM -= BNum(RQ!Hon)
                                    End If
                                Case 5
                                    A21 += BNum(RQ!Hon)
                                    If Refusjon Then
                                        A21PM -= BNum(RQ!Hon)
                                    End If
                                Case 2
                                    A4 += BNum(RQ!Hon)
                                    If Refusjon Then
                                        A4PM -= BNum(RQ!Hon)
                                    End If
                                Case 4
                                    A5 += BNum(RQ!Hon)
                                    If Refusjon Then
                                        A5PM -= BNum(RQ!Hon)
                                    End If
                                Case 1
                                    A6 += BNum(RQ!Hon)
                                    If Refusjon Then
                                        A6PM -= BNum(RQ!Hon)
                                    End If
                            End Select

                        Case OpusNRefType15.TUF
                            A8 += BNum(RQ!Hon)
                            If Refusjon Then
                                A8PM -= BNum(RQ!Hon)
                            End If
                        Case OpusNRefType15.LKGSpalte
                            A19 += BNum(RQ!Hon)
                            If Refusjon Then
                                A19PM -= BNum(RQ!Hon)
                            End If
                        Case OpusNRefType15.TannskadeB
                            A12 += BNum(RQ!Hon)
                            If Refusjon Then
                                A12PM -= BNum(RQ!Hon)
                            End If
                        Case OpusNRefType15.Attrisjon
                            A3 += BNum(RQ!Hon)
                            If Refusjon Then
                                A3PM -= BNum(RQ!Hon)
                            End If
                        Case OpusNRefType15.Hypo
                            A22 += BNum(RQ!Hon)
                            If Refusjon Then
                                A22PM -= BNum(RQ!Hon)
                            End If
                        Case OpusNRefType15.Allergi
                            A23 += BNum(RQ!Hon)
                            If Refusjon Then
                                A23PM -= BNum(RQ!Hon)
                            End If
                        Case OpusNRefType15.TannskadeA
                            A10 += BNum(RQ!Hon)
                            If Refusjon Then
                                A10PM -= BNum(RQ!Hon)
                            End If

                        Case OpusNRefType15.MEvne
                            A9 += BNum(RQ!Hon)
                            If Refusjon Then
                                A9PM -= BNum(RQ!Hon)
                            End If

                        Case OpusNRefType15.ErklYrkesskade
                            A20 += BNum(RQ!Hon)
                            If Refusjon Then
                                A20PM -= BNum(RQ!Hon)
                            End If

                        Case OpusNRefType15.RøntgenLege
                            A25 += BNum(RQ!Hon)
                            If Refusjon Then
                                A25PM -= BNum(RQ!Hon)
                            End If

                        Case OpusNRefType15.Tanntap
                            A24 += BNum(RQ!Hon)
                            If Refusjon Then
                                A24PM -= BNum(RQ!Hon)
                            End If

                    End Select

                    ' Each row that passed the rolled-back check adds here while Refusjon is
                    ' False. For example, rows with Hon 300 and 450 give TravelCnt 2 and
                    ' TravelCost 750.
                    If Not Refusjon Then
                        TravelCost += BNum(RQ!Hon)
                        TravelCnt += 1
                    End If

                End If

                ' The advance happens outside the RefusjonRef branch, so skipped rows still move
                ' the cursor and the loop ends.
                RQ.MoveNext()
            End While
            ' Closing and releasing RQ here keeps the recordset from staying open until the
            ' function returns.
            RQ.Close()
            RQ = Nothing

            ' Reads the No column of the Betaling row whose ID equals FaktID.
            Dim InvoiceNo As String = BStr(sqlGet("SELECT [No] FROM Betaling WHERE ID = " & FaktID, True, Nothing))
        End If

        ' Lets the Windows Forms message loop handle pending events before the claim is built, so
        ' the UI can repaint during a long run.
        System.Windows.Forms.Application.DoEvents()

        ' bankAccount is not declared in this method, so it comes from the surrounding class; the
        ' first argument is an empty string.
        BehandlerKrav.CreateBehandlerKrav("", bankAccount)
        ' The claim gets the accumulated row count and fee total, with the currency code NOK.
        BehandlerKrav.AddKrav(TravelCnt, TravelCost, "NOK")

        ' The same object that came in is returned, so the caller and this method share its state.
        Return BehandlerKrav

' Only errors reach this label, because the normal path leaves at the Return above.
ErrHandler:
        ' Clearing the error without a Resume lets execution run on to End Function, so the error
        ' is not passed to the caller.
        Err.Clear()

    End Function

End Class
End Namespace
