' Builds a treatment-provider claim for one journal entry by reading the billing row in TKassen,
' the patient row and the invoice's journal lines through ADODB, then filling a
' BehandlerKravHandler. Sections go in a fixed order: invoice target, patient, treatment, teeth,
' rate lines and a closing sum, with StepOut calls between them. Each journal line's amounts are
' worked out into a string array with the fee at index 5, refund at 6, patient share at 7 and
' count at 8, and the same loop adds them to running totals. The totals then pass through per-type
' rules before the sum is sent. Any exception returns Nothing, and the Finally block closes every
' recordset through LukkRecordset.
Imports ADODB
Imports ChilkatDotNet4
Imports System.ServiceModel
Imports OPUS.UI.General

Namespace OPUS.Helfo
Partial Public Class cls_HELFO
#Region "Behandlerkrav 2.0 (11-steget)"

  ''' <summary>
  ''' Skriver notrygd skjema 13
  ''' </summary>
  ''' <param name="BehandlerKrav">Objekt for melding</param>
  ''' <param name="jrID">JournalID</param>
  ''' <param name="PrintRpt">Skriv ut</param>
  ''' <param name="InsuranceSystem">Fra tidspunkt...vedtaket 12.01.2016</param>
  ''' <param name="bForce">Tving avslutning</param>
  ''' <param name="_kredit">Kreditnota?</param>
  ''' <returns>Objekt med informasjon.</returns>
  Public Function SkrivNoTrygdSkjema13(ByVal BehandlerKrav As BehandlerKravHandler, ByVal jrID As Integer, ByVal PrintRpt As Boolean, ByVal InsuranceSystem As OpusNInsuranceSystem, Optional ByVal bForce As Boolean = False, Optional _kredit As Boolean = False) _
    As Object

    ' The recordsets are declared outside the Try so the Finally block can close whichever ones
    ' were opened before a failure.
    Dim rsTKassen As ADODB.Recordset = Nothing
    Dim rsTR As ADODB.Recordset = Nothing
    Dim rsJ As ADODB.Recordset = Nothing, rsr As ADODB.Recordset = Nothing
    Dim rsPid As ADODB.Recordset = Nothing
    Try
      ' A non-positive journal ID leaves the handler untouched and returns it as passed in, not
      ' Nothing.
      If jrID <= 0 Then Exit Try
      Dim TKID As Long
      Dim sSQL As String

      Dim RefTYpeLang As String = ""
      Dim Frikort As Boolean
      Dim [DO] As Boolean
      Dim ReduksjonsJa As Boolean = False
      Dim sTreatment As String = Nothing
      Dim sTreatmentText As String = Nothing
      Dim sSykemeldingKode As String
      Dim HPR As String
      Dim RefType As OpusNRefType09
      Dim Refusjon As Integer
      Dim iTufRefusjon As Integer
      Dim bRettighet As Boolean
      Dim bDirekteGiro As Boolean
      Dim sPersIDType As String
      Dim sDateOfBirth As String
      Dim sPersonalNumber As String
      Dim iSex As String
      Dim oRef As OpusNRefusion
      Dim TempArr() As String
      Dim aTemp() As String
      Dim sTerminationDate As String = Nothing
      Dim sInvoiceCreatedDate As String = Nothing
      Dim sDiagnoseCode As String
      Dim ErNyPasient As Boolean
      Dim sPrevDentistOrDoctor As String
      Dim DoA, DoC As String
      Dim RefType13 As String = Nothing
      Dim StartDate As Date
      Dim sTemp, sSum As String
      Dim dEgenandel As Double

      ' These fixed arrays have indexes 0 to 30; where one is indexed by line number, the code
      ' grows it with ReDim Preserve first so a long invoice cannot overrun it.
      Dim aAddresses(30), aProviders(30), aSupliers(30), aInsureds(30) As String
      Dim HonorarArr(30) As String
      Dim RefusjonArr(30) As String
      Dim EgenandelArr(30) As String
      Dim TakstRefArr(30) As String

      'reduksjon (søskenmoderasjon)
      Dim sReduksjonKode As String = Nothing
      Dim sReduksjonTekst As String = Nothing

      Dim TanndelArray As New ArrayList 'For å danne tanndeler
      Dim TotArray As New ArrayList 'Tenner
      Dim TakstArr As New ArrayList 'Takstlinjer

      Dim bnTotalHon As Decimal
      Dim bnRefusjon As Decimal
      Dim bnEgenandel As Decimal
      Dim bnTotHonorarerUtenPasRefusjon As Double = 0

      rsTKassen = New Recordset
      ' Finds the billing row that the journal entry points to through Journal.TVRID. If nothing
      ' matches, TKID stays 0 and the later queries look for ID 0.
      sSQL = "SELECT TKassen.*, Journal.BID, Journal.RID, Journal.Dato, Journal.BehDato FROM TKassen LEFT JOIN Journal ON TKassen.ID = Journal.TVRID WHERE Journal.ID = " & jrID
      rsTKassen.Open(sSQL, Con, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)
      If Not rsTKassen.EOF Then
        TKID = BNum(rsTKassen.Fields("ID").Value)
        sInvoiceCreatedDate = EDIDato(rsTKassen.Fields("Dato").Value)
      End If

      rsJ = New Recordset
      ' MAX always returns one row, so BehDato is null only when no journal line has a treatment
      ' date; the invoice creation date is then used as the termination date.
      sSQL = "SELECT MAX(BehDato) AS Behdato FROM Journal WHERE (TVRID = " & TKID & ")"
      rsJ.Open(sSQL, Con, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)
      If Not rsJ.EOF Then

        If Not IsDBNull(rsJ.Fields("BehDato").Value) Then
          sTerminationDate = rsJ.Fields("BehDato").Value
        Else
          sTerminationDate = sInvoiceCreatedDate
        End If
      End If

      rsTR = New Recordset
      sSQL = "Select * From TKassen Where ID=" & TKID
      rsTR.Open(sSQL, Con, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
      If Not rsTR.EOF Then
        ' For a credit note only the invoice target is written, using KredittGuid instead of
        ' RegningGuid, followed by one StepOut. The function then returns without patient, lines
        ' or sums.
        If _kredit = True Then
          Call BehandlerKrav.AddEnkeltregningTarget(mod_Misc.CheckGuid(rsTR.Fields("KredittGuid").Value), BBoolToStr(_kredit), rsTR.Fields("ID").Value, sTerminationDate, Nothing)
          BehandlerKrav.StepOut()
          Return BehandlerKrav
        End If

        Call BehandlerKrav.AddEnkeltregningTarget(mod_Misc.CheckGuid(rsTR.Fields("RegningGuid").Value), BBoolToStr(_kredit), rsTR.Fields("ID").Value, sTerminationDate, Nothing)
        rsPid = New Recordset
        rsPid.Open("Select * From Patient Where ActorID=" & rsTR.Fields("PID").Value, Con, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
        If Not rsPid.EOF Then
          ' An orthodontic record marks the patient for reduction and takes the refund class from
          ' OrthoRefund; the sibling discount is decided from it further down.
          If rsPid.Fields("OrthoRecord").Value = True Then
            ReduksjonsJa = True
            oRef = BNum(rsPid.Fields("OrthoRefund").Value)
          End If
          iSex = BNum(rsPid.Fields("Sex").Value)
          ' Sex 0 is sent as 9.
          If iSex = 0 Then iSex = 9
          ' D-number patients get type DNR with the number from BuildDNumber plus the five-digit
          ' PersonalNo. Other patients get FNR built as ddMMyy of the birth date plus PersonalNo,
          ' so birth date 03.07.1985 with "12345" gives "03078512345". If PersonalNo is not five
          ' characters the type is kept but the number is Nothing; without a valid birth date the
          ' date, type and number are all Nothing.
          If rsPid.Fields("HasDNumber").Value <> 0 Then
            If IsDate(rsPid.Fields("BirthDate").Value) Then
              StartDate = EDIDato(rsPid.Fields("BirthDate").Value)

              If Len(BStr(rsPid.Fields("PersonalNo").Value)) = 5 Then
                sPersIDType = "DNR"
                sPersonalNumber = BuildDNumber(rsPid.Fields("BirthDate").Value) & BStr(rsPid.Fields("PersonalNo").Value)
              Else
                sPersIDType = "DNR"
                sPersonalNumber = Nothing
              End If
            Else
              StartDate = Nothing
              sPersIDType = Nothing
              sPersonalNumber = Nothing
            End If
          Else
            'Vanlige fnrene leveres her
            If IsDate(rsPid.Fields("BirthDate").Value) Then
              StartDate = EDIDato(rsPid.Fields("BirthDate").Value)

              If Len(BStr(rsPid.Fields("PersonalNo").Value)) = 5 Then
                sPersIDType = "FNR"
                sPersonalNumber = Format(rsPid.Fields("BirthDate").Value, "ddMMyy") & BStr(rsPid.Fields("PersonalNo").Value)
              Else
                sPersIDType = "FNR"
                sPersonalNumber = Nothing
              End If
            Else
              StartDate = Nothing
              sPersIDType = Nothing
              sPersonalNumber = Nothing
            End If
          End If

          Call BehandlerKrav.AddPatientTarget(LTStrTrim(rsPid.Fields("LastName").Value), Nothing, LTStrTrim(rsPid.Fields("FirstName").Value), iSex, "NO", sPersonalNumber, sPersIDType, "8116", StartDate, "1", Nothing)

        Else
          ' With no patient row, fixed literal values are sent so the message still has a patient
          ' section.
          Call BehandlerKrav.AddPatientTarget("family", "middle", "given", "0", "NO", "00000000000", "XXX", "8116", Date.Parse("1990-05-01"), "1", Nothing)
        End If
        Call BehandlerKrav.StepOut()

        ' Regningtype 5 gives "K" and 4 gives "Y". A free-card date, checked next, overrides
        ' either one with "F".
        If rsTR.Fields("Regningtype").Value = 5 Then
          'kreditnota
          RefType13 = "K"
        ElseIf rsTR.Fields("Regningtype").Value = 4 Then
          'Betalingsgaranti
          RefType13 = "Y"
        End If

        If IsDate(rsTR.Fields("PasFrikortDato").Value) Then
          RefType13 = "F"
        End If

        ' The sibling-discount code "S" is set only for refund classes Ref60 and Ref90.
        If ReduksjonsJa AndAlso (oRef = OpusNRefusion.Ref60 Or oRef = OpusNRefusion.Ref90) Then
          sReduksjonKode = "S"
          sReduksjonTekst = "Søskenmoderasjon"
        End If

        If Not IsDBNull(rsTR.Fields("BehForm").Value) Then
          sTreatment = Trim(BStr(rsTR.Fields("BehForm").Value))
          sTreatmentText = GetBehFormTekstFraKode(sTreatment)
        End If

        ' Reopens the same billing row for the same journal entry to read the diagnosis,
        ' free-card, settlement and refund fields; TKID is assigned the same value again.
        Call LukkRecordset(rsTKassen)
        rsTKassen = New Recordset
        sSQL = "SELECT TKassen.*, Journal.BID, Journal.RID, Journal.Dato FROM TKassen LEFT JOIN Journal ON TKassen.ID = Journal.TVRID WHERE Journal.ID = " & jrID
        rsTKassen.Open(sSQL, Con, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)
        If Not rsTKassen.EOF Then
          TKID = BNum(rsTKassen.Fields("ID").Value)
          sDateOfBirth = Format(BStr(rsTKassen.Fields("Dato").Value), "Short Date")
          sDiagnoseCode = BStr(rsTKassen.Fields("PasDiagnose").Value)
          sSykemeldingKode = BStr(rsTKassen.Fields("PasICD10").Value)
          ErNyPasient = rsTKassen.Fields("NyPasient").Value
          sPrevDentistOrDoctor = BStr(rsTKassen.Fields("PasForrigeTannlege").Value)
          ' The free-card flag comes from any non-empty PasFrikortDato. It controls which amount
          ' is sent per line and how the totals are formed.
          If BStr(rsTKassen.Fields("PasFrikortDato").Value) <> "" Then Frikort = True
          DoA = BStr(rsTKassen.Fields("PasFrikortTrygdekontor").Value)
          ' DirekteOppgjor decides the per-line amount: when set, lines mostly use FKHon,
          ' otherwise FKHon1.
          [DO] = rsTKassen.Fields("DirekteOppgjor").Value
          RefTYpeLang = NoRefTypeLangTekst09(BNum(rsTKassen.Fields("Regningtype").Value))
          bRettighet = rsTKassen.Fields("Rettighet").Value
          RefType = BNum(rsTKassen.Fields("Regningtype").Value)
          Refusjon = BNum(rsTKassen.Fields("RefusjonOrto").Value)

          ' For Bitt claims with no reduction from the patient record, the invoice's RefusjonOrto
          ' becomes the refund class. For every other type the reduction flag and class are
          ' cleared.
          If RefType = OpusNRefType09.Bitt Then 'Bitt
            If ReduksjonsJa = False And Refusjon > 0 Then
              ReduksjonsJa = True
              oRef = Refusjon
              If oRef = OpusNRefusion.Ref60 Or oRef = OpusNRefusion.Ref90 Then
                sReduksjonKode = "S"
                sReduksjonTekst = "Søskenmoderasjon"
              End If
            End If
            ' With a reduction active and RefusjonOrto 4 or 5, the invoice value replaces the
            ' class, and "S" is set again if it is Ref60 or Ref90.
            If ReduksjonsJa AndAlso (Not oRef = OpusNRefusion.Ref60 Or Not oRef = OpusNRefusion.Ref90) AndAlso (Refusjon = 4 Or Refusjon = 5) Then
              oRef = Refusjon
              If oRef = OpusNRefusion.Ref60 Or oRef = OpusNRefusion.Ref90 Then
                sReduksjonKode = "S"
                sReduksjonTekst = "Søskenmoderasjon"
              End If
            End If
          Else
            ReduksjonsJa = False
            oRef = OpusNRefusion.Ref0
          End If
          If RefType = OpusNRefType09.Bitt Then
            ' Appends the refund percentage to the long type text, giving the form "<type text> -
            ' <percent>%".
            RefTYpeLang = RefTYpeLang & " - " & SettRefProsent(BNum(rsTKassen.Fields("RefusjonOrto").Value)) & "%"
          End If
          bDirekteGiro = rsTKassen.Fields("DirekteGiro").Value
          HPR = BStr(rsTKassen.Fields("HPR").Value)
          ' The partial-settlement number is kept only when it is above zero.
          If BNum(rsTKassen.Fields("DelOppgjorNr").Value) > 0 Then
            DoC = BStr(rsTKassen.Fields("DelOppgjorNr").Value)
          End If
        End If

        rsr = New Recordset
        ' Reads every journal line on the invoice except codes 32000, 32001 and 22400. Each
        ' remaining row becomes one rate line, numbered from 1.
        sSQL = "SELECT * FROM Journal WHERE Journal.TVRID = " & TKID & " AND Kode NOT IN (32000,32001,22400)"
        rsr.Open(sSQL, Con, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)

        bnRefusjon = 0
        bnEgenandel = 0
        ' Slot layout per line: 0 line number, 1 date, 4 rate code, 5 fee, 6 refund, 7 patient
        ' share, 8 count, 11 refund code kept for rate 501.
        Dim LArray(11) As String
        Dim LKort(2) As String
        Dim Lines As Long = 1
        Dim iDel As Integer
        While Not rsr.EOF
          ' A new array is created for each row because TakstArr stores the reference; reusing one
          ' array would make every stored line the same.
          LArray = New String(11) {}
          ' A line refund of 75 or more switches RefType to TUFKjort, and RefType is not reset for
          ' later rows or the totals. The remainder is kept, so 80 gives 5.
          If BNum(rsr.Fields("Refusjon").Value) >= 75 Then
            iTufRefusjon = rsr.Fields("Refusjon").Value - 75
            RefType = OpusNRefType09.TUFKjort
          End If

          LArray(0) = CStr(Lines)
          If Not IsDBNull(rsr.Fields("BehDato").Value) Then
            LArray(1) = Format(BStr(rsr.Fields("BehDato").Value), "Short Date")
          Else
            LArray(1) = Format(BStr(rsr.Fields("Dato").Value), "Short Date")
          End If

          ' A tooth number is split by Flater into tooth and surface entries. Each entry with a
          ' non-zero first element is stored as [line number, three entry values] in TotArray.
          If BNum(rsr.Fields("Tann").Value) > 0 Then
            TanndelArray = Flater(rsr.Fields("Tann").Value, rsr.Fields("FL1").Value, rsr.Fields("FL2").Value, rsr.Fields("FL3").Value, rsr.Fields("FL4").Value, rsr.Fields("FL5").Value, 0, 0)
            For iDel = 0 To TanndelArray.Count - 1
              TempArr = TanndelArray(iDel)
              If TempArr(0) > 0 Then
                ' Replaces the three-slot declaration with four slots (0 to 3), because each entry
                ' stores the line number plus three values.
                LKort = New String(3) {}
                LKort(0) = CStr(Lines)
                LKort(1) = TempArr(0)
                LKort(2) = TempArr(1)
                LKort(3) = TempArr(2)
                TotArray.Add(LKort)
              End If
            Next
          ElseIf Not IsDBNull(rsr.Fields("Jaw").Value) Then
            If IsNumeric(rsr.Fields("Jaw").Value) Then

              ' Without a tooth, a numeric jaw value is expanded by Region. Only entries marked
              ' "J" are kept, with 0 in the line slot.
              TanndelArray = Region(rsr.Fields("Jaw").Value)
              For iDel = 0 To TanndelArray.Count - 1
                aTemp = TanndelArray(iDel)
                If aTemp(2) = "J" Then
                  LKort = New String(3) {}
                  LKort(0) = CStr(0)
                  LKort(1) = aTemp(0)
                  LKort(2) = aTemp(1)
                  LKort(3) = aTemp(2)
                  TotArray.Add(LKort)
                End If
              Next

            End If
          End If

          LArray(4) = BStr(rsr.Fields("TakstIDRef").Value)

          ' The count is taken from CodeX only for rates that use a count and when it exceeds 1;
          ' otherwise it is 1.
          If RateUsesNoOf(BNum(rsr.Fields("Kode").Value)) And BNum(rsr.Fields("CodeX").Value) > 1 Then
            LArray(8) = rsr.Fields("CodeX").Value
          Else
            LArray(8) = CStr(1)
          End If

          If RefType = OpusNRefType09.Bitt Then
            If [DO] = True Then
              LArray(5) = CStr(BNum(rsr.Fields("FKHon").Value))
            Else
              LArray(5) = CStr(BNum(rsr.Fields("FKHon1").Value))
            End If
          ElseIf RefType = OpusNRefType09.BittF And Refusjon = 100 Then
            If [DO] = True Then
              LArray(5) = CStr(BNum(rsr.Fields("FKHon").Value))
            Else
              LArray(5) = CStr(BNum(rsr.Fields("FKHon1").Value))
            End If
          ElseIf RefType = OpusNRefType09.BittF And Not Refusjon = 100 Then
            ' For BittF below 100% the fee is FKHon2. With direct settlement and a free card, a
            ' fee at or above RefHon gives a refund of RefHon times count, halved for Ref50, so
            ' RefHon 400 × 3 at Ref50 gives 600.
            LArray(5) = CStr(BNum(rsr.Fields("FKHon2").Value))
            If [DO] = True Then
              If Frikort = True Then
                If BNum(LArray(5)) < BNum(rsr.Fields("RefHon").Value) Then
                  If rsr.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then
                    LArray(6) = CStr(BNum(rsr.Fields("FKHon").Value))
                  Else
                    LArray(6) = CStr(BNum(rsr.Fields("FKHon").Value))
                  End If
                Else
                  If rsr.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then
                    LArray(6) = CStr(BNum(rsr.Fields("RefHon").Value) * BNum(LArray(8)) / 2)
                  Else
                    LArray(6) = CStr(BNum(rsr.Fields("RefHon").Value) * BNum(LArray(8)))
                  End If
                End If
              Else
                LArray(6) = CStr(BNum(rsr.Fields("FKHon").Value))
              End If
            Else
              LArray(6) = CStr(BNum(rsr.Fields("FKHon1").Value))
            End If
          Else
            Select Case RefType
              Case OpusNRefType09.PerioB, OpusNRefType09.PerioA, OpusNRefType09.SAMK, OpusNRefType09.Attrisjon, OpusNRefType09.Hypo, OpusNRefType09.Allergi, OpusNRefType09.TannskadeA, OpusNRefType09.RøntgenLege, 28
                If rsr.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then
                  LArray(7) = CStr(BNum(rsr.Fields("FKHon2").Value) - Decimal.Round(CDec(BNum(rsr.Fields("FKHon2").Value))))
                  LArray(5) = CStr(BNum(rsr.Fields("FKHon2").Value))
                Else
                  LArray(5) = CStr(BNum(rsr.Fields("FKHon2").Value))
                End If

                If [DO] = True Then
                  If Frikort = True Then
                    If BNum(LArray(5)) < BNum(rsr.Fields("RefHon").Value) Then
                      If rsr.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then
                        ' Decimal.Round with no digits rounds half to even, so RefBel 245 × 1 / 2
                        ' = 122.5 becomes 122, not 123.
                        LArray(6) = CStr(Decimal.Round(CDec((BNum(rsr.Fields("RefBel").Value) * BNum(LArray(8))) / 2)))
                      Else
                        ' Grows the array so that index Lines exists before it is read.
                        If Lines > UBound(TakstRefArr) Then ReDim Preserve TakstRefArr(CInt(Lines))
                        LArray(6) = CStr(BNum(rsr.Fields("FKHon2").Value) * BNum(TakstRefArr(Lines)))
                      End If
                    Else
                      If rsr.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then
                        LArray(6) = CStr(Decimal.Round(CDec((BNum(rsr.Fields("FKHon2").Value) * BNum(LArray(8))) / 2)))
                      Else
                        LArray(6) = CStr(BNum(rsr.Fields("FKHon2").Value) * BNum(LArray(8)))
                      End If
                    End If
                  Else
                    If BNum(LArray(5)) < BNum(rsr.Fields("RefHon").Value) Then
                      If rsr.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then
                        LArray(6) = CStr(Decimal.Round(CDec((BNum(rsr.Fields("RefHon").Value) * BNum(LArray(8))) / 2)))
                      Else
                        LArray(6) = CStr(BNum(rsr.Fields("FKHon").Value))
                      End If
                    Else
                      If rsr.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then
                        LArray(6) = CStr(Decimal.Round(CDec((BNum(rsr.Fields("RefHon").Value) * BNum(LArray(8))) / 2)))
                      Else
                        LArray(6) = CStr(BNum(rsr.Fields("RefHon").Value) * BNum(LArray(8)))
                      End If
                    End If
                  End If
                Else
                  If rsr.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then
                    LArray(6) = CStr(Decimal.Round(CDec((BNum(rsr.Fields("RefHon").Value) * BNum(LArray(8))) / 2)))
                  ElseIf LArray(5) < BNum(rsr.Fields("RefHon").Value) Then
                    LArray(6) = CStr(BNum(rsr.Fields("FKHon1").Value))
                  Else
                    LArray(6) = CStr(BNum(rsr.Fields("RefHon").Value) * BNum(LArray(8)))
                  End If
                End If
              ' For TUFKjort the refund is always 0, and the fee is also recorded by line number
              ' in HonorarArr.
              Case OpusNRefType09.TUFKjort
                If Lines > UBound(HonorarArr) Then ReDim Preserve HonorarArr(CInt(Lines))
                If Lines > UBound(RefusjonArr) Then ReDim Preserve RefusjonArr(CInt(Lines))
                If [DO] = True Then
                  HonorarArr(Lines) = CStr(BNum(rsr.Fields("FKHon").Value))
                  LArray(5) = CStr(BNum(rsr.Fields("FKHon").Value))
                Else
                  HonorarArr(Lines) = CStr(BNum(rsr.Fields("FKHon1").Value))
                  LArray(5) = CStr(BNum(rsr.Fields("FKHon1").Value))
                End If
                RefusjonArr(Lines) = CStr(0)
                LArray(6) = CStr(0)
              Case Else
                ' Default types send FKHon2 rounded to whole units as the fee, with refund from
                ' FKHon or FKHon1 depending on direct settlement.
                LArray(5) = CStr(Decimal.Round(CDec(BNum(rsr.Fields("FKHon2").Value))))
                If [DO] = True Then
                  LArray(6) = CStr(BNum(rsr.Fields("FKHon").Value))
                Else
                  LArray(6) = CStr(BNum(rsr.Fields("FKHon1").Value))
                End If
            End Select
          End If

          ' Works out the patient share. When both values are negative it is fee minus refund.
          ' When the refund exceeds the fee, the refund is capped to the fee and the share is 0,
          ' so fee 300 and refund 350 give 300 and 0. Otherwise it is fee minus refund, with both
          ' rounded first for Ref50, so 250.6 and 125.2 give 251 − 125 = 126.
          If (BNum(LArray(5)) < 0) And (BNum(LArray(6)) < 0) Then
            LArray(7) = CStr(BNum(LArray(5)) - BNum(LArray(6)))
          Else
            If BNum(LArray(5)) < BNum(LArray(6)) Then
              LArray(6) = BNum(LArray(5))
              LArray(7) = CStr(0)
            Else
              If rsr.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then
                LArray(7) = Decimal.Round(CDec(BNum(LArray(5)))) - Decimal.Round(CDec(BNum(LArray(6))))
              Else
                LArray(7) = BNum(LArray(5)) - BNum(LArray(6))
              End If
            End If
          End If

          ' Rates 423 and 504 override the amounts above. In most branches FKHon2 is split 80/20
          ' into refund and share, so 1000 gives 800 and 200; the fee is 0 there unless direct
          ' settlement with a free card sends FKHon in full.
          If LArray(4) = "423" Or LArray(4) = "504" Then
            If IsRefTakst13(RefType) Then
              If IsFrikortRef09(RefType, "") Then
                If Frikort = True Then
                  LArray(5) = CStr(0)
                  If [DO] = True Then
                    LArray(5) = CStr(BNum(rsr.Fields("FKHon").Value))
                    LArray(6) = CStr(BNum(rsr.Fields("FKHon").Value))
                    LArray(7) = CStr(0)
                  Else
                    LArray(6) = CStr((BNum(rsr.Fields("FKHon2").Value) / 100) * 80)
                    LArray(7) = CStr((BNum(rsr.Fields("FKHon2").Value) / 100) * 20)
                  End If
                Else
                  LArray(5) = CStr(0)
                  LArray(6) = CStr((BNum(rsr.Fields("FKHon2").Value) / 100) * 80)
                  LArray(7) = CStr((BNum(rsr.Fields("FKHon2").Value) / 100) * 20)
                End If
              Else
                LArray(5) = CStr(0)
                LArray(6) = CStr((BNum(rsr.Fields("FKHon2").Value) / 100) * 80)
                LArray(7) = CStr((BNum(rsr.Fields("FKHon2").Value) / 100) * 20)
              End If
            ElseIf IsFrikortRef09(RefType, "") Then
              If Frikort = True Then
                LArray(6) = CStr((BNum(rsr.Fields("FKHon2").Value) / 100) * 80)
                LArray(7) = CStr((BNum(rsr.Fields("FKHon2").Value) / 100) * 20)
              Else
                LArray(5) = CStr(BNum(rsr.Fields("FKHon").Value))
                LArray(6) = ""
                LArray(7) = ""
              End If
            Else
              ' For types outside both rule sets, 423 and 504 send only the fee, with refund and
              ' share set to 0.
              If [DO] = True Then
                If RefType = OpusNRefType09.TUF OrElse RefType = OpusNRefType09.TUFKjort Then
                  LArray(6) = CStr(0)
                  LArray(5) = CStr(BNum(rsr.Fields("FKHon").Value))
                Else
                  LArray(5) = CStr(BNum(rsr.Fields("FKHon").Value))
                  LArray(6) = CStr(0)
                End If
              Else
                If RefType = OpusNRefType09.TUF OrElse RefType = OpusNRefType09.TUFKjort Then
                  LArray(6) = CStr(0)
                  LArray(5) = CStr(BNum(rsr.Fields("FKHon1").Value))
                Else
                  LArray(5) = CStr(BNum(rsr.Fields("FKHon1").Value))
                  LArray(6) = CStr(0)
                End If
              End If
              LArray(7) = CStr(0)
            End If
          End If

          ' Per-type touches after the general rules. Periodontal types clear the share except on
          ' 423/504. Rate 501 with refund code 10 stores that code in slot 11, so the rate loop
          ' sends it even with a zero refund. SAMK clears the share for 705 to 707. Types 19 and
          ' 20 take the refund from FKHon for the listed rates.
          Select Case RefType
            Case OpusNRefType09.PerioB, OpusNRefType09.PerioA
              Select Case LArray(4)
                Case "423", "504"
                Case Else
                  LArray(7) = CStr(0)
              End Select
              If LArray(4) = "501" And rsr.Fields("Refusjon").Value = 10 Then
                If Frikort Then
                  LArray(5) = CStr(BNum(rsr.Fields("FKHon2").Value))
                  LArray(7) = CStr(0)
                  LArray(11) = CStr(rsr.Fields("Refusjon").Value)
                Else
                  LArray(5) = CStr(0)
                  LArray(6) = CStr(0)
                  LArray(7) = CStr(0)
                  LArray(11) = CStr(rsr.Fields("Refusjon").Value)
                End If
              End If
            Case OpusNRefType09.SAMK
              Select Case LArray(4)
                Case "705", "706", "707"
                  LArray(7) = CStr(0)
              End Select
            Case 10
            Case 19, 20
              Select Case LArray(4)
                Case "201", "202", "203", "204", "210", "211", "212", "301", "302", "303", "304", "306"
                  LArray(6) = CStr(BNum(rsr.Fields("FKHon").Value))
              End Select
          End Select

          ' Running totals. The uncovered-fee total adds the fee for non-reference types. For
          ' reference types it adds the fee with a free card and the refund without one. With a
          ' free card the share is added too, so a free-card line with fee 500 and share 100 adds
          ' 600.
          bnRefusjon = bnRefusjon + BNum(LArray(6))
          bnEgenandel = bnEgenandel + BNum(LArray(7))
          bnTotalHon = bnTotalHon + BNum(LArray(5))
          If IsRefTakst13(RefType) Then
            If Frikort Then
              bnTotHonorarerUtenPasRefusjon = bnTotHonorarerUtenPasRefusjon + BNum(LArray(5))
            Else
              bnTotHonorarerUtenPasRefusjon = bnTotHonorarerUtenPasRefusjon + BNum(LArray(6))
            End If
          Else
            bnTotHonorarerUtenPasRefusjon = bnTotHonorarerUtenPasRefusjon + BNum(LArray(5))
          End If
          If Frikort Then
            bnTotHonorarerUtenPasRefusjon = bnTotHonorarerUtenPasRefusjon + BNum(LArray(7))
          End If

          TakstArr.Add(LArray)
          Lines = Lines + 1
          rsr.MoveNext()
        End While

        Call LukkRecordset(rsr)
        rsr = Nothing

        ' The last RefType seen after the loop decides these rules: the total patient share is
        ' dropped for non-reference types and for the listed types.
        If Not IsRefTakst13(RefType) Then
          bnEgenandel = 0
        End If

        Select Case RefType
          Case OpusNRefType09.PerioB, OpusNRefType09.Attrisjon, OpusNRefType09.Hypo, OpusNRefType09.Allergi, OpusNRefType09.TannskadeA, OpusNRefType09.RøntgenLege, 28
            bnEgenandel = 0
          Case OpusNRefType09.TannskadeB
          Case OpusNRefType09.MEvne
          Case OpusNRefType09.ErklYrkesskade
          Case OpusNRefType09.TUFKjort
        End Select
        ' At BittF 100% there is no patient share, and the whole fee total is added to the
        ' uncovered-fee total on top of the per-line sums.
        If RefType = OpusNRefType09.BittF AndAlso Refusjon = 100 Then
          bnEgenandel = 0
          bnTotHonorarerUtenPasRefusjon = bnTotHonorarerUtenPasRefusjon + bnTotalHon
        End If

        ' With a free card the share is folded into the sum and zeroed, so refund 800 and share
        ' 200 give a sum of 1000 and a share of 0.
        If Frikort = True Then
          sSum = CStr(Decimal.Add(bnRefusjon, bnEgenandel))
          bnEgenandel = 0
        Else
          sSum = CStr(bnRefusjon)
        End If
        sTemp = CStr(TKID)

        ' The treatment section takes its ICD-10 code, list point and HPR number straight from the
        ' billing row. It also carries the reduction and treatment-form values found above.
        Call BehandlerKrav.AddBehandlingTarget(BStr(rsTR.Fields("PasICD10").Value), "7110", RefType13, "1", Trim(BStr(rsTR.Fields("Sykdomslistepunkt").Value)), Nothing, Nothing, Nothing, 0, Trim(BStr(rsTR.Fields("HPR").Value)), sReduksjonKode, sReduksjonTekst, sTreatment, sTreatmentText)

        'Tenner
        If TotArray.Count = 0 Then
          ' When no tooth or jaw was collected and the 2013 system applies, the jaw entries from
          ' Region(0) are used so the message still names a region.
          Select Case InsuranceSystem
            Case OpusNInsuranceSystem.IS2013
              TanndelArray = Region(0)
              For Lines = 0 To TanndelArray.Count - 1
                aTemp = TanndelArray(Lines)
                If aTemp(2) = "J" Then
                  LKort = New String(3) {}
                  LKort(0) = CStr(0)
                  LKort(1) = aTemp(0)
                  LKort(2) = aTemp(1)
                  LKort(3) = aTemp(2)
                  TotArray.Add(LKort)
                End If
              Next
          End Select
        End If

        ' Under the 2013 system tooth entries join number and surface, while jaw entries pass
        ' their first two values. Other systems send only entries with a tooth number above zero.
        For Lines = 0 To TotArray.Count - 1
          Select Case InsuranceSystem
            Case OpusNInsuranceSystem.IS2013
              aTemp = TotArray(Lines)
              If aTemp(1) > 0 And aTemp(3) <> "J" Then
                BehandlerKrav.AddTann(aTemp(1) & aTemp(2), aTemp(3))
              Else
                BehandlerKrav.AddTann(aTemp(1), aTemp(2))
              End If
            Case Else
              aTemp = TotArray(Lines)
              If aTemp(1) > 0 Then
                BehandlerKrav.AddTann(aTemp(1) & aTemp(2), aTemp(3))
              End If
          End Select
        Next

        'Takster
        For Lines = 0 To TakstArr.Count - 1
          Dim aTakst() As String = TakstArr(Lines)
          ' A line is sent when its refund is non-zero, or for rate 501 with refund code 10. The
          ' amount sent is the fee with a free card and the refund without one.
          If Not BNum(aTakst(6)) = 0 Or (aTakst(4) = "501" And BNum(aTakst(11)) = 10) Then
            ' Counts above 1 send a unit price, so a refund of 900 with count 3 is sent as 300
            ' with count 3.
            If aTakst(8) > 1 Then
              If Frikort Then
                BehandlerKrav.AddTakst(CDbl(aTakst(5)) / CDbl(aTakst(8)), "NOK", aTakst(4), CInt(aTakst(8)))
              Else
                BehandlerKrav.AddTakst(CDbl(aTakst(6)) / CDbl(aTakst(8)), "NOK", aTakst(4), CInt(aTakst(8)))
              End If
            ElseIf Frikort Then
              BehandlerKrav.AddTakst(CDbl(aTakst(5)), "NOK", aTakst(4), CInt(aTakst(8)))
            Else
              BehandlerKrav.AddTakst(CDbl(aTakst(6)), "NOK", aTakst(4), CInt(aTakst(8)))
            End If
          ElseIf BNum(aTakst(5)) <> 0 Then
            If aTakst(8) > 1 Then
              BehandlerKrav.AddTakst(CDbl(aTakst(5)) / CDbl(aTakst(8)), "NOK", aTakst(4), CInt(aTakst(8)))
            Else
              BehandlerKrav.AddTakst(CDbl(aTakst(5)), "NOK", aTakst(4), CInt(aTakst(8)))
            End If
          End If
          dEgenandel = BNum(bnEgenandel)
        Next

        ' The closing sum sends the patient share, which is zero after the free-card fold, and the
        ' uncovered-fee total, both in NOK.
        BehandlerKrav.AddEnkeltregningSumKrav(CDbl(bnEgenandel), "NOK", bnTotHonorarerUtenPasRefusjon, "NOK")
        BehandlerKrav.StepOut()
        BehandlerKrav.StepOut()
      End If

    Catch ex As Exception
      ' Any failure discards the partly built message, so the caller gets Nothing rather than an
      ' incomplete claim.
      BehandlerKrav = Nothing
    Finally
      ' Closing runs on every exit path, including the early credit-note return; LukkRecordset
      ' skips recordsets that are Nothing or not open.
      Call LukkRecordset(rsTKassen)
      Call LukkRecordset(rsJ)
      Call LukkRecordset(rsTR)
      Call LukkRecordset(rsPid)
      Call LukkRecordset(rsr)
    End Try

    Return BehandlerKrav
  End Function

  ''' <summary>
  ''' Closes a recordset only if it exists and its State has the open bit set. State is a bit mask
  ''' in ADO, which is why it is tested with And rather than compared for equality.
  ''' </summary>
  Private Sub LukkRecordset(ByVal rs As ADODB.Recordset)
    If rs IsNot Nothing AndAlso (rs.State And ObjectStateEnum.adStateOpen) <> 0 Then rs.Close()
  End Sub

#End Region
End Class
End Namespace
