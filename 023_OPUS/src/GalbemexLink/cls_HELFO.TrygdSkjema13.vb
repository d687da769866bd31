' Turns one journal entry into a claim for an outside payer by reading the linked settlement,
' patient and journal lines through ADODB and filling a BehandlerKravHandler. The journal id leads
' to the settlement id (lngOppgNr), and from there to the latest treatment date, the settlement
' row, the patient and the claim-type flags. A loop then works out fee, refund and difference for
' each journal line and keeps running totals. The totals go onto the treatment, followed by one
' takst per line and the tooth or region entries. The handler is built in call order, so the
' sequence of Add and StepOut calls must be kept.
Imports ADODB

Imports Microsoft.VisualBasic.DateAndTime
Imports Microsoft.VisualBasic.Strings

Imports OPUS.UI.General
Imports Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Common
Imports Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.BehandlerKrav

Namespace GalbemexLink
Partial Public Class cls_HELFO

#Region "Skriv begynn"

#Region "Vill være likt for 12/13/20/21"

   ''' <summary>
   ''' Returns the handler it was given after filling it, or Nothing if anything inside the Try
   ''' throws. A jrID of zero or less, or a settlement id with no TKassen row, returns the handler
   ''' with nothing added. With _kredit set, only the invoice target is written, using KredittGuid,
   ''' and the method returns early. The Finally block closes whichever recordsets are still open,
   ''' including on that early return.
   ''' </summary>
   Public Function SkrivNoTrygdSkjema13(ByVal BehandlerKrav As BehandlerKravHandler, ByVal jrID As Integer, ByVal PrintRpt As Boolean, ByVal InsuranceSystem As OpusNInsuranceSystem, Optional ByVal bForce As Boolean = False, Optional ByVal _kredit As Boolean = False) As BehandlerKravHandler
      Dim strDBText() As String = New String(30) {}
      Dim strDBText1(30) As String
      Dim strDBText2(30) As String
      Dim strDBText3(30) As String
      Dim lngOppgNr As Long
      Dim strSQL As String
      Dim RS As ADODB.Recordset
      Dim RSKassen As ADODB.Recordset
      Dim Pat0 As ADODB.Recordset = Nothing
      Dim strEnhetsID As String
      Dim decSumNetto As Decimal
      Dim decSumRefusjon As Decimal
      Dim decSumHon2 As Decimal
      Dim decSumFKHon As Decimal

      Dim strLegNavn As String
      Dim strLegAdr As String
      Dim strLegPost As String
      Dim strLegTlf As String
      Dim strFNrTotal As String
      Dim strTelefax As String
      Dim strAvtaleIdent As String

      Dim strLinjeBelop(30) As String
      Dim strLinjeRefusjon(30) As String
      Dim strLinjeEgenandel(30) As String
      Dim strLinjeAntall(30) As String

      Dim ePersonString As String = ""

      Dim eEnhetTannNrOrg As String

      Dim eEnhetKontoNrOrg As String

      Dim eSkjemaVariant As String

      Dim lngCounter As Long

      Dim aInsurd As New ArrayList
      Dim aMaterial As New ArrayList
      Dim aRegion As New ArrayList
      Dim aTitle() As Object
      Dim aPat() As String
      Dim aPatHelp() As String
      Dim aInsurdHelp() As Object

      Dim strPatientKontakt As String
      Dim strPatientLastName As String
      Dim strPatientFirstName As String
      Dim strPatientMiddleName As String
      Dim strPatientLaw As String
      Dim strPatientFNR As String
      Dim strPatientDate As String
      Dim strPatientDNR As String
      Dim strPatientCenter As String
      Dim strPatientGender As String
      Dim strPatientCity As String
      Dim strPatientCity1 As String

      Dim strInsurdNavn As String
      Dim dInsurdDate As Date
      Dim strInsurdFnr As String
      Dim strDNR As String
      Dim strInsurdKontakt As String
      Dim intInsurdKjonn As Integer
      Dim strInsurdAdr As String
      Dim strInsurdPost As String
      Dim strInsurdTlf As String
      Dim bChooseLaw As Boolean = False
      'Er pasienten på fritt behandlingsvalg?
      Dim bIsFBV As Boolean = False

      Dim iOrthoRefund As Short = CShort(0)

      Dim strAvtaler As String
      Dim iAvtaleCount As Integer

      Dim strRefTypeOriginal As String
      Dim strRefTypeOriginalTekst As String
      Dim strRefTypeKredittkort As String
      Dim strRefTypeKredittkortTekst As String
      Dim strRefTypeKontanter As String
      Dim strRefTypeKontanterTekst As String
      Dim strRefTypeFrikort As String
      Dim strRefTypeFrikortTekst As String
      Dim strRefusjonOrtodontiTekst As String
      Dim decAntallTenner As Decimal
      Dim dTreatmentFromDate As Date
      Dim strTreatmentFromDate As String
      Dim strDiagnose As String
      Dim strICD10 As String
      Dim bNyPasient As Boolean
      Dim strEierTannlege As String
      Dim bHarFrikort As Boolean
      Dim strFrikortTrygdekontor As String
      Dim bDirekteOppgjor As Boolean
      Dim iRegType As OpusNRefType13
      Dim strRegTypeTekst As String = ""
      Dim bHarRettighet As Boolean
      Dim iRefusjon As Integer
      'Eget felt har kommet til som nå må inkluderes. Det handler om en forbedret regel for Søskenmoderasjon.
      Dim bRefOrto As Boolean
      Dim iRefOrto As Integer
      Dim bDirekteGiro As Boolean
      Dim strHPR As String
      Dim strDelOppgjor As String
      Dim strDelYtelse As String
      Dim iTransaksjoneType As Integer
      Dim strTransaksjoneType As String

      Dim strSkadeDato As String
      Dim strAvsluttetDato As String
      Dim strSkadested As String
      Dim strSkadePerson As String
      Dim strTakst As String
      Dim strAntall As String
      Dim strFrikortBrukt As String
      Dim strRefundert As String

      Dim decBelopsMotta As Decimal
      Dim decBelopsRefund As Decimal
      'Egendefinert
      Dim enUtgiftTotal As Decimal
      Dim refusjon100 As Integer
      Dim refusjon50 As Integer
      Dim regionscode As Integer

      Dim iTotalnett As Decimal = Nothing
      Dim retval As Decimal = Nothing
      Dim iTotalRefusjon As Decimal = Nothing
      Dim sWhy As String

      Dim sserv As String = Nothing
      Dim saibtype As String = Nothing
      Dim saibname As String = Nothing
      Dim patDOB As String = Nothing
      Dim sDate As String = Nothing
      Dim bOrtoAvtale As Boolean = False
      Dim iRefOrtoAvtale As Short = CShort(0)
      Dim sTreatmentCode As String = Nothing
      Dim sTreatingText As String = Nothing

      Dim iTotalRefund As Double = 0
      Dim oldTooth As Integer = Nothing

      Try
         If jrID > 0 Then

            '*** Txt fra behandling
            RS = New ADODB.Recordset
            ' The WHERE on Journal.ID drops the rows the LEFT JOIN would add, so this returns only
            ' the settlement that owns the given journal row. Its ID becomes lngOppgNr, which keys
            ' every later query.
            strSQL = "SELECT TKassen.*, Journal.BID, Journal.RID, Journal.Dato, Journal.BehDato FROM TKassen LEFT JOIN Journal ON TKassen.ID = Journal.TVRID WHERE Journal.ID = " & jrID
            RS.Open(strSQL, Con, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)
            If Not RS.EOF Then
               lngOppgNr = BNum(RS.Fields("ID").Value)
               ' Kept as the fallback for sDate when none of the settlement's journal lines has a
               ' BehDato. If no row matched, lngOppgNr stays 0 and the later queries look up
               ' settlement 0.
               strTreatmentFromDate = EDIDato(CDate(RS.Fields("Dato").Value))
            End If

            'Hente TDato fra Journal i gamle tilfeller hvor det ikke finnes
            RS.Close()
            RS = New Recordset
            ' MAX over all journal lines of the settlement, so the invoice date is the latest
            ' treatment date, not the date of the jrID row. An aggregate without GROUP BY returns
            ' one row even when nothing matches; in that case the value is DBNull and the fallback
            ' is used.
            strSQL = "SELECT MAX(BehDato) AS Behdato FROM Journal WHERE (TVRID = " & lngOppgNr & ")"
            RS.Open(strSQL, Con, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)
            If Not RS.EOF Then
               If Not IsDBNull(RS.Fields("BehDato").Value) Then
                  sDate = CStr(RS.Fields("BehDato").Value)
               Else
                  sDate = strTreatmentFromDate
               End If
            End If

            RSKassen = New Recordset
            strSQL = "Select * From TKassen Where ID=" & lngOppgNr
            ' RSKassen stays open until the Finally block, because ID, HPR, Sykdomslistepunkt and
            ' PasICD10 are read from it again near the end of the method.
            RSKassen.Open(strSQL, Con, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)

            If Not RSKassen.EOF Then
               ' In credit mode the target is keyed by KredittGuid and closed at once. No patient,
               ' treatment, takst or tooth entries are written for a credit.
               If _kredit Then
                  BehandlerKrav.AddEnkeltregningTarget(CheckGuid(RSKassen.Fields("KredittGuid").Value),
                                BBoolToStr(_kredit),
                                RSKassen.Fields("ID").Value,
                                CType(sDate, DateTime), Nothing)
                  BehandlerKrav.StepOut()
                  Return BehandlerKrav
               End If
               ' In normal mode the target uses RegningGuid and is not stepped out of here. The
               ' patient and treatment that follow are added after it, and the two StepOut calls
               ' at the end of the method close out those levels.
               BehandlerKrav.AddEnkeltregningTarget(CheckGuid(RSKassen.Fields("RegningGuid").Value),
                               BBoolToStr(_kredit), RSKassen.Fields("ID").Value, CType(sDate, DateTime), Nothing)

               'Patient info
               Pat0 = New Recordset
               Pat0.Open("Select * From Patient Where ActorID=" & RSKassen.Fields("PID").Value, Con, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
               If Not Pat0.EOF Then
                  ' The patient's ortho flag and refund code set the sibling-discount marker
                  ' below. For Bitt claims they can later be filled in or replaced from the
                  ' settlement's RefusjonOrto.
                  If Pat0.Fields("OrthoRecord").Value = True Then
                     bOrtoAvtale = True
                     iRefOrtoAvtale = CShort(BNum(Pat0.Fields("OrthoRefund").Value))
                  End If
                  ' Sex is held as text but compared as a number: a stored 0 (or a null, if BNum
                  ' returns 0 for it) is sent as 9.
                  strPatientGender = BNum(Pat0.Fields("Sex").Value)
                  If strPatientGender = 0 Then
                     strPatientGender = 9
                  End If
                  ' The 11-digit number is the six-digit birth part plus the 5-character
                  ' PersonalNo. For example, birth date 1 May 1990 with PersonalNo "12345" gives
                  ' "01059012345" in the FNR branch. The D-number branch uses BuildDNumber for the
                  ' first part instead. If PersonalNo is not exactly 5 characters, the id type is
                  ' still sent but the number is Nothing. If there is no valid birth date, the
                  ' type, number and date are all Nothing.
                  If Pat0.Fields("HasDNumber").Value <> 0 Then
                     If IsDate(Pat0.Fields("BirthDate").Value) Then
                        dInsurdDate = CDate(EDIDato(CDate(Pat0.Fields("BirthDate").Value)))
                        If Len(BStr(Pat0.Fields("PersonalNo").Value)) = 5 Then
                           strPatientLaw = "DNR"
                           strPatientFNR = BuildDNumber(CDate(Pat0.Fields("BirthDate").Value)) & BStr(Pat0.Fields("PersonalNo").Value)
                        Else
                           strPatientLaw = "DNR"
                           strPatientFNR = Nothing
                        End If
                     Else
                        dInsurdDate = Nothing
                        strPatientLaw = Nothing
                        strPatientFNR = Nothing
                     End If
                  Else
                     If IsDate(Pat0.Fields("BirthDate").Value) Then
                        dInsurdDate = CDate(EDIDato(CDate(Pat0.Fields("BirthDate").Value)))
                        If Len(BStr(Pat0.Fields("PersonalNo").Value)) = 5 Then
                           strPatientLaw = "FNR"
                           strPatientFNR = Format(Pat0.Fields("BirthDate").Value, "ddMMyy") & BStr(Pat0.Fields("PersonalNo").Value)
                        Else
                           strPatientLaw = "FNR"
                           strPatientFNR = Nothing
                        End If
                     Else
                        dInsurdDate = Nothing
                        strPatientLaw = Nothing
                        strPatientFNR = Nothing
                     End If
                  End If
                  ' Names are trimmed with LTStrTrim. The middle name is always passed as Nothing,
                  ' and the birth date passes through EDIDato and back to a Date first.
                  BehandlerKrav.AddPatientTarget(LTStrTrim(Pat0.Fields("LastName").Value), Nothing,
                                                 LTStrTrim(Pat0.Fields("FirstName").Value),
                                                 strPatientGender, "NO", strPatientFNR, strPatientLaw, "8116",
                                                 dInsurdDate, "1", Nothing)
               Else
                  ' Used when no Patient row has ActorID equal to the settlement's PID; the fixed
                  ' literal values are passed as they stand.
                  BehandlerKrav.AddPatientTarget("family", "middle", "given", "0", "NO", "00000000000", "XXX", "8116", Date.Parse("1990-05-01"), "1", Nothing)
               End If
               ' Closes the patient level before the treatment-related values are gathered.
               BehandlerKrav.StepOut()

               ' Regningtype 5 gives "K" and 4 gives "Y"; any other type leaves sserv as Nothing.
               ' A valid PasFrikortDato overrides both with "F".
               If RSKassen.Fields("Regningtype").Value = 5 Then
                  sserv = "K"
               ElseIf RSKassen.Fields("Regningtype").Value = 4 Then
                  sserv = "Y"
               End If
               If IsDate(RSKassen.Fields("PasFrikortDato").Value) Then
                  sserv = "F"
               End If
               ' Only ortho refund codes 4 and 5 set the sibling-discount pair that is passed to
               ' AddBehandlingTarget.
               If bOrtoAvtale AndAlso (iRefOrtoAvtale = 4 Or iRefOrtoAvtale = 5) Then
                  saibtype = "S"
                  saibname = "Søskenmoderasjon"
               End If
               ' The treatment form code is trimmed, and its text is looked up only when the
               ' column is not null. Otherwise both stay Nothing.
               If Not IsDBNull(RSKassen.Fields("BehForm").Value) Then
                  sTreatmentCode = Trim(BStr(RSKassen.Fields("BehForm").Value))
                  sTreatingText = GetBehFormTekstFraKode(sTreatmentCode)
               End If


               strTransaksjoneType = Nothing

               '** Txt fra journal hvis behandlingsskjema
               RS.Close()
               RS = New ADODB.Recordset
               ' Reopens the same settlement through the journal row to read the claim flags.
               ' Columns such as NyPasient, DirekteOppgjor, Rettighet and DirekteGiro are assigned
               ' straight to Booleans, so a DBNull in one of them throws and the method returns
               ' Nothing.
               strSQL = "SELECT TKassen.*, Journal.BID, Journal.RID, Journal.Dato FROM TKassen LEFT JOIN Journal ON TKassen.ID = Journal.TVRID WHERE Journal.ID = " & jrID
               RS.Open(strSQL, Con, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)
               If Not RS.EOF Then
                  lngOppgNr = BNum(RS.Fields("ID").Value)
                  strTreatmentFromDate = Format(BStr(RS.Fields("Dato").Value), "Short Date")
                  strDiagnose = BStr(RS.Fields("PasDiagnose").Value)
                  strICD10 = BStr(RS.Fields("PasICD10").Value)
                  bNyPasient = RS.Fields("NyPasient").Value
                  strEierTannlege = BStr(RS.Fields("PasForrigeTannlege").Value)
                  ' bHarFrikort is only ever set to True. It starts False and stays so when the
                  ' free-card date is empty.
                  If BStr(RS.Fields("PasFrikortDato").Value) <> "" Then
                     bHarFrikort = True
                  End If
                  strFrikortTrygdekontor = BStr(RS.Fields("PasFrikortTrygdekontor").Value)
                  bDirekteOppgjor = RS.Fields("DirekteOppgjor").Value

                  ' The same Regningtype value is read twice: once cast to OpusNRefType09 for the
                  ' display text, and once as OpusNRefType13 for all the branching that follows.
                  strRegTypeTekst = NoRefTypeLangTekst09(CType(BNum(RS.Fields("Regningtype").Value), OpusNRefType09))
                  bHarRettighet = RS.Fields("Rettighet").Value
                  iRegType = BNum(RS.Fields("Regningtype").Value)
                  iRefusjon = BNum(RS.Fields("RefusjonOrto").Value)

                  ' Only Bitt claims keep ortho data. If the patient has no ortho agreement but
                  ' the settlement has a positive RefusjonOrto, that value becomes the agreement's
                  ' refund code. Every other claim type clears the flag and sets the code to 0.
                  If iRegType = OpusNRefType13.Bitt Then
                     If bOrtoAvtale = False And iRefusjon > 0 Then
                        bOrtoAvtale = True
                        iRefOrtoAvtale = CShort(iRefusjon)
                        If iRefOrtoAvtale = 4 Or iRefOrtoAvtale = 5 Then
                           saibtype = "S"
                           saibname = "Søskenmoderasjon"
                        End If
                     End If

                     If bOrtoAvtale = True Then
                        ' In practice, whenever the settlement's RefusjonOrto is 4 or 5 it
                        ' replaces the patient's refund code and sets the sibling-discount pair.
                        If (iRefOrtoAvtale <> 4 Or iRefOrtoAvtale <> 5) AndAlso (iRefusjon = 4 Or iRefusjon = 5) Then
                           iRefOrtoAvtale = CShort(iRefusjon)
                           If iRefOrtoAvtale = 4 Or iRefOrtoAvtale = 5 Then
                              saibtype = "S"
                              saibname = "Søskenmoderasjon"
                           End If
                        End If
                     End If
                  Else
                     bOrtoAvtale = False
                     iRefOrtoAvtale = 0
                  End If

                  If iRegType = OpusNRefType13.Bitt Then
                     ' For Bitt claims the text gets " - ", then SettRefProsent's result for
                     ' RefusjonOrto, then "%".
                     strRegTypeTekst = strRegTypeTekst & " - " & SettRefProsent(CType(BNum(RS.Fields("RefusjonOrto").Value), OpusNRefusion)) & "%"
                  End If
                  bDirekteGiro = RS.Fields("DirekteGiro").Value
                  strHPR = BStr(RS.Fields("HPR").Value)
                  ' The partial-settlement number is kept only when it is positive; otherwise
                  ' strDelOppgjor stays Nothing.
                  If BNum(RS.Fields("DelOppgjorNr").Value) > 0 Then
                     strDelOppgjor = BStr(RS.Fields("DelOppgjorNr").Value)
                  End If
               End If

               '*** Takstsetninger - Frikort
               RS.Close()
               RS = New ADODB.Recordset
               ' Every journal line of the settlement is read except the three listed codes, and
               ' each row becomes one claim line.
               strSQL = "SELECT * FROM Journal WHERE Journal.TVRID = " & lngOppgNr & " AND Kode NOT IN (32000,32001,22400)"
               RS.Open(strSQL, Con, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)

               decSumRefusjon = 0
               decSumFKHon = 0
               ' Layout of each line array: 0 line number, 1 date, 4 takst code (TakstIDRef), 5
               ' fee, 6 refund, 7 difference between fee and refund, 8 count, 11 the Refusjon
               ' value for code 501. The other slots are not filled.
               Dim strDBText4() As String = New String(11) {}
               ' Tooth or region rows: 0 position index, then the first three elements of a Flater
               ' or Region item. Items from every line collect in aMaterial without
               ' de-duplication.
               Dim strDBText5() As String = New String(2) {}
               lngCounter = 1
               ' Holds the claim's own type, because the loop may switch iRegType to TUFKjort for
               ' single lines.
               Dim iRegTypeOppgj As OpusNRefType13 = iRegType

               Do Until RS.EOF
                  strDBText4 = New String(11) {}


                  ' A Refusjon of 75 or more switches iRegType to TUFKjort for this line only;
                  ' the next line and the totals after the loop use the claim's type again.
                  If BNum(RS.Fields("Refusjon").Value) >= 75 Then
                     ' For example, Refusjon 80 gives refusjon50 = 5 and routes the line through
                     ' the TUFKjort branch.
                     refusjon50 = CInt(RS.Fields("Refusjon").Value - 75)
                     iRegType = OpusNRefType13.TUFKjort
                  Else
                     iRegType = iRegTypeOppgj
                  End If

                  strDBText4(0) = CStr(lngCounter) 'Rad/Linje nr
                  ' BehDato is preferred, with the journal Dato used when BehDato is null.
                  If Not IsDBNull(RS.Fields("BehDato").Value) Then
                     strDBText4(1) = Format(BStr(RS.Fields("BehDato").Value), "Short Date") 'Dato
                  Else
                     strDBText4(1) = Format(BStr(RS.Fields("Dato").Value), "Short Date") 'Dato
                  End If

                  '*** Takstkoder, tanngrupper og flater
                  If BNum(RS.Fields("Tann").Value) > 0 Then
                     aRegion = Flater(CShort(RS.Fields("Tann").Value), RS.Fields("FL1").Value, RS.Fields("FL2").Value, RS.Fields("FL3").Value, RS.Fields("FL4").Value, RS.Fields("FL5").Value, 0, 0)
                     For iRegionIdx As Integer = 0 To aRegion.Count - 1
                        aPat = aRegion.Item(iRegionIdx)
                        If CDbl(aPat(0)) > 0 Then
                           strDBText5 = New String(3) {}
                           strDBText5(0) = CStr(iRegionIdx)
                           strDBText5(1) = aPat(0)
                           strDBText5(2) = aPat(1)
                           strDBText5(3) = aPat(2)
                           aMaterial.Add(strDBText5)
                        End If
                     Next
                  ElseIf Not IsDBNull(RS.Fields("Jaw").Value) Then
                     If IsNumeric(RS.Fields("Jaw").Value) Then
                        aRegion = Region(CInt(RS.Fields("Jaw").Value))
                        For iRegionIdx As Integer = 0 To aRegion.Count - 1
                           aPat = aRegion.Item(iRegionIdx)
                           If aPat(2) = "J" Then
                              strDBText5 = New String(3) {}
                              strDBText5(0) = CStr(0)
                              strDBText5(1) = aPat(0)
                              strDBText5(2) = aPat(1)
                              strDBText5(3) = aPat(2)
                              aMaterial.Add(strDBText5)
                           End If
                        Next
                     End If
                  End If
                  strDBText4(4) = BStr(RS.Fields("TakstIDRef").Value)
                  ' A count above 1 is used only when RateUsesNoOf accepts the code; otherwise the
                  ' count is "1". Because the operator is And, both sides are evaluated.
                  If RateUsesNoOf(BNum(RS.Fields("Kode").Value)) And BNum(RS.Fields("CodeX").Value) > 1 Then
                     strDBText4(8) = CStr(RS.Fields("CodeX").Value)
                  Else
                     strDBText4(8) = CStr(1)
                  End If

                  ' Bitt lines take FKHon under direct settlement and FKHon1 otherwise, and set no
                  ' refund here. The reconciliation step below then fills index 6 and index 7 from
                  ' that.
                  If iRegType = OpusNRefType13.Bitt Then
                     If bDirekteOppgjor Then
                        strDBText4(5) = BNum(RS.Fields("FKHon").Value)
                     Else
                        strDBText4(5) = BNum(RS.Fields("FKHon1").Value)
                     End If
                  ElseIf iRegType = OpusNRefType13.BittF And iRefusjon = 100 Then
                     If bDirekteOppgjor Then
                        strDBText4(5) = BNum(RS.Fields("FKHon").Value)
                     Else
                        strDBText4(5) = BNum(RS.Fields("FKHon1").Value)
                     End If
                  ElseIf iRegType = OpusNRefType13.BittF And iRefusjon <> 100 Then
                     ' For BittF at other than 100%, the fee is FKHon2. With direct settlement, a
                     ' free card and a fee of at least RefHon, a 50% line refunds RefHon × count /
                     ' 2; for example, RefHon 400 and count 3 gives 600. Any other rate refunds
                     ' RefHon × count.
                     strDBText4(5) = BNum(RS.Fields("FKHon2").Value)
                     If bDirekteOppgjor Then
                        If bHarFrikort Then
                           If BNum(strDBText4(5)) < BNum(RS.Fields("RefHon").Value) Then
                              If RS.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then
                                 '*** 50% alltid informert
                                 strDBText4(6) = BNum(RS.Fields("FKHon").Value)
                              Else
                                 '*** 80% aldri informert
                                 strDBText4(6) = BNum(RS.Fields("FKHon").Value)
                              End If
                           Else
                              If RS.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then
                                 '*** 50% alltid informert
                                 strDBText4(6) = BNum(RS.Fields("RefHon").Value) * BNum(strDBText4(8)) / 2
                              Else
                                 '*** 80% aldri informert
                                 strDBText4(6) = BNum(RS.Fields("RefHon").Value) * BNum(strDBText4(8))
                              End If
                           End If
                        Else
                           strDBText4(6) = BNum(RS.Fields("FKHon").Value)
                        End If
                     Else
                        strDBText4(6) = BNum(RS.Fields("FKHon1").Value)
                     End If
                  ElseIf iRegType = OpusNRefType13.PerioB Or iRegType = OpusNRefType13.PerioA Or iRegType = OpusNRefType13.Attrisjon Or iRegType = OpusNRefType13.Hypo Or iRegType = OpusNRefType13.Allergi _
                                 Or iRegType = OpusNRefType13.TannskadeA Or iRegType = OpusNRefType13.RøntgenLege Or (iRegType = OpusNRefType13.US75år) Then
                     'setter standart verdier at disse ikke har utvidet faktureringseiendommer.
                     If RS.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then
                        ' For 50% lines this stores the rounding remainder of FKHon2, for example
                        ' 250.4 gives 0.4. The reconciliation step below always overwrites index 7
                        ' afterwards.
                        strDBText4(7) = BNum(RS.Fields("FKHon2").Value) - Math.Round(CDec(BNum(RS.Fields("FKHon2").Value)))
                        strDBText4(5) = BNum(RS.Fields("FKHon2").Value)
                     Else
                        strDBText4(5) = BNum(RS.Fields("FKHon2").Value)
                     End If
                     If bDirekteOppgjor Then
                        If bHarFrikort Then
                           If BNum(strDBText4(5)) < BNum(RS.Fields("Refhon").Value) Then
                              If RS.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then
                                 ' Here the 50% refund comes from RefBel rather than RefHon. For
                                 ' example, RefBel 300 and count 3 gives Math.Round(450) = 450.
                                 strDBText4(6) = Math.Round(CDec(BNum(RS.Fields("RefBel").Value) * BNum(strDBText4(8)) / 2))
                              Else
                                 strDBText4(6) = BNum(RS.Fields("FKHon2").Value) * BNum(strDBText4(8))
                              End If

                           Else
                              If RS.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then
                                 strDBText4(6) = Math.Round(CDec(BNum(RS.Fields("FKHon2").Value) * BNum(strDBText4(8)) / 2))
                              Else
                                 strDBText4(6) = BNum(RS.Fields("FKHon2").Value) * BNum(strDBText4(8))
                              End If
                           End If
                        Else
                           If BNum(strDBText4(5)) < BNum(RS.Fields("RefHon").Value) Then
                              If RS.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then
                                 strDBText4(6) = Math.Round(CDec(BNum(RS.Fields("RefHon").Value) * BNum(strDBText4(8)) / 2))
                              Else
                                 strDBText4(6) = BNum(RS.Fields("FKHon").Value)
                              End If
                           Else
                              If RS.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then
                                 strDBText4(6) = Math.Round(CDec(BNum(RS.Fields("RefHon").Value) * BNum(strDBText4(8)) / 2))
                              Else
                                 strDBText4(6) = BNum(RS.Fields("RefHon").Value) * BNum(strDBText4(8))
                              End If
                           End If
                        End If
                     Else
                        If RS.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then
                           strDBText4(6) = Math.Round(CDec(BNum(RS.Fields("RefHon").Value) * BNum(strDBText4(8)) / 2))
                        Else
                           ' Without direct settlement, an 80% line refunds FKHon1 when the fee is
                           ' below RefHon, and RefHon × count otherwise.
                           If CDbl(strDBText4(5)) < BNum(RS.Fields("RefHon").Value) Then
                              strDBText4(6) = BNum(RS.Fields("FKHon1").Value)
                           Else
                              strDBText4(6) = BNum(RS.Fields("RefHon").Value) * BNum(strDBText4(8))
                           End If
                        End If
                     End If
                  ElseIf iRegType = OpusNRefType13.TUFKjort Then
                     ' The per-line arrays start with 31 slots (0 to 30). Lines past 30 grow them
                     ' one slot at a time, keeping earlier entries. TUFKjort lines always refund
                     ' 0.
                     If lngCounter > UBound(strLinjeBelop) Then
                        ReDim Preserve strLinjeBelop(lngCounter)
                        ReDim Preserve strLinjeRefusjon(lngCounter)
                     End If
                     If bDirekteOppgjor Then
                        strLinjeBelop(lngCounter) = BNum(RS.Fields("FKHon").Value)
                        strDBText4(5) = BNum(RS.Fields("FKHon").Value)
                     Else
                        strLinjeBelop(lngCounter) = BNum(RS.Fields("FKHon1").Value)
                        strDBText4(5) = BNum(RS.Fields("FKHon1").Value)
                     End If
                     strLinjeRefusjon(lngCounter) = CStr(0)
                     strDBText4(6) = CStr(0)
                  Else
                     ' Fallback for the remaining claim types: the fee is FKHon2 rounded with
                     ' Math.Round, which rounds halves to even (100.5 becomes 100). The refund is
                     ' FKHon or FKHon1, depending on direct settlement.
                     strDBText4(5) = Math.Round(CDec(BNum(RS.Fields("FKHon2").Value))) '18.2
                     If bDirekteOppgjor Then
                        strDBText4(6) = BNum(RS.Fields("FKHon").Value) '18.2
                     Else
                        strDBText4(6) = BNum(RS.Fields("FKHon1").Value) '18.2
                     End If
                  End If

                  'Direkteoppgjør
                  If BNum(strDBText4(5)) < 0 And BNum(strDBText4(6)) < 0 Then
                     strDBText4(7) = BNum(strDBText4(5)) - BNum(strDBText4(6))
                  ElseIf BNum(strDBText4(5)) < BNum(strDBText4(6)) Then
                     strDBText4(6) = BNum(strDBText4(5))
                     strDBText4(7) = 0
                  Else
                     If RS.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then
                        'Her må vi spille teater
                        strDBText4(7) = Math.Round(CDec(BNum(strDBText4(5)))) - Math.Round(CDec(BNum(strDBText4(6))))
                     Else
                        strDBText4(7) = BNum(strDBText4(5)) - BNum(strDBText4(6))
                     End If
                  End If

                  ' Codes 423 and 504 override the amounts above. For refund takst types the
                  ' FKHon2 amount is split 80/20 (1000 gives refund 800 and difference 200) with
                  ' fee 0. The exception is a free-card patient under direct settlement, where
                  ' FKHon is both the fee and the refund. For other types the fee becomes FKHon or
                  ' FKHon1 with refund and difference 0, unless the free-card rule applies.
                  If strDBText4(4) = "423" Or strDBText4(4) = "504" Then
                     If IsRefTakst13(iRegType) Then
                        If IsFrikortRef09(iRegType, "") Then
                           If bHarFrikort Then
                              strDBText4(5) = 0
                              If bDirekteOppgjor Then
                                 strDBText4(5) = BNum(RS.Fields("FKHon").Value)
                                 strDBText4(6) = BNum(RS.Fields("FKHon").Value)
                                 strDBText4(7) = 0
                              Else
                                 strDBText4(6) = BNum(RS.Fields("FKHon2").Value) / 100 * 80
                                 strDBText4(7) = BNum(RS.Fields("FKHon2").Value) / 100 * 20
                              End If
                           Else
                              strDBText4(5) = 0
                              strDBText4(6) = BNum(RS.Fields("FKHon2").Value) / 100 * 80
                              strDBText4(7) = BNum(RS.Fields("FKHon2").Value) / 100 * 20
                           End If
                        Else
                           strDBText4(5) = 0
                           strDBText4(6) = BNum(RS.Fields("FKHon2").Value) / 100 * 80
                           strDBText4(7) = BNum(RS.Fields("FKHon2").Value) / 100 * 20
                        End If
                     Else
                        If IsFrikortRef09(iRegType, "") Then
                           If bHarFrikort Then
                              strDBText4(6) = BNum(RS.Fields("FKHon2").Value) / 100 * 80
                              strDBText4(7) = BNum(RS.Fields("FKHon2").Value) / 100 * 20
                           Else
                              strDBText4(5) = BNum(RS.Fields("FKHon").Value)
                              ' Empty strings here are later summed and tested through BNum, like
                              ' any other amount.
                              strDBText4(6) = ""
                              strDBText4(7) = ""
                           End If
                        Else
                           If bDirekteOppgjor Then
                              If iRegType = OpusNRefType13.TUF OrElse iRegType = OpusNRefType13.TUFKjort Then
                                 strDBText4(6) = 0
                                 strDBText4(5) = BNum(RS.Fields("FKHon").Value)
                              Else
                                 strDBText4(5) = BNum(RS.Fields("FKHon").Value)
                                 strDBText4(6) = 0
                              End If
                           Else
                              If iRegType = OpusNRefType13.TUF OrElse iRegType = OpusNRefType13.TUFKjort Then
                                 strDBText4(6) = 0
                                 strDBText4(5) = BNum(RS.Fields("FKHon1").Value)
                              Else
                                 strDBText4(5) = BNum(RS.Fields("FKHon1").Value)
                                 strDBText4(6) = 0
                              End If
                           End If
                           strDBText4(7) = 0
                        End If
                     End If
                  End If

                  ' Last adjustments by claim type. For EngangUtgift, the listed codes refund the
                  ' full FKHon. For PerioA and PerioB, the difference is zeroed except on 423 and
                  ' 504. For SAMK, codes 705 to 707 carry no difference.
                  Select Case iRegType
                     Case OpusNRefType13.EngangUtgift
                        Select Case strDBText4(4)
                           Case "201", "202", "203", "204", "210", "211", "212", "301", "302", "303", "304", "306"
                              strDBText4(6) = BNum(RS.Fields("FKHon").Value)
                        End Select
                     Case OpusNRefType13.PerioB, OpusNRefType13.PerioA
                        Select Case strDBText4(4)
                           Case "423", "504"
                           Case Else
                              strDBText4(7) = 0
                        End Select
                        ' Code 501 at Refusjon 10 stores that value in index 11, so the takst is
                        ' still sent later even when its refund is 0. Without a free card, the
                        ' fee, refund and difference are all zeroed.
                        If strDBText4(4) = "501" And RS.Fields("Refusjon").Value = 10 Then
                           If bHarFrikort Then
                              strDBText4(5) = BNum(RS.Fields("FKHon2").Value)
                              strDBText4(7) = 0
                              strDBText4(11) = RS.Fields("Refusjon").Value
                           Else
                              strDBText4(5) = 0
                              strDBText4(6) = 0
                              strDBText4(7) = 0
                              strDBText4(11) = RS.Fields("Refusjon").Value
                           End If
                        End If
                     Case OpusNRefType13.SAMK
                        Select Case (strDBText4(4))
                           Case "705", "706", "707" 'Samarbeidserklæring, Rekonstruksjon, Fornyelse
                              strDBText4(7) = 0
                        End Select
                     Case OpusNRefType13.BittF

                  End Select

                  ' Running totals: refund from index 6, difference from index 7, and fee from
                  ' index 5. decSumNetto relies on a Decimal starting at 0.
                  decSumRefusjon = decSumRefusjon + BNum(strDBText4(6))
                  decSumFKHon = decSumFKHon + BNum(strDBText4(7))

                  decSumNetto = decSumNetto + BNum(strDBText4(5))

                  'NB Special for FBV
                  If IsRefTakst13(iRegType) Then
                     If bHarFrikort Then
                        'natte = nett behandlingsutgift, når man ikke er for pensjonert/trygdet
                        'replace TotalFBV with Nett behadlingsutgift when no age limit.
                        iTotalRefund = iTotalRefund + BNum(strDBText4(5))
                     Else
                        iTotalRefund = iTotalRefund + BNum(strDBText4(6))
                     End If
                  Else
                     iTotalRefund = iTotalRefund + BNum(strDBText4(5))
                  End If

                  If bHarFrikort Then
                     iTotalRefund = iTotalRefund + BNum(strDBText4(7))
                  End If

                  ' The line array is stored by reference, and a new array is created at the top
                  ' of each pass, so stored lines are never overwritten.
                  aInsurd.Add(strDBText4)
                  lngCounter = lngCounter + 1

                  RS.MoveNext()
               Loop
               RS.Close()
               RS = Nothing
               ' Restores the claim's own type, because the last line may have left iRegType as
               ' TUFKjort.
               iRegType = iRegTypeOppgj

               'Nullstiller tanngrupper
               If Not IsRefTakst13(iRegType) Then
                  If (iRegType = OpusNRefType13.PerioB) Then
                     decSumFKHon = Nothing
                  Else
                     decSumFKHon = Nothing
                  End If
               End If

               Select Case iRegType
                  Case OpusNRefType13.PerioB, OpusNRefType13.Attrisjon, OpusNRefType13.Hypo, OpusNRefType13.Allergi, OpusNRefType13.TannskadeA, OpusNRefType13.RøntgenLege, OpusNRefType13.US75år
                     If iRegType = OpusNRefType13.PerioB Then
                        decSumFKHon = Nothing
                     Else
                        decSumFKHon = Nothing
                     End If
               End Select


               'NB! Veldig spesielt tilfelle ved Trygd etter sykehusregelen - HELSEREFORMEN
               If iRegType = OpusNRefType13.BittF AndAlso iRefusjon = 100 Then
                  ' For BittF at 100%, the difference total is dropped and the fee total is added
                  ' to the refund total a second time.
                  decSumFKHon = Nothing
                  iTotalRefund = iTotalRefund + CDbl(decSumNetto)
               End If

               ' With a free card, the refunded text combines refund and difference, and the
               ' difference total sent on the treatment becomes 0.
               If bHarFrikort Then
                  strRefundert = CStr(decSumRefusjon + decSumFKHon)
                  decSumFKHon = Nothing
               Else
                  strRefundert = CStr(decSumRefusjon)
               End If


               strEnhetsID = CStr(lngOppgNr)

               ' After this, decSumFKHon and iTotalRefund are the two amounts, both in NOK, passed
               ' to AddBehandlingTarget. That call also takes sserv, HPR, the sibling-discount
               ' pair and the treatment form read earlier.
               If iRegType = OpusNRefType13.PerioB Then
                  decSumFKHon = Nothing
               End If

               'Endre til at Brukeren kan sende diagnose som han vil ha den frem..
               BehandlerKrav.AddBehandlingTarget(sserv, "1", Trim(BStr(RSKassen.Fields("Sykdomslistepunkt").Value)),
                                                 Nothing, Nothing, Nothing, Nothing,
                                                 Trim(BStr(RSKassen.Fields("HPR").Value)),
                                                 saibtype, saibname,
                                                 sTreatmentCode, sTreatingText,
                                                 CDbl(decSumFKHon), "NOK",
                                                 iTotalRefund, "NOK")

               ' A diagnosis the builder rejects does not stop the claim. The user sees the
               ' settlement id and, when a patient row was found, its customer number and name,
               ' and the claim is written without the diagnosis.
               If BStr(RSKassen.Fields("PasICD10").Value) <> "" Then
                  Try
                     BehandlerKrav.AddDiagnose(BStr(RSKassen.Fields("PasICD10").Value), "7110")
                  Catch ex As Exception
                     UserMessage.ShowError("Oppgjør " & RSKassen.Fields("ID").Value & ", pas. " & If(Pat0.EOF, "", Pat0.Fields("CustomerNo").Value & " " & Pat0.Fields("Displayedname").Value) & vbNewLine &
                                           "Feil i diagnose - vanligste feil er at kapittel er valgt som diagnose." &
                                           "Diagnose blir ikke skrevet til xml." & vbNewLine &
                                           ex.Message)
                     HasError = False
                  End Try
               End If

               ' Sends one takst per stored line, reusing lngCounter as an index from 0. Lines
               ' with a refund, or code 501 at Refusjon 10, send the fee under a free card and the
               ' refund otherwise. The amount is divided by the count, so refund 900 with count 3
               ' is sent as 300 NOK × 3. Other lines send the fee only if it is non-zero; lines
               ' with both values at 0 are left out.
               For lngCounter = 0 To aInsurd.Count - 1
                  aPatHelp = Nothing
                  aPatHelp = aInsurd.Item(lngCounter)
                  If (BNum(aPatHelp(6)) <> 0) Or (aPatHelp(4) = "501" And BNum(aPatHelp(11)) = 10) Then
                     If CDbl(aPatHelp(8)) > 1 Then
                        If bHarFrikort Then
                           BehandlerKrav.AddTakst(CDbl(aPatHelp(5)) / CDbl(aPatHelp(8)), "NOK", aPatHelp(4), CInt(aPatHelp(8)))
                        Else
                           BehandlerKrav.AddTakst(CDbl(aPatHelp(6)) / CDbl(aPatHelp(8)), "NOK", aPatHelp(4), CInt(aPatHelp(8)))
                        End If
                     Else
                        If bHarFrikort Then
                           BehandlerKrav.AddTakst(CDbl(aPatHelp(5)), "NOK", aPatHelp(4), CInt(aPatHelp(8)))
                        Else
                           BehandlerKrav.AddTakst(CDbl(aPatHelp(6)), "NOK", aPatHelp(4), CInt(aPatHelp(8)))
                        End If
                     End If
                  Else
                     If BNum(aPatHelp(5)) <> 0 Then
                        If CDbl(aPatHelp(8)) > 1 Then
                           BehandlerKrav.AddTakst(CDbl(aPatHelp(5)) / CDbl(aPatHelp(8)), "NOK", aPatHelp(4), CInt(aPatHelp(8)))
                        Else
                           BehandlerKrav.AddTakst(CDbl(aPatHelp(5)), "NOK", aPatHelp(4), CInt(aPatHelp(8)))
                        End If
                     End If
                  End If
                  BNum(decSumFKHon)
               Next

               ' When no journal line gave a tooth or jaw, IS2013 claims fall back to the "J"
               ' items of Region(0). Other insurance systems send no tooth entries at all.
               If aMaterial.Count = 0 Then
                  Select Case InsuranceSystem
                     Case OpusNInsuranceSystem.IS2013
                        aRegion = Region(0)
                        For lngCounter = 0 To aRegion.Count - 1
                           aPat = aRegion.Item(lngCounter)
                           If aPat(2) = "J" Then
                              strDBText5 = New String(3) {}
                              strDBText5(0) = CStr(0)
                              strDBText5(1) = aPat(0)
                              strDBText5(2) = aPat(1)
                              strDBText5(3) = aPat(2)
                              aMaterial.Add(strDBText5)
                           End If
                        Next
                  End Select
               End If

               ' For IS2013, a positive number that is not a jaw item is sent as number plus
               ' surface, with the third element as the second argument. Anything else is sent as
               ' its first two elements. Other systems send only positive numbers, as number plus
               ' surface.
               For lngCounter = 0 To aMaterial.Count - 1
                  Select Case InsuranceSystem
                     Case OpusNInsuranceSystem.IS2013
                        Dim aPatint2013 As String() = DirectCast(aMaterial.Item(lngCounter), String())
                        If CDbl(aPatint2013(1)) > 0 And aPatint2013(3) <> "J" Then
                           BehandlerKrav.AddTann(aPatint2013(1) & aPatint2013(2), aPatint2013(3))
                        Else
                           BehandlerKrav.AddTann(aPatint2013(1), aPatint2013(2))
                        End If
                     Case Else
                        Dim aPatint As String() = DirectCast(aMaterial.Item(lngCounter), String())
                        If CDbl(aPatint(1)) > 0 Then
                           BehandlerKrav.AddTann(aPatint(1) & aPatint(2), aPatint(3))
                        End If
                  End Select
               Next lngCounter
               ' These two calls step back out of the treatment and the invoice target opened
               ' above, in that order.
               BehandlerKrav.StepOut()
               BehandlerKrav.StepOut()
            End If
         End If


      Catch ex As Exception
         ' Any error is swallowed here and the method returns Nothing, so callers must check the
         ' result rather than rely on an exception.
         BehandlerKrav = Nothing
      Finally
         ' RS is already Nothing after the line loop finishes, so this close only runs when an
         ' earlier step stopped with a recordset still open.
         If RS IsNot Nothing AndAlso RS.State <> ObjectStateEnum.adStateClosed Then RS.Close()
         If RSKassen IsNot Nothing AndAlso RSKassen.State <> ObjectStateEnum.adStateClosed Then RSKassen.Close()
         If Pat0 IsNot Nothing AndAlso Pat0.State <> ObjectStateEnum.adStateClosed Then Pat0.Close()
      End Try

      ' Returns the filled handler, or Nothing after a caught error.
      Return BehandlerKrav
   End Function

#End Region

#End Region

End Class
End Namespace
