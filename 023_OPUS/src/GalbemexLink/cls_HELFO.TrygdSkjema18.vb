' Builds a dental claim message for one journal entry and returns the BehandlerKravHandler it was
' given, filled in. It reads the linked bill row from TKassen and the patient row through the
' shared ADO connection Con, then adds a bill target, a patient target and a treatment target.
' After that it adds one fee-code entry per qualifying journal line and the tooth or jaw entries
' collected along the way. Journal lines are first turned into 12-slot string rows and summed into
' totals, because AddBehandlingTarget needs the patient share and refund totals before any fee
' code is added. A credit request stops after the bill target.
Imports System.Xml
Imports Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages
Imports Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Libraries.DataDictionaryBrokerLibrary_v2.Classes
Imports Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Libraries.DataDictionaryBrokerLibrary_v2
Imports Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.xsdCommon
Imports OpusLoader = Galbemex.Unique.Opus.Client.Libraries.ClientsideLoader_v1

Namespace GalbemexLink
Partial Public Class cls_HELFO
#Region "Funksjoner for sending av xml melding"
  ''' ---------------- trygdeskjema is18 ny 2018--------------------
  Public Function SkrivNoTrygdSkjema18(ByVal BehandlerKrav As Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.BehandlerKrav.BehandlerKravHandler, ByVal jrID As Integer, ByVal PrintRpt As Boolean, ByVal InsuranceSystem As OpusNInsuranceSystem, Optional ByVal bForce As Boolean = False, Optional ByVal _kredit As Boolean = False) As Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.BehandlerKrav.BehandlerKravHandler
    ' Any exception skips the rest of the build; the handler then ends without reaching the Return
    ' inside this block, so the caller receives Nothing.
    Try
      Dim LokalTann(30) As String
      Dim mottageravt(30) As String
      Dim mHon(30) As String
      Dim mHon1(30) As String
      Dim mHon2(30) As String
      Dim mEgenandelAdd, mEgenandel(30), mEgenandel1(30), mEgenandel2(30) As String
      ' These two arrays start with slots 0 to 30 and are indexed by journal line number; the
      ' TUFKjort case grows them with ReDim Preserve once a bill has more than 30 lines.
      Dim mLokaleEgenandelTekst(30) As String
      Dim mLokaleRefusjonTekst(30) As String
      Dim mFrikortDato As Boolean
      Dim mFrikortTrygd As String
      Dim mHarFK As Boolean
      Dim mRefLev As Boolean
      Dim mRttKons As Boolean
      Dim mRef As OpusNRefType15
      Dim mRefPros As Integer
      ' mCols is rebuilt for each journal line: slot 0 is the line number, 1 the date, 4 the fee
      ' code, 5 the fee amount, 6 the refund part, 7 the part left after the refund, 8 the
      ' quantity, and 11 the Refusjon value for code 501. Numbers are stored as strings and read
      ' back through BNum.
      Dim mCols(11), TekstMottager As String
      Dim mKOrtoTotalRef As Boolean
      Dim mRefFoer As String
      Dim mREFAV(30) As String
      Dim mRefKonsul As String
      Dim mRKonsulAv(30) As String
      Dim xColl, Col(), mDato
      Dim mPasDiagnose, mPasICD10, mPasTekDiagnose, mPasFrikortTrygd As String
      Dim mRefEgenandel, mRefEgenandel1, mRefEgenandel2, mRefHon, mRefHon1, mRefHon2, mRefLev1, mRefLevTekst, mRefTaksten, mRefAvtale As String
      Dim mDirekteOppgjor As Boolean
      Dim mArrnyPasient As Boolean
      Dim _MedKVittering As Boolean = True
      Dim TKassenID As Long, mRefMerk As Boolean, mFornyet As String, mAvtaleTap As String
      Dim altCol As New ArrayList
      ' LokColl collects one mCols row per journal line, in query order, and feeds the AddTakst
      ' loop.
      Dim LokColl As New ArrayList
      ' mREGLERT, mEgenandelTot and mFKHonTot start at 0 and add up columns 6, 7 and 5 of every
      ' line.
      Dim mEkspTaksten, mHasProt As String, mREGLERT, mEgenandelTot, mFKHonTot As Decimal
      Dim mRefusjonTot As Double = 0
      Dim mTotBeløp As Decimal
      Dim mHasDnr As Boolean
      Dim mFødselsnr As String, mFNRType As String, mFødselsID As String, mEtternavn As String, mFornavn As String, mFødselsdato As Date, mKjønn As String

      '' ---------------- begin ny -------
      Dim _oppf_opph As TKassen_Oppfoelging_opphold = TKassen_Oppfoelging_opphold.Ikke_opphold

      ' Orthodontic moderation code, taken from the patient record or from the bill's
      ' RefusjonOrto; the values 4 and 5 turn on the S amount type and the sibling remark.
      Dim _sosialmoderasjon As Short = 0
      Dim _beloepstype As String = Nothing
      Dim _grunnlagstype As Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Common.BasisKode = Nothing
      Dim _kategoriBehandling As String = Nothing
      Dim _sosialMerknad As String = Nothing
      Dim _behFormKode As String = Nothing
      Dim _behType As String = Nothing
      Dim _behFormTekst As String = Nothing
      Dim _takstFritektKode As String = Nothing
      Dim _takstFritektTekst As String = Nothing
      ' Each entry is a 4-slot array: the journal line number (0 for jaw regions), followed by the
      ' three values that Flater or Region returned for that tooth or region.
      Dim alTann As New ArrayList
      Dim _fødselsDato As Date = Nothing
      Dim _kjønnKode As String = Nothing
      Dim _actorId As Integer

      ' Holds the latest treatment date on the bill, or the journal date when no line has a
      ' BehDato; it is sent with the bill target.
      Dim _srsdato_pas As String 'ny 2018
      Dim _journalDato As String = Nothing

      '' --------------- slutt ny ---------

      If jrID > 0 Then
        Dim R1 As New ADODB.Recordset
        Dim SQL1 As String
        ' Finds the bill that the journal entry points to through Journal.TVRID. If no row
        ' matches, TKassenID keeps its default of 0, and the later lookups find nothing for it.
        SQL1 = "SELECT TKassen.*, Journal.BID, Journal.RID, Journal.Dato, Journal.BehDato FROM TKassen LEFT JOIN Journal ON TKassen.ID = Journal.TVRID WHERE Journal.ID = " & jrID
        R1.Open(SQL1, Con, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
        If Not R1.EOF Then
          TKassenID = BNum(R1("ID").Value)
          _journalDato = EDIDato(R1("Dato").Value)
        End If
        ' Første regning eller kredit
        R1.Close()
        R1 = New ADODB.Recordset
        ' MAX over all journal lines of the same bill gives a single row; it holds DBNull when no
        ' line has a BehDato.
        SQL1 = "SELECT MAX(BehDato) AS Behdato FROM Journal WHERE (TVRID = " & TKassenID & ")"
        R1.Open(SQL1, Con, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
        If Not R1.EOF Then
          If Not IsDBNull(R1("BehDato").Value) Then
            _srsdato_pas = R1("BehDato").Value
          Else
            _srsdato_pas = _journalDato
          End If
        End If
        R1.Close()

        Dim R As New ADODB.Recordset
        ' The bill row drives everything below, so the bill target must be added before any
        ' patient or treatment data.
        R.Open("Select * From TKassen Where ID=" & TKassenID, Con, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
        If Not R.EOF Then
          ' A credit note only needs the bill target, built from KredittGuid instead of
          ' RegningGuid. It steps out once and returns at once, with no patient, treatment or fee
          ' codes.
          If _kredit Then
            BehandlerKrav.AddEnkeltregningTarget(CheckGuid(R("KredittGuid").Value), BBoolToStr(_kredit), R("ID").Value, _srsdato_pas, BStr(R("Merknad").Value))

            BehandlerKrav.StepOut()
            R.Close()
            Return BehandlerKrav
          End If

          BehandlerKrav.AddEnkeltregningTarget(CheckGuid(R("RegningGuid").Value), BBoolToStr(_kredit), R("ID").Value, _srsdato_pas, BStr(R("Merknad").Value))
          ' Added right after the bill target and before the patient, so that it falls under the
          ' bill.
          BehandlerKrav.AddBetaltEgenandel(False, True)

          '' Får pasientinfo
          Dim RPas As New ADODB.Recordset
          ' The patient is looked up by the bill's PID against Patient.ActorID.
          RPas.Open("Select * From Patient Where ActorID=" & R("PID").Value, Con, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
          If Not RPas.EOF Then

            ' An orthodontic record sets the moderation from OrthoRefund. For a non-Bitt bill type
            ' this is reset further down from the claim fields.
            If RPas.Fields("OrthoRecord").Value = True Then
              mKOrtoTotalRef = True
              _sosialmoderasjon = BNum(RPas.Fields("OrthoRefund").Value)
              ' hvis pasienten ikke lenger har moderasjon.
            End If

            ' Sex is read as a number and kept as text; 0 is sent as 9.
            Dim _sex As String = BNum(RPas.Fields("Sex").Value)
            If _sex = 0 Then _sex = 9

            ' A D-number patient gets the type DNR and a regular one gets FNR. The 11-digit ID is
            ' built only when a birth date exists and PersonalNo has exactly 5 characters.
            ' Otherwise the type is still sent, but without an ID.
            If RPas("HasDNumber").Value <> 0 Then
              If Not IsDate(RPas("BirthDate").Value) Then
                _fødselsDato = Nothing
                mFødselsnr = Nothing
                mFødselsID = Nothing
              Else
                _fødselsDato = EDIDato(RPas("BirthDate").Value)
                If Len(BStr(RPas("PersonalNo").Value)) = 5 Then
                  mFødselsnr = "DNR"
                  mFødselsID = BuildDNumber(RPas("BirthDate").Value) & BStr(RPas("PersonalNo").Value)
                Else
                  mFødselsnr = "DNR"
                  mFødselsID = Nothing
                End If
              End If
            Else
              If Not IsDate(RPas("BirthDate").Value) Then
                _fødselsDato = Nothing
                mFødselsnr = Nothing
                mFødselsID = Nothing
              Else
                _fødselsDato = EDIDato(RPas("BirthDate").Value)
                If Len(BStr(RPas("PersonalNo").Value)) = 5 Then
                  mFødselsnr = "FNR"
                  ' Example: birth date 1990-05-01 and PersonalNo 12345 give 010590 followed by
                  ' 12345, which is 01059012345.
                  mFødselsID = Format(RPas("BirthDate").Value, "ddMMyy") & BStr(RPas("PersonalNo").Value)
                Else
                  mFødselsnr = "FNR"
                  mFødselsID = Nothing
                End If
              End If
            End If

            ' The birth date, the ID type and the ID may all be Nothing here when the patient has
            ' no valid birth date.
            BehandlerKrav.AddPatientTarget(LTStrTrim(RPas("LastName").Value), Nothing, LTStrTrim(RPas("FirstName").Value), _sex, "NO", mFødselsID, mFødselsnr, "8116", _fødselsDato, "1", Nothing)

          Else
            ' Default dummy bruker
            BehandlerKrav.AddPatientTarget("family", "middle", "given", "0", "NO", "00000000000", "XXX", "8116", Date.Parse("1990-05-01"), "1", Nothing)

          End If

          ' Stepper ut av pasientklassen til "Root" for "Patient"
          BehandlerKrav.StepOut()


          ' Behandlingsklassen

          If R("Regningtype").Value = 5 Then
            ' Regningtype 5 gives K and 4 gives Y, while other types leave _behType as Nothing.
            ' Any valid PasFrikortDato then overrides either of them with F.
            _behType = "K"
          ElseIf R("Regningtype").Value = 4 Then
            _behType = "Y"
          End If

          If IsDate(R("PasFrikortDato").Value) Then
            _behType = "F"
          End If

          ' Moderasjon?

          If mKOrtoTotalRef = True Then
            ' This first moderation check uses the patient record alone; the claim's RefusjonOrto
            ' can set it again further down.
            If _sosialmoderasjon = 4 Or _sosialmoderasjon = 5 Then
              _beloepstype = "S"
              _sosialMerknad = "Søskenmoderasjon"
            End If
          End If

          ' Hente inn _behFormKode og _behFormTekst fra tkassen?
          if not isdbnull(R("BehForm").Value) Then
            ' The text comes from GetBehFormTekstFraKode; both stay Nothing when BehForm is
            ' DBNull.
            _behFormKode = Trim(BStr(R("BehForm").Value))
            _behFormTekst = GetBehFormTekstFraKode(_behFormKode)
          End if

          '' Hent posteringer
          Dim R1_1 As New ADODB.Recordset
          Dim SQL1_1 As String
          ' Runs the same join as the first query again, this time to read the claim-level fields
          ' that steer each line's amounts.
          SQL1_1 = "SELECT TKassen.*, Journal.BID, Journal.RID, Journal.Dato FROM TKassen LEFT JOIN Journal ON TKassen.ID = Journal.TVRID WHERE Journal.ID = " & jrID
          R1_1.Open(SQL1_1, Con, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
          If Not R1_1.EOF Then
            TKassenID = BNum(R1_1("ID").Value)
            mDato = Format(BStr(R1_1("Dato").Value), "Short Date")

            mPasDiagnose = BStr(R1_1("PasDiagnose").Value)
            mPasICD10 = BStr(R1_1("PasICD10").Value)
            mArrnyPasient = R1_1("NyPasient").Value
            mPasTekDiagnose = BStr(R1_1("PasForrigeTannlege").Value)
            ' Any non-empty PasFrikortDato counts as having a free card (mHarFK). This changes
            ' which fee columns are used and what the totals hold.
            If BStr(R1_1("PasFrikortDato").Value) <> "" Then mHarFK = True
            mFrikortTrygd = BStr(R1_1("PasFrikortTrygdekontor").Value)
            mDirekteOppgjor = R1_1("DirekteOppgjor").Value

            ' mRef is the claim type for the whole bill. mRefPros is RefusjonOrto, which is read
            ' both as a moderation code (4, 5) and as a percentage (100).
            mFornyet = NoRefTypeLangTekst09(BNum(R1_1("Regningtype").Value))
            mRefLev = R1_1("Rettighet").Value
            mRef = BNum(R1_1("Regningtype").Value)
            mRefPros = BNum(R1_1("RefusjonOrto").Value)
            ' Only a Bitt bill keeps orthodontic moderation. If the patient record did not set it,
            ' a positive RefusjonOrto on the claim switches it on.
            If mRef = OpusNRefType15.Bitt Then
              If Not mKOrtoTotalRef And mRefPros > 0 Then
                mKOrtoTotalRef = True
                _sosialmoderasjon = CType(mRefPros, OpusNRefusion)
                If _sosialmoderasjon = 4 Or _sosialmoderasjon = 5 Then
                  _beloepstype = "S"
                  _sosialMerknad = "Søskenmoderasjon"
                End If
              End If
              ' Whenever the bill is orthodontic, a RefusjonOrto of 4 or 5 on the claim replaces
              ' the moderation from the patient record and sets the S amount type.
              If mKOrtoTotalRef AndAlso (_sosialmoderasjon <> 4 Or _sosialmoderasjon <> 5) Then
                If mRefPros = 4 Or mRefPros = 5 Then

                  _sosialmoderasjon = CType(mRefPros, OpusNRefusion)
                  If _sosialmoderasjon = 4 Or _sosialmoderasjon = 5 Then
                    _beloepstype = "S"
                    _sosialMerknad = "Søskenmoderasjon"
                  End If
                End If
              End If
            Else
              ' Every other claim type clears the moderation code and the orthodontic flag, but
              ' leaves any S amount type set earlier.
              mKOrtoTotalRef = False
              _sosialmoderasjon = 0
            End If

            If mRef = OpusNRefType15.Bitt Then
              ' For Bitt the display text gets the refund percent from SettRefProsent, for example
              ' the type text followed by " - 80%".
              mFornyet = mFornyet & " - " & SettRefProsent(BNum(R1_1("RefusjonOrto").Value)) & "%"
            End If
            mRefMerk = R1_1("DirekteGiro").Value
            mAvtaleTap = BStr(R1_1("HPR").Value)
            If BNum(R1_1("DelOppgjorNr").Value) > 0 Then
              mEgenandelAdd = BStr(R1_1("DelOppgjorNr").Value)
            End If
          End If
          '' henter ut visk
          Dim R2 As New ADODB.Recordset
          Dim SQL2 As String
          ' All journal lines of the bill except codes 32000, 32001 and 22400 become fee lines.
          SQL2 = "SELECT * FROM Journal WHERE Journal.TVRID = " & TKassenID & " AND Kode NOT IN (32000,32001,22400)"
          R2.Open(SQL2, Con, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
          Dim mFlateBeløp As Decimal
          Dim mFlateRefusjon As Decimal
          mFlateRefusjon = 0
          mFlateBeløp = 0
          ReDim mCols(11)
          Dim mKolonneFylt(2) As String
          Dim mTruffet As String
          Dim Ind, Ndx, i As Long
          i = 1
          ' mRefOppgj keeps the claim type, so that a line can switch mRef to TUFKjort for itself
          ' alone.
          Dim mRefOppgj As OpusNRefType15 = mRef
          Do While R2.EOF = False
            ' Rebuilt on every pass, because LokColl stores a reference to each array, not a copy.
            ReDim mCols(11)
            ' A line with Refusjon 75 or more is handled as TUFKjort; the next line and the totals
            ' after the loop use the claim's type again.
            If BNum(R2("Refusjon").Value) >= 75 Then
              Dim _refFoer2015 As Integer = R2("Refusjon").Value - 75
              mRef = OpusNRefType15.TUFKjort
            Else
              mRef = mRefOppgj
            End If


            ' i numbers the lines from 1; tooth entries store it, and the local text arrays are
            ' indexed by it.
            mCols(0) = i
            ' The line date falls back to the journal Dato when BehDato is empty.
            If Not IsDBNull(R2("BehDato").Value) Then
              mCols(1) = Format(BStr(R2("BehDato").Value), "Short Date")
            Else
              mCols(1) = Format(BStr(R2("Dato").Value), "Short Date")
            End If
            ' A tooth number takes priority over Jaw. Flater expands the tooth and its FL1 to FL5
            ' flags into rows, and only rows whose first value is above 0 are kept.
            If BNum(R2("Tann").Value) > 0 Then
              altCol = Flater(R2("Tann").Value, R2("FL1").Value, R2("FL2").Value, R2("FL3").Value, R2("FL4").Value, R2("FL5").Value, 0, 0)
              For Ind = 0 To altCol.Count - 1
                Col = altCol.Item(Ind)
                If Col(0) > 0 Then
                  ReDim mKolonneFylt(3)
                  mKolonneFylt(0) = i
                  mKolonneFylt(1) = Col(0)
                  mKolonneFylt(2) = Col(1)
                  mKolonneFylt(3) = Col(2)
                  alTann.Add(mKolonneFylt)
                End If
              Next
            ElseIf Not IsDBNull(R2("Jaw").Value) Then
              ' A numeric Jaw value is expanded by Region, and only rows marked J are kept, with
              ' line number 0.
              If IsNumeric(R2("Jaw").Value) Then
                altCol = Region(R2("Jaw").Value)
                For Ind = 0 To altCol.Count - 1
                  Col = altCol.Item(Ind)
                  If Col(2) = "J" Then
                    ReDim mKolonneFylt(3)
                    mKolonneFylt(0) = 0
                    mKolonneFylt(1) = Col(0)
                    mKolonneFylt(2) = Col(1)
                    mKolonneFylt(3) = Col(2)
                    alTann.Add(mKolonneFylt)
                  End If
                Next
              End If
            End If
            mCols(4) = BStr(R2("TakstIDRef").Value)
            ' The quantity is CodeX only for codes where RateUsesNoOf is true and CodeX is above
            ' 1; every other line counts as 1.
            If RateUsesNoOf(BNum(R2("Kode").Value)) And BNum(R2("CodeX").Value) > 1 Then
              mCols(8) = R2("CodeX").Value
            Else
              mCols(8) = 1
            End If

            ' det må skilles mellom avtaleklinikk og ikke avtaleklinikk: feks pas med full egenandel
            If mRef = OpusNRefType15.Bitt Then ' Fra paskjerm. Avtale med egenandel pas. Ikke avtale BLANKE(2) Og 100%
              ' Avtale egenandel pasient
              If mDirekteOppgjor = True Then
                mCols(5) = BNum(R2("FKHon").Value)
              Else
                mCols(5) = BNum(R2("FKHon1").Value)
              End If

            ElseIf mRef = OpusNRefType15.BittF Then 'Avtale(4) Og 100%
              ' A BittF bill at 100 percent takes the whole fee from FKHon or FKHon1. Any other
              ' percentage takes the fee from FKHon2 and picks the refund column by direct
              ' settlement and free card.
              If mRefPros = 100 Then
                If mDirekteOppgjor = True Then
                  mCols(5) = BNum(R2("FKHon").Value)
                Else
                  mCols(5) = BNum(R2("FKHon1").Value)
                End If
              Else
                mCols(5) = BNum(R2("FKHon2").Value)
                If mDirekteOppgjor Then
                  If mHarFK Then
                    If BNum(mCols(5)) < BNum(R2("RefHon").Value) Then
                      If R2("Refusjon").Value = OpusNRefusion.Ref50 Then
                        mCols(6) = BNum(R2("FKHon").Value)
                      Else
                        mCols(6) = BNum(R2("FKHon").Value)
                      End If
                    Else
                      If R2("Refusjon").Value = OpusNRefusion.Ref50 Then
                        ' Ref50 halves RefHon times the quantity without rounding. For example,
                        ' RefHon 300 with quantity 3 gives 450.
                        mCols(6) = BNum(R2("RefHon").Value) * BNum(mCols(8)) / 2 'ikke avrund
                      Else
                        mCols(6) = BNum(R2("RefHon").Value) * BNum(mCols(8))
                      End If
                    End If
                  Else
                    mCols(6) = BNum(R2("FKHon").Value)
                  End If
                Else
                  mCols(6) = BNum(R2("FKHon1").Value)
                End If
              End If

            Else
              Select Case mRef
                ' Treatment types that take the fee from FKHon2 and pick the refund from FKHon,
                ' FKHon2 or RefHon. The choice depends on direct settlement, free card, and
                ' whether the fee is below RefHon.
                Case OpusNRefType15.PerioB, 11, 12, OpusNRefType15.Attrisjon, OpusNRefType15.Hypo, OpusNRefType15.Allergi, OpusNRefType15.TannskadeA, OpusNRefType15.RøntgenLege
                  If R2("Refusjon").Value = OpusNRefusion.Ref50 Then
                    ' Column 7 first holds only the rounding remainder of FKHon2. Decimal.Round
                    ' rounds half to even, so 412.5 gives 0.5 and 413.5 gives -0.5. The block
                    ' after this Select assigns column 7 again in every branch.
                    mCols(7) = BNum(R2("FKHon2").Value) - CDbl(Decimal.Round(CDec(BNum(R2("FKHon2").Value))))
                    mCols(5) = BNum(R2("FKHon2").Value)
                  Else
                    mCols(5) = BNum(R2("FKHon2").Value)
                  End If
                  If mDirekteOppgjor Then
                    If mHarFK Then
                      If BNum(mCols(5)) < BNum(R2("RefHon").Value) Then
                        If R2("Refusjon").Value = OpusNRefusion.Ref50 Then
                          ' With Ref50 and a free card, FKHon times the quantity is rounded half
                          ' to even. For example, 0.5 times 5 gives 2.5, which rounds to 2.
                          mCols(6) = Decimal.Round(CDec(BNum(R2("FKHon").Value) * BNum(mCols(8))))
                        Else
                          mCols(6) = BNum(R2("FKHon").Value) * BNum(mCols(8))
                        End If
                      Else
                        If R2("Refusjon").Value = OpusNRefusion.Ref50 Then
                          mCols(6) = Decimal.Round(CDec(BNum(R2("FKHon2").Value) * BNum(mCols(8))))
                        Else
                          mCols(6) = BNum(R2("FKHon2").Value) * BNum(mCols(8))
                        End If
                      End If
                    Else
                      If BNum(mCols(5)) < BNum(R2("RefHon").Value) Then
                        If R2("Refusjon").Value = OpusNRefusion.Ref50 Then
                          mCols(6) = Decimal.Round(CDec(BNum(R2("RefHon").Value) * BNum(mCols(8)) / 2))
                        Else
                          mCols(6) = BNum(R2("FKHon").Value)
                        End If
                      Else
                        If R2("Refusjon").Value = OpusNRefusion.Ref50 Then
                          mCols(6) = Decimal.Round(CDec(BNum(R2("RefHon").Value) * BNum(mCols(8)) / 2))
                        Else
                          mCols(6) = BNum(R2("RefHon").Value) * BNum(mCols(8))
                        End If
                      End If
                    End If
                  Else
                    If R2("Refusjon").Value = OpusNRefusion.Ref50 Then
                      mCols(6) = Decimal.Round(CDec(BNum(R2("RefHon").Value) * BNum(mCols(8)) / 2))
                    Else
                      If BNum(mCols(5)) < BNum(R2("RefHon").Value) Then
                        mCols(6) = BNum(R2("FKHon1").Value)
                      Else
                        mCols(6) = BNum(R2("RefHon").Value) * BNum(mCols(8))
                      End If
                    End If
                  End If

                Case OpusNRefType15.TUFKjort
                  ' Line numbers above 30 would overflow the local text arrays, so both grow
                  ' together before being indexed.
                  If i > UBound(mLokaleEgenandelTekst) Then ReDim Preserve mLokaleEgenandelTekst(i), mLokaleRefusjonTekst(i)

                  If mDirekteOppgjor = True Then
                    mLokaleEgenandelTekst(i) = BNum(R2("FKHon").Value)
                    mCols(5) = BNum(R2("FKHon").Value)
                  Else
                    mLokaleEgenandelTekst(i) = BNum(R2("FKHon1").Value)
                    mCols(5) = BNum(R2("FKHon1").Value)
                  End If

                  ' A TUFKjort line never carries a refund; the whole fee stays with the patient.
                  mLokaleRefusjonTekst(i) = 0
                  mCols(6) = 0

                Case Else
                  ' For all other types the fee is FKHon2 rounded half to even, and the refund
                  ' comes straight from FKHon or FKHon1.
                  mCols(5) = Decimal.Round(CDec(BNum(R2("FKHon2").Value)))
                  If mDirekteOppgjor Then
                    mCols(6) = BNum(R2("FKHon").Value)
                  Else
                    mCols(6) = BNum(R2("FKHon1").Value)
                  End If
              End Select
            End If
            ' Settles column 7 from the final fee and refund. Two negative values, as on a
            ' reversed line, give their difference: -500 and -400 give -100. A refund above the
            ' fee is capped: fee 300 with refund 350 gives refund 300 and 0 left.
            If BNum(mCols(5)) < 0 And BNum(mCols(6)) < 0 Then
              mCols(7) = BNum(mCols(5)) - BNum(mCols(6))
            ElseIf BNum(mCols(5)) < BNum(mCols(6)) Then
              mCols(6) = BNum(mCols(5))
              mCols(7) = 0
            Else
              If R2("Refusjon").Value = OpusNRefusion.Ref50 Then
                ' Under Ref50 both parts are rounded half to even before subtracting. For example,
                ' 801 and 400.5 give 801 minus 400, which is 401.
                mCols(7) = Decimal.Round(CDec(BNum(mCols(5)))) - Decimal.Round(CDec(BNum(mCols(6))))
              Else
                mCols(7) = BNum(mCols(5)) - BNum(mCols(6))
              End If
            End If
            ' Fee codes 423 and 504 override the amounts worked out above. Mostly this is an 80/20
            ' split of FKHon2, with the 20 part set to 0 for PerioB.
            If mCols(4) = "423" Or mCols(4) = "504" Then ' 7130 tidligere
              If IsRefTakst17(mRef) Then
                If IsFrikortRef15(mRef, "") Then
                  If mHarFK Then
                    mCols(5) = 0
                    If mDirekteOppgjor Then
                      If mRef = OpusNRefType15.PerioB Then
                        mCols(7) = 0
                      Else
                        mCols(7) = BNum(R2("FKHon2").Value) - CDbl(Decimal.Round(CDec(BNum(R2("FKHon2").Value))))
                      End If
                      mCols(5) = BNum(R2("FKHon2").Value)
                    Else
                      ' Example: FKHon2 500 gives a refund of 400 and 100 left; a PerioB line
                      ' would have 0 left.
                      mCols(6) = BNum(R2("FKHon2").Value) / 100 * 80
                      If mRef = OpusNRefType15.PerioB Then
                        mCols(7) = 0
                      Else
                        mCols(7) = BNum(R2("FKHon2").Value) / 100 * 20
                      End If
                    End If
                  Else
                    mCols(5) = 0
                    mCols(6) = BNum(R2("FKHon2").Value) / 100 * 80
                    If mRef = OpusNRefType15.PerioB Then
                      mCols(7) = 0
                    Else
                      mCols(7) = BNum(R2("FKHon2").Value) / 100 * 20
                    End If
                  End If
                Else
                  mCols(5) = 0 ' ingen forskrivning fra klinikk
                  mCols(6) = BNum(R2("FKHon2").Value) / 100 * 80
                  If mRef = OpusNRefType15.PerioB Then
                    mCols(7) = 0
                  Else
                    mCols(7) = BNum(R2("FKHon2").Value) / 100 * 20
                  End If
                End If
              Else
                If IsFrikortRef15(mRef, "") Then
                  If mHarFK Then
                    If mRef = OpusNRefType15.PerioB Then
                      mCols(7) = 0
                    Else
                      mCols(7) = BNum(R2("FKHon2").Value) - CDbl(Decimal.Round(CDec(BNum(R2("FKHon2").Value))))
                    End If
                    mCols(5) = BNum(R2("FKHon2").Value)
                  Else
                    mCols(5) = BNum(R2("FKHon").Value)
                    ' Without a free card on a free-card type, columns 6 and 7 are emptied. BNum
                    ' is then left to turn them into amounts for the totals and the AddTakst
                    ' choice.
                    mCols(6) = ""
                    mCols(7) = ""
                  End If
                Else
                  If mDirekteOppgjor Then
                    If mRef = OpusNRefType15.TUF Or mRef = OpusNRefType15.TUFKjort Then
                      mCols(6) = BNum(0)
                      mCols(5) = BNum(R2("FKHon").Value)
                    Else
                      mCols(5) = BNum(R2("FKHon").Value)
                      mCols(6) = BNum(0)
                    End If
                  Else
                    If mRef = OpusNRefType15.TUF Or mRef = OpusNRefType15.TUFKjort Then
                      mCols(6) = BNum(0)
                      mCols(5) = BNum(R2("FKHon1").Value)
                    Else
                      mCols(5) = BNum(R2("FKHon1").Value)
                      mCols(6) = BNum(0)
                    End If
                  End If
                  mCols(7) = BNum(0)
                End If
              End If
            End If
            ' Last adjustments by claim type: types 19 and 20 take FKHon as the refund for listed
            ' examination codes, PerioA/PerioB and SAMK clear column 7 for chosen codes, and
            ' PerioB code 501 with Refusjon 10 keeps its Refusjon in column 11.
            Select Case mRef
            Case 19, 20
              Select Case mCols(4)
              Case "201", "202", "203", "204", "210", "211", "212", "301", "302", "303", "304", "306"
                mCols(6) = BNum(R2("FKHon").Value)
              End Select
            Case OpusNRefType15.PerioB, OpusNRefType15.PerioA
              Select Case mCols(4)
              Case "423"
              Case "705", "706", "707"
                If mRef = OpusNRefType15.PerioA Then mCols(7) = 0
              Case Else
                If mRef <> OpusNRefType15.PerioA Then mCols(7) = 0
              End Select
              ' For code 501 with Refusjon 10 and no free card, all amounts are 0. The line is
              ' still sent, because column 11 meets the AddTakst test.
              If mCols(4) = "501" And R2("Refusjon").Value = 10 Then
                If mHarFK Then
                  mCols(5) = BNum(R2("FKHon2").Value)
                  mCols(7) = 0
                  mCols(11) = R2("Refusjon").Value
                Else
                  mCols(5) = 0
                  mCols(6) = 0
                  mCols(7) = 0
                  mCols(11) = R2("Refusjon").Value
                End If
              End If
            Case OpusNRefType15.SAMK
              Select Case mCols(4)
              Case "705", "706", "707"
                mCols(7) = 0
              End Select
            Case 10

            End Select

            ' Totals use the final columns. mRefusjonTot takes the fee for non-refund types, for
            ' free-card claims and for BittF at 100 percent; otherwise it takes the refund column.
            mREGLERT = mREGLERT + BNum(mCols(6))
            mEgenandelTot = mEgenandelTot + BNum(mCols(7))
            mFKHonTot = mFKHonTot + BNum(mCols(5))
            If IsRefTakst17(mRef) Then
              If mHarFK Then
                mRefusjonTot += BNum(mCols(5))
              Else
                If mRef = OpusNRefType15.BittF And cint(mRefPros) = 100 Then mRefusjonTot += BNum(mCols(5))
                If mRef = OpusNRefType15.BittF And cint(mRefPros) <> 100 Then mRefusjonTot += BNum(mCols(6))
                If mRef <> OpusNRefType15.BittF Then mRefusjonTot += BNum(mCols(6))
              End If
            Else
              mRefusjonTot += BNum(mCols(5))
            End If
            ' With a free card, the remaining part is also counted as refund, except for BittF.
            If mHarFK Then
              If mRef <> OpusNRefType15.BittF Then
                mRefusjonTot += BNum(mCols(7))
              End If
            End If

            LokColl.Add(mCols)
            i = i + 1
            R2.MoveNext()
          Loop
          R2.Close()
          R2 = Nothing
          ' Brings back the claim type after any TUFKjort lines, because the totals and the
          ' treatment target are judged by the bill's type.
          mRef = mRefOppgj
          ' Taken together, these checks zero the patient share unless the type is a refund type
          ' other than PerioB, 19 to 22, RøntgenLege or BittF, and there is no free card.
          If Not IsRefTakst17(mRef) Then
            If mRef = OpusNRefType15.PerioB Then
              mEgenandelTot = 0
            Else
              mEgenandelTot = 0
            End If
          End If
          If mRef = OpusNRefType15.PerioB Or (mRef >= 19 And mRef <= 22) Or mRef = OpusNRefType15.RøntgenLege Then
            If mRef = OpusNRefType15.PerioB Then
              mEgenandelTot = 0
            Else
              mEgenandelTot = 0
            End If
          End If
          If mRef = OpusNRefType15.BittF Then mEgenandelTot = 0
          If mHarFK Then
            mEgenandelTot = 0
          End If
          TKassenID = jrID

          If mRef = OpusNRefType15.PerioB Then
            mEgenandelTot = 0
          End If

          ' The totals are complete here. The fee codes and teeth that follow are added after the
          ' treatment target.
          BehandlerKrav.AddBehandlingTarget(_behType, "1", Trim(BStr(R("Sykdomslistepunkt").Value)), Nothing, Nothing, Nothing, Nothing, Trim(BStr(R("HPR").Value)), _beloepstype, _sosialMerknad, _behFormKode, _behFormTekst, mEgenandelTot, "NOK", mRefusjonTot, "NOK")
          ' Diagnose, pasientdiagnose:
          If BStr(R("PasICD10").Value) <> "" Then
            Try
              ' The ICD-10 code is added with the code system 7110.
              BehandlerKrav.AddDiagnose(BStr(R("PasICD10").Value), "7110") 'start endring xml 080213
            Catch ex As Exception
              ' A rejected diagnosis is shown to the user with the bill ID, and with the patient's
              ' customer number and name if a patient row was found. The claim is then built
              ' without the diagnosis.
              OPUS.UI.General.UserMessage.ShowError("Oppgjør " & R.Fields("ID").Value & ", pas. " & If(RPas.EOF, "", RPas("CustomerNo").Value & " " & RPas("Displayedname").Value) & vbCrLf & "Feil i diagnose - vanligste feil er at kapittel er valgt som diagnose." & "Diagnose blir ikke skrevet til xml." & vbCrLf & ex.Message)
              HasError = False
              ' avbryter ikke utskrift, men diagnosen blir ikke skrevet til xml
            End Try
          End If

          ' i is reused to walk the stored rows from index 0.
          For i = 0 To LokColl.Count - 1
            LokalTann = LokColl.Item(i)
            ' And binds tighter than Or. A line is sent if it has a refund, or if it is code 501
            ' with Refusjon 10.
            If BNum(LokalTann(6)) <> 0 Or (LokalTann(4)) = "501" And BNum(LokalTann(11)) = 10 Then ' Takst med verdi, ev. takst m. sykepleieres honorar
              ' Amounts are sent as a unit price together with the quantity. For example, a refund
              ' of 900 with quantity 3 gives AddTakst(300, "NOK", code, 3). With a free card, the
              ' fee column is used instead of the refund column.
              If BNum(LokalTann(8)) > 1 Then
                'FX
                If mHarFK Then
                  BehandlerKrav.AddTakst(BNum(LokalTann(5)) / BNum(LokalTann(8)), "NOK", LokalTann(4), BNum(LokalTann(8)))
                Else
                  BehandlerKrav.AddTakst(BNum(LokalTann(6)) / BNum(LokalTann(8)), "NOK", LokalTann(4), BNum(LokalTann(8)))
                End If
              Else
                'XF
                If mHarFK Then
                  BehandlerKrav.AddTakst(BNum(LokalTann(5)), "NOK", LokalTann(4), BNum(LokalTann(8)))
                Else
                  BehandlerKrav.AddTakst(BNum(LokalTann(6)), "NOK", LokalTann(4), BNum(LokalTann(8)))
                End If
              End If
            Else
              ' A line without a refund is still sent if it carries a fee, priced from the fee
              ' column.
              If BNum(LokalTann(5)) <> 0 Then ' En takst uten verdi...
                If BNum(LokalTann(8)) > 1 Then
                  'FX
                  BehandlerKrav.AddTakst(BNum(LokalTann(5)) / BNum(LokalTann(8)), "NOK", LokalTann(4), BNum(LokalTann(8)))
                Else
                  'XF
                  BehandlerKrav.AddTakst(BNum(LokalTann(5)), "NOK", LokalTann(4), BNum(LokalTann(8)))
                End If
              End If
            End If
            BNum(mEgenandelTot)
          Next

          Select Case InsuranceSystem
            Case OpusNInsuranceSystem.IS2018
              ' For IS2018, a claim with no tooth or jaw entries gets the J regions that Region(0)
              ' returns, so that at least one area is sent.
              If alTann.Count = 0 Then
                altCol = Region(0)
                For Ind = 0 To altCol.Count - 1
                  Col = altCol.Item(Ind)
                  If Col(2) = "J" Then
                    ReDim mKolonneFylt(3)
                    mKolonneFylt(0) = 0
                    mKolonneFylt(1) = Col(0)
                    mKolonneFylt(2) = Col(1)
                    mKolonneFylt(3) = Col(2)
                    alTann.Add(mKolonneFylt)
                  End If
                Next Ind
              End If
            Case Else
          End Select
          For i = 0 To alTann.Count - 1
            Select Case InsuranceSystem
              Case OpusNInsuranceSystem.IS2018
                LokalTann = alTann.Item(i)
                ' For IS2018 a tooth entry sends the tooth joined with the next value plus the
                ' third value, while a J region sends its first two values. Other insurance
                ' systems send tooth entries only.
                If BNum(LokalTann(1)) > 0 And Not LokalTann(3) = "J" Then
                  BehandlerKrav.AddTann(LokalTann(1) & LokalTann(2), LokalTann(3))
                Else
                  BehandlerKrav.AddTann(LokalTann(1), LokalTann(2))
                End If
              Case Else
                LokalTann = alTann.Item(i)
                If BNum(LokalTann(1)) > 0 Then
                  BehandlerKrav.AddTann(LokalTann(1) & LokalTann(2), LokalTann(3))
                End If
            End Select
          Next

          ' These StepOut calls follow the treatment, fee code and tooth entries, matching the
          ' single StepOut after the patient and on the credit path. Keep their number and order
          ' matched to the targets added above.
          BehandlerKrav.StepOut()
          BehandlerKrav.StepOut()
          RPas.Close()
          R1_1.Close()

        End If
        R.Close()

      End If
      ' Also reached when jrID is not positive or the bill row is missing; the handler then comes
      ' back as it was given.
      Return BehandlerKrav
    Catch ex As Exception
      ' This only clears the parameter. The function ends without Return, so the caller gets
      ' Nothing.
      BehandlerKrav = Nothing
    End Try
  End Function
#End Region



End Class
End Namespace
