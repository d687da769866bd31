' Builds a claim for one invoice (FaktID) by reading its journal lines through ADODB recordsets on
' the class connection Me.Con, then handing a line count and a summed fee to the
' BehandlerKravHandler the caller passes in. The function first resolves BID, RID and the
' treatment date range from the invoice's Kode 22000 journal line. It then walks the invoice's
' TKassen rows, skips rolled-back ones and adds each fee (Hon) to a per-category sum chosen by
' RegningType. It writes the class members BID, RID, FraDato and TilDato, so other members of
' cls_HELFO see the values it leaves there. Errors jump to a single handler that closes the open
' recordset.
Imports System.Xml.Schema
Imports System.Xml.XPath
Imports OPUS.Errors
Imports vb = Microsoft.VisualBasic
Imports ADODB
Imports OPUS.UI.Sub_XtraDetaljer
Imports OPUS.UI.BehandlersJournalHandler
Imports CK = Chilkat
Imports vl = OPUS.GalbemexLink
Imports System.Net.Mail
Imports Rallavik.BusinessLogic.SyncModule
Imports OPUS.Users.UserModule
Imports System.Data.SqlClient
Imports System.Windows.Forms

Namespace OPUS.Helfo
Partial Public Class cls_HELFO

    ''' <summary>
    ''' Returns the same BehandlerKrav object after CreateBehandlerKrav and AddKrav have run on it.
    ''' With a FaktID of zero or below no rows are read, and the claim gets a count of 0 and an
    ''' amount of 0 NOK.
    ''' </summary>
    Public Function SkrivNoSamleregning11(ByVal BehandlerKrav As BehandlerKravHandler, ByVal FaktID As Long, ByVal InsuranceSystem As OpusNInsuranceSystem, ByVal PrintRpt As Boolean, Optional TOCnode As String = "", Optional ByVal EDI As Boolean = False) As BehandlerKravHandler

        ' Any runtime error jumps to err_, which clears it and closes rsc. The function then ends
        ' without a Return, so the caller gets Nothing instead of the handler.
        On Error GoTo err_

        Dim Res As Object
        Dim Kommune As Object

        Dim FraDatoSTR As String
        Dim TilDatoSTR As String

        Dim pasientID As Long
        Dim rsc As Recordset
        Dim rs As Recordset

        Dim strSQL As String

        ' The loop below adds each included row's Hon to one of these running sums, chosen by
        ' RegningType and, for Bitt rows, by RefusjonOrto.
        Dim perioA As Double
        Dim perioB As Double
        Dim Attrisjon As Double
        Dim Yrkesskade As Double
        Dim Krigspensjon As Double
        Dim Samleregning As Double
        Dim SMT As Double
        Dim IB As Double
        Dim Kreft As Double
        Dim Bitt As Double
        Dim Hypo As Double
        Dim LKGSpalte As Double
        Dim Allergi As Double
        Dim TannskadeA As Double
        Dim TannskadeB As Double
        Dim Mevne As Double
        Dim ErklYrkesskade As Double
        Dim Rontgen As Double
        Dim Bittekstra1 As Double
        Dim Bittekstra2 As Double
        Dim Bittekstra3 As Double
        Dim BittekstraTUF As Double
        Dim BitFrikort As Double
        Dim BitRef1 As Double
        Dim BitRef2 As Double
        Dim BitRef4 As Double

        ' Counterparts of the category sums; the loop changes them only while dirty is True.
        Dim perioATot As Double
        Dim perioBTot As Double
        Dim AttrisjonTot As Double
        Dim YrkesskadeTot As Double
        Dim KrigspensjonTot As Double
        Dim SamleregningTot As Double
        Dim SMTTot As Double
        Dim IBTot As Double
        Dim KreftTot As Double
        Dim BittTot As Double
        Dim HypoTot As Double
        Dim LKGSpalteTot As Double
        Dim AllergiTot As Double
        Dim TannskadeATot As Double
        Dim TannskadeBTot As Double
        Dim MevneTot As Double
        Dim ErklYrkesskadeTot As Double
        Dim RontgenTot As Double
        Dim Bittekstra1tot As Double
        Dim Bittekstra2tot As Double
        Dim Bittekstra3tot As Double
        Dim BittekstraTUFtot As Double
        Dim BitFrikortTot As Double
        Dim BitRef1Tot As Double
        Dim BitRef2Tot As Double
        Dim BitRef4Tot As Double

        ' antOpp counts included rows and BelopTot sums their Hon; these two are the values that
        ' reach AddKrav.
        Dim antOpp As Long
        Dim BelopTot As Double
        Dim FirstInvoice As String = ""

        Dim dirty As Boolean
        Dim tNo As String = ""

        ' A FaktID of zero or below skips all database work, leaving antOpp and BelopTot at zero.
        If FaktID > 0 Then
            rsc = New Recordset
            ' The Kode 22000 line is the invoice's own journal entry; its BID and RID become the
            ' class's BID and RID.
            rsc.Open("SELECT BID, RID, Dato FROM Journal WHERE Kode = 22000 AND FaktID = " & FaktID, Me.Con, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
            If Not rsc.EOF Then
                BID = BNum(rsc("BID").Value)
                RID = BNum(rsc("RID").Value)
                rs = New Recordset
                ' Journal is joined to itself on TVRID to reach every journal line of the invoice.
                ' The rows are ordered by BehDato first, so FraDato and TilDato are the earliest
                ' and latest BehDato.
                rs.Open("SELECT JLinje.Dato, JLinje.BehDato FROM Journal FaktLinje INNER JOIN Journal JLinje ON FaktLinje.TVRID = JLinje.TVRID " & _
                "WHERE (FaktLinje.FaktID = " & FaktID & ") ORDER BY JLinje.BehDato, JLinje.Dato", Me.Con, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
                If Not rs.EOF Then
                    ' An empty or non-date BehDato at either end sets that bound to Nothing rather
                    ' than raising a conversion error.
                    If IsDate(rs("BehDato").Value) Then
                        FraDato = CDate(rs("BehDato").Value)
                    Else
                        FraDato = Nothing
                    End If
                    ' The keyset cursor can scroll, so MoveLast reaches the last row, which holds
                    ' the latest BehDato.
                    rs.MoveLast()
                    If IsDate(rs("BehDato").Value) Then
                        TilDato = CDate(rs("BehDato").Value)
                    Else
                        TilDato = Nothing
                    End If
                    rs.Close()
                Else
                    Format(rsc("Dato").Value, "mmyy")
                    rs.Close()
                End If
            Else
                ' Without an invoice journal line, BID and RID fall back to pubWID and pubCID.
                BID = pubWID
                RID = pubCID
                Format(Today, "mmyy")
            End If

            rsc.Close()
            rsc = New Recordset
            ' Reads every other journal line of the invoice (Kode not 22000) joined to its TKassen
            ' row. Ordering by RegningType and RefusjonOrto keeps rows of the same category
            ' together.
            rsc.Open("SELECT TKassen.RegningType, TKassen.PasFrikortDato, TKassen.RefusjonOrto, Journal.* " & _
                    " FROM TKassen LEFT JOIN Journal ON Journal.TVRID = TKassen.ID WHERE FaktID = " & FaktID & " AND Kode NOT IN (22000) ORDER BY RegningType, RefusjonOrto", Me.Con, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
            While Not rsc.EOF
                Dim isIncluded As Boolean
                ' Rows that RolledBackRecord reports by their journal ID are left out of every
                ' category sum, the count and the total.
                If RolledBackRecord(rsc("ID").Value, Nothing) Then
                    isIncluded = False
                Else
                    isIncluded = True
                End If

                If isIncluded Then
                    Select Case rsc("Regningtype").Value
                        ' PerioA, PerioB, SAMK and BittF share a frikort check. When the TKassen
                        ' row carries any PasFrikortDato, the fee goes to BitFrikort instead of
                        ' its category sum.
                        Case OpusNRefType09.PerioA, OpusNRefType09.PerioB, OpusNRefType09.SAMK, OpusNRefType09.BittF
                            If BStr(rsc("PasFrikortDato").Value) <> "" Then
                                BitFrikort += BNum(rsc("Hon").Value)
                                If dirty Then
                                    BitFrikortTot += BNum(rsc("Hon").Value)
                                End If
                            Else
                                ' Without a frikort date, the RegningType picks the category sum;
                                ' SAMK feeds Samleregning and BittF feeds Bittekstra3.
                                Select Case rsc("Regningtype").Value
                                    Case OpusNRefType09.PerioA
                                        perioA += BNum(rsc("Hon").Value)
                                        If dirty Then
                                            perioATot -= BNum(rsc("Hon").Value)
                                        End If
                                    Case OpusNRefType09.PerioB
                                        perioB += BNum(rsc("Hon").Value)
                                        If dirty Then
                                            perioBTot -= BNum(rsc("Hon").Value)
                                        End If
                                    Case OpusNRefType09.SAMK
                                        Samleregning += BNum(rsc("Hon").Value)
                                        If dirty Then
                                            SamleregningTot -= BNum(rsc("Hon").Value)
                                        End If
                                    Case OpusNRefType09.BittF
                                        Bittekstra3 += BNum(rsc("Hon").Value)
                                        If dirty Then
                                            Bittekstra3tot -= BNum(rsc("Hon").Value)
                                        End If
                                End Select
                            End If
                        Case OpusNRefType09.SMT
                            SMT += BNum(rsc("Hon").Value)
                            If dirty Then
                                SMTTot -= BNum(rsc("Hon").Value)
                            End If
                        Case OpusNRefType09.Yrkesskade
                            Yrkesskade += BNum(rsc("Hon").Value)
                            If dirty Then
                                YrkesskadeTot -= BNum(rsc("Hon").Value)
                            End If
                        Case OpusNRefType09.Krigspensjon
                            Krigspensjon += BNum(rsc("Hon").Value)
                            If dirty Then
                                KrigspensjonTot -= BNum(rsc("Hon").Value)
                            End If
                        Case OpusNRefType09.IB
                            IB += BNum(rsc("Hon").Value)
                            If dirty Then
                                IBTot -= BNum(rsc("Hon").Value)
                            End If
                        Case OpusNRefType09.Kreft
                            Kreft += BNum(rsc("Hon").Value)
                            If dirty Then
                                KreftTot -= BNum(rsc("Hon").Value)
                            End If
                        Case OpusNRefType09.Bitt
                            ' Bitt rows are split by RefusjonOrto values 1 to 5. Any other value
                            ' adds to no category, but the row still counts toward BelopTot and
                            ' antOpp below.
                            Select Case BNum(rsc("RefusjonOrto").Value)
                                Case 3
                                    Bittekstra1 += BNum(rsc("Hon").Value)
                                    If dirty Then
                                        Bittekstra1tot -= BNum(rsc("Hon").Value)
                                    End If
                                Case 5
                                    Bittekstra2 += BNum(rsc("Hon").Value)
                                    If dirty Then
                                        Bittekstra2tot -= BNum(rsc("Hon").Value)
                                    End If
                                Case 2
                                    BitRef2 += BNum(rsc("Hon").Value)
                                    If dirty Then
                                        BitRef2Tot -= BNum(rsc("Hon").Value)
                                    End If
                                Case 4
                                    BitRef4 += BNum(rsc("Hon").Value)
                                    If dirty Then
                                        BitRef4Tot -= BNum(rsc("Hon").Value)
                                    End If
                                Case 1
                                    BitRef1 += BNum(rsc("Hon").Value)
                                    If dirty Then
                                        BitRef1Tot -= BNum(rsc("Hon").Value)
                                    End If
                            End Select
                        Case OpusNRefType09.TUF
                            BittekstraTUF += BNum(rsc("Hon").Value)
                            If dirty Then
                                BittekstraTUFtot -= BNum(rsc("Hon").Value)
                            End If
                        Case OpusNRefType09.LKGSpalte
                            LKGSpalte += BNum(rsc("Hon").Value)
                            If dirty Then
                                LKGSpalteTot -= BNum(rsc("Hon").Value)
                            End If
                        Case OpusNRefType09.TannskadeB
                            TannskadeB += BNum(rsc("Hon").Value)
                            If dirty Then
                                TannskadeBTot -= BNum(rsc("Hon").Value)
                            End If
                        Case OpusNRefType09.Attrisjon
                            Attrisjon += BNum(rsc("Hon").Value)
                            If dirty Then
                                AttrisjonTot -= BNum(rsc("Hon").Value)
                            End If
                        Case OpusNRefType09.Hypo
                            Hypo += BNum(rsc("Hon").Value)
                            If dirty Then
                                HypoTot -= BNum(rsc("Hon").Value)
                            End If
                        Case OpusNRefType09.Allergi
                            Allergi += BNum(rsc("Hon").Value)
                            If dirty Then
                                AllergiTot -= BNum(rsc("Hon").Value)
                            End If
                        Case OpusNRefType09.TannskadeA
                            TannskadeA += BNum(rsc("Hon").Value)
                            If dirty Then
                                TannskadeATot -= BNum(rsc("Hon").Value)
                            End If
                        Case OpusNRefType09.MEvne
                            Mevne += BNum(rsc("Hon").Value)
                            If dirty Then
                                MevneTot -= BNum(rsc("Hon").Value)
                            End If
                        Case OpusNRefType09.ErklYrkesskade
                            ErklYrkesskade += BNum(rsc("Hon").Value)
                            If dirty Then
                                ErklYrkesskadeTot -= BNum(rsc("Hon").Value)
                            End If
                        Case OpusNRefType09.RøntgenLege
                            Rontgen += BNum(rsc("Hon").Value)
                            If dirty Then
                                RontgenTot -= BNum(rsc("Hon").Value)
                            End If
                    End Select
                    ' Example: take three included rows, PerioA Hon 500 with no frikort date, SAMK
                    ' Hon 300 with a PasFrikortDato, and Bitt with RefusjonOrto 3 and Hon 200.
                    ' They give perioA 500, BitFrikort 300 and Bittekstra1 200, while antOpp
                    ' becomes 3 and BelopTot 1000. A row whose RegningType matches no Case is
                    ' still counted here.
                    If Not dirty Then
                        BelopTot += BNum(rsc("Hon").Value)
                        antOpp += 1
                    End If
                End If
                rsc.MoveNext()
            End While
            rsc.Close()
            rsc = Nothing
            ' tNo holds the Betaling number of the row whose ID equals FaktID.
            tNo = BStr(sqlGet("SELECT [No] FROM Betaling WHERE ID = " & FaktID, True, Nothing))
        End If

        ' DoEvents lets the Windows Forms message loop run, so the UI can process pending messages
        ' before the claim is built.
        System.Windows.Forms.Application.DoEvents()

        ' CreateBehandlerKrav is called with bankAccount before AddKrav, which then receives the
        ' row count, the summed fee and the currency code NOK.
        BehandlerKrav.CreateBehandlerKrav("", bankAccount)
        BehandlerKrav.AddKrav(antOpp, BelopTot, "NOK")

        Return BehandlerKrav

' Reached only through On Error; the error is cleared and rsc is handed to LukkRecordset to be
' closed.
err_:
        Err.Clear()
        LukkRecordset(rsc)
    End Function

End Class
End Namespace
