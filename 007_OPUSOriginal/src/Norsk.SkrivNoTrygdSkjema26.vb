Imports System.Math
Imports System.Drawing
Imports System.Windows.Forms
Imports System.Collections.Generic
Imports ADODB
Imports Microsoft.VisualBasic.Compatibility
Imports Opus.DataAccess

Imports DataDynamics.ActiveReports.Document.Drawing
Imports Opus.Helfo
Imports Opus.Helfo.Data

Imports OPUS.Original.ExtensionMethods
Imports Opus.Common.Data
Imports OPUS.UI.General
Imports DataDynamics.ActiveReports
Imports DataDynamics.ActiveReports.Document
Imports DataDynamics.ActiveReports.Toc


Imports Opus.DomainObjects.Setting

Partial Public Module Norsk



    ''' <summary>
    ''' Builds the refund claim for the bill behind journal row jrID. It returns the report and
    ''' prints it when PrintRpt is set. bForce changes which parts are built, and TOCItem goes into
    ''' Detail.Tag.
    ''' </summary>
    Public Function SkrivNoTrygdSkjema26(ByVal jrID As Integer, ByVal PrintRpt As Boolean, Optional ByVal bForce As Boolean = False, Optional ByVal TOCItem As String = "") As DataDynamics.ActiveReports.ActiveReport
        ' Any runtime error raised in this function jumps to ErrorHandler at the end instead of
        ' reaching the caller. This includes a failed query, a date that will not parse, and an
        ' index past an array's bound.
        On Error GoTo ErrorHandler
        Dim teSQL As String
        Dim n As Integer
        Dim i As Long
        Dim tID As Long
        Dim Rs As ADODB.Recordset
        Dim TidlBehData As Boolean
        Dim teRp201 As rptNoTRefusjon201
        Dim teRp202 As rptNoTRefusjon202
        Dim Cnt As Integer
        Dim eCnt As Integer
        Dim ePrintCnt As Integer
        Dim TotItems As Long
        Dim PerPage As Integer
        ' These parallel arrays hold one form line each, all indexed by the same i. They store
        ' amounts as strings so a column can be blanked with an empty string, and the amounts are
        ' read back through BNum wherever they are added or compared.
        Dim BehandlingDato() As String
        Dim TandNummer() As String
        Dim Takst() As String
        Dim Honorar() As String
        Dim GodKjentHon() As String
        Dim PasAndel() As String
        Dim PasAntall() As String
        ' These sum the approved amounts, the patient shares and the fees over all lines. The
        ' first two are reset before the line loop, while TotalHon starts from its default of 0.
        Dim TotalRefundert As Decimal
        Dim TotalEgenandel As Decimal
        Dim TotalHon As Decimal

        ' These header values start as empty strings, so the blank form built when jrID is 0 gets
        ' empty labels.
        Dim PName As String = ""
        Dim PIDNumber As String = ""
        Dim PAddr As String = ""
        Dim Diagnose As String = ""
        Dim DiagnoseKode As String = ""
        Dim TidlBehDatoStr As String = ""
        Dim TidlForhandlerStr As String = ""
        Dim BehStart As Integer
        Dim BehDato As String = ""
        Dim Forhandler As String = ""
        Dim FKNr As String = ""
        Dim ForAdr1 As String = ""
        Dim ForPost As String = ""
        Dim SumEgenandelFaktura As String = ""
        ' sLopNr starts at "0", so CLng(sLopNr) gives 0 for the report IDs on the blank-form path.
        Dim sLopNr As String = "0"
        Dim BankKTO As String = ""
        Dim FirstName As String = ""

        Dim glListedSmtCode As String
        Dim GodkjentFKort As Boolean
        Dim DirektOpp As Boolean = False
        ' TypeReg holds the bill's category from Regningtype. Inside the line loop it is switched
        ' row by row, and after the loop it is restored from BillType.
        Dim TypeReg As OpusNRefType15
        Dim bNPRT As Boolean = False
        Dim bPrint As Boolean = False
        Dim bBittJa As Boolean
        Dim xKjent1 As Boolean
        Dim xKjent2 As Integer
        Dim xTennerTann As String = ""
        Dim xVedtakDato As String
        Dim xTilsagnDato As Boolean
        Dim xDelOppgjorInnevaerende As Boolean
        Dim xDelOppgjorenr As String
        Dim xTannlegeHPR As String = ""
        Dim xMerknad As String

        ' The return value starts as an empty report, so both the error handler and the early exit
        ' taken when neither copy is built hand back a report that is not Nothing.
        SkrivNoTrygdSkjema26 = New DataDynamics.ActiveReports.ActiveReport
        ' A jrID of 0 or below skips every query and goes straight to the blank form in the Else
        ' branch.
        If jrID > 0 Then
            Rs = New Recordset
            ' The WHERE on Journal.ID means a patient row is returned only when a matching journal
            ' row exists.
            teSQL = "SELECT Patient.* FROM Patient LEFT JOIN Journal ON Patient.ActorID = Journal.PID WHERE Journal.ID = " & jrID
            ' Only the first returned row is read. If the journal row has no patient, every
            ' patient label stays empty.
            Rs.Open(teSQL, AdoCon, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)
            If Not Rs.EOF Then
                PName = DataKonv.IkkeNull(Rs.Fields("Lastname").Value) & ", " & DataKonv.IkkeNull(Rs.Fields("Firstname").Value)
                ' This is the birth date as six digits (ddmmyy), a space, then PersonalNo.
                PIDNumber = VB6.Format(DataKonv.IkkeNull(Rs.Fields("BirthDate").Value), "ddmmyy") & " " & DataKonv.IkkeNull(Rs.Fields("PersonalNo").Value)
                ' The address line joins Address1, PostalCode and City, with a single space
                ' between each.
                PAddr = DataKonv.IkkeNull(Rs.Fields("Address1").Value) & " " & DataKonv.IkkeNull(Rs.Fields("PostalCode").Value) & " " & Rs.Fields("City").Value
                ' The municipality is looked up by its code when MunicipalityCode is filled, and
                ' by postal code otherwise.
                If Not IsDBNull(Rs.Fields("MunicipalityCode").Value) Then
                    KommNavnAvKommnr(Rs.Fields("MunicipalityCode").Value)
                Else
                    KommNavnAvPostnr(DataKonv.IkkeNull(Rs.Fields("PostalCode").Value))
                End If
            End If
            ' The same Recordset variable serves every query, so it is closed and replaced before
            ' the next Open.
            Rs.Close()
            Rs = New Recordset
            ' This reads the claim row that the journal row points to through TVRID. It also reads
            ' the journal's BID and RID, which load the dentist, and Dato, which becomes the form
            ' date.
            teSQL = "SELECT TKassen.*, Journal.BID, Journal.RID, Journal.Dato FROM TKassen LEFT JOIN Journal ON TKassen.ID = Journal.TVRID WHERE Journal.ID = " & jrID
            Rs.Open(teSQL, AdoCon, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)
            If Not Rs.EOF Then
                ' If no claim row is found, tID stays 0 and no line is read below.
                tID = DataKonv.IkkeNullTall(Rs.Fields("ID").Value)
                ' BehDato is printed as the form date on every line page of both copies.
                BehDato = VB6.Format(DataKonv.IkkeNull(Rs.Fields("Dato").Value), "Short Date")
                ' This loads the dentist into WkrPrint. The name, phone, address and HPR fields on
                ' both parts read from it.
                UpgradeSupport.WkrPrint.IniWorker(Rs.Fields("BID").Value, Rs.Fields("RID").Value)
                Forhandler = UpgradeSupport.WkrPrint.WkrFullName
                ' The phone line gets its "Tlf: " prefix only when Tel1 is filled; otherwise FKNr
                ' stays empty.
                If UpgradeSupport.WkrPrint.Tel1 <> "" Then
                    FKNr = "Tlf: " & UpgradeSupport.WkrPrint.Tel1
                End If
                ' Adr1 and Adr2 are joined with ", " when both are filled, and either one is used
                ' alone when the other is empty. ForAdr1 stays empty when both are empty.
                If UpgradeSupport.WkrPrint.Adr1 <> "" Then
                    ForAdr1 = UpgradeSupport.WkrPrint.Adr1
                    If UpgradeSupport.WkrPrint.Adr2 <> "" Then
                        ForAdr1 = UpgradeSupport.WkrPrint.Adr1 & ", " & UpgradeSupport.WkrPrint.Adr2
                    End If
                ElseIf UpgradeSupport.WkrPrint.Adr2 <> "" Then
                    ForAdr1 = UpgradeSupport.WkrPrint.Adr2
                End If
                ' ForPost is set even when both parts are empty, in which case it holds a single
                ' space.
                ForPost = UpgradeSupport.WkrPrint.PostNo & " " & UpgradeSupport.WkrPrint.PostAdr
                ' The diagnosis text and the ICD-10 code are copied from the claim row and shown
                ' on the header page of both copies.
                Diagnose = DataKonv.IkkeNull(Rs.Fields("PasDiagnose").Value)
                DiagnoseKode = DataKonv.IkkeNull(Rs.Fields("PasICD10").Value)
                TidlBehData = Rs.Fields("NyPasient").Value
                TidlForhandlerStr = DataKonv.IkkeNull(Rs.Fields("PasForrigeTannlege").Value)
                ' A frikort counts as approved whenever its date is filled in. This flag steers
                ' the refund rules, the totals and which parts are built.
                TidlBehDatoStr = DataKonv.IkkeNull(Rs.Fields("PasFrikortDato").Value)
                If TidlBehDatoStr <> "" Then
                    GodkjentFKort = True
                End If
                ' PasFrikortTrygdekontor fills the Issued-by label on the header page, next to the
                ' frikort date.
                BankKTO = DataKonv.IkkeNull(Rs.Fields("PasFrikortTrygdekontor").Value)
                ' DirektOpp chooses FKHon over FKHon1 in many of the amount rules below. It also
                ' ticks the direct-settlement Ja or Nei box on each line page.
                DirektOpp = Rs.Fields("DirekteOppgjor").Value

                FirstName = NoRefTypeLangTekst15(CType(DataKonv.IkkeNullTall(Rs.Fields("Regningtype").Value), OpusNRefType15))
                ' Rettighet ticks Image35 when true and Image36 when false, on the header page of
                ' both copies.
                xKjent1 = Rs.Fields("Rettighet").Value
                ' The converted category drives the amount rules, the totals, the ticked boxes and
                ' which money column is printed.
                TypeReg = BNum(Rs.Fields("Regningtype").Value)
                ' RefusjonOrto is kept as a number. For Bitt it selects one of five boxes, and for
                ' BittF the values 100 and 0 switch the amounts, the columns and the total box.
                xKjent2 = BNum(Rs.Fields("RefusjonOrto").Value)
                ' The listed code is printed only for the sMT category.
                glListedSmtCode = Rs.Fields("Sykdomslistepunkt").Value

                ' For Bitt, only RefusjonOrto values 4 and 5 set bBittJa. This decides whether
                ' Image33 or Image34 is ticked.
                If TypeReg = OpusNRefType15.Bitt Then
                    FirstName = FirstName & " - " & SettRefProsent(CType(DataKonv.IkkeNullTall(Rs.Fields("RefusjonOrto").Value), OpusNRefusion)) & "%"
                    If xKjent2 = 4 Or xKjent2 = 5 Then bBittJa = True Else bBittJa = False
                Else
                    bBittJa = False
                End If
                If TypeReg = OpusNRefType15.YrkesSkade Then
                    ' The decision date is read only for YrkesSkade, and only when TilsagnDato
                    ' holds a valid date. Otherwise xVedtakDato is left unset.
                    If IsDate(Rs.Fields("TilsagnDato").Value) Then
                        xVedtakDato = Format(Rs.Fields("TilsagnDato").Value, "Short Date").ToString
                    End If
                End If

                xTilsagnDato = Rs.Fields("DirekteGiro").Value
                ' The HPR number on the header page comes from the claim row, while the line pages
                ' take ProviderID from WkrPrint.
                xTannlegeHPR = BStr(Rs.Fields("HPR").Value)

                ' Only a partial settlement number above 0 with no final invoice marks the current
                ' bill as a partial settlement.
                If BNum(Rs.Fields("DelOppgjorNr").Value) > 0 Then
                    ' For example, DelOppgjorNr 2 with Sluttregning 0 ticks the partial-settlement
                    ' Ja box on each line page, while DelOppgjorNr 2 with Sluttregning 1 ticks the
                    ' Nei box.
                    If BNum(Rs.Fields("Sluttregning").Value) = 0 Then
                        xDelOppgjorInnevaerende = True
                    Else
                        xDelOppgjorInnevaerende = False
                    End If
                    xDelOppgjorenr = BStr(Rs.Fields("DelOppgjorNr").Value)
                Else
                    xDelOppgjorInnevaerende = False
                End If

                If TypeReg = OpusNRefType15.YrkesSkade Then
                    ' The teeth text is read only for YrkesSkade and is printed beside the
                    ' decision date.
                    xTennerTann = BStr(Rs.Fields("Tenner").Value)
                End If

                xMerknad = BStr(Rs.Fields("Merknad").Value)
            End If
            ' This filter must match the row query at 187. The arrays are sized from this count,
            ' and any extra row would index past them and jump to the error handler.
            teSQL = "SELECT COUNT(*) FROM Journal WHERE Journal.TVRID = " & tID & " AND Kode NOT IN (32000,32001,22400)"
            ' The count leaves out codes 32000, 32001 and 22400, as the row query does. From it
            ' come the array sizes, the number of line pages and the last index printed.
            TotItems = sqlGet(teSQL, True, Nothing)
            ' One part-two page holds 16 lines. For example, 35 lines give Ceiling(35 / 16) = 3
            ' pages of 16, 16 and 3 lines. With zero lines, eCnt is 0 and no part-two page is
            ' built.
            eCnt = CInt(Math.Ceiling(TotItems / 16))
            ' ePrintCnt is the last array index written to the line pages. It stays 0 on the
            ' blank-form path.
            ePrintCnt = TotItems
            ' The arrays are used from index 1, so slot 0 stays empty. ReDim(TotItems) gives
            ' TotItems + 1 slots, which covers 1 to TotItems.
            ReDim BehandlingDato(TotItems)
            ReDim TandNummer(TotItems)
            Dim Behanlding(TotItems) As String
            ReDim Takst(TotItems)
            ReDim Honorar(TotItems)
            ReDim GodKjentHon(TotItems)
            ReDim PasAndel(TotItems)
            ReDim PasAntall(TotItems)
            Rs.Close()
            Rs = New Recordset
            ' The query has no ORDER BY, so lines appear on the form in whatever order the
            ' database returns them.
            teSQL = "SELECT * FROM Journal WHERE Journal.TVRID = " & tID & " AND Kode NOT IN (32000,32001,22400)"
            Rs.Open(teSQL, AdoCon, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)
            ' Only the refund and share totals are reset here. i starts at 1 so that slot 0 stays
            ' unused.
            TotalRefundert = 0
            TotalEgenandel = 0
            i = 1
            ' BillType keeps the bill's category because TypeReg is changed row by row below. It
            ' is copied back after the loop so that later steps see the bill's category.
            Dim BillType As OpusNRefType15 = TypeReg
            ' The tID check stops the loop when no claim row was found, even though the recordset
            ' was opened for TVRID 0.
            While tID > 0 AndAlso Not Rs.EOF
                'Calculate Percentage based
                If BNum(Rs.Fields("Refusjon").Value) >= 75 Then
                    BehStart = Rs.Fields("Refusjon").Value - 75
                    TypeReg = OpusNRefType15.TUFKjort
                Else
                    BehStart = Rs.Fields("Refusjon").Value
                    TypeReg = BillType
                End If
                ' The line date is the row's BehDato, or the journal date Dato when BehDato is
                ' null.
                If Not IsDBNull(Rs.Fields("BehDato").Value) Then
                    BehandlingDato(i) = Format(DataKonv.IkkeNull(Rs.Fields("BehDato").Value), "Short Date")
                Else
                    BehandlingDato(i) = Format(DataKonv.IkkeNull(Rs.Fields("Dato").Value), "Short Date")
                End If
                ' The tooth column is the tooth number, a space, then the text that Flater builds
                ' from the tooth and the surface fields FL1 to FL5.
                TandNummer(i) = BStr(Rs.Fields("Tann").Value) & " " & Flater(BNum(Rs.Fields("Tann").Value), Rs.Fields("FL1").Value, Rs.Fields("FL2").Value, Rs.Fields("FL3").Value, Rs.Fields("FL4").Value, Rs.Fields("FL5").Value, 0, 0)
                ' Takst holds the rate code as text. The special cases below compare it with
                ' "501", "423", "504", "NPE1", the listed Bitt codes and "705" to "707".
                Takst(i) = DataKonv.IkkeNull(Rs.Fields("TakstIDRef").Value)
                ' The count is used only when the rate code counts units and CodeX is above 1. Any
                ' other row counts as 1.
                If (RateUsesNoOf(CInt(DataKonv.IkkeNullTall(Rs.Fields("Kode").Value))) And DataKonv.IkkeNullTall(Rs.Fields("CodeX").Value) > 1) Then
                    ' The count is stored as a string and read back through BNum wherever an
                    ' amount is multiplied by it.
                    PasAntall(i) = Rs.Fields("CodeX").Value
                Else
                    PasAntall(i) = 1
                End If
                ' For Bitt, the approved amount is left unset here. Only the code list at 443
                ' fills it.
                If TypeReg = OpusNRefType15.Bitt Then
                    ' The fee comes from FKHon with direct settlement and from FKHon1 without it.
                    ' The same pairing recurs in many rules below.
                    If DirektOpp Then
                        Honorar(i) = DataKonv.IkkeNullTall(Rs.Fields("FKHon").Value)
                    Else
                        Honorar(i) = DataKonv.IkkeNullTall(Rs.Fields("FKHon1").Value)
                    End If
                ElseIf TypeReg = OpusNRefType15.BittF And xKjent2 = 100 Then
                    If DirektOpp Then
                        Honorar(i) = DataKonv.IkkeNullTall(Rs.Fields("FKHon").Value)
                    Else
                        Honorar(i) = DataKonv.IkkeNullTall(Rs.Fields("FKHon1").Value)
                    End If
                ElseIf TypeReg = OpusNRefType15.BittF And xKjent2 <> 100 Then
                    Honorar(i) = DataKonv.IkkeNullTall(Rs.Fields("FKHon2").Value)
                    If DirektOpp Then
                        If GodkjentFKort Then
                            If BNum(Honorar(i)) < BNum(Rs.Fields("FKHon").Value) Then
                                If BehStart = 6 Then
                                    GodKjentHon(i) = DataKonv.IkkeNullTall(Rs.Fields("FKHon").Value)
                                Else
                                    GodKjentHon(i) = DataKonv.IkkeNullTall(Rs.Fields("FKHon").Value)
                                End If
                            Else
                                If BehStart = 6 Then
                                    ' For example, RefBel 401 with a count of 3 gives 401 * 3 / 2
                                    ' = 601.5, and this half is not floored.
                                    GodKjentHon(i) = DataKonv.IkkeNullTall(Rs.Fields("RefBel").Value) * BNum(PasAntall(i)) / 2
                                Else
                                    GodKjentHon(i) = DataKonv.IkkeNullTall(Rs.Fields("RefBel").Value) * BNum(PasAntall(i))
                                End If
                            End If
                        Else
                            ' With direct settlement but no frikort, FKHon is approved as stored.
                            GodKjentHon(i) = DataKonv.IkkeNullTall(Rs.Fields("FKHon").Value)
                        End If

                    Else
                        ' Without direct settlement, the approved amount is FKHon1, whatever the
                        ' fee.
                        GodKjentHon(i) = DataKonv.IkkeNullTall(Rs.Fields("FKHon1").Value)
                    End If
                Else
                    Select Case TypeReg

                        ' TUFKjort rows never carry an approved amount, only the fee.
                        Case OpusNRefType15.TUFKjort
                            If DirektOpp Then
                                Honorar(i) = DataKonv.IkkeNullTall(Rs.Fields("FKHon").Value)
                            Else
                                Honorar(i) = DataKonv.IkkeNullTall(Rs.Fields("FKHon1").Value)
                            End If
                            GodKjentHon(i) = CStr(0)

                        ' For these categories, the approved amount is normally RefHon times the
                        ' count. Without a frikort, a fee below RefHon is approved at FKHon with
                        ' direct settlement, or at FKHon1 without it.
                        Case OpusNRefType15.Attrisjon, OpusNRefType15.Hypo, OpusNRefType15.Allergi, OpusNRefType15.PerioA, OpusNRefType15.PerioB, OpusNRefType15.SAMK, OpusNRefType15.MEvne, OpusNRefType15.TannskadeA, OpusNRefType15.RøntgenLege

                            ' BehStart 6 marks a half-rate row. For example, RefHon 500 with a
                            ' count of 3 gives Floor(500 * 3 / 2) = 750 as the approved amount.
                            If BehStart = 6 Then
                                If TypeReg = OpusNRefType15.PerioB Then
                                    PasAndel(i) = DataKonv.IkkeNullTall(Rs.Fields("FKHon2").Value) - Floor(CDec(DataKonv.IkkeNullTall(Rs.Fields("FKHon2").Value)))
                                Else
                                    PasAndel(i) = DataKonv.IkkeNullTall(Rs.Fields("FKHon2").Value) - Floor(CDec(DataKonv.IkkeNullTall(Rs.Fields("FKHon2").Value)))
                                End If
                                ' Half-rate and full-rate rows take the same fee, FKHon2. BehStart
                                ' 6 changes the approved amount below and, further down, how the
                                ' share is rounded.
                                Honorar(i) = DataKonv.IkkeNullTall(Rs.Fields("FKHon2").Value)
                            Else
                                Honorar(i) = DataKonv.IkkeNullTall(Rs.Fields("FKHon2").Value)
                            End If
                            If DirektOpp Then
                                If GodkjentFKort Then
                                    ' With direct settlement and a frikort, the fee comparison
                                    ' makes no difference. The approved amount is RefHon times the
                                    ' count, halved and floored for BehStart 6.
                                    If BNum(Honorar(i)) < BNum(Rs.Fields("RefHon").Value) Then
                                        If BehStart = 6 Then
                                            GodKjentHon(i) = CStr(Floor(CDec(DataKonv.IkkeNullTall(Rs.Fields("RefHon").Value) * BNum(PasAntall(i)) / 2)))
                                        Else
                                            ' For example, RefHon 500 with a count of 2 gives an
                                            ' approved amount of 1000.
                                            GodKjentHon(i) = (DataKonv.IkkeNullTall(Rs.Fields("RefHon").Value) * BNum(PasAntall(i)))
                                        End If
                                    Else
                                        If BehStart = 6 Then
                                            GodKjentHon(i) = CStr(Floor(CDec(DataKonv.IkkeNullTall(Rs.Fields("RefHon").Value) * BNum(PasAntall(i)) / 2)))
                                        Else
                                            GodKjentHon(i) = (DataKonv.IkkeNullTall(Rs.Fields("RefHon").Value) * BNum(PasAntall(i)))
                                        End If
                                    End If
                                Else
                                    ' With direct settlement but no frikort, FKHon is approved
                                    ' only for a full-rate row whose fee is below RefHon.
                                    ' Half-rate rows get half of RefHon times the count,
                                    ' regardless of the fee.
                                    If BNum(Honorar(i)) < BNum(Rs.Fields("RefHon").Value) Then
                                        If BehStart = 6 Then
                                            GodKjentHon(i) = CStr(Floor(CDec(DataKonv.IkkeNullTall(Rs.Fields("RefHon").Value) * BNum(PasAntall(i)) / 2)))
                                        Else
                                            GodKjentHon(i) = DataKonv.IkkeNullTall(Rs.Fields("FKHon").Value)
                                        End If
                                    Else
                                        If BehStart = 6 Then
                                            GodKjentHon(i) = CStr(Floor(CDec(DataKonv.IkkeNullTall(Rs.Fields("RefHon").Value) * BNum(PasAntall(i)) / 2)))
                                        Else
                                            GodKjentHon(i) = (DataKonv.IkkeNullTall(Rs.Fields("RefHon").Value) * BNum(PasAntall(i)))
                                        End If
                                    End If
                                End If
                            Else
                                ' Without direct settlement, a full-rate row gets FKHon1 when its
                                ' fee is below RefHon alone, not RefHon times the count. For
                                ' example, fee 800, RefHon 500 and a count of 2 give 1000, which
                                ' the cap below lowers to 800 with a share of 0.
                                If BehStart = 6 Then
                                    GodKjentHon(i) = CStr(Floor(CDec(DataKonv.IkkeNullTall(Rs.Fields("RefHon").Value) * BNum(PasAntall(i)) / 2)))
                                Else
                                    If Honorar(i) < DataKonv.IkkeNullTall(Rs.Fields("RefHon").Value) Then
                                        GodKjentHon(i) = DataKonv.IkkeNullTall(Rs.Fields("FKHon1").Value)
                                    Else
                                        GodKjentHon(i) = (DataKonv.IkkeNullTall(Rs.Fields("RefHon").Value) * BNum(PasAntall(i)))
                                    End If
                                End If
                            End If


                        Case Else

                            ' Only code NPE1 keeps the decimals of the fee. Other codes are
                            ' floored, so 412.75 becomes 412.
                            If Takst(i).ToString.ToUpper = "NPE1".ToUpper Then
                                Honorar(i) = DataKonv.IkkeNullTall(Rs.Fields("FKHon2").Value)
                            Else
                                Honorar(i) = Floor(CDec(DataKonv.IkkeNullTall(Rs.Fields("FKHon2").Value)))
                            End If
                            ' The approved amount is FKHon or FKHon1 as stored, with no rate or
                            ' count applied.
                            If DirektOpp Then
                                GodKjentHon(i) = DataKonv.IkkeNullTall(Rs.Fields("FKHon").Value)
                            Else
                                GodKjentHon(i) = DataKonv.IkkeNullTall(Rs.Fields("FKHon1").Value)
                            End If

                    End Select
                End If
                ' The patient share is the fee minus the approved amount. When the fee is below
                ' the approved amount, the approved amount is capped at the fee and the share is
                ' 0. When both are negative, the difference is taken with no cap.
                If BNum(Honorar(i)) < 0 And BNum(GodKjentHon(i)) < 0 Then
                    If TypeReg = OpusNRefType15.PerioB Then
                        PasAndel(i) = BNum(Honorar(i)) - BNum(GodKjentHon(i))
                    Else
                        PasAndel(i) = BNum(Honorar(i)) - BNum(GodKjentHon(i))
                    End If
                ElseIf BNum(Honorar(i)) < BNum(GodKjentHon(i)) Then
                    GodKjentHon(i) = BNum(Honorar(i))
                    PasAndel(i) = CStr(0)
                ElseIf BehStart = 6 Then
                    If TypeReg = OpusNRefType15.PerioB Then
                        PasAndel(i) = Floor(CDec(BNum(Honorar(i)))) - Floor(CDec(BNum(GodKjentHon(i))))
                    Else
                        PasAndel(i) = Floor(CDec(BNum(Honorar(i)))) - Floor(CDec(BNum(GodKjentHon(i))))
                    End If
                Else
                    If TypeReg = OpusNRefType15.PerioB Then
                        PasAndel(i) = BNum(Honorar(i)) - BNum(GodKjentHon(i))
                    Else
                        PasAndel(i) = BNum(Honorar(i)) - BNum(GodKjentHon(i))
                    End If
                End If

                ' Code 501 under direct settlement in an IsRefTakst16 category blanks the fee
                ' column. With a frikort, it shows RefHon as the refund and FKHon2 - RefHon as the
                ' share.
                If Takst(i) = "501" Then
                    If DirektOpp Then
                        If IsRefTakst16(TypeReg) Then
                            Honorar(i) = CStr("")
                            If GodkjentFKort Then
                                GodKjentHon(i) = CStr(BNum(Rs.Fields("RefHon").Value))
                                PasAndel(i) = CStr(BNum(Rs.Fields("FKHon2").Value) - BNum(Rs.Fields("RefHon").Value))
                            End If
                        End If
                    Else
                        If IsRefTakst16(TypeReg) Then

                        End If
                    End If
                End If
                ' Codes 423 and 504 split FKHon2 80/20. The refund is floored and the share is
                ' rounded up. For example, 999 gives Floor(799.2) = 799 and Ceiling(199.8) = 200,
                ' which adds up to 999. With decimals, the two parts can sum to more than the fee:
                ' 1000.50 gives 800 + 201.
                If Takst(i) = "423" Or Takst(i) = "504" Then

                    ' Under IsRefTakst16, all three paths below give the same result, whatever the
                    ' frikort or direct settlement. The fee is blanked, the refund is 80 percent
                    ' floored and the share is 20 percent rounded up.
                    If IsRefTakst16(TypeReg) Then
                        If IsFrikortRef24(TypeReg, "") Then
                            If GodkjentFKort Then
                                Honorar(i) = CStr("")
                                If DirektOpp Then
                                    GodKjentHon(i) = CStr(Floor(BNum(Rs.Fields("FKHon2").Value) / 100 * 80))
                                    If TypeReg = OpusNRefType15.PerioB Then
                                        PasAndel(i) = CStr(Ceiling(BNum(Rs.Fields("FKHon2").Value) / 100 * 20))
                                    Else
                                        PasAndel(i) = CStr(Ceiling(BNum(Rs.Fields("FKHon2").Value) / 100 * 20))
                                    End If
                                Else
                                    GodKjentHon(i) = CStr(Floor(BNum(Rs.Fields("FKHon2").Value) / 100 * 80))
                                    If TypeReg = OpusNRefType15.PerioB Then
                                        PasAndel(i) = CStr(Ceiling(BNum(Rs.Fields("FKHon2").Value) / 100 * 20))
                                    Else
                                        PasAndel(i) = CStr(Ceiling(BNum(Rs.Fields("FKHon2").Value) / 100 * 20))
                                    End If
                                End If
                            Else
                                Honorar(i) = CStr("")
                                GodKjentHon(i) = CStr(Floor(BNum(Rs.Fields("FKHon2").Value) / 100 * 80))
                                If TypeReg = OpusNRefType15.PerioB Then
                                    PasAndel(i) = CStr(Ceiling(BNum(Rs.Fields("FKHon2").Value) / 100 * 20))
                                Else
                                    PasAndel(i) = CStr(Ceiling(BNum(Rs.Fields("FKHon2").Value) / 100 * 20))
                                End If
                            End If
                        Else
                            Honorar(i) = CStr("")
                            GodKjentHon(i) = CStr(Floor(BNum(Rs.Fields("FKHon2").Value) / 100 * 80))
                            If TypeReg = OpusNRefType15.PerioB Then
                                PasAndel(i) = CStr(Ceiling(BNum(Rs.Fields("FKHon2").Value) / 100 * 20))
                            Else
                                PasAndel(i) = CStr(Ceiling(BNum(Rs.Fields("FKHon2").Value) / 100 * 20))
                            End If
                        End If
                    Else
                        ' Without a frikort, the fee is shown and both the approved amount and the
                        ' share are blanked.
                        If IsFrikortRef24(TypeReg, "") Then
                            If GodkjentFKort Then
                                ' With a frikort, this 80/20 split is not rounded, and the fee
                                ' keeps its earlier value. For example, 999 gives 799.2 and 199.8.
                                GodKjentHon(i) = DataKonv.IkkeNullTall(Rs.Fields("FKHon2").Value) / 100 * 80
                                If TypeReg = OpusNRefType15.PerioB Then
                                    PasAndel(i) = DataKonv.IkkeNullTall(Rs.Fields("FKHon2").Value) / 100 * 20
                                Else
                                    PasAndel(i) = DataKonv.IkkeNullTall(Rs.Fields("FKHon2").Value) / 100 * 20
                                End If
                            Else
                                Honorar(i) = DataKonv.IkkeNullTall(Rs.Fields("FKHon").Value)
                                GodKjentHon(i) = CStr("")
                                PasAndel(i) = ""
                            End If
                        Else
                            ' Categories outside IsFrikortRef24 get an approved amount and a share
                            ' of 0. The fee comes from FKHon under direct settlement and from
                            ' FKHon1 otherwise.
                            If DirektOpp Then
                                If TypeReg = OpusNRefType15.TUF Or TypeReg = OpusNRefType15.TUFKjort Then
                                    GodKjentHon(i) = CStr(0)
                                    Honorar(i) = DataKonv.IkkeNullTall(Rs.Fields("FKHon").Value)
                                Else
                                    Honorar(i) = DataKonv.IkkeNullTall(Rs.Fields("FKHon").Value)
                                    GodKjentHon(i) = CStr(0)
                                End If
                            Else
                                If TypeReg = OpusNRefType15.TUF Or TypeReg = OpusNRefType15.TUFKjort Then
                                    GodKjentHon(i) = CStr(0)
                                    Honorar(i) = DataKonv.IkkeNullTall(Rs.Fields("FKHon1").Value)
                                Else
                                    Honorar(i) = DataKonv.IkkeNullTall(Rs.Fields("FKHon1").Value)
                                    GodKjentHon(i) = CStr(0)
                                End If
                            End If
                            PasAndel(i) = CStr(0)
                        End If
                    End If
                End If

                ' This runs after the patient share is computed. For these Bitt and BittF codes,
                ' the approved amount is overwritten with FKHon or FKHon1, and the fee cap and
                ' share from above are not applied again.
                Select Case TypeReg
                    Case OpusNRefType15.Bitt, OpusNRefType15.BittF
                        Select Case Takst(i)
                            Case "201", "202", "203", "204", "210", "211", "212", "301", "302", "303", "304", "306"
                                If DirektOpp Then
                                    GodKjentHon(i) = DataKonv.IkkeNullTall(Rs.Fields("FKHon").Value)
                                Else
                                    GodKjentHon(i) = DataKonv.IkkeNullTall(Rs.Fields("FKHon1").Value)
                                End If
                        End Select
                End Select
                'Antall takster på henvisning
                Select Case TypeReg
                    ' For Hypo and Allergi, the share becomes (FKHon2 - FKHon) times the count
                    ' when Hon is below (RefBel - RefHon) times the count. That threshold is
                    ' halved for half-rate rows.
                    Case OpusNRefType15.Hypo, OpusNRefType15.Allergi
                        If BehStart = 6 Then
                            ' For example, RefBel 600, RefHon 400 and a count of 2 give a
                            ' threshold of (600 - 400) / 2 * 2 = 200. A Hon of 150 is below it, so
                            ' the share becomes (FKHon2 - FKHon) * 2.
                            If BNum(Rs.Fields("Hon").Value) < (((Rs.Fields("RefBel").Value - (Rs.Fields("RefHon").Value)) / 2) * BNum(PasAntall(i))) Then
                                PasAndel(i) = ((BNum(Rs.Fields("FKHon2").Value) - BNum(Rs.Fields("FKHon").Value)) * BNum(PasAntall(i)))
                            End If
                        Else
                            ' At full rate, the same figures give a threshold of 400. This
                            ' replacement share also overrides the one set for codes 423 and 504.
                            If BNum(Rs.Fields("Hon").Value) < ((Rs.Fields("RefBel").Value - (Rs.Fields("RefHon").Value)) * BNum(PasAntall(i))) Then
                                PasAndel(i) = ((BNum(Rs.Fields("FKHon2").Value) - BNum(Rs.Fields("FKHon").Value)) * BNum(PasAntall(i)))
                            End If
                        End If
                End Select
                If TypeReg <> OpusNRefType15.PerioB Then
                    Select Case TypeReg
                        ' Codes 705, 706 and 707 get a blank share before the totals are added, so
                        ' they add nothing to TotalEgenandel from this row.
                        Case OpusNRefType15.Hypo, OpusNRefType15.Allergi
                            Select Case Takst(i)
                                Case "705", "706", "707"
                                    PasAndel(i) = ""
                            End Select
                    End Select
                End If

                ' The totals are added before the "0" values are blanked. The blanking only
                ' changes what the form shows. Only the exact string "0" is cleared.
                TotalRefundert = TotalRefundert + BNum(GodKjentHon(i))
                TotalEgenandel = TotalEgenandel + BNum(PasAndel(i))
                TotalHon = TotalHon + BNum(Honorar(i))
                If GodKjentHon(i) = "0" Then GodKjentHon(i) = ""
                If PasAndel(i) = "0" Then PasAndel(i) = ""
                If Honorar(i) = "0" Then Honorar(i) = ""
                ' i advances once per row read, so after the loop it is one past the last filled
                ' index.
                i += 1
                Rs.MoveNext()
            End While
            Rs.Close()
            Rs = Nothing
            ' From here on, the totals, boxes, columns and canvas tags follow the bill's category.
            ' Without this line, a bill whose last row was a TUFKjort row would be treated as
            ' TUFKjort.
            TypeReg = BillType
            ' TypeReg here is the bill's category. The share total is kept only for
            ' categories accepted by IsRefTakst16, or for PerioB.
            If Not IsRefTakst16(TypeReg) Then
                If TypeReg <> OpusNRefType15.PerioB Then
                    TotalEgenandel = 0
                End If
            End If
            ' Attrisjon, Hypo, Allergi, TannskadeA, RøntgenLege and MEvne have their share total
            ' cleared here even when IsRefTakst16 accepts them. Of this list, only PerioB keeps
            ' its share total, and TannskadeB and ErklYrkesskade are left as they are.
            Select Case TypeReg
                Case OpusNRefType15.PerioB, OpusNRefType15.Attrisjon, OpusNRefType15.Hypo, OpusNRefType15.Allergi, OpusNRefType15.TannskadeA, OpusNRefType15.RøntgenLege, OpusNRefType15.MEvne
                    If TypeReg <> OpusNRefType15.PerioB Then
                        TotalEgenandel = 0
                    End If
                Case OpusNRefType15.TannskadeB
                    'Do Nothing
                Case OpusNRefType15.ErklYrkesskade
                    'Do Nothing
            End Select

            ' BittF never shows a patient share total.
            If TypeReg = OpusNRefType15.BittF Then
                TotalEgenandel = 0
            End If
            ' With a frikort, the invoice sum is the refund plus the share. Otherwise it is the
            ' refund alone.
            If GodkjentFKort Then
                ' For example, a refund total of 1200 and a share total of 300 give "1500" with a
                ' frikort and "1200" without one.
                SumEgenandelFaktura = (TotalRefundert + TotalEgenandel)
            Else
                SumEgenandelFaktura = TotalRefundert
            End If
            ' sLopNr keeps the claim ID as text for the report IDs, the line-page ID label and the
            ' print job names. This is needed because tID is reused later as a line slot number.
            sLopNr = tID
            If UpgradeSupport.objPas.ContactType = -32000 Then
                bNPRT = True
            ElseIf bForce = False Then
                If GodkjentFKort Then
                    If DirektOpp = False Then
                        bNPRT = True
                    End If
                Else
                    If DirektOpp = True Then
                        ' A share total cleared earlier counts as 0 in these tests, so such bills
                        ' get no Del II copy through this path.
                        If TotalEgenandel > 0 Then
                            bPrint = True
                        End If
                    Else
                        bNPRT = True
                        If TotalEgenandel > 0 Then
                            bPrint = True
                        End If
                    End If
                End If
            Else
                bNPRT = True
                If GodkjentFKort Then
                    bPrint = False
                Else
                    If TotalEgenandel > 0 Then
                        bPrint = True
                    End If
                End If
            End If
        Else
            ' With no journal row, a blank form is built: one part-one page and one empty part-two
            ' page for each part. eCnt is 1 and ePrintCnt is 0, so no line slot is filled.
            bNPRT = True
            bPrint = True
            eCnt = 1
        End If

        If bNPRT Then
            teRp201 = New rptNoTRefusjon201
            With teRp201
                ' Names longer than 30 characters are set in 9 point so they fit the name box.
                ' Part two does not shrink the name.
                If PName.Length > 30 Then
                    .lblName.Font = New Font(.lblName.Font.Name, 9, .lblName.Font.Style, .lblName.Font.Unit)
                End If
                ' ID and sID both carry the claim ID, or 0 on the blank-form path.
                .ID = CLng(sLopNr)
                .Detail.Tag = TOCItem
                .lblName.Text = PName
                .lblSSN.Text = PIDNumber
                .lblAddress.Text = PAddr
                .lblDiagnosis.Text = Diagnose
                .lblICD10.Text = DiagnoseKode
                ' The issue date shows the frikort date, the same text whose presence set
                ' GodkjentFKort.
                .lblIssueDate.Text = TidlBehDatoStr
                .lblIssuedBy.Text = BankKTO
                ' The category and entitlement boxes are ticked only when a journal row was given.
                If jrID > 0 Then
                    If TypeReg = OpusNRefType15.Bitt Then
                        If bBittJa = True Then
                            .Image33.Visible = True
                        Else
                            .Image34.Visible = True
                        End If
                    End If

                    If xKjent1 = True Then
                        .Image35.Visible = True
                    Else
                        .Image36.Visible = True
                    End If

                    ' Each listed category ticks its own box and a category not listed here ticks
                    ' none. For sMT and YrkesSkade, extra text boxes are filled as well.
                    Select Case TypeReg
                        Case OpusNRefType15.sMT
                            .txtListedSmtCode.Text = glListedSmtCode
                            .ImageMedTilstand.Visible = True
                        Case OpusNRefType15.LKGSpalte
                            .ImageLeppeKjeveGane.Visible = True
                        Case OpusNRefType15.Kreft
                            .ImageSvulster.Visible = True
                        Case OpusNRefType15.IB
                            .ImageInfektionsForebygg.Visible = True
                        Case OpusNRefType15.SAMK
                            .ImageAnomali.Visible = True
                        Case OpusNRefType15.PerioA
                            .ImagePerdoA.Visible = True
                        Case OpusNRefType15.PerioB
                            .ImagePerdoB.Visible = True
                        Case OpusNRefType15.TUF, OpusNRefType15.TUFKjort
                            .ImageTUF.Visible = True
                        Case OpusNRefType15.BittF
                            .ImageBittAnomaliExam.Visible = True
                        Case OpusNRefType15.Bitt
                            ' Only RefusjonOrto values 1 to 5 tick a box. Any other value leaves
                            ' them all clear.
                            Select Case xKjent2
                                Case 3
                                    .Image11.Visible = True
                                Case 5
                                    .Image18.Visible = True
                                Case 2
                                    .Image13.Visible = True
                                Case 4
                                    .Image19.Visible = True
                                Case 1
                                    .Image15.Visible = True
                            End Select
                        Case OpusNRefType15.Attrisjon
                            .ImageAttrition.Visible = True
                        Case OpusNRefType15.Hypo
                            .ImageHypoSaliv.Visible = True
                        Case OpusNRefType15.Allergi
                            .ImageAllergi.Visible = True
                        Case OpusNRefType15.YrkesSkade
                            .ImageYrkesskade.Visible = True
                            .txtTeethNav.Text = xTennerTann
                            .txtVedtaktsDatoNav.Text = xVedtakDato
                        Case OpusNRefType15.Krigspensjon
                            .imgKrigsPension.Visible = True
                        Case OpusNRefType15.TannskadeA
                            .ImageOlyckeOmfattande.Visible = True
                        Case OpusNRefType15.TannskadeB
                            .ImageTannskadeTrauma.Visible = True
                        Case OpusNRefType15.MEvne
                            .ImageEgenOmsorg.Visible = True
                        Case OpusNRefType15.ErklYrkesskade
                            .imgTadlegeErklaringYrkesskade.Visible = True
                        Case OpusNRefType15.RøntgenLege
                            .imgXray.Visible = True
                        Case OpusNRefType15.Tanntap
                            .imgTanntap.Visible = True
                    End Select
                    ' The HPR label is filled only when a journal row was given, because it sits
                    ' inside this block.
                    .lblTannlegeHpr.Text = xTannlegeHPR
                End If
                .Document.Name = "Trygderefusjonsskjema NAV 05-06.20 - Del I"
                .CanvasTag = PName & ", kr " & SumEgenandelFaktura
                ' In VB, + binds tighter than &, so the amounts are summed before they are
                ' appended. For example, a refund of 1200 and a share of 300 give "Name, kr 1500".
                If IsRefTakst16(TypeReg) Then
                    If TypeReg = OpusNRefType15.BittF Then
                        If xKjent2 = 100 Then
                            .CanvasTag = PName & ", kr " & BNum(TotalHon) + BNum(TotalRefundert) + BNum(TotalEgenandel)
                        ElseIf GodkjentFKort Then
                            .CanvasTag = PName & ", kr " & BNum(TotalRefundert) + BNum(TotalEgenandel)
                        Else
                            .CanvasTag = PName & ", kr " & BNum(TotalRefundert)
                        End If
                    ElseIf GodkjentFKort Then
                        .CanvasTag = PName & ", kr " & BNum(TotalRefundert) + BNum(TotalEgenandel)
                    Else
                        .CanvasTag = PName & ", kr " & BNum(TotalRefundert)
                    End If
                Else
                    ' Outside IsRefTakst16, the tag sums the fee, refund and share totals. For
                    ' example, 2000, 1200 and 300 give "kr 3500".
                    .CanvasTag = PName & ", kr " & BNum(TotalHon) + BNum(TotalRefundert) + BNum(TotalEgenandel)
                End If

                .sID = CLng(sLopNr)
                ' Run renders the header page now, and the line pages are appended to this same
                ' document afterwards.
                .Run()
            End With
            ' Cnt is the next array index to print and carries over from one line page to the
            ' next. PerPage counts the lines on the current page.
            Cnt = 1
            PerPage = 0

            ' Each pass builds one line page as a new rptNoTRefusjon202 report. With one line
            ' page, n is 1 and slots match indexes directly.
            For n = 1 To eCnt
                teRp202 = New rptNoTRefusjon202
                PerPage = 0
                With teRp202
                    ' The partial-settlement and direct-settlement boxes are ticked as Ja or Nei
                    ' on every line page of this copy.
                    If xDelOppgjorInnevaerende Then
                        .imgDeloppgjorJa.Visible = True
                    Else
                        .imgDeloppgjorNei.Visible = True
                    End If
                    If DirektOpp Then
                        .imgDirektOppgjorJa.Visible = True
                    Else
                        .imgDirektOppgjorNei.Visible = True
                    End If

                    .imgCopyI.Visible = True
                    .imgCopyII.Visible = False

                    ' The loop resumes at Cnt, so page n starts at index 16 * (n - 1) + 1. tID is
                    ' reused as the slot number, 1 to 16, on the page.
                    For i = Cnt To ePrintCnt
                        If n > 1 Then
                            ' For example, on page 2, index 17 goes to slot 1 and index 32 goes to
                            ' slot 16.
                            tID = i - (16 * (n - 1))
                        Else
                            tID = i
                        End If

                        ' A row with no date leaves its date slot empty. The stored short date is
                        ' parsed with the current culture, and a string that will not parse jumps
                        ' to the error handler.
                        If BehandlingDato(i) <> "" Then
                            ' Each value is added as a report field named after its slot, such as
                            ' txtDate5, and bound to the Detail control of the same name. The
                            ' layout is expected to hold controls txtDate1 to txtDate16, and
                            ' likewise for the other columns.
                            .Fields.Add("txtDate" & tID)
                            Dim tDateStr As New DateTime
                            tDateStr = DateTime.Parse(BehandlingDato(i).ToString)
                            .Fields("txtDate" & tID).Value = tDateStr.ToShortDateString
                            .Detail.Controls("txtDate" & tID).DataField = "txtDate" & tID
                        End If
                        ' Tooth and rate code are bound for every index printed, even when their
                        ' text is empty.
                        .Fields.Add("txtTooth" & tID)
                        .Fields("txtTooth" & tID).Value = TandNummer(i)
                        .Detail.Controls("txtTooth" & tID).DataField = "txtTooth" & tID
                        .Fields.Add("txtText" & tID)
                        .Fields("txtText" & tID).Value = Takst(i)
                        .Detail.Controls("txtText" & tID).DataField = "txtText" & tID
                        ' Which money column is shown depends on the category. PerioA, PerioB and
                        ' SAMK show the refund and the share. BittF at 100 shows the fee, and
                        ' other BittF values show the refund. The Hypo group shows the refund
                        ' only. All other categories show the fee.
                        Select Case TypeReg
                            Case OpusNRefType15.PerioB, OpusNRefType15.PerioA, OpusNRefType15.SAMK
                                .Fields.Add("txtRefund" & tID)
                                .Fields("txtRefund" & tID).Value = GodKjentHon(i)
                                .Detail.Controls("txtRefund" & tID).DataField = "txtRefund" & tID
                                .Fields.Add("txtOwnRisk" & tID)
                                .Fields("txtOwnRisk" & tID).Value = PasAndel(i)
                                .Detail.Controls("txtOwnRisk" & tID).DataField = "txtOwnRisk" & tID
                            Case OpusNRefType15.BittF
                                If xKjent2 = 100 Then
                                    .Fields.Add("txtRate" & tID)
                                    .Fields("txtRate" & tID).Value = Honorar(i)
                                    .Detail.Controls("txtRate" & tID).DataField = "txtRate" & tID
                                Else
                                    .Fields.Add("txtRefund" & tID)
                                    .Fields("txtRefund" & tID).Value = GodKjentHon(i)
                                    .Detail.Controls("txtRefund" & tID).DataField = "txtRefund" & tID
                                End If
                            Case OpusNRefType15.Hypo, OpusNRefType15.Allergi, OpusNRefType15.TannskadeA, OpusNRefType15.RøntgenLege, OpusNRefType15.Attrisjon
                                .Fields.Add("txtRefund" & tID)
                                .Fields("txtRefund" & tID).Value = GodKjentHon(i)
                                .Detail.Controls("txtRefund" & tID).DataField = "txtRefund" & tID
                            Case Else
                                .Fields.Add("txtRate" & tID)
                                .Fields("txtRate" & tID).Value = Honorar(i)
                                .Detail.Controls("txtRate" & tID).DataField = "txtRate" & tID
                        End Select
                        ' The count column is filled only when the count is above 1.
                        If BNum(PasAntall(i)) > 1 Then
                            .Fields.Add("txtAntall" & tID)
                            .Fields("txtAntall" & tID).Value = PasAntall(i)
                            .Detail.Controls("txtAntall" & tID).DataField = "txtAntall" & tID
                        End If

                        ' With 35 lines, the first page prints indexes 1 to 16 and leaves Cnt at
                        ' 17. The second page prints 17 to 32, and the third prints 33 to 35.
                        Cnt += 1
                        PerPage += 1
                        ' Leaving after the sixteenth line hands the rest to the next page,
                        ' because Cnt has already moved past it.
                        If PerPage = 16 Then Exit For
                    Next i
                    ' Sums are printed only on the last part-two page.
                    If n = eCnt Then
                        ' The sum boxes mirror the line columns. PerioA, PerioB and SAMK show
                        ' refund and share, BittF shows fee or refund by RefusjonOrto, the Hypo
                        ' group shows refund, and every other category shows the fee total.
                        Select Case TypeReg
                            Case OpusNRefType15.PerioB, OpusNRefType15.PerioA, OpusNRefType15.SAMK
                                .txtSumRefund.Text = TotalRefundert
                                .txtSumOwnRisk.Text = TotalEgenandel
                            Case OpusNRefType15.BittF
                                If xKjent2 = 100 Then
                                    .txtSumHonorar.Text = TotalHon
                                Else
                                    .txtSumRefund.Text = TotalRefundert
                                End If
                            Case OpusNRefType15.Hypo, OpusNRefType15.Allergi, OpusNRefType15.TannskadeA, OpusNRefType15.RøntgenLege, OpusNRefType15.Attrisjon
                                .txtSumRefund.Text = TotalRefundert
                            Case OpusNRefType15.YrkesSkade
                                .txtSumHonorar.Text = TotalHon
                            Case OpusNRefType15.sMT
                                .txtSumHonorar.Text = TotalHon
                            Case OpusNRefType15.Tanntap
                                .txtSumHonorar.Text = TotalHon
                            Case Else
                                .txtSumHonorar.Text = TotalHon
                        End Select
                        ' The total box is filled only with a frikort. For BittF, it is filled
                        ' only when RefusjonOrto is 0.
                        If GodkjentFKort Then
                            If IsFrikortRef24(TypeReg, "") And (TypeReg <> OpusNRefType15.BittF) Then
                                ' For example, a refund total of 1200 and a share total of 300 put
                                ' 1500 in the total box.
                                .txtSumTotal.Text = TotalRefundert + TotalEgenandel
                            ElseIf TypeReg = OpusNRefType15.BittF And xKjent2 = 0 Then
                                .txtSumTotal.Text = TotalRefundert + TotalEgenandel
                            End If
                        End If
                    End If

                    ' The form date and the dentist's name, phone and address are repeated on
                    ' every line page.
                    .lblDate.Text = BehDato
                    .lblDentistName.Text = Forhandler
                    .lblDentistTel.Text = FKNr
                    .lblDentistAddress.Text = ForAdr1
                    .lblDentistPostOffice.Text = ForPost
                    ' The ID label uses sLopNr because tID now holds a slot number, not the claim
                    ' ID.
                    .lblID.Text = "ID: " & sLopNr
                    ' The HPR label uses the dentist loaded into WkrPrint, and it is blank when
                    ' jrID is 0, since no dentist is loaded then.
                    .lblHprNumber.Text = If(jrID > 0, UpgradeSupport.WkrPrint.ProviderID, "")
                    ' The remark is printed only on part-one pages.
                    .Label155.Text = xMerknad
                    ' Run renders this line page before its pages are copied onto the header
                    ' page's document.
                    .Run()
                    ' Each part-two page is appended to the part-one document, so the returned
                    ' report holds the header page followed by the line pages in order.
                    teRp201.Document.Pages.AddRange(teRp202.Document.Pages)
                End With
            Next n
            ' If part two is also built, it is added to this return value when PrintRpt is off;
            ' with PrintRpt the caller receives part two, and part one reaches paper here.
            SkrivNoTrygdSkjema26 = teRp201
            If PrintRpt Then
                ' The job name has the claim ID appended with no separator, so claim 1234 gives a
                ' name ending in "Del I1234".
                PrintUI.PrintReport(teRp201, "Trygderefusjonsskjema NAV 05-06.20 - Del I" & sLopNr, PrintType.Copy)
            End If
            ' This lets pending window messages run after printing.
            Application.DoEvents()
        End If


        If bPrint = False Then Exit Function

        ' Part two repeats the header with the Copy II box ticked. It sets no remark text and does
        ' not shrink long names.
        teRp201 = New rptNoTRefusjon201
        With teRp201
            .ID = CLng(sLopNr)
            .Detail.Tag = TOCItem
            .lblName.Text = PName
            .lblSSN.Text = PIDNumber
            .lblAddress.Text = PAddr
            .lblDiagnosis.Text = Diagnose
            .lblICD10.Text = DiagnoseKode
            .lblIssueDate.Text = TidlBehDatoStr
            .lblIssuedBy.Text = BankKTO

            If jrID > 0 Then
                If TypeReg = OpusNRefType15.Bitt Then
                    If bBittJa = True Then
                        .Image33.Visible = True
                    Else
                        .Image34.Visible = True
                    End If
                End If
                If xKjent1 = True Then
                    .Image35.Visible = True
                Else
                    .Image36.Visible = True
                End If

                Select Case TypeReg
                    Case OpusNRefType15.sMT
                        .txtListedSmtCode.Text = glListedSmtCode
                        .ImageMedTilstand.Visible = True
                    Case OpusNRefType15.LKGSpalte
                        .ImageLeppeKjeveGane.Visible = True
                    Case OpusNRefType15.Kreft
                        .ImageSvulster.Visible = True
                    Case OpusNRefType15.IB
                        .ImageInfektionsForebygg.Visible = True
                    Case OpusNRefType15.SAMK
                        .ImageAnomali.Visible = True
                    Case OpusNRefType15.PerioA
                        .ImagePerdoA.Visible = True
                    Case OpusNRefType15.PerioB
                        .ImagePerdoB.Visible = True
                    Case OpusNRefType15.TUF, OpusNRefType15.TUFKjort
                        .ImageTUF.Visible = True
                    Case OpusNRefType15.BittF
                        .ImageBittAnomaliExam.Visible = True
                    Case OpusNRefType15.Bitt
                        Select Case xKjent2
                            Case 3
                                .Image11.Visible = True
                            Case 5
                                .Image18.Visible = True
                            Case 2
                                .Image13.Visible = True
                            Case 4
                                .Image19.Visible = True
                            Case 1
                                .Image15.Visible = True
                        End Select
                    Case OpusNRefType15.Attrisjon
                        .ImageAttrition.Visible = True
                    Case OpusNRefType15.Hypo
                        .ImageHypoSaliv.Visible = True
                    Case OpusNRefType15.Allergi
                        .ImageAllergi.Visible = True
                    Case OpusNRefType15.YrkesSkade
                        .ImageYrkesskade.Visible = True
                        .txtTeethNav.Text = xTennerTann
                        .txtVedtaktsDatoNav.Text = xVedtakDato
                    Case OpusNRefType15.Krigspensjon
                        .imgKrigsPension.Visible = True
                    Case OpusNRefType15.TannskadeA
                        .ImageOlyckeOmfattande.Visible = True
                    Case OpusNRefType15.TannskadeB
                        .ImageTannskadeTrauma.Visible = True
                    Case OpusNRefType15.MEvne
                        .ImageEgenOmsorg.Visible = True
                    Case OpusNRefType15.ErklYrkesskade
                        .imgTadlegeErklaringYrkesskade.Visible = True
                    Case OpusNRefType15.RøntgenLege
                        .imgXray.Visible = True
                    Case OpusNRefType15.Tanntap
                        .imgTanntap.Visible = True
                End Select
                .lblTannlegeHpr.Text = xTannlegeHPR
            End If
            .Document.Name = "Trygderefusjonsskjema NAV 05-06.20 - Del II"
            .CanvasTag = PName & ", kr " & SumEgenandelFaktura
            If IsRefTakst16(TypeReg) Then
                If TypeReg = OpusNRefType15.BittF Then
                    If xKjent2 = 100 Then
                        .CanvasTag = PName & ", kr " & BNum(TotalHon) + BNum(TotalRefundert) + BNum(TotalEgenandel)
                    ElseIf GodkjentFKort Then
                        .CanvasTag = PName & ", kr " & BNum(TotalRefundert) + BNum(TotalEgenandel)
                    Else
                        .CanvasTag = PName & ", kr " & BNum(TotalRefundert)
                    End If
                ElseIf GodkjentFKort Then
                    .CanvasTag = PName & ", kr " & BNum(TotalRefundert) + BNum(TotalEgenandel)
                Else
                    .CanvasTag = PName & ", kr " & BNum(TotalRefundert)
                End If
            Else
                .CanvasTag = PName & ", kr " & BNum(TotalHon) + BNum(TotalRefundert) + BNum(TotalEgenandel)
            End If
            .sID = CLng(sLopNr)
            .Run()
        End With
        Cnt = 1
        PerPage = 0
        For n = 1 To eCnt
            teRp202 = New rptNoTRefusjon202
            PerPage = 0
            With teRp202
                If xDelOppgjorInnevaerende Then
                    .imgDeloppgjorJa.Visible = True
                Else
                    .imgDeloppgjorNei.Visible = True
                End If
                If DirektOpp Then
                    .imgDirektOppgjorJa.Visible = True
                Else
                    .imgDirektOppgjorNei.Visible = True
                End If
                ' This copy ticks Copy II instead of Copy I.
                .imgCopyI.Visible = False
                .imgCopyII.Visible = True

                For i = Cnt To ePrintCnt
                    If n > 1 Then
                        tID = i - (16 * (n - 1))
                    Else
                        tID = i
                    End If

                    If BehandlingDato(i) <> "" Then
                        .Fields.Add("txtDate" & tID)
                        Dim tDateStr As New DateTime
                        tDateStr = DateTime.Parse(BehandlingDato(i).ToString)
                        .Fields("txtDate" & tID).Value = tDateStr.ToShortDateString
                        .Detail.Controls("txtDate" & tID).DataField = "txtDate" & tID
                    End If
                    .Fields.Add("txtTooth" & tID)
                    .Fields("txtTooth" & tID).Value = TandNummer(i)
                    .Detail.Controls("txtTooth" & tID).DataField = "txtTooth" & tID

                    .Fields.Add("txtText" & tID)
                    .Fields("txtText" & tID).Value = Takst(i)
                    .Detail.Controls("txtText" & tID).DataField = "txtText" & tID

                    Select Case TypeReg
                        Case OpusNRefType15.PerioB, OpusNRefType15.PerioA, OpusNRefType15.SAMK
                            .Fields.Add("txtRefund" & tID)
                            .Fields("txtRefund" & tID).Value = GodKjentHon(i)
                            .Detail.Controls("txtRefund" & tID).DataField = "txtRefund" & tID
                            .Fields.Add("txtOwnRisk" & tID)
                            .Fields("txtOwnRisk" & tID).Value = PasAndel(i)
                            .Detail.Controls("txtOwnRisk" & tID).DataField = "txtOwnRisk" & tID
                        Case OpusNRefType15.BittF
                            If xKjent2 = 100 Then
                                .Fields.Add("txtRate" & tID)
                                .Fields("txtRate" & tID).Value = Honorar(i)
                                .Detail.Controls("txtRate" & tID).DataField = "txtRate" & tID
                            Else
                                .Fields.Add("txtRefund" & tID)
                                .Fields("txtRefund" & tID).Value = GodKjentHon(i)
                                .Detail.Controls("txtRefund" & tID).DataField = "txtRefund" & tID
                            End If
                        Case OpusNRefType15.Hypo, OpusNRefType15.Allergi, OpusNRefType15.TannskadeA, OpusNRefType15.RøntgenLege, OpusNRefType15.Attrisjon
                            .Fields.Add("txtRefund" & tID)
                            .Fields("txtRefund" & tID).Value = GodKjentHon(i)
                            .Detail.Controls("txtRefund" & tID).DataField = "txtRefund" & tID
                        Case Else
                            .Fields.Add("txtRate" & tID)
                            .Fields("txtRate" & tID).Value = Honorar(i)
                            .Detail.Controls("txtRate" & tID).DataField = "txtRate" & tID
                    End Select

                    If BNum(PasAntall(i)) > 1 Then
                        .Fields.Add("txtAntall" & tID)
                        .Fields("txtAntall" & tID).Value = PasAntall(i)
                        .Detail.Controls("txtAntall" & tID).DataField = "txtAntall" & tID
                    End If
                    Cnt += 1
                    PerPage += 1
                    If PerPage = 16 Then Exit For
                Next i
                If n = eCnt Then
                    Select Case TypeReg
                        Case OpusNRefType15.PerioB, OpusNRefType15.PerioA, OpusNRefType15.SAMK
                            .txtSumRefund.Text = TotalRefundert
                            .txtSumOwnRisk.Text = TotalEgenandel
                        Case OpusNRefType15.BittF
                            If xKjent2 = 100 Then
                                .txtSumHonorar.Text = TotalHon
                            Else
                                .txtSumRefund.Text = TotalRefundert
                            End If
                        Case OpusNRefType15.Hypo, OpusNRefType15.Allergi, OpusNRefType15.TannskadeA, OpusNRefType15.RøntgenLege, OpusNRefType15.Attrisjon
                            .txtSumRefund.Text = TotalRefundert
                        Case OpusNRefType15.YrkesSkade
                            .txtSumHonorar.Text = TotalHon
                        Case OpusNRefType15.sMT
                            .txtSumHonorar.Text = TotalHon
                        Case OpusNRefType15.Tanntap
                            .txtSumHonorar.Text = TotalHon
                        Case Else
                            .txtSumHonorar.Text = TotalHon
                    End Select
                    If GodkjentFKort Then
                        If IsFrikortRef24(TypeReg, "") And (TypeReg <> OpusNRefType15.BittF) Then
                            .txtSumTotal.Text = TotalRefundert + TotalEgenandel
                        ElseIf TypeReg = OpusNRefType15.BittF And xKjent2 = 0 Then
                            .txtSumTotal.Text = TotalRefundert + TotalEgenandel
                        End If
                    End If
                End If

                .lblDate.Text = BehDato
                .lblDentistName.Text = Forhandler
                .lblDentistTel.Text = FKNr
                .lblDentistAddress.Text = ForAdr1
                .lblDentistPostOffice.Text = ForPost
                .lblID.Text = "ID: " & sLopNr
                .lblHprNumber.Text = If(jrID > 0, UpgradeSupport.WkrPrint.ProviderID, "")
                .Run()
                ' Each line page is appended to the Del II header's document, in page order.
                teRp201.Document.Pages.AddRange(teRp202.Document.Pages)
            End With
        Next n
        If bNPRT And Not PrintRpt Then
            SkrivNoTrygdSkjema26.Document.Pages.AddRange(teRp201.Document.Pages)
        Else
            SkrivNoTrygdSkjema26 = teRp201
        End If
        If PrintRpt Then
            ' The Del II copy is printed under its own job name, with the claim ID appended.
            PrintUI.PrintReport(teRp201, "Trygderefusjonsskjema NAV 05-06.20 - Del II" & sLopNr, PrintType.Copy)
        End If
        ' Pending window messages run again once the Del II copy is built.
        Application.DoEvents()

        ' This exit keeps the normal path from falling through into the error handler.
        Exit Function

' The error is shown, and the function returns whatever was assigned so far, at least the empty
' report created at the start.
ErrorHandler:
        ' VisErr receives this function's name as text, and Err.Clear then resets the Err object
        ' before the function returns.
        ErrMod.VisErr("Norsk.SkrivNoTrygdSkjema26")
        Err.Clear()
        Exit Function
    End Function

End Module
