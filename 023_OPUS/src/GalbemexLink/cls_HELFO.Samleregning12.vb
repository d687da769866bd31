' Builds a collective claim for one invoice. It reads the invoice's journal transactions through
' ADODB recordsets on the shared connection, adds each honorarium to running totals by refund
' type, and registers a single claim line on the message handler. The method first looks up the
' invoice header row (Kode 22000) to get ids and the date range. It then walks the invoice lines
' and skips rolled-back transactions. It finishes by creating the claim with the class's bank
' account and product details and adding the line count and net honorarium in NOK.
Option Strict Off
Option Explicit On
Imports System.Data.SqlClient
Imports ADODB
Imports VB = Microsoft.VisualBasic
Imports System.Xml.XPath
Imports CoreEntities.Business.Helpers
Imports BusinessData = CoreEntities.Business
Imports BusinessEnums = CoreEntities.Business.Enums
Imports System.IO
Imports Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.FS05
Imports Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1
Imports Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Edifact
Imports Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.BehandlerKrav
Imports OPUS.UI.Metadata
Imports OPUS.UI.General
Imports BusinessKonst = Opus.Kernel.Constants

Namespace GalbemexLink
Partial Public Class cls_HELFO

    ''' <summary>
    ''' Returns the same handler it was given, after CreateBehandlerKrav and AddKrav have run on it.
    ''' If any step raises an error, the handler at the end closes whatever recordsets are open and
    ''' exits without a Return, so the caller gets Nothing instead of the handler. PrintRpt,
    ''' InsuranceSystem, TOCnode and EDI do not affect the result.
    ''' </summary>
    Public Function SkrivNoSamleregning12(ByVal BehandlerKrav As Messages.BehandlerKrav.BehandlerKravHandler,
                                      ByVal FaktID As Long,
                                      ByVal InsuranceSystem As OpusNInsuranceSystem,
                                      ByVal PrintRpt As Boolean,
                                      Optional ByVal TOCnode As String = "",
                                      Optional EDI As Boolean = False) As Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.BehandlerKrav.BehandlerKravHandler
        Dim BehandlerFnr As Double
        Dim BehandlerTlf As String
        Dim Konto As String
        Dim DATA As ADODB.Recordset
        Dim PrimaryKey As String
        Dim SQL As String
        Dim PasientID As Long
        Dim FolketrygKap As Integer
        Dim SamlerefNum As Integer
        Dim Fil As StreamWriter
        Dim LastUsed, Container As String
        ' Each category has a SamHon sum that grows with every matching honorarium, and an NSamHon
        ' twin that is reduced by the same amount only while PAT is True.
        Dim SamHonY, NSamHonY As Double
        Dim SamHonAT, NSamHonAT As Double
        Dim SamHonAB, NSamHonAB As Double
        Dim SamHonAC, NSamHonAC As Double
        Dim SamHonAD, NSamHonAD As Double
        Dim SamHonP, NSamHonP As Double
        Dim SamHonTA, NSamHonTA As Double
        Dim SamHonTF, NSamHonTF As Double
        Dim SamHonL, NSamHonL As Double
        Dim SamHonPC, NSamHonPC As Double
        Dim SamHonPD, NSamHonPD As Double
        Dim SamHonPE, NSamHonPE As Double
        Dim SamHonPG, NSamHonPG As Double
        Dim SamHonPH, NSamHonPH As Double
        Dim SamHonPK, NSamHonPK As Double
        Dim SamHonPL, NSamHonPL As Double
        Dim SamHonPM, NSamHonPM As Double
        Dim SamHonPQ, NSamHonPQ As Double
        Dim SamHonPS, NSamHonPS As Double
        Dim SamHonPT, NSamHonPT As Double
        Dim SamHonPU, NSamHonPU As Double
        Dim SamHonPV, NSamHonPV As Double
        Dim SamHonPW, NSamHonPW As Double
        Dim SamHonPX As Double
        Dim SamHonPY As Double, NSamHonPY As Double
        Dim SamHonAP, NSamHonAP As Double
        Dim SamHon, NSamHon As Double
        Dim LinjeTotal As Long
        Dim J, I As Long
        Dim Dato As String, StartDato, StopDato As Date
        Dim Pasient, TKassen As ADODB.Recordset
        Dim OldTKasseID, OldRegningtype As Integer
        Dim LegeOgs As ADODB.Recordset
        Dim KringSykdom As Byte
        Dim DNBInfo As Objects.SystemInfo
        Dim SQLx As String
        Dim Type As Integer
        Dim Combo As String
        Dim Register As ADODB.Recordset
        Dim SamTotal As Double
        Dim Legekontakt As String
        Dim Totalt As Double
        Dim faktnummer As String
        Dim KID As String
        Dim ValutaDato As Date
        Dim HonorarNetto As Double
        ' Helfritak collects honorarium for PerioA, PerioB, SAMK and BittF lines that carry a
        ' free-card date, so those amounts bypass the per-category sums.
        Dim Helfritak, HelfritakIB, HelfritakKR, HelfritakPI As Double
        Dim HelIB, HelKR, HelPI As Double
        Dim PAT As Boolean
        Dim Journal, JournalLinje, InnbetalingsNr As ADODB.Recordset
        Dim TotalInnbetaltBel, FordelBel As Double
        Dim Epost As String
        Dim stLegeinfo As Legeinfo
        Dim BID, RID As Long
        Dim VirksomhetID, BehandlerID As Long

        ' Any runtime error from here on jumps to VBErrorHandler, which closes the recordsets and
        ' returns Nothing.
        On Error GoTo VBErrorHandler

        'Hvis faktid er 0 vil ingen regning bli skrevet
        If FaktID > 0 Then

            'Finn kode og navn til rekvirent
            SQL = "SELECT BID, RID, Dato FROM Journal WHERE Kode = 22000 AND FaktID = " & FaktID
            ' The Kode 22000 row is the invoice header for FaktID; the line query further down
            ' leaves it out with NOT IN (22000), so it is never counted as a line.
            Journal = New ADODB.Recordset
            Journal.Open(SQL, Con, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
            ' With a header row, the requester ids come from it; without one, the ids fall back to
            ' the current session's pubWID and pubCID.
            If Journal.EOF = False Then
                BID = BNum(Journal("BID").Value)
                RID = BNum(Journal("RID").Value)

                'Finn start- og sluttdato
                SQL = "SELECT JLinje.Dato, JLinje.BehDato FROM Journal FaktLinje " & _
                      "INNER JOIN Journal JLinje ON FaktLinje.TVRID = JLinje.TVRID " & _
                      "WHERE (FaktLinje.FaktID = " & FaktID & ") ORDER BY JLinje.Dato, JLinje.BehDato"
                ' Lines are joined to their journal entries through TVRID and sorted by Dato then
                ' BehDato, so the first row holds the earliest treatment and the last row the
                ' latest.
                JournalLinje = New ADODB.Recordset
                JournalLinje.Open(SQL, Con, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
                If JournalLinje.EOF = False Then
                    ' FraDato and TilDato are not declared here, so they are class-level state
                    ' that other members of cls_HELFO can read. A BehDato that is not a date
                    ' resets the field to Nothing, which for a Date is its default value.
                    If IsDate(JournalLinje("BehDato").Value) Then
                        FraDato = CDate(JournalLinje("BehDato").Value)
                    Else
                        FraDato = Nothing
                    End If
                    ' MoveLast needs a scrollable cursor; the keyset cursor opened above provides
                    ' one. With a single line, FraDato and TilDato come from the same row.
                    JournalLinje.MoveLast()
                    If IsDate(JournalLinje("BehDato").Value) Then
                        TilDato = CDate(JournalLinje("BehDato").Value)
                    Else
                        TilDato = Nothing
                    End If
                    JournalLinje.Close()
                Else
                    ' When the header has no linked lines, no date range is set; instead Dato
                    ' holds the header date formatted with the "mmyy" pattern.
                    Dato = Format(Journal("Dato").Value, "mmyy")
                    JournalLinje.Close()
                End If
            Else
                'Virksomhet og behandler
                VirksomhetID = pubWID
                BehandlerID = pubCID

                ' Without a header row, Dato is built from today's date with the same "mmyy"
                ' pattern.
                Dato = Format(Date.Today, "mmyy")

            End If
            Journal.Close()

            'Åpnes for gjennomgang av alle transer på fakturaen. Kast ut alt som er feilført
            SQL = "SELECT TKassen.RegningType, TKassen.PasFrikortDato, TKassen.RefusjonOrto, Journal.*  " & _
                "FROM TKassen LEFT JOIN Journal ON Journal.TVRID = TKassen.ID WHERE FaktID = " & FaktID & " AND Kode NOT IN (22000) ORDER BY RegningType, RefusjonOrto"
            ' Each row pairs the TKassen refund fields (RegningType, PasFrikortDato, RefusjonOrto)
            ' with every journal column. Because of the sort order, rows of the same refund type
            ' come one after another.
            Pasient = New ADODB.Recordset
            Pasient.Open(SQL, Con, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)

            While Pasient.EOF = False


                'Sjekker at feilførte transer ikke tas med
                If RolledBackRecord(Pasient("ID").Value, Nothing) = False Then

                    ' Chooses the running total by refund type. Some totals are shared: SAMK and
                    ' Krigspensjon both add to SamHonAB, PerioA and IB to SamHonAC, and PerioB and
                    ' Kreft to SamHonAD. For example, 500 on a PerioA line without a free card
                    ' plus 300 on an IB line gives SamHonAC = 800.
                    Select Case Pasient("Regningtype").Value
                        Case OpusNRefType09.PerioA, OpusNRefType09.PerioB, OpusNRefType09.SAMK, OpusNRefType09.BittF
                            ' A non-empty free-card date sends the whole honorarium to Helfritak;
                            ' only lines without one reach the per-type sums below.
                            If BStr(Pasient("PasFrikortDato").Value) <> "" Then
                                Helfritak = Helfritak + BNum(Pasient("Hon").Value)
                                If PAT = True Then
                                    HelPI = HelPI + BNum(Pasient("Hon").Value)
                                End If
                            Else
                                Select Case Pasient("Regningtype").Value
                                    Case OpusNRefType09.PerioA
                                        SamHonAC = SamHonAC + BNum(Pasient("Hon").Value)
                                        If PAT = True Then
                                            NSamHonAC = NSamHonAC - BNum(Pasient("Hon").Value)
                                        End If

                                    Case OpusNRefType09.PerioB
                                        SamHonAD = SamHonAD + BNum(Pasient("Hon").Value)
                                        If PAT = True Then
                                            NSamHonAD = NSamHonAD - BNum(Pasient("Hon").Value)
                                        End If
                                    Case OpusNRefType09.SAMK
                                        SamHonAB = SamHonAB + BNum(Pasient("Hon").Value)
                                        If PAT = True Then
                                            NSamHonAB = NSamHonAB - BNum(Pasient("Hon").Value)
                                        End If
                                    Case OpusNRefType09.BittF
                                        SamHon = SamHon + BNum(Pasient("Hon").Value)
                                        If PAT = True Then
                                            NSamHon = NSamHon - BNum(Pasient("Hon").Value)
                                        End If
                                End Select
                            End If
                        Case OpusNRefType09.SMT
                            SamHonY = SamHonY + BNum(Pasient("Hon").Value)
                            If PAT = True Then NSamHonY = NSamHonY - BNum(Pasient("Hon").Value)
                        Case OpusNRefType09.Yrkesskade
                            SamHonAT = SamHonAT + BNum(Pasient("Hon").Value)
                            If PAT = True Then NSamHonAT = NSamHonAT - BNum(Pasient("Hon").Value)
                        Case OpusNRefType09.Krigspensjon
                            SamHonAB = SamHonAB + BNum(Pasient("Hon").Value)
                            If PAT = True Then NSamHonAB = NSamHonAB - BNum(Pasient("Hon").Value)
                        Case OpusNRefType09.IB
                            SamHonAC = SamHonAC + BNum(Pasient("Hon").Value)
                            If PAT = True Then NSamHonAC = NSamHonAC - BNum(Pasient("Hon").Value)
                        Case OpusNRefType09.Kreft
                            SamHonAD = SamHonAD + BNum(Pasient("Hon").Value)
                            If PAT = True Then NSamHonAD = NSamHonAD - BNum(Pasient("Hon").Value)
                        Case OpusNRefType09.Bitt
                            ' Bitt lines are split further by RefusjonOrto: 1 to PH, 2 to PE, 3 to
                            ' PC, 4 to PG and 5 to PD. Any other value adds to no category, but
                            ' the line still counts toward the net total below.
                            Select Case BNum(Pasient("RefusjonOrto").Value)
                                Case 3
                                    SamHonPC = SamHonPC + BNum(Pasient("Hon").Value)
                                    If PAT = True Then NSamHonPC = NSamHonPC - BNum(Pasient("Hon").Value)
                                Case 5
                                    SamHonPD = SamHonPD + BNum(Pasient("Hon").Value)
                                    If PAT = True Then NSamHonPD = NSamHonPD - BNum(Pasient("Hon").Value)
                                Case 2
                                    SamHonPE = SamHonPE + BNum(Pasient("Hon").Value)
                                    If PAT = True Then NSamHonPE = NSamHonPE - BNum(Pasient("Hon").Value)
                                Case 4
                                    SamHonPG = SamHonPG + BNum(Pasient("Hon").Value)
                                    If PAT = True Then NSamHonPG = NSamHonPG - BNum(Pasient("Hon").Value)
                                Case 1
                                    SamHonPH = SamHonPH + BNum(Pasient("Hon").Value)
                                    If PAT = True Then NSamHonPH = NSamHonPH - BNum(Pasient("Hon").Value)
                            End Select

                        Case OpusNRefType09.TUF
                            SamHonAP = SamHonAP + BNum(Pasient("Hon").Value)
                            If PAT = True Then NSamHonAP = NSamHonAP - BNum(Pasient("Hon").Value)

                        Case OpusNRefType09.LKGSpalte
                            SamHonPK = SamHonPK + BNum(Pasient("Hon").Value)
                            If PAT = True Then NSamHonPK = NSamHonPK - BNum(Pasient("Hon").Value)
                        Case OpusNRefType09.TannskadeB
                            SamHonPT = SamHonPT + BNum(Pasient("Hon").Value)
                            If PAT = True Then NSamHonPT = NSamHonPT - BNum(Pasient("Hon").Value)
                        Case OpusNRefType09.Attrisjon
                            SamHonPM = SamHonPM + BNum(Pasient("Hon").Value)
                            If PAT = True Then NSamHonPM = NSamHonPM - BNum(Pasient("Hon").Value)
                        Case OpusNRefType09.Hypo
                            SamHonPL = SamHonPL + BNum(Pasient("Hon").Value)
                            If PAT = True Then NSamHonPL = NSamHonPL - BNum(Pasient("Hon").Value)
                        Case OpusNRefType09.Allergi
                            SamHonPQ = SamHonPQ + BNum(Pasient("Hon").Value)
                            If PAT = True Then NSamHonPQ = NSamHonPQ - BNum(Pasient("Hon").Value)
                        Case OpusNRefType09.TannskadeA
                            SamHonPS = SamHonPS + BNum(Pasient("Hon").Value)
                            If PAT = True Then NSamHonPS = NSamHonPS - BNum(Pasient("Hon").Value)
                        Case OpusNRefType09.MEvne
                            SamHonPU = SamHonPU + BNum(Pasient("Hon").Value)
                            If PAT = True Then NSamHonPU = NSamHonPU - BNum(Pasient("Hon").Value)
                        Case OpusNRefType09.ErklYrkesskade
                            SamHonPV = SamHonPV + BNum(Pasient("Hon").Value)
                            If PAT = True Then NSamHonPV = NSamHonPV - BNum(Pasient("Hon").Value)
                        Case OpusNRefType09.RøntgenLege
                            SamHonPW = SamHonPW + BNum(Pasient("Hon").Value)
                            If PAT = True Then NSamHonPW = NSamHonPW - BNum(Pasient("Hon").Value)
                    End Select
                    ' This runs for every line that is not rolled back, whatever its refund type,
                    ' including types with no matching Case. For example, three lines of 400, 250
                    ' and 350 give LinjeTotal = 3 and HonorarNetto = 1000.
                    If Not PAT Then
                        HonorarNetto = HonorarNetto + BNum(Pasient("Hon").Value)
                        LinjeTotal = LinjeTotal + 1 'Finner antall transer som går i samleregning
                    End If
                    'Legger inn økende samlet honorarsum
                End If
                ' Every row, including one skipped as rolled back, must advance the cursor;
                ' otherwise the While loop never reaches EOF.
                Pasient.MoveNext()
            End While
            ' Releasing the recordset here means the error handler's Pasient check sees Nothing if
            ' a later step fails.
            Pasient.Close()
            Pasient = Nothing ' Ferdig med alle transer på fakturaen

            ' faktnummer is the invoice number stored in Betaling for this FaktID; it is not
            ' passed to the handler below.
            faktnummer = BStr(sqlGet("SELECT [No] FROM Betaling WHERE ID = " & FaktID, True, Nothing))
        End If 'faktID    

        ' Lets pending window messages be processed before the claim message is built, keeping the
        ' UI responsive after the database work.
        Application.DoEvents()

        ' The claim is created even when FaktID is 0 or less. In that case no query runs, so it
        ' gets zero lines and a zero amount. bankAccount is a class member, not a parameter, so it
        ' must be set before this method is called.
        BehandlerKrav.CreateBehandlerKrav("",
                               bankAccount,
                               System.Windows.Forms.Application.ProductName.ToString,
                               System.Windows.Forms.Application.ProductVersion.ToString)

        ' A single claim entry holds the count and the sum of all counted lines, always in NOK.
        ' For example, FaktID = 0 yields AddKrav(0, 0, "NOK").
        BehandlerKrav.AddKrav(LinjeTotal, HonorarNetto, "NOK")

        Return BehandlerKrav

' Reached only through On Error. The error is cleared so it does not propagate, and each recordset
' is closed only if it exists and is still open, because the failure may come before or after any
' of them is opened or closed.
VBErrorHandler:
        VB.Err.Clear()
        If Not Journal Is Nothing AndAlso Journal.State = ObjectStateEnum.adStateOpen Then Journal.Close()
        If Not JournalLinje Is Nothing AndAlso JournalLinje.State = ObjectStateEnum.adStateOpen Then JournalLinje.Close()
        If Not Pasient Is Nothing AndAlso Pasient.State = ObjectStateEnum.adStateOpen Then Pasient.Close()
        ' Exits without setting a return value, so the function returns Nothing; callers must
        ' check for it before using the handler.
        Exit Function

    End Function

End Class
End Namespace
