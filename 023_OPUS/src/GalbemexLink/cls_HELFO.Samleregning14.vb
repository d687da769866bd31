' Builds a claim for one FaktID from database records and adds it to a BehandlerKravHandler. The
' method first looks up the journal row with Kode 22000 for that FaktID to take its BID and RID.
' It then sets the shared FraDato and TilDato fields from the earliest and latest BehDato of the
' lines. Next it walks the FaktID's TKassen rows joined to Journal, skips rolled-back ones, and
' sums each row's Hon into a category chosen by RegningType, using RefusjonOrto as well for Bitt.
' The overall sum and row count become the single entry passed to AddKrav, which is called after
' CreateBehandlerKrav on the same handler.
Imports System.Xml.Serialization
Imports Galbemex.Unique.Common.Libraries.Samhandling
Imports Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages
Imports Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.BehandlerKrav
Imports Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Types

Namespace GalbemexLink
Partial Public Class cls_HELFO

    ''' <summary>
    ''' Returns the handler it was given after one CreateBehandlerKrav call and one AddKrav call.
    ''' When FaktID is zero or negative no query runs, so the entry is added with a count of 0 and
    ''' an amount of 0. A runtime error leaves through ErrTag without reaching Return, so the caller
    ''' then gets Nothing instead of the handler.
    ''' </summary>
    Public Function SkrivNoSamleregning14(ByVal BehandlerKrav As BehandlerKravHandler, ByVal FaktID As Long, ByVal InsuranceSystem As OpusNInsuranceSystem, ByVal PrintRpt As Boolean, Optional ByVal TOCnode As String = "", Optional ByVal EDI As Boolean = False) As BehandlerKravHandler
        ' Every runtime error below, whether in a query or in a handler call, jumps to ErrTag, and
        ' work already done on BehandlerKrav before the error stays as it is.
        On Error GoTo ErrTag
        Dim LastPrintDate As Date
        Dim pReg As Long 'ParentRegID
        Dim Anmerkninger As String
        Dim LKID As Long
        Dim KID As String
        Dim Forfallsdato As Date
        Dim KeepID As Long
        Dim KeepType As Integer
        Dim BetDato As Date
        Dim Kriterienr As String
        Dim Pers As String
        Dim PersNr As String
        Dim ReadJRNR As Long
        Dim LinjeNr As Integer
        Dim Regninganmerkning As String
        Dim i As Long
        Dim TotalTotalinn As Double
        Dim TotalRefFrikort As Double
        Dim TotalNormal As Double
        Dim TotalResept As Double
        Dim TotalEgne As Double
        Dim TotalUoppg As Double
        Dim TotalAssi As Double
        Dim xEgenandel As Double

        Dim HONsMT As Double
        Dim HONYrkesskade As Double
        Dim HONKrigsp As Double
        Dim HONPerioA As Double
        Dim HONPerioB As Double
        Dim HONSAMK As Double
        Dim HONIB As Double
        Dim HONKreft As Double
        Dim HONRef100 As Double
        Dim HONRef75 As Double
        Dim HONRef50 As Double
        Dim HONRef25 As Double
        Dim HONRef0 As Double
        Dim HONBittF As Double
        Dim HONTUF As Double
        Dim HONLKGSpalte As Double
        Dim HONTannskadeB As Double
        Dim HONAttrisjon As Double
        Dim HONHypo As Double
        Dim HONAllergi As Double
        Dim HONTannskadeA As Double
        Dim HONMEvne As Double
        Dim HONErklYrkesSkade As Double
        Dim HONRontgenLege As Double
        Dim HONTanntap As Double


        Dim HONsMTEgne As Double
        Dim HONYrkesskadeEgne As Double
        Dim HONKrigspEgne As Double
        Dim HONPerioAEgne As Double
        Dim HONPerioBEgne As Double
        Dim HONSAMKEgne As Double
        Dim HONIBEgne As Double
        Dim HONKreftEgne As Double
        Dim HONRef100Egne As Double
        Dim HONRef75Egne As Double
        Dim HONRef50Egne As Double
        Dim HONRef25Egne As Double
        Dim HONRef0Egne As Double
        Dim HONBittFEgne As Double
        Dim HONTUFEgne As Double
        Dim HONLKGSpalteEgne As Double
        Dim HONTannskadeBEgne As Double
        Dim HONAttrisjonEgne As Double
        Dim HONHypoEgne As Double
        Dim HONAllergiEgne As Double
        Dim HONTannskadeAEgne As Double
        Dim HONMEvneEgne As Double
        Dim HONErklYrkesSkadeEgne As Double
        Dim HONRontgenLegeEgne As Double
        Dim HONTanntapEgne As Double
        Dim dTemp As Double
        Dim SQL As String
        Dim TempDato As Date
        Dim TotalPbNK2 As Double
        Dim BarnML As Double
        Dim CountReg As Long
        Dim TotAmount As Double
        Dim CountIkkeOppgjort As Long
        Dim strAssignedTo As String
        Dim strAssignedToCampus As String
        Dim IkkeOppgjort As Boolean
        Dim IkkeOppgjortHonorar As Double
        Dim IkkeOppgjortRefusjon As Double
        Dim Egenandel As Double
        Dim REF100 As Double
        Dim REF75 As Double
        Dim REF50 As Double
        Dim REF25 As Double
        Dim Regningstype As String
        Dim KeepBID As Long
        Dim KeepRID As Long
        Dim FrikortAmount As Double
        Dim Kode4862Diff As Double            'Forskjell mellom fralagt og godkjent 4862
        Dim Kode4862AndelLege As Double       'Korrigert legeandel 4862
        Dim AndelLege4862DeductedFrom As Long 'Honorar som 4862 ble dratt fra. Rabbit: OPD-6307
        Dim HonTerapi As Double               'Honorar terapi
        Dim RefTherapyAmount As Double
        Dim RefusjonsProcent As Double
        Dim HonKiro As Double
        Dim IkkeOppgjortNet As Double
        Dim RefundedNet As Double

        ' All database reads depend on a positive FaktID; with 0 or less every total keeps its
        ' default of zero.
        If FaktID > 0 Then

            Dim rsJournal As New ADODB.Recordset
            ' The Kode 22000 row supplies BID and RID, and the totals query further down leaves it
            ' out so it is not summed as a line.
            rsJournal.Open("SELECT BID, RID, Dato FROM Journal WHERE Kode = 22000 AND FaktID = " & FaktID, Con, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
            If rsJournal.EOF = False Then
                KeepBID = BNum(rsJournal.Fields("BID").Value)
                KeepRID = BNum(rsJournal.Fields("RID").Value)
                Dim rsLine As New ADODB.Recordset
                ' Joins the FaktID's lines to the journal rows that share their TVRID and sorts by
                ' Dato then BehDato, so the first row holds the earliest date and the last row the
                ' latest.
                rsLine.Open("SELECT JLinje.Dato, JLinje.BehDato FROM Journal FaktLinje INNER JOIN Journal JLinje ON FaktLinje.TVRID = JLinje.TVRID WHERE (FaktLinje.FaktID = " & FaktID & ") ORDER BY JLinje.Dato, JLinje.BehDato", Con, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
                If rsLine.EOF = False Then
                    ' A BehDato that is not a date sets the field to the zero date at midnight
                    ' instead of raising an error. FraDato and TilDato are not declared in this
                    ' method, so they are cls_HELFO state and keep these values after the call.
                    If IsDate(rsLine.Fields("BehDato").Value) = True Then
                        FraDato = CDate(rsLine.Fields("BehDato").Value)
                    Else
                        FraDato = #12:00:00 AM#
                    End If
                    ' The keyset cursor allows jumping to the last row; with a single line,
                    ' FraDato and TilDato end up equal.
                    rsLine.MoveLast()

                    If IsDate(rsLine.Fields("BehDato").Value) = True Then
                        TilDato = CDate(rsLine.Fields("BehDato").Value)
                    Else
                        TilDato = #12:00:00 AM#
                    End If
                    rsLine.Close()
                Else
                    ' When the 22000 row exists but no lines match, FraDato and TilDato are left
                    ' with whatever values they already held.
                    rsLine.Close()
                    Dim MMYY As String = Format(rsJournal.Fields("Dato").Value, "mmyy")
                End If
            Else
                ' Without a 22000 row the IDs fall back to pubWID and pubCID, and FraDato and
                ' TilDato are not touched.
                KeepBID = pubWID
                KeepRID = pubCID
                Dim MMYY As String = Format(DateTime.Today, "mmyy")
            End If
            rsJournal.Close()

            Dim rs As New ADODB.Recordset
            ' The LEFT JOIN starts from TKassen, and the ordering groups rows by category, but the
            ' sums below give the same result in any row order. Excluding Kode 22000 keeps the row
            ' read above out of the count.
            rs.Open("SELECT TKassen.RegningType, TKassen.PasFrikortDato, TKassen.RefusjonOrto, Journal.*  FROM TKassen LEFT JOIN Journal ON Journal.TVRID = TKassen.ID WHERE FaktID = " & FaktID & " AND Kode NOT IN (22000) ORDER BY RegningType, RefusjonOrto", Con, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
            While rs.EOF = False

                ' Rows that RolledBackRecord reports as rolled back add to no total and are not
                ' counted in CountReg.
                If RolledBackRecord(rs.Fields("ID").Value, Nothing) = True Then
                    'Don't print this line, as it's rolled back
                Else
                    ' Each RegningType routes the row's Hon into its own HON variable. A type with
                    ' no Case here adds to no category, but the row is still counted in TotAmount
                    ' and CountReg below.
                    Select Case rs.Fields("Regningtype").Value
                        Case OpusNRefType14.PerioA, OpusNRefType14.PerioB, OpusNRefType14.SAMK, OpusNRefType14.BittF

                            ' For these four types, a non-empty PasFrikortDato sends the amount to
                            ' RefTherapyAmount instead of the type's own total. Example: a PerioA
                            ' row with Hon 500 adds 500 to RefTherapyAmount when PasFrikortDato is
                            ' set, and to HONPerioA otherwise; in both cases 500 also reaches
                            ' TotAmount.
                            If BStr(rs.Fields("PasFrikortDato").Value) <> "" Then
                                RefTherapyAmount += BNum(rs.Fields("Hon").Value)
                                If IkkeOppgjort = True Then
                                    IkkeOppgjortRefusjon += BNum(rs.Fields("Hon").Value)
                                End If
                            Else
                                Select Case rs.Fields("Regningtype").Value
                                    Case OpusNRefType14.PerioA
                                        HONPerioA += BNum(rs.Fields("Hon").Value)
                                        ' The Egne variable of a category is reduced by the same
                                        ' Hon only while IkkeOppgjort is True, and this pattern
                                        ' repeats for every category below.
                                        If IkkeOppgjort = True Then
                                            HONPerioAEgne -= BNum(rs.Fields("Hon").Value)
                                        End If
                                    Case OpusNRefType14.PerioB
                                        HONPerioB += BNum(rs.Fields("Hon").Value)
                                        If IkkeOppgjort = True Then
                                            HONPerioBEgne -= BNum(rs.Fields("Hon").Value)
                                        End If
                                    Case OpusNRefType14.SAMK
                                        HONSAMK += BNum(rs.Fields("Hon").Value)
                                        If IkkeOppgjort = True Then
                                            HONSAMKEgne -= BNum(rs.Fields("Hon").Value)
                                        End If
                                    Case OpusNRefType14.BittF

                                        HONBittF += BNum(rs.Fields("Hon").Value)
                                        If IkkeOppgjort = True Then
                                            HONBittFEgne -= BNum(rs.Fields("Hon").Value)
                                        End If
                                End Select
                            End If
                        ' From here on, each Case adds Hon to one category total without the
                        ' PasFrikortDato check that applies to the four types above.
                        Case OpusNRefType14.sMT
                            HONsMT += BNum(rs.Fields("Hon").Value)
                            If IkkeOppgjort = True Then
                                HONsMTEgne -= BNum(rs.Fields("Hon").Value)
                            End If
                        Case OpusNRefType14.YrkesSkade
                            HONYrkesskade += BNum(rs.Fields("Hon").Value)
                            If IkkeOppgjort = True Then
                                HONYrkesskadeEgne -= BNum(rs.Fields("Hon").Value)
                            End If
                        Case OpusNRefType14.Krigspensjon
                            HONKrigsp += BNum(rs.Fields("Hon").Value)
                            If IkkeOppgjort = True Then
                                HONKrigspEgne -= BNum(rs.Fields("Hon").Value)
                            End If
                        Case OpusNRefType14.IB
                            HONIB += BNum(rs.Fields("Hon").Value)
                            If IkkeOppgjort = True Then
                                HONIBEgne -= BNum(rs.Fields("Hon").Value)
                            End If
                        Case OpusNRefType14.Kreft
                            HONKreft += BNum(rs.Fields("Hon").Value)
                            If IkkeOppgjort = True Then
                                HONKreftEgne -= BNum(rs.Fields("Hon").Value)
                            End If
                        Case OpusNRefType14.Bitt
                            ' The Bitt total is split by RefusjonOrto code, with each code's
                            ' percentage noted beside its Case, and any other code adds to none of
                            ' these totals. Example: Hon 800 with code 5 goes to HONRef75, with
                            ' code 6 it goes to no HONRef variable, and in both cases 800 is added
                            ' to TotAmount.
                            Select Case BNum(rs.Fields("RefusjonOrto").Value)
                                Case 3    ' 100 %
                                    HONRef100 += BNum(rs.Fields("Hon").Value)
                                    If IkkeOppgjort = True Then
                                        HONRef100Egne -= BNum(rs.Fields("Hon").Value)
                                    End If
                                Case 5    ' 75 %
                                    HONRef75 += BNum(rs.Fields("Hon").Value)
                                    If IkkeOppgjort = True Then
                                        HONRef75Egne -= BNum(rs.Fields("Hon").Value)
                                    End If
                                Case 2    ' 50 %
                                    HONRef50 += BNum(rs.Fields("Hon").Value)
                                    If IkkeOppgjort = True Then
                                        HONRef50Egne -= BNum(rs.Fields("Hon").Value)
                                    End If
                                Case 4    ' 25 %
                                    HONRef25 += BNum(rs.Fields("Hon").Value)
                                    If IkkeOppgjort = True Then
                                        HONRef25Egne -= BNum(rs.Fields("Hon").Value)
                                    End If
                                Case 1    ' 0 %
                                    HONRef0 += BNum(rs.Fields("Hon").Value)
                                    If IkkeOppgjort = True Then
                                        HONRef0Egne -= BNum(rs.Fields("Hon").Value)
                                    End If
                            End Select

                        Case OpusNRefType14.TUF
                            HONTUF += BNum(rs.Fields("Hon").Value)
                            If IkkeOppgjort = True Then
                                HONTUFEgne -= BNum(rs.Fields("Hon").Value)
                            End If
                        Case OpusNRefType14.LKGSpalte
                            HONLKGSpalte += BNum(rs.Fields("Hon").Value)
                            If IkkeOppgjort = True Then
                                HONLKGSpalteEgne -= BNum(rs.Fields("Hon").Value)
                            End If
                        Case OpusNRefType14.TannskadeB
                            HONTannskadeB += BNum(rs.Fields("Hon").Value)
                            If IkkeOppgjort = True Then
                                HONTannskadeBEgne -= BNum(rs.Fields("Hon").Value)
                            End If
                        Case OpusNRefType14.Attrisjon
                            HONAttrisjon += BNum(rs.Fields("Hon").Value)
                            If IkkeOppgjort = True Then
                                HONAttrisjonEgne -= BNum(rs.Fields("Hon").Value)
                            End If
                        Case OpusNRefType14.Hypo
                            HONHypo += BNum(rs.Fields("Hon").Value)
                            If IkkeOppgjort = True Then
                                HONHypoEgne -= BNum(rs.Fields("Hon").Value)
                            End If
                        Case OpusNRefType14.Allergi
                            HONAllergi += BNum(rs.Fields("Hon").Value)
                            If IkkeOppgjort = True Then
                                HONAllergiEgne -= BNum(rs.Fields("Hon").Value)
                            End If
                        Case OpusNRefType14.TannskadeA
                            HONTannskadeA += BNum(rs.Fields("Hon").Value)
                            If IkkeOppgjort = True Then
                                HONTannskadeAEgne -= BNum(rs.Fields("Hon").Value)
                            End If
                        Case OpusNRefType14.MEvne
                            HONMEvne += BNum(rs.Fields("Hon").Value)
                            If IkkeOppgjort = True Then
                                HONMEvneEgne -= BNum(rs.Fields("Hon").Value)
                            End If
                        Case OpusNRefType14.ErklYrkesskade
                            HONErklYrkesSkade += BNum(rs.Fields("Hon").Value)
                            If IkkeOppgjort = True Then
                                HONErklYrkesSkadeEgne -= BNum(rs.Fields("Hon").Value)
                            End If
                        Case OpusNRefType14.RøntgenLege
                            HONRontgenLege += BNum(rs.Fields("Hon").Value)
                            If IkkeOppgjort = True Then
                                HONRontgenLegeEgne -= BNum(rs.Fields("Hon").Value)
                            End If
                        Case OpusNRefType14.Tanntap
                            HONTanntap += BNum(rs.Fields("Hon").Value)
                            If IkkeOppgjort = True Then
                                HONTanntapEgne -= BNum(rs.Fields("Hon").Value)
                            End If
                    End Select
                    ' Only rows handled while IkkeOppgjort is False add their Hon to TotAmount and
                    ' raise CountReg, and these two values are what AddKrav receives.
                    If IkkeOppgjort = False Then
                        TotAmount += BNum(rs.Fields("Hon").Value)
                        CountReg += 1
                    End If
                End If
                ' The loop advances for rolled-back rows too, so a skipped row cannot stall it.
                rs.MoveNext()
            End While
            rs.Close()
            rs = Nothing
            ' This runs only for a positive FaktID; otherwise Regninganmerkning stays unassigned.
            Regninganmerkning = BStr(sqlGet("SELECT [No] FROM Betaling WHERE ID = " & FaktID, True, Nothing))

        End If

        ' Lets pending window messages be processed before the handler is created, so the user
        ' interface can respond during a long run.
        System.Windows.Forms.Application.DoEvents()
        ' The claim is created with an empty first argument, the class's bankAccount field, and
        ' the running application's product name and version, before any entry is added.
        BehandlerKrav.CreateBehandlerKrav("", bankAccount, System.Windows.Forms.Application.ProductName.ToString, System.Windows.Forms.Application.ProductVersion.ToString)
        ' Adds one entry in NOK with the counted rows and their Hon total. For example, three
        ' counted rows of 500, 800 and 200 give AddKrav(3, 1500, "NOK").
        BehandlerKrav.AddKrav(CountReg, TotAmount, "NOK")
        Return BehandlerKrav

ErrTag:
        ' Clearing the error and reaching End Function without a return value makes the function
        ' yield Nothing.
        Err.Clear()
    End Function

End Class
End Namespace
