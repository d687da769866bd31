Imports System.Data.SqlTypes
Imports ActiveReports
Imports OPUS.UI.GUI
Imports OPUS.Types
Imports OPUS.DAL
Imports System.Data.SqlClient

Namespace OPUS.Helfo
Partial Public Class cls_HELFO

    ''' <summary>
    ''' Fills BehandlerKrav with one collective claim for invoice FaktID. It sets FraDato and
    ''' TilDato from the invoice lines and totals the fees of lines that were not rolled back. It
    ''' returns the same handler, or Nothing after an error.
    ''' </summary>
    Function SkrivNoSamleregning12(ByVal BehandlerKrav As BehandlerKravHandler, ByVal FaktID As Long, ByVal InsuranceSystem As OpusNInsuranceSystem, ByVal PrintRpt As Boolean, Optional ByVal TOCnode As String = "", Optional EDI As Boolean = False) As BehandlerKravHandler

        ' From here on, an error anywhere, including inside the fee loop or in the two handler
        ' calls at the end, jumps to ErrorHandler and skips every remaining step, so a claim may
        ' be only partly built.
        On Error GoTo ErrorHandler


        ' rstFakt is opened twice: first for the 22000 header row of the invoice, then, after
        ' closing, for the invoice's fee lines joined with TKassen.
        Dim rstFakt As ADODB.Recordset
        ' rstJournal only reads the treatment dates of the journal lines that share a TVRID with
        ' the invoice lines, and it is closed on both paths before rstFakt is reused.
        Dim rstJournal As ADODB.Recordset
        Dim RecCount As Long
        Dim RecSum As Double
        Dim SpecReg As Boolean
        ' These locals hide the class fields BID and RID, so the values read below never reach the
        ' fields.
        Dim BID As Long
        Dim RID As Long
        Dim WID As Long
        Dim CID As Long


        'Summeringsvariable:
        Dim SMT As Double
        ' Like the other category totals below it, YrkesSkade starts at zero and grows by Hon for
        ' each active line of its RegningType, so two Yrkesskade lines of 400 and 250 leave it at
        ' 650.
        Dim YrkesSkade As Double
        Dim Krigspensjon As Double
        Dim PerioA As Double
        Dim PerioB As Double
        Dim SAMK As Double
        Dim Kreft As Double
        Dim IB As Double
        Dim BittOrtoSeH As Double
        ' The five BittOrtoRad totals split Bitt lines by RefusjonOrto (3, 5, 2, 4 and 1), and a
        ' Bitt line with any other RefusjonOrto lands in none of them.
        Dim BittOrtoRadTenner As Double
        Dim BittOrtoRadTelefon As Double
        Dim BittOrtoRadBandasje As Double
        Dim BittOrtoRadProtese As Double
        Dim BittOrtoRadAndre As Double
        ' BittF gets only BittF lines whose PasFrikortDato is empty, because the other BittF lines
        ' go to TillTotHon2.
        Dim BittF As Double
        Dim TUF As Double
        Dim LKGSpalte As Double
        Dim Attrisjon As Double
        Dim Hypo As Double
        Dim Allergi As Double
        Dim TannskadeA As Double
        Dim TannskadeB As Double
        Dim MEvne As Double
        Dim ErklYrkesskade As Double
        Dim RøntgenLege As Double

        ' Number of invoice lines sent as the claim's line count.
        Dim I As Long
        ' Motpost values are negated category totals and stay zero unless GyldigeRecords is True.
        Dim HovedMotpost As Double
        Dim MotpostHon As Double
        Dim MotpostPerioA As Double
        Dim MotpostPerioB As Double
        Dim MotpostSmtNrA As Double
        Dim MotpostSamK As Double
        Dim MotpostBittTenner As Double
        Dim MotpostBittTelefon As Double
        Dim MotpostBittBandasje As Double
        Dim MotpostBittProtese As Double
        Dim MotpostBittAndre As Double
        Dim MotpostYrkesskade As Double
        Dim MotpostIB As Double
        Dim MotpostKreft As Double
        Dim MotpostKrigspensjon As Double
        Dim MotpostBittF As Double
        Dim MotpostTUF As Double
        Dim MotpostLKGSpalte As Double
        Dim MotpostAttrisjon As Double
        Dim MotpostHypo As Double
        Dim MotpostAllergi As Double
        Dim MotpostTannskadeA As Double
        Dim MotpostTannskadeB As Double
        Dim MotpostMEvne As Double
        Dim MotpostErklYrkesskade As Double
        Dim MotpostRøntgenLege As Double
        Dim MinFraDato As Date
        Dim MaxTilDato As Date
        Dim J As Integer
        ' Holds the invoice number that is read from Betaling after the fee loop, and it is filled
        ' only when FaktID is positive.
        Dim FakturaID As String
        Dim Kasse As String
        Dim Perma As Boolean
        Dim RecMottaker As Double
        Dim DataFraMaskin As Boolean
        Dim PasientNavn As String
        Dim PasientNr As String
        Dim BehDato As String
        Dim ErrMelding As String
        Dim RapportArtID As Long

        Dim BehFNR As String
        Dim BOrgNr As String
        Dim PasFNR As String
        Dim FakturaDato As Date
        Dim Tjenestekode As String
        Dim Tjenesteart As String
        Dim BehovsKode As String
        Dim EgenandelHon As Double
        Dim RefusjonHon As Double
        Dim EnhetsHon As Double
        Dim BeløpsHon As Double
        Dim MalgruppeHon As Double
        Dim Enhet As Double
        Dim SkjemaType As String
        Dim RefusjonOrto As Double
        Dim OrgTekst As String
        Dim Totaltbeløp As Double
        Dim RefusjonTotal As Double
        Dim SkjemaFNR As String
        Dim UnderAvtale As Boolean
        Dim Avtale As String
        Dim AvtaleFraDato As Date
        Dim ForsteBehDato As Date
        Dim MinHjemler As Boolean
        Dim ForsteVerdier As HELFOVERDIER
        Dim FirstDato As Date
        Dim LastDato As Date

        ' Fee total in NOK sent with the claim. TillTotHon2 holds exemption-card fees, and
        ' TillTotHon4 is only added to when GyldigeRecords is True.
        Dim TillTotHon As Double
        Dim TillTotHon2 As Double
        Dim TillTotHon3 As Double
        Dim TillTotHon4 As Double

        Dim LineText As String
        Dim MotpostEgenandel As Double
        Dim NyAlder10 As Boolean
        Dim NyAlder17 As Boolean
        Dim Sql As String

        Dim BasisAlderHon As Double
        ' GyldigeRecords is a local Boolean that this function never assigns, so it stays False:
        ' every Motpost total and TillTotHon4 stay zero, and the If Not GyldigeRecords block runs
        ' for each active line.
        Dim GyldigeRecords As Boolean
        Dim Ulikefasteboerkode As Boolean
        Dim TimeTiss As TissTime
        Dim Fodato As Date


        ' FaktID must be positive; otherwise no database work is done and only an empty claim is
        ' built.
        If FaktID > 0 Then

            ' A fresh Recordset is created for the header query, and the same variable is rebound
            ' to another new Recordset for the fee lines further down.
            rstFakt = New ADODB.Recordset
            ' FaktID is a Long concatenated into the SQL text, and only the first matching 22000
            ' row is used, so if several exist, the first one the provider returns decides BID and
            ' RID.
            rstFakt.Open("SELECT BID, RID, Dato FROM Journal WHERE Kode = 22000 AND FaktID = " & FaktID, Con, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
            ' With no header row, the date range is left untouched and the else branch applies the
            ' workplace and clinic fallback instead.
            If Not rstFakt.EOF Then
                BID = BNum(rstFakt.Fields("BID").Value)
                RID = BNum(rstFakt.Fields("RID").Value)

                ' This is a separate recordset so the header row in rstFakt stays readable for the
                ' else branch, which formats its Dato.
                rstJournal = New ADODB.Recordset
                ' Rows are ordered by Dato first and BehDato only breaks ties. FraDato is
                ' therefore the treatment date of the first-registered line, not necessarily the
                ' smallest BehDato.
                rstJournal.Open("SELECT JLinje.Dato, JLinje.BehDato FROM Journal FaktLinje" & _
                                                    " INNER JOIN Journal JLinje ON FaktLinje.TVRID = JLinje.TVRID" & _
                                                    " WHERE (FaktLinje.FaktID = " & FaktID & ") ORDER BY JLinje.Dato, JLinje.BehDato", Con, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)

                ' FraDato and TilDato are class fields and are not reset here. If the invoice has
                ' no joined lines, or no 22000 row, they keep whatever the previous call left in
                ' them.
                If Not rstJournal.EOF Then

                    ' If BehDato is not a date, the range end becomes Date.MinValue, because
                    ' CDate(Nothing) yields the default Date.
                    If IsDate(rstJournal.Fields("BehDato").Value) Then
                        FraDato = rstJournal.Fields("BehDato").Value
                    Else
                        FraDato = CDate(Nothing)
                    End If

                    ' MoveLast needs a scrollable cursor, which is why this recordset is opened as
                    ' a keyset.
                    rstJournal.MoveLast()

                    ' After MoveLast the cursor sits on the last row of the Dato and BehDato
                    ' order, so a single joined line gives FraDato and TilDato the same day.
                    If IsDate(rstJournal.Fields("BehDato").Value) Then
                        TilDato = rstJournal.Fields("BehDato").Value
                    Else
                        TilDato = CDate(Nothing)
                    End If
                    ' Closing here and in the else branch means rstJournal is closed on both paths
                    ' before rstFakt is closed.
                    rstJournal.Close()

                Else
                    Format(rstFakt.Fields("Dato").Value, "mmyy")
                    rstJournal.Close()
                End If

            Else
                ' With no 22000 row for the invoice, the context falls back to the class-level
                ' clinic and workplace IDs.
                WID = pubWID
                CID = pubCID
                Format(Date.Today, "mmyy")

            End If

            ' The header cursor is closed before the variable is rebound, so the keyset opened on
            ' the 22000 row is released rather than left behind.
            rstFakt.Close()
            rstFakt = New ADODB.Recordset
            ' This query runs whether or not the 22000 header row was found. It excludes that
            ' header row, so only the invoice's fee lines are summed.
            rstFakt.Open("SELECT TKassen.RegningType, TKassen.PasFrikortDato, TKassen.RefusjonOrto, Journal.*  FROM TKassen" & _
                         " LEFT JOIN Journal ON Journal.TVRID = TKassen.ID " & _
                         " WHERE FaktID = " & FaktID & " AND Kode NOT IN (22000)" & _
                         " ORDER BY RegningType, RefusjonOrto", Con, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)


            ' blnValidation is True for a line that is not rolled back, and it is set again for
            ' every row before it is tested.
            Dim blnValidation As Boolean
            ' Rows arrive grouped by RegningType and then RefusjonOrto, but every step in the loop
            ' only adds, so the totals do not depend on that order.
            While Not rstFakt.EOF
                ' RolledBackRecord is asked once per fee line with the Journal ID from the joined
                ' row, and a rolled-back line is skipped for every total and for the count.
                If RolledBackRecord(rstFakt.Fields("ID").Value, Nothing) Then
                    blnValidation = False
                Else
                    blnValidation = True
                End If

                If blnValidation = True Then
                    Select Case rstFakt.Fields("Regningtype").Value
                        Case OpusNRefType09.PerioA, OpusNRefType09.PerioB, OpusNRefType09.SAMK, OpusNRefType09.BittF
                            ' For these four categories a non-empty exemption-card date moves the
                            ' fee into TillTotHon2 instead of the category total.
                            If BStr(rstFakt.Fields("PasFrikortDato").Value) <> "" Then
                                ' The fee still reaches TillTotHon below, so an exemption-card
                                ' line of 200 adds 200 to both TillTotHon2 and TillTotHon.
                                TillTotHon2 = TillTotHon2 + BNum(rstFakt.Fields("Hon").Value)
                                If GyldigeRecords Then
                                    TillTotHon4 = TillTotHon4 + BNum(rstFakt.Fields("Hon").Value)
                                End If
                            Else
                                ' The outer case already limits the type to these four values, so
                                ' this inner Select only sends the fee to the matching total.
                                Select Case rstFakt.Fields("Regningtype").Value
                                    Case OpusNRefType09.PerioA
                                        PerioA = PerioA + BNum(rstFakt.Fields("Hon").Value)
                                        If GyldigeRecords Then
                                            MotpostPerioA = MotpostPerioA - BNum(rstFakt.Fields("Hon").Value)
                                        End If
                                    Case OpusNRefType09.PerioB
                                        PerioB = PerioB + BNum(rstFakt.Fields("Hon").Value)
                                        If GyldigeRecords Then
                                            MotpostPerioB = MotpostPerioB - BNum(rstFakt.Fields("Hon").Value)
                                        End If
                                    Case OpusNRefType09.SAMK
                                        SAMK = SAMK + BNum(rstFakt.Fields("Hon").Value)
                                        If GyldigeRecords Then
                                            MotpostSamK = MotpostSamK - BNum(rstFakt.Fields("Hon").Value)
                                        End If
                                    Case OpusNRefType09.BittF
                                        BittF = BittF + BNum(rstFakt.Fields("Hon").Value)
                                        If GyldigeRecords Then
                                            MotpostBittF = MotpostBittF - BNum(rstFakt.Fields("Hon").Value)
                                        End If
                                End Select
                            End If

                        ' Unlike the four types above, SMT and every type after it add to their
                        ' total whether or not PasFrikortDato is filled.
                        Case OpusNRefType09.SMT
                            SMT = SMT + BNum(rstFakt.Fields("Hon").Value)
                            If GyldigeRecords Then
                                MotpostSmtNrA = MotpostSmtNrA - BNum(rstFakt.Fields("Hon").Value)
                            End If
                        Case OpusNRefType09.Yrkesskade
                            YrkesSkade = YrkesSkade + BNum(rstFakt.Fields("Hon").Value)
                            If GyldigeRecords Then
                                MotpostYrkesskade = MotpostYrkesskade - BNum(rstFakt.Fields("Hon").Value)
                            End If
                        Case OpusNRefType09.Krigspensjon
                            Krigspensjon = Krigspensjon + BNum(rstFakt.Fields("Hon").Value)
                            If GyldigeRecords Then
                                MotpostKrigspensjon = MotpostKrigspensjon - BNum(rstFakt.Fields("Hon").Value)
                            End If
                        Case OpusNRefType09.IB
                            IB = IB + BNum(rstFakt.Fields("Hon").Value)
                            If GyldigeRecords Then
                                MotpostIB = MotpostIB - BNum(rstFakt.Fields("Hon").Value)
                            End If
                        Case OpusNRefType09.Kreft
                            Kreft = Kreft + BNum(rstFakt.Fields("Hon").Value)
                            If GyldigeRecords Then
                                MotpostKreft = MotpostKreft - BNum(rstFakt.Fields("Hon").Value)
                            End If
                        Case OpusNRefType09.Bitt
                            ' The Bitt fee is split by RefusjonOrto, and a value outside 1 to 5
                            ' falls through every case without adding to any Bitt total.
                            Select Case BNum(rstFakt.Fields("RefusjonOrto").Value)
                                Case 3 ' Tenner
                                    BittOrtoRadTenner = BittOrtoRadTenner + BNum(rstFakt.Fields("Hon").Value)
                                    If GyldigeRecords Then
                                        MotpostBittTenner = MotpostBittTenner - BNum(rstFakt.Fields("Hon").Value)
                                    End If
                                Case 5 ' Telefon
                                    BittOrtoRadTelefon = BittOrtoRadTelefon + BNum(rstFakt.Fields("Hon").Value)
                                    If GyldigeRecords Then
                                        MotpostBittTelefon = MotpostBittTelefon - BNum(rstFakt.Fields("Hon").Value)
                                    End If
                                Case 2 ' Bandasje/pute
                                    BittOrtoRadBandasje = BittOrtoRadBandasje + BNum(rstFakt.Fields("Hon").Value)
                                    If GyldigeRecords Then
                                        MotpostBittBandasje = MotpostBittBandasje - BNum(rstFakt.Fields("Hon").Value)
                                    End If
                                Case 4 ' Proteser
                                    BittOrtoRadProtese = BittOrtoRadProtese + BNum(rstFakt.Fields("Hon").Value)
                                    If GyldigeRecords Then
                                        MotpostBittProtese = MotpostBittProtese - BNum(rstFakt.Fields("Hon").Value)
                                    End If
                                Case 1 ' Annet
                                    BittOrtoRadAndre = BittOrtoRadAndre + BNum(rstFakt.Fields("Hon").Value)
                                    If GyldigeRecords Then
                                        MotpostBittAndre = MotpostBittAndre - BNum(rstFakt.Fields("Hon").Value)
                                    End If
                            End Select
                        Case OpusNRefType09.TUF
                            TUF = TUF + BNum(rstFakt.Fields("Hon").Value)
                            If GyldigeRecords Then
                                MotpostTUF = MotpostTUF - BNum(rstFakt.Fields("Hon").Value)
                            End If
                        Case OpusNRefType09.LKGSpalte
                            LKGSpalte = LKGSpalte + BNum(rstFakt.Fields("Hon").Value)
                            If GyldigeRecords Then
                                MotpostLKGSpalte = MotpostLKGSpalte - BNum(rstFakt.Fields("Hon").Value)
                            End If
                        Case OpusNRefType09.TannskadeB
                            TannskadeB = TannskadeB + BNum(rstFakt.Fields("Hon").Value)
                            If GyldigeRecords Then
                                MotpostTannskadeB = MotpostTannskadeB - BNum(rstFakt.Fields("Hon").Value)
                            End If
                        Case OpusNRefType09.Attrisjon
                            Attrisjon = Attrisjon + BNum(rstFakt.Fields("Hon").Value)
                            If GyldigeRecords Then
                                MotpostAttrisjon = MotpostAttrisjon - BNum(rstFakt.Fields("Hon").Value)
                            End If
                        Case OpusNRefType09.Hypo
                            Hypo = Hypo + BNum(rstFakt.Fields("Hon").Value)
                            If GyldigeRecords Then
                                MotpostHypo = MotpostHypo - BNum(rstFakt.Fields("Hon").Value)
                            End If
                        Case OpusNRefType09.Allergi
                            Allergi = Allergi + BNum(rstFakt.Fields("Hon").Value)
                            If GyldigeRecords Then
                                MotpostAllergi = MotpostAllergi - BNum(rstFakt.Fields("Hon").Value)
                            End If
                        Case OpusNRefType09.TannskadeA
                            TannskadeA = TannskadeA + BNum(rstFakt.Fields("Hon").Value)
                            If GyldigeRecords Then
                                MotpostTannskadeA = MotpostTannskadeA - BNum(rstFakt.Fields("Hon").Value)
                            End If
                        Case OpusNRefType09.MEvne
                            MEvne = MEvne + BNum(rstFakt.Fields("Hon").Value)
                            If GyldigeRecords Then
                                MotpostMEvne = MotpostMEvne - BNum(rstFakt.Fields("Hon").Value)
                            End If
                        Case OpusNRefType09.ErklYrkesskade
                            ErklYrkesskade = ErklYrkesskade + BNum(rstFakt.Fields("Hon").Value)
                            If GyldigeRecords Then
                                MotpostErklYrkesskade = MotpostErklYrkesskade - BNum(rstFakt.Fields("Hon").Value)
                            End If
                        Case OpusNRefType09.RøntgenLege
                            RøntgenLege = RøntgenLege + BNum(rstFakt.Fields("Hon").Value)
                            If GyldigeRecords Then
                                MotpostRøntgenLege = MotpostRøntgenLege - BNum(rstFakt.Fields("Hon").Value)
                            End If
                    End Select
                    ' The total and the count take every active line, whatever its category.
                    ' Active lines of 400, 250 and 100 with one more line rolled back give
                    ' TillTotHon 750 and I 3.
                    If Not GyldigeRecords Then
                        TillTotHon = TillTotHon + BNum(rstFakt.Fields("Hon").Value)
                        I = I + 1
                    End If
                End If
                ' MoveNext sits outside the validation test, so rolled-back rows are stepped past
                ' too, and without it the loop would never end.
                rstFakt.MoveNext()
            End While


            ' The fee-line cursor is closed and the reference dropped before the invoice number
            ' lookup runs its own query.
            rstFakt.Close()
            rstFakt = Nothing

            ' The invoice number is the No column of the Betaling row whose ID equals FaktID,
            ' turned into a string by BStr.
            FakturaID = BStr(sqlGet("SELECT [No] FROM Betaling WHERE ID = " & FaktID, True, Nothing))

        End If

        ' Lets pending Windows Forms messages run before the claim is built, so UI events can fire
        ' in the middle of this call.
        System.Windows.Forms.Application.DoEvents()

        ' CreateBehandlerKrav runs even when FaktID is not positive, and it takes an empty first
        ' argument and the class field bankAccount.
        BehandlerKrav.CreateBehandlerKrav("", bankAccount)

        ' AddKrav gets the active line count, the fee total and the currency, for example 3, 750
        ' and NOK, and when FaktID is not positive it gets 0 and 0.
        BehandlerKrav.AddKrav(I, TillTotHon, "NOK")

        ' Return leaves before the ErrorHandler label, so on success the handler is returned and
        ' Err.Clear is not reached.
        Return BehandlerKrav


' Any runtime error jumps here and the error is cleared. The function then ends without a Return,
' so the caller gets Nothing instead of BehandlerKrav and must check for it.
ErrorHandler:

        ' The error number and description are discarded without any message, so the caller sees
        ' only the Nothing result and not the cause.
        Err.Clear()

    End Function


End Class
End Namespace
