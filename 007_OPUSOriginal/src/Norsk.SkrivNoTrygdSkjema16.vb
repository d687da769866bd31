Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Imports DataDynamics.ActiveReports
Imports OPUS.UI.General.PrintUI
Partial Public Module Norsk
    'Refusjon 16

    Public Function SkrivNoTrygdSkjema16(ByVal jrID As Integer,
                            ByVal PrintRpt As Boolean,
                            Optional ByVal bForce As Boolean = False,
                            Optional ByVal TOCItem As String = "") As DataDynamics.ActiveReports.ActiveReport
        ' Builds the refund claim form for one journal entry as a front page plus detail pages of
        ' 16 lines each. It can build copy I, copy II, both or neither, and returns the last
        ' report built (both copies when PrintRpt is off). A jrID of 0 or less gives both copies
        ' as one blank page each. Any runtime error is shown by ErrMod.VisErr, and the function
        ' then returns whatever report had been assigned by that point.
        On Error GoTo errHandler

        ' The same variable holds the patient query, the claim header query and the line query in
        ' turn. Each one is closed before the next is opened, and the error handler closes
        ' whichever one is still open.
        Dim rs As ADODB.Recordset
        Dim strSQL As String
        Dim noJournText As String = ""
        Dim _SSN As String = ""
        Dim _adress As String = ""
        Dim _diagnose As String = ""
        Dim _ICD10 As String = ""
        Dim _newPatient As Boolean
        Dim _previousDentist As String
        Dim _issueDate As String = ""
        Dim _issuedBy As String = ""
        Dim _prepDate As String = ""
        ' Claim id read from the TKassen row. It stays 0 when the entry has no linked claim, so
        ' the line loop never runs and the id prints as 0.
        Dim _TVRID As Long
        ' Number of counted lines for the claim. It sizes every line array, sets the page count
        ' and is the upper bound of both detail loops.
        Dim _Records As Long
        Dim _pages As Integer
        ' Slot number from 1 to 16 on the current detail page. It picks which txtDateN, txtToothN
        ' and similar controls a line is bound to.
        Dim _antsjekk As Double
        ' The line arrays are parallel: one index j holds the date, code text, tooth, quantity,
        ' fee, refund and own risk of one journal row. They are strings, so a cell can hold a
        ' number or be blank.
        Dim _date() As String
        Dim _text() As String
        Dim _antall() As String
        Dim _tooth() As String
        Dim _dateStr As String
        Dim _rate() As String 'honorar
        Dim _refund() As String 'refusjon
        Dim _ownRisk() As String 'egenandel
        ' Holds the claim's type from Regningtype. Inside the line loop it may be switched for a
        ' single row, and after the loop it is set back from _refTypeOppgj.
        Dim _refType As OpusNRefType15
        Dim _refProsent As Integer
        Dim _refTypeFritekst As String
        Dim i As Integer
        Dim j As Long
        Dim k As Long
        ' Per-row Refusjon value, less 75 when it is 75 or more. A value of 6 selects the halved
        ' refund and rounded own-risk rules in the loop.
        Dim _total As Integer
        ' _totalDiv1 sums the refund column, _totalDiv the own-risk column and _SumHonorar the fee
        ' column. All three are filled in the line loop, printed on the last detail page and used
        ' in CanvasTag.
        Dim _totalDiv1 As Decimal
        Dim _totalDiv As Decimal
        Dim _SumHonorar As Decimal
        ' Amount text for the default CanvasTag, set from the sums after the loop.
        Dim _RefundMedicated As String = ""
        Dim _Deloppgjør As Boolean
        Dim _direkteOppgjor As Boolean
        Dim _frikort As Boolean
        Dim _rettighet As Boolean
        ' Claim id as text. It starts as "0", so on the blank path CLng still gives a valid report
        ' id.
        Dim _TotalMask As String = "0"
        Dim _dentistname As String = ""
        Dim _dentistTel As String = ""
        Dim _dentistAddress1 As String = ""
        Dim _dentistAddressCity As String = ""
        Dim _clinicTag As String = ""
        Dim _HprNr As String = ""
        Dim _teethnav As String = ""
        ' bPrint1 builds copy I (Del I) and bPrint2 builds copy II (Del II). Both start off and
        ' are set either by the rules after the loop or by the blank path.
        Dim bPrint1 As Boolean = False
        Dim bPrint2 As Boolean = False
        ' When true, every detail page ticks the partial settlement Yes box. Otherwise it ticks
        ' No.
        Dim b1 As Boolean = False
        ' Chooses between Image33 and Image34 on the front page for Bitt claims.
        Dim RefTypeSmt As Boolean = False
        ' rpt is the front page of a copy and collects that copy's detail pages. rptDet2 is
        ' created anew for every detail page.
        Dim rpt As rptNoTRefusjon161
        Dim rptDet2 As rptNoTRefusjon162

        ' The caller gets this empty report when neither copy is built or when an error comes
        ' before the first assignment.
        SkrivNoTrygdSkjema16 = New DataDynamics.ActiveReports.ActiveReport

        ' Only a positive journal id reads data. Zero or a negative id skips all queries and takes
        ' the blank form path.
        If jrID > 0 Then
            rs = New ADODB.Recordset
            ' The join starts from Patient and filters on Journal.ID, so only a patient linked to
            ' that entry is returned. Only the first row is read.
            strSQL = "SELECT Patient.* " &
                     "FROM Patient LEFT JOIN Journal " &
                     "ON Patient.ActorID = Journal.PID " &
                     "WHERE Journal.ID = " & jrID

            ' A forward-only, read-only cursor is enough because each query is read once, from
            ' start to end.
            rs.Open(strSQL, AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
            If Not rs.EOF() Then
                ' The patient name is shown as "Lastname, Firstname".
                noJournText = CStr(DataKonv.IkkeNull(rs.Fields("Lastname").Value)) & ", " & CStr(DataKonv.IkkeNull(rs.Fields("Firstname").Value))
                ' The birth date is written as ddmmyy, followed by a space and PersonalNo. For
                ' example, a birth date of 3 Feb 1985 becomes "030285 " and then the number.
                _SSN = VB6.Format(DataKonv.IkkeNull(rs.Fields("BirthDate").Value), "ddmmyy") & " " & DataKonv.IkkeNull(rs.Fields("PersonalNo").Value)
                ' Address1, PostalCode and City are joined with single spaces into one address
                ' line.
                _adress = DataKonv.IkkeNull(rs.Fields("Address1").Value) & " " & DataKonv.IkkeNull(rs.Fields("PostalCode").Value) & " " & rs.Fields("City").Value
                ' The municipality lookup uses MunicipalityCode when it is stored and falls back
                ' to the postal code otherwise.
                If Not IsDBNull(rs.Fields("MunicipalityCode").Value) Then
                    POST.KommNavnAvKommnr(rs.Fields("MunicipalityCode").Value)
                Else
                    POST.KommNavnAvPostnr(DataKonv.IkkeNull(rs.Fields("PostalCode").Value))
                End If
            End If

            ' The claim header (TKassen) is joined through Journal.TVRID. If no row is found,
            ' _TVRID stays 0 and no line is read below.
            rs.Close()
            ' Second query: the claim header for the same entry, together with the entry's BID,
            ' RID and Dato.
            rs = New ADODB.Recordset
            strSQL = "SELECT TKassen.*, Journal.BID, Journal.RID, Journal.Dato " & _
                     "FROM TKassen LEFT JOIN Journal " & _
                     "ON TKassen.ID = Journal.TVRID " & _
                     "WHERE Journal.ID = " & jrID
            rs.Open(strSQL, AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)

            ' When the entry has no claim header, every claim-derived value keeps its default: no
            ' frikort, no direct settlement, no HPR and no lines.
            If Not rs.EOF() Then
                _TVRID = DataKonv.IkkeNullTall(rs.Fields("ID").Value)
                ' Journal.Dato, formatted as a short date, becomes the date label on every detail
                ' page.
                _prepDate = VB6.Format(DataKonv.IkkeNull(rs.Fields("Dato").Value), "Short Date")
                ' CInt on a null BID or RID raises an error, and control goes to errHandler.
                WkrPrint.IniWorker(CInt(rs.Fields("BID").Value), CInt(rs.Fields("RID").Value))
                ' IniWorker must run before these reads, because the name, phone, address and
                ' ProviderID come from the worker it loaded.
                _dentistname = WkrPrint.WkrFullName
                ' The phone label gets a "Tlf: " prefix and stays empty when the worker has no
                ' phone.
                If WkrPrint.Tel1 <> "" Then
                    _dentistTel = "Tlf: " & WkrPrint.Tel1
                End If
                ' Adr1 and Adr2 are joined with a comma when both are set, so "A" and "B" give "A,
                ' B". When only one is set, it is used alone.
                If WkrPrint.Adr1 <> "" Then
                    _dentistAddress1 = WkrPrint.Adr1
                    If WkrPrint.Adr2 <> "" Then _dentistAddress1 = WkrPrint.Adr1 & ", " & WkrPrint.Adr2
                ElseIf WkrPrint.Adr2 <> "" Then
                    _dentistAddress1 = WkrPrint.Adr2
                End If
                ' Postal code and post office, joined by one space, form the second address line
                ' on the detail pages.
                _dentistAddressCity = WkrPrint.PostNo & " " & WkrPrint.PostAdr
                _diagnose = DataKonv.IkkeNull(rs.Fields("PasDiagnose").Value)
                _ICD10 = DataKonv.IkkeNull(rs.Fields("PasICD10").Value)
                ' NyPasient is assigned straight to a Boolean. A null value cannot convert, so it
                ' sends control to errHandler. The same holds for DirekteOppgjor, Rettighet and
                ' DirekteGiro below.
                _newPatient = rs.Fields("NyPasient").Value
                _previousDentist = DataKonv.IkkeNull(rs.Fields("PasForrigeTannlege").Value)
                _issueDate = DataKonv.IkkeNull(rs.Fields("PasFrikortDato").Value)
                ' The patient counts as having a frikort exactly when a frikort date is stored.
                ' Every frikort branch below depends on this flag.
                If _issueDate <> "" Then _frikort = True
                ' The office that issued the frikort, printed on the front page beside the issue
                ' date.
                _issuedBy = DataKonv.IkkeNull(rs.Fields("PasFrikortTrygdekontor").Value)
                ' Direct settlement decides throughout whether fee and refund come from FKHon or
                ' FKHon1. It also feeds the copy choice after the loop.
                _direkteOppgjor = rs.Fields("DirekteOppgjor").Value

                _clinicTag = NoRefTypeLangTekst15(DataKonv.IkkeNullTall(rs.Fields("Regningtype").Value))
                ' Rettighet only decides which of Image35 and Image36 is ticked on the front page.
                _rettighet = rs.Fields("Rettighet").Value
                ' Regningtype is converted to the type enum. Every per-type branch in the loop and
                ' in the report layout reads this value.
                _refType = mod_Tekniker.BNum(rs.Fields("Regningtype").Value)
                ' The meaning of _refProsent depends on the type. For Bitt it is checked against
                ' codes 1 to 5 to pick a checkbox. For BittF it is compared with 100 and 0.
                _refProsent = mod_Tekniker.BNum(rs.Fields("RefusjonOrto").Value)
                ' Free text of the listed condition, printed in txtListedSmtCode for sMT claims.
                _refTypeFritekst = rs.Fields("Sykdomslistepunkt").Value
                If _refType = OpusNRefType15.Bitt Then
                    _clinicTag = _clinicTag & " - " & SettRefProsent(DataKonv.IkkeNullTall(rs.Fields("RefusjonOrto").Value)) & "%"
                    ' For Bitt, RefusjonOrto 4 or 5 ticks Image33 on the front page, and any other
                    ' value ticks Image34.
                    If _refProsent = 4 Or _refProsent = 5 Then
                        RefTypeSmt = True
                    Else
                        RefTypeSmt = False
                    End If
                Else
                    RefTypeSmt = False
                End If
                ' For YrkesSkade the decision date is filled only when TilsagnDato holds a valid
                ' date. Otherwise _dateStr is left unset and the field shows nothing.
                If _refType = OpusNRefType15.YrkesSkade Then
                    If IsDate(rs.Fields("TilsagnDato").Value) = True Then
                        ' The "Short Date" format follows the current culture's short date
                        ' pattern.
                        _dateStr = VB.Format(rs.Fields("TilsagnDato").Value, "Short Date").ToString
                    End If
                End If

                _Deloppgjør = rs.Fields("DirekteGiro").Value
                ' HPR number from the claim row, printed on the front page only.
                _HprNr = BStr(rs.Fields("HPR").Value)
                ' Partial settlement shows "Yes" only when DelOppgjorNr is above 0 and the claim
                ' is not marked Sluttregning.
                If BNum(rs.Fields("DelOppgjorNr").Value) > 0 Then
                    ' Sluttregning is read through BNum and used as a condition, so any nonzero
                    ' value counts as a final invoice and gives No.
                    If BNum(rs.Fields("Sluttregning").Value) Then
                        b1 = False
                    Else
                        b1 = True
                    End If
                    Dim _s As String = BStr(rs.Fields("DelOppgjorNr").Value)
                Else
                    b1 = False
                End If
                If _refType = OpusNRefType15.YrkesSkade Then
                    ' Teeth text for occupational injury claims, printed in txtTeethNav on the
                    ' front page.
                    _teethnav = BStr(rs.Fields("Tenner").Value)
                End If
            End If

            ' This count sizes the line arrays and the page count. Its WHERE clause must stay
            ' identical to the SELECT below. If the select returned more rows than were counted,
            ' the arrays would overflow.
            strSQL = "SELECT COUNT(*) FROM Journal WHERE Journal.TVRID = " & _TVRID & " AND Kode NOT IN (32000,32001,22400)"
            ' The count comes back through sqlGet and becomes the line total for the arrays and
            ' pages.
            _Records = sqlGet(strSQL, True, Nothing)
            ' Each detail page holds 16 lines. For example, 16 rows give 1 page, 17 rows give 2
            ' pages, and 0 rows give 0 pages, so no detail page is added.
            _pages = Math.Ceiling(_Records / 16)
            ' Each array spans 0 to _Records. Lines are stored from index 1, and index 0 is never
            ' filled.
            ReDim _date(_Records)
            ReDim _tooth(_Records)
            ReDim _text(_Records)
            ReDim _rate(_Records)
            ReDim _refund(_Records)
            ReDim _ownRisk(_Records)
            ReDim _antall(_Records)

            rs.Close()
            rs = New ADODB.Recordset
            ' Uses the same filter as the count. Rows are numbered in the order the query returns
            ' them, which is also their print order.
            strSQL = "SELECT * FROM Journal WHERE Journal.TVRID = " & _TVRID & " AND Kode NOT IN (32000,32001,22400)"

            rs.Open(strSQL, AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
            ' Refund and own-risk sums start at 0 for this claim. _SumHonorar starts at 0 from its
            ' declaration.
            _totalDiv1 = 0
            _totalDiv = 0

            ' j is the array index of the current row. It starts at 1 to match the array layout.
            j = 1
            ' Copy of the claim's type, so each row starts from it even after the previous row
            ' switched _refType.
            Dim _refTypeOppgj As OpusNRefType15 = _refType
            ' The loop runs only for a real claim. When _TVRID is 0 the recordset is opened but
            ' never read.
            Do While _TVRID > 0 AndAlso Not rs.EOF
                ' A Refusjon value of 75 or more is reduced by 75 into _total. It also switches
                ' _refType to TUFKjort for that row only; the next row and the whole form use
                ' the claim's type again.
                If mod_Tekniker.BNum(rs.Fields("Refusjon").Value) >= 75 Then
                    ' For example, Refusjon 81 gives _total 6 and treats the row as TUFKjort, so
                    ' the row also passes the _total = 6 checks below. Refusjon 40 gives _total 40
                    ' and keeps the claim's type.
                    _total = rs.Fields("Refusjon").Value - 75
                    _refType = OpusNRefType15.TUFKjort
                Else
                    _total = rs.Fields("Refusjon").Value
                    _refType = _refTypeOppgj
                End If

                ' BehDato is the line date when present. Otherwise the journal date is used.
                If Not IsDBNull(rs.Fields("BehDato").Value) Then
                    ' The date is kept as short-date text and parsed back with Date.Parse when a
                    ' detail page is filled, so both steps rely on the same culture settings.
                    _date(j) = Format(DataKonv.IkkeNull(rs.Fields("BehDato").Value), "Short Date")
                Else
                    _date(j) = Format(DataKonv.IkkeNull(rs.Fields("Dato").Value), "Short Date")
                End If
                ' The tooth column holds the tooth number, a space, then the surfaces built by
                ' JOURNAL1.Flater from FL1 to FL5.
                _tooth(j) = mod_Tekniker.BStr(rs.Fields("Tann").Value) & " " & JOURNAL1.Flater(mod_Tekniker.BNum(rs.Fields("Tann").Value), rs.Fields("FL1").Value, rs.Fields("FL2").Value, rs.Fields("FL3").Value, rs.Fields("FL4").Value, rs.Fields("FL5").Value, 0, 0)
                ' TakstIDRef is the code shown on the line. The code-specific rules below ("501",
                ' "423", "504" and the TUF list) compare against this text.
                _text(j) = DataKonv.IkkeNull(rs.Fields("TakstIDRef").Value)

                ' Quantity is taken from CodeX only when the rate counts units and CodeX is above
                ' 1. Every other line has a quantity of 1.
                If JOURNAL1.RateUsesNoOf(DataKonv.IkkeNullTall(rs.Fields("Kode").Value)) And (DataKonv.IkkeNullTall(rs.Fields("CodeX").Value)) > 1 Then
                    ' For example, a unit-counting code with CodeX 3 stores 3, while CodeX 1 or 0
                    ' stores 1.
                    _antall(j) = rs.Fields("CodeX").Value
                Else
                    _antall(j) = 1
                End If
                ' Bitt and BittF at 100 set only the fee here. Direct settlement uses FKHon, and
                ' otherwise FKHon1 is used.
                If _refType = OpusNRefType15.Bitt Then
                    ' Bitt sets only the fee here. Its refund stays empty until the general
                    ' own-risk step and the Bitt/BittF rule further down.
                    If _direkteOppgjor Then
                        _rate(j) = DataKonv.IkkeNullTall(rs.Fields("FKHon").Value) 'honorar
                    Else
                        _rate(j) = DataKonv.IkkeNullTall(rs.Fields("FKHon1").Value)
                    End If
                ElseIf _refType = OpusNRefType15.BittF And _refProsent = 100 Then
                    If _direkteOppgjor Then
                        _rate(j) = DataKonv.IkkeNullTall(rs.Fields("FKHon").Value) 'honorar
                    Else
                        _rate(j) = DataKonv.IkkeNullTall(rs.Fields("FKHon1").Value)
                    End If
                ElseIf _refType = OpusNRefType15.BittF And _refProsent <> 100 Then
                    ' BittF below 100 takes its fee from FKHon2 and picks the refund by settlement
                    ' and frikort.
                    _rate(j) = DataKonv.IkkeNullTall(rs.Fields("FKHon2").Value)
                    If _direkteOppgjor Then
                        If _frikort Then
                            ' The fee is compared with RefHon to choose between FKHon and the
                            ' RefHon-based refund.
                            If mod_Tekniker.BNum(_rate(j)) < mod_Tekniker.BNum(rs.Fields("RefHon").Value) Then
                                If _total = 6 Then
                                    _refund(j) = DataKonv.IkkeNullTall(rs.Fields("FKHon").Value)
                                Else
                                    _refund(j) = DataKonv.IkkeNullTall(rs.Fields("FKHon").Value)
                                End If
                            Else
                                ' When the fee is at or above RefHon, the refund is based on
                                ' RefHon times quantity.
                                If _total = 6 Then
                                    ' When _total is 6 the refund is halved. For example, RefHon
                                    ' 500 with a quantity of 2 gives 500 × 2 / 2 = 500.
                                    _refund(j) = DataKonv.IkkeNullTall(rs.Fields("RefHon").Value) * mod_Tekniker.BNum(_antall(j)) / 2
                                Else
                                    ' A full refund is RefHon times quantity. For example, 400 × 2
                                    ' gives 800.
                                    _refund(j) = DataKonv.IkkeNullTall(rs.Fields("RefHon").Value) * mod_Tekniker.BNum(_antall(j))
                                End If
                            End If
                        Else
                            ' Direct settlement without a frikort refunds FKHon.
                            _refund(j) = DataKonv.IkkeNullTall(rs.Fields("FKHon").Value)
                        End If
                    Else
                        ' Without direct settlement the refund is FKHon1, with or without a
                        ' frikort.
                        _refund(j) = DataKonv.IkkeNullTall(rs.Fields("FKHon1").Value)
                    End If
                Else

                    ' Types other than Bitt and BittF are handled by this Select. TUFKjort here
                    ' also covers rows switched by the Refusjon rule above.
                    Select Case _refType

                        ' TUFKjort always starts with a refund of 0. The code list further down
                        ' may still set the refund for certain codes.
                        Case OpusNRefType15.TUFKjort
                            ' TUFKjort takes its fee the same way as Bitt: FKHon under direct
                            ' settlement, otherwise FKHon1.
                            If _direkteOppgjor Then
                                _rate(j) = DataKonv.IkkeNullTall(rs.Fields("FKHon").Value) 'honorar
                            Else
                                _rate(j) = DataKonv.IkkeNullTall(rs.Fields("FKHon1").Value)
                            End If
                            _refund(j) = 0

                        Case OpusNRefType15.PerioA,
                           OpusNRefType15.PerioB,
                           OpusNRefType15.SAMK,
                           OpusNRefType15.Attrisjon,
                             OpusNRefType15.Hypo,
                             OpusNRefType15.Allergi,
                              OpusNRefType15.TannskadeA,
                           OpusNRefType15.MEvne,
                         OpusNRefType15.RøntgenLege
                            ' For these types, _total 6 without PerioB puts only the fractional
                            ' part of FKHon2 into own risk. Decimal.Round rounds to even, so 250.5
                            ' gives 0.5 and 251.5 gives -0.5.
                            If _total = 6 Then
                                If _refType = OpusNRefType15.PerioB Then
                                    _ownRisk(j) = 0
                                Else
                                    _ownRisk(j) = DataKonv.IkkeNullTall(rs.Fields("FKHon2").Value) - Decimal.Round(CDec(DataKonv.IkkeNullTall(rs.Fields("FKHon2").Value)))
                                End If
                                _rate(j) = DataKonv.IkkeNullTall(rs.Fields("FKHon2").Value)
                            Else
                                _rate(j) = DataKonv.IkkeNullTall(rs.Fields("FKHon2").Value)
                            End If
                            ' Under direct settlement the refund is RefHon times quantity, halved
                            ' and rounded when _total is 6. Only a full refund without a frikort
                            ' and with a fee below RefHon uses FKHon instead.
                            If _direkteOppgjor Then
                                If _frikort Then
                                    'honorar
                                    If mod_Tekniker.BNum(_rate(j)) < mod_Tekniker.BNum(rs.Fields("RefHon").Value) Then
                                        If _total = 6 Then
                                            ' A halved refund is rounded to even. For example,
                                            ' RefHon 301 with a quantity of 1 gives 150.5, which
                                            ' rounds to 150.
                                            _refund(j) = Decimal.Round(CDec(DataKonv.IkkeNullTall(rs.Fields("RefHon").Value) * mod_Tekniker.BNum(_antall(j)) / 2))
                                        Else
                                            ' For example, RefHon 350 with a quantity of 2 gives a
                                            ' refund of 700.
                                            _refund(j) = DataKonv.IkkeNullTall(rs.Fields("RefHon").Value) * mod_Tekniker.BNum(_antall(j))
                                        End If
                                    Else
                                        If _total = 6 Then
                                            _refund(j) = Decimal.Round(CDec(DataKonv.IkkeNullTall(rs.Fields("RefHon").Value) * mod_Tekniker.BNum(_antall(j)) / 2))
                                        Else
                                            _refund(j) = DataKonv.IkkeNullTall(rs.Fields("RefHon").Value) * mod_Tekniker.BNum(_antall(j))
                                        End If
                                    End If
                                Else
                                    If mod_Tekniker.BNum(_rate(j)) < mod_Tekniker.BNum(rs.Fields("RefHon").Value) Then
                                        If _total = 6 Then
                                            _refund(j) = Decimal.Round(CDec(DataKonv.IkkeNullTall(rs.Fields("RefHon").Value) * mod_Tekniker.BNum(_antall(j)) / 2))
                                        Else
                                            _refund(j) = DataKonv.IkkeNullTall(rs.Fields("FKHon").Value)
                                        End If
                                    Else
                                        If _total = 6 Then
                                            _refund(j) = Decimal.Round(CDec(DataKonv.IkkeNullTall(rs.Fields("RefHon").Value) * mod_Tekniker.BNum(_antall(j)) / 2))
                                        Else
                                            _refund(j) = DataKonv.IkkeNullTall(rs.Fields("RefHon").Value) * mod_Tekniker.BNum(_antall(j))
                                        End If
                                    End If
                                End If
                            Else
                                ' Without direct settlement, a halved refund uses RefHon. A full
                                ' refund uses FKHon1 when the fee is below RefHon, and RefHon ×
                                ' quantity otherwise.
                                If _total = 6 Then
                                    _refund(j) = Decimal.Round(CDec(DataKonv.IkkeNullTall(rs.Fields("RefHon").Value) * mod_Tekniker.BNum(_antall(j)) / 2))
                                Else
                                    ' The fee cell holds text at this point, so CDbl converts it
                                    ' before the comparison.
                                    If CDbl(_rate(j)) < DataKonv.IkkeNullTall(rs.Fields("RefHon").Value) Then
                                        _refund(j) = DataKonv.IkkeNullTall(rs.Fields("FKHon1").Value)
                                    Else
                                        _refund(j) = DataKonv.IkkeNullTall(rs.Fields("RefHon").Value) * mod_Tekniker.BNum(_antall(j))
                                    End If
                                End If
                            End If
                        ' All other types use FKHon2 rounded to even as the fee. The refund comes
                        ' from FKHon under direct settlement and from FKHon1 otherwise.
                        Case Else
                            ' For example, FKHon2 250.5 gives a fee of 250, and 251.5 gives 252.
                            _rate(j) = Decimal.Round(CDec(DataKonv.IkkeNullTall(rs.Fields("FKHon2").Value)))
                            If _direkteOppgjor Then
                                _refund(j) = DataKonv.IkkeNullTall(rs.Fields("FKHon").Value)
                            Else
                                _refund(j) = DataKonv.IkkeNullTall(rs.Fields("FKHon1").Value)
                            End If

                    End Select
                End If

                ' When fee and refund are both negative, own risk is their difference, so credit
                ' lines stay negative. For example, -300 minus -200 gives -100.
                If mod_Tekniker.BNum(_rate(j)) < 0 And mod_Tekniker.BNum(_refund(j)) < 0 Then
                    If _refType = OpusNRefType15.PerioB Then
                        _ownRisk(j) = 0
                    Else
                        _ownRisk(j) = mod_Tekniker.BNum(_rate(j)) - mod_Tekniker.BNum(_refund(j))
                    End If
                ElseIf mod_Tekniker.BNum(_rate(j)) < mod_Tekniker.BNum(_refund(j)) Then
                    _refund(j) = mod_Tekniker.BNum(_rate(j))
                    _ownRisk(j) = 0
                ElseIf _total = 6 Then
                    If _refType = OpusNRefType15.PerioB Then
                        _ownRisk(j) = 0
                    Else
                        _ownRisk(j) = Decimal.Round(CDec(mod_Tekniker.BNum(_rate(j)))) - Decimal.Round(CDec(mod_Tekniker.BNum(_refund(j))))
                    End If
                Else
                    ' PerioB never carries an own risk. All other types get fee minus refund.
                    If _refType = OpusNRefType15.PerioB Then
                        _ownRisk(j) = 0
                    Else
                        ' For example, a fee of 800 and a refund of 600 give an own risk of 200.
                        _ownRisk(j) = mod_Tekniker.BNum(_rate(j)) - mod_Tekniker.BNum(_refund(j))
                    End If
                End If

                ' Code 501 under direct settlement with a refund-takst type blanks the fee column.
                ' With a frikort, the refund is RefHon and own risk is FKHon2 minus RefHon. For
                ' example, 900 − 700 gives 200.
                If _text(j) = "501" Then
                    ' Without a frikort, direct settlement only blanks the fee here. The refund
                    ' and own risk from the steps above remain.
                    If _direkteOppgjor Then
                        ' IsRefTakst16 decides whether the claim's type belongs to the
                        ' refund-takst group. The same test decides after the loop whether own
                        ' risk is totalled.
                        If IsRefTakst16(_refType) Then
                            _rate(j) = ""
                            If _frikort Then
                                _refund(j) = mod_Tekniker.BNum(rs.Fields("RefHon").Value)
                                _ownRisk(j) = mod_Tekniker.BNum(rs.Fields("FKHon2").Value) - mod_Tekniker.BNum(rs.Fields("RefHon").Value)
                            End If
                        End If
                    Else
                        If IsRefTakst16(_refType) Then
                        End If
                    End If
                End If
                ' Codes 423 and 504 under a refund-takst type replace the earlier figures. The fee
                ' column is blank, the refund is 80% of FKHon2, and own risk is 20% (0 for
                ' PerioB). For example, FKHon2 1000 gives 800 and 200.
                If _text(j) = "423" Or _text(j) = "504" Then
                    If IsRefTakst16(_refType) Then
                        ' Within refund-takst types, every branch below blanks the fee and applies
                        ' the same 80/20 split. Frikort and settlement do not change the figures.
                        If IsFrikortRef15(_refType, "") Then
                            If _frikort Then
                                _rate(j) = ""
                                If _direkteOppgjor Then
                                    ' For example, FKHon2 1250 gives a refund of 1000 and an own
                                    ' risk of 250.
                                    _refund(j) = DataKonv.IkkeNullTall(rs.Fields("FKHon2").Value) / 100 * 80
                                    If _refType = OpusNRefType15.PerioB Then
                                        _ownRisk(j) = 0
                                    Else
                                        _ownRisk(j) = DataKonv.IkkeNullTall(rs.Fields("FKHon2").Value) / 100 * 20
                                    End If
                                Else
                                    _refund(j) = DataKonv.IkkeNullTall(rs.Fields("FKHon2").Value) / 100 * 80
                                    If _refType = OpusNRefType15.PerioB Then
                                        _ownRisk(j) = 0
                                    Else
                                        _ownRisk(j) = DataKonv.IkkeNullTall(rs.Fields("FKHon2").Value) / 100 * 20
                                    End If
                                End If
                            Else
                                _rate(j) = ""
                                _refund(j) = DataKonv.IkkeNullTall(rs.Fields("FKHon2").Value) / 100 * 80
                                If _refType = OpusNRefType15.PerioB Then
                                    _ownRisk(j) = 0
                                Else
                                    _ownRisk(j) = DataKonv.IkkeNullTall(rs.Fields("FKHon2").Value) / 100 * 20
                                End If
                            End If
                        Else
                            _rate(j) = ""
                            _refund(j) = DataKonv.IkkeNullTall(rs.Fields("FKHon2").Value) / 100 * 80
                            If _refType = OpusNRefType15.PerioB Then
                                _ownRisk(j) = 0
                            Else
                                _ownRisk(j) = DataKonv.IkkeNullTall(rs.Fields("FKHon2").Value) / 100 * 20
                            End If
                        End If
                    Else
                        ' Under a type that is not refund-takst, the frikort rules still give the
                        ' 80/20 split when a frikort is present. Without a frikort, the line keeps
                        ' the fee (FKHon) with blank refund and own risk.
                        If IsFrikortRef15(_refType, "") Then
                            ' Frikort types with a frikort keep the earlier fee and get the 80/20
                            ' split for refund and own risk.
                            If _frikort Then
                                _refund(j) = DataKonv.IkkeNullTall(rs.Fields("FKHon2").Value) / 100 * 80
                                If _refType = OpusNRefType15.PerioB Then
                                    _ownRisk(j) = 0
                                Else
                                    _ownRisk(j) = DataKonv.IkkeNullTall(rs.Fields("FKHon2").Value) / 100 * 20
                                End If
                            Else
                                ' Without a frikort the line shows the fee FKHon and leaves refund
                                ' and own risk blank.
                                _rate(j) = DataKonv.IkkeNullTall(rs.Fields("FKHon").Value)
                                _refund(j) = ""
                                _ownRisk(j) = ""
                            End If
                        Else 'no frikort
                            ' Here the fee is FKHon under direct settlement and FKHon1 otherwise.
                            ' Refund and own risk are set to 0, which prints as blank cells
                            ' further down.
                            If _direkteOppgjor Then
                                If _refType = OpusNRefType15.TUF OrElse _refType = OpusNRefType15.TUFKjort Then
                                    _refund(j) = 0
                                    _rate(j) = DataKonv.IkkeNullTall(rs.Fields("FKHon").Value)
                                Else
                                    _rate(j) = DataKonv.IkkeNullTall(rs.Fields("FKHon").Value)
                                    _refund(j) = 0
                                End If
                            Else
                                If _refType = OpusNRefType15.TUF OrElse _refType = OpusNRefType15.TUFKjort Then
                                    _refund(j) = 0
                                    _rate(j) = DataKonv.IkkeNullTall(rs.Fields("FKHon1").Value)
                                Else
                                    _rate(j) = DataKonv.IkkeNullTall(rs.Fields("FKHon1").Value) 'honorar
                                    _refund(j) = 0
                                End If
                            End If
                            _ownRisk(j) = 0

                        End If
                    End If
                End If
                ' Under TUF and TUFKjort, the listed codes always get a refund equal to FKHon or
                ' FKHon1. This step runs after every earlier rule, so it overrides them. Own risk
                ' from the earlier steps is not recalculated.
                Select Case _refType
                    Case OpusNRefType15.TUF,
                         OpusNRefType15.TUFKjort

                        Select Case _text(j)
                            Case "201",
                            "202",
                            "203",
                            "204",
                            "210",
                            "211",
                            "212",
                            "301",
                            "302",
                            "303",
                            "304",
                            "306"
                                If _direkteOppgjor Then
                                    _refund(j) = DataKonv.IkkeNullTall(rs.Fields("FKHon").Value) 'honorar
                                Else
                                    _refund(j) = DataKonv.IkkeNullTall(rs.Fields("FKHon1").Value) 'honorar
                                End If
                        End Select
                End Select
                ' For Bitt and BittF, own risk is replaced by (FKHon2 − FKHon) × quantity when Hon
                ' falls below (RefBel − RefHon) × quantity. That limit is halved when _total is 6.
                If _refType = OpusNRefType15.Bitt Or
                    _refType = OpusNRefType15.BittF Then

                    If _total = 6 Then
                        ' For example, RefBel 1000, RefHon 600 and a quantity of 1 give a limit of
                        ' (400 / 2) × 1 = 200. A Hon of 150 is below it, so own risk becomes
                        ' FKHon2 minus FKHon, such as 900 − 700 = 200.
                        If mod_Tekniker.BNum(rs.Fields("Hon").Value) < ((rs.Fields("RefBel").Value - rs.Fields("RefHon").Value) / 2) * mod_Tekniker.BNum(_antall(j)) Then
                            _ownRisk(j) = (mod_Tekniker.BNum(rs.Fields("FKHon2").Value) - mod_Tekniker.BNum(rs.Fields("FKHon").Value)) * mod_Tekniker.BNum(_antall(j))
                        End If
                    ElseIf mod_Tekniker.BNum(rs.Fields("Hon").Value) < (rs.Fields("RefBel").Value - rs.Fields("RefHon").Value) * mod_Tekniker.BNum(_antall(j)) Then
                        ' Without halving, the check uses the full gap. For example, RefBel 1000,
                        ' RefHon 600 and a quantity of 2 give a limit of 800.
                        _ownRisk(j) = (mod_Tekniker.BNum(rs.Fields("FKHon2").Value) - mod_Tekniker.BNum(rs.Fields("FKHon").Value)) * mod_Tekniker.BNum(_antall(j))
                    End If
                End If
                If _refType = OpusNRefType15.TUF Or
                                              _refType = OpusNRefType15.TUFKjort Then
                    Select Case _text(j)
                        ' TUF codes 705 to 707 always show a blank own risk.
                        Case "705",
                            "706",
                            "707"
                            _ownRisk(j) = ""
                    End Select
                ElseIf _refType = OpusNRefType15.PerioB Then
                    ' PerioB leaves own risk blank on every line. Code 501 with a raw Refusjon of
                    ' 10 instead moves the whole FKHon2 into own risk, with fee and refund 0,
                    ' which print blank.
                    _ownRisk(j) = ""
                    If _text(j) = "501" And rs.Fields("Refusjon").Value = 10 Then
                        _rate(j) = 0
                        _refund(j) = 0
                        _ownRisk(j) = DataKonv.IkkeNullTall(rs.Fields("FKHon2").Value)
                    End If
                End If

                ' Totals are summed while the cells still hold numbers. The "0" cells are turned
                ' blank only after this step, so this order must stay.
                _totalDiv1 = _totalDiv1 + mod_Tekniker.BNum(_refund(j))
                _totalDiv = _totalDiv + mod_Tekniker.BNum(_ownRisk(j))
                ' The fee column is summed for every type, but the sum is shown only on fee
                ' layouts and in CanvasTag.
                _SumHonorar = _SumHonorar + mod_Tekniker.BNum(_rate(j))

                ' Zero amounts print as empty cells, not as "0".
                If _refund(j) = "0" Then
                    _refund(j) = ""
                End If
                If _ownRisk(j) = "0" Then
                    _ownRisk(j) = ""
                End If
                If _rate(j) = "0" Then
                    _rate(j) = ""
                End If
                ' After the last row, j is one past the last filled index.
                j = j + 1
                rs.MoveNext()
            Loop
            ' rs is set to Nothing here, so an error later in report building skips the close step
            ' in errHandler.
            rs.Close()
            rs = Nothing
            ' The form-level type is restored, so a per-row switch to TUFKjort never reaches the
            ' copy rules, checkboxes or page layout.
            _refType = _refTypeOppgj

            ' Own risk is not totalled for types that are not refund-takst types.
            If Not IsRefTakst16(_refType) Then
                If _refType = OpusNRefType15.PerioB Then
                    _totalDiv = 0
                Else
                    _totalDiv = 0
                End If
            End If

            ' For these types the own-risk sum is cleared, so only the refund total is shown and
            ' used.
            Select Case _refType
                Case OpusNRefType15.PerioB,
                     OpusNRefType15.Attrisjon,
                     OpusNRefType15.Hypo,
                     OpusNRefType15.Allergi,
                     OpusNRefType15.TannskadeA,
                     OpusNRefType15.MEvne,
                     OpusNRefType15.RøntgenLege
                    If _refType = OpusNRefType15.PerioB Then
                        _totalDiv = 0
                    Else
                        _totalDiv = 0
                    End If
            End Select

            ' BittF at 100 is a fee-only form, so no own-risk sum is kept.
            If _refType = OpusNRefType15.BittF AndAlso _refProsent = 100 Then
                _totalDiv = 0
            End If

            ' With a frikort, the amount shown is refund plus own risk. Without one, it is the
            ' refund alone.
            If _frikort Then
                ' The Decimal sum becomes text when assigned to the String. For example, 1200 +
                ' 300 gives "1500".
                _RefundMedicated = _totalDiv1 + _totalDiv
            Else
                _RefundMedicated = _totalDiv1
            End If
            ' The claim id (TVRID) is used as the report id, the "ID:" label and the suffix of the
            ' print name. On the blank path it stays "0".
            _TotalMask = _TVRID
            If objPas.ContactType = -32000 Then
                bPrint1 = True
            Else
                ' Without bForce: a frikort with direct settlement builds no copy, and a frikort
                ' without it builds copy I. No frikort with direct settlement builds copy II only
                ' when own risk is above 0. No frikort without direct settlement builds copy I,
                ' plus copy II when own risk is above 0. For example, no frikort, no direct
                ' settlement and an own risk of 200 build both copies.
                If Not bForce Then
                    If _frikort Then
                        If Not _direkteOppgjor Then
                            bPrint1 = True
                        End If
                    Else
                        If _direkteOppgjor Then
                            If _totalDiv > 0 Then
                                bPrint2 = True
                            End If
                        Else
                            bPrint1 = True
                            If _totalDiv > 0 Then
                                bPrint2 = True
                            End If
                        End If
                    End If
                Else
                    ' bForce always builds copy I. It adds copy II only for a patient without a
                    ' frikort whose own-risk sum is above 0.
                    bPrint1 = True
                    If _frikort Then
                        bPrint2 = False
                    Else
                        If _totalDiv > 0 Then
                            bPrint2 = True
                        End If
                    End If
                End If
            End If
        Else
            ' The blank form path builds both copies with one empty detail page each. _Records is
            ' 0, so no line is filled.
            bPrint1 = True
            bPrint2 = True
            ' With _Records at 0 the inner line loop runs from 1 to 0, so it never touches the
            ' line arrays, which are not sized on this path.
            _pages = 1
        End If
        ' PerioB never shows an own-risk sum, on either copy.
        If _refType = OpusNRefType15.PerioB Then
            _totalDiv = 0
        End If

        ' Copy I: the front page is filled and run first, then each detail page is appended to it.
        If bPrint1 Then
            rpt = New rptNoTRefusjon161
            With rpt
                ' CLng turns the claim id text back into a number, so "1234" gives 1234. The blank
                ' path gives 0.
                .ID = CLng(_TotalMask)
                ' The caller's TOCItem is stored on the detail section's Tag.
                .Detail.Tag = TOCItem
                .lblName.Text = noJournText
                .lblSSN.Text = _SSN
                .lblAddress.Text = _adress
                .lblDiagnosis.Text = _diagnose
                .lblICD10.Text = _ICD10
                .lblIssueDate.Text = _issueDate
                .lblIssuedBy.Text = _issuedBy
                ' The checkboxes and the HPR number are filled only for a real journal entry. The
                ' blank form leaves them unset.
                If jrID > 0 Then
                    If _refType = OpusNRefType15.Bitt Then
                        If RefTypeSmt Then
                            .Image33.Visible = True
                        Else
                            .Image34.Visible = True
                        End If
                    End If
                    ' Rettighet ticks Image35 when true and Image36 when false, so one of the pair
                    ' always shows for a real entry.
                    If _rettighet Then
                        .Image35.Visible = True
                    Else
                        .Image36.Visible = True
                    End If
                    ' One checkbox is ticked for the claim's type. sMT also fills the listed code,
                    ' and YrkesSkade also fills the teeth and decision date.
                    Select Case _refType
                        Case OpusNRefType15.sMT
                            .txtListedSmtCode.Text = _refTypeFritekst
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
                        Case OpusNRefType15.TUF,
                         OpusNRefType15.TUFKjort
                            .ImageTUF.Visible = True
                        Case OpusNRefType15.BittF
                            .ImageBittAnomaliExam.Visible = True
                        Case OpusNRefType15.Bitt
                            ' Bitt codes 1 to 5 each tick their own checkbox. Any other value
                            ' ticks none.
                            Select Case _refProsent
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
                            .txtTeethNav.Text = _teethnav
                            .txtVedtaktsDatoNav.Text = _dateStr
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
                    .lblTannlegeHpr.Text = _HprNr
                End If
                ' The document name also starts the print job name used below.
                .Document.Name = "Trygderefusjonsskjema NAV 05-06.20 - Del I"
                ' This text holds the patient name and the amount for the document list. The lines
                ' below replace it for each type. Types that are not refund-takst show fee +
                ' refund + own risk.
                .CanvasTag = noJournText & ", kr " & _RefundMedicated
                ' In these expressions + binds tighter than &, so the amounts are added before
                ' they are appended. For example, a frikort with refunds of 1000 and own risk of
                ' 250 gives "…, kr 1250".
                If IsRefTakst16(_refType) Then
                    If _refType = OpusNRefType15.BittF Then
                        If _refProsent = 100 Then
                            .CanvasTag = noJournText & ", kr " & BNum(_SumHonorar) + BNum(_totalDiv1) + BNum(_totalDiv)
                        Else
                            If _frikort Then
                                .CanvasTag = noJournText & ", kr " & BNum(_totalDiv1) + BNum(_totalDiv)
                            Else
                                .CanvasTag = noJournText & ", kr " & BNum(_totalDiv1)
                            End If
                        End If
                    Else
                        If _frikort Then
                            .CanvasTag = noJournText & ", kr " & BNum(_totalDiv1) + BNum(_totalDiv)
                        Else
                            .CanvasTag = noJournText & ", kr " & BNum(_totalDiv1)
                        End If
                    End If

                Else
                    .CanvasTag = noJournText & ", kr " & BNum(_SumHonorar) + BNum(_totalDiv1) + BNum(_totalDiv)
                End If
                ' sID carries the same claim id as ID.
                .sID = CLng(_TotalMask)

                ' Run lays out the front page. Its Document.Pages must exist before detail pages
                ' are added to it.
                .Run()
            End With
            Dim _TotalDokks As Integer
            ' k is the next line to print and carries over from one detail page to the next.
            k = 1
            _TotalDokks = 0
            ' k carries the next unread line index from one page to the next. Each page stops
            ' after 16 lines.
            For i = 1 To _pages
                Dim _totalmask1 As Integer
                ' A new detail report for each page lets the slot fields txtDate1 to txtDate16 be
                ' added again on every page.
                rptDet2 = New rptNoTRefusjon162
                _totalmask1 = 0
                With rptDet2
                    ' Partial settlement and direct settlement each tick Yes or No on every detail
                    ' page, not only the first.
                    If b1 Then
                        .imgDeloppgjorJa.Visible = True
                    Else
                        .imgDeloppgjorNei.Visible = True
                    End If
                    If _direkteOppgjor Then
                        .imgDirektOppgjorJa.Visible = True
                    Else
                        .imgDirektOppgjorNei.Visible = True
                    End If
                    .imgCopyI.Visible = True
                    .imgCopyII.Visible = False

                    ' The loop starts at k and ends at _Records or after 16 lines, whichever comes
                    ' first.
                    For j = k To _Records
                        If i > 1 Then
                            _antsjekk = j - 16 * (i - 1)
                        Else
                            _antsjekk = j
                        End If
                        If _date(j) <> "" Then
                            ' The detail section needs controls named txtDate1 to txtDate16, and
                            ' likewise for Tooth, Text, Rate, Refund, OwnRisk and Antall. Each
                            ' field is bound to its control by that name.
                            .Fields.Add("txtDate" & CStr(_antsjekk))
                            ' The stored short-date text is parsed and formatted again as a short
                            ' date for the field.
                            .Fields("txtDate" & CStr(_antsjekk)).Value = Date.Parse(_date(j).ToString).ToShortDateString
                            .Detail.Controls("txtDate" & CStr(_antsjekk)).DataField = "txtDate" & CStr(_antsjekk)
                        End If

                        ' Each field is added, given its value, then bound to its control. The
                        ' same three steps repeat for every column.
                        .Fields.Add("txtTooth" & CStr(_antsjekk))
                        .Fields("txtTooth" & CStr(_antsjekk)).Value = _tooth(j)
                        .Detail.Controls("txtTooth" & CStr(_antsjekk)).DataField = "txtTooth" & CStr(_antsjekk)

                        .Fields.Add("txtText" & CStr(_antsjekk))
                        .Fields("txtText" & CStr(_antsjekk)).Value = _text(j)
                        .Detail.Controls("txtText" & CStr(_antsjekk)).DataField = "txtText" & CStr(_antsjekk)
                        ' The money column depends on the type. PerioA, SAMK and BittF below 100
                        ' show refund and own risk. The second group shows refund only. All other
                        ' types show the fee.
                        Select Case _refType
                            Case OpusNRefType15.PerioA, OpusNRefType15.SAMK
                                .Fields.Add("txtRefund" & CStr(_antsjekk))
                                .Fields("txtRefund" & CStr(_antsjekk)).Value = _refund(j)
                                .Detail.Controls("txtRefund" & CStr(_antsjekk)).DataField = "txtRefund" & CStr(_antsjekk)
                                .Fields.Add("txtOwnRisk" & CStr(_antsjekk))
                                .Fields("txtOwnRisk" & CStr(_antsjekk)).Value = _ownRisk(j)
                                .Detail.Controls("txtOwnRisk" & CStr(_antsjekk)).DataField = "txtOwnRisk" & CStr(_antsjekk)
                            Case OpusNRefType15.BittF
                                If _refProsent = 100 Then
                                    .Fields.Add("txtRate" & CStr(_antsjekk))
                                    .Fields("txtRate" & CStr(_antsjekk)).Value = _rate(j)
                                    .Detail.Controls("txtRate" & CStr(_antsjekk)).DataField = "txtRate" & CStr(_antsjekk)
                                Else
                                    .Fields.Add("txtRefund" & CStr(_antsjekk))
                                    .Fields("txtRefund" & CStr(_antsjekk)).Value = _refund(j)
                                    .Detail.Controls("txtRefund" & CStr(_antsjekk)).DataField = "txtRefund" & CStr(_antsjekk)
                                    .Fields.Add("txtOwnRisk" & CStr(_antsjekk))
                                    .Fields("txtOwnRisk" & CStr(_antsjekk)).Value = _ownRisk(j)
                                    .Detail.Controls("txtOwnRisk" & CStr(_antsjekk)).DataField = "txtOwnRisk" & CStr(_antsjekk)
                                End If

                            Case OpusNRefType15.PerioB,
                             OpusNRefType15.Attrisjon,
                             OpusNRefType15.Hypo,
                             OpusNRefType15.Allergi,
                             OpusNRefType15.TannskadeA,
                             OpusNRefType15.RøntgenLege
                                .Fields.Add("txtRefund" & CStr(_antsjekk))
                                .Fields("txtRefund" & CStr(_antsjekk)).Value = _refund(j)
                                .Detail.Controls("txtRefund" & CStr(_antsjekk)).DataField = "txtRefund" & CStr(_antsjekk)
                            Case Else
                                .Fields.Add("txtRate" & CStr(_antsjekk))
                                .Fields("txtRate" & CStr(_antsjekk)).Value = _rate(j)
                                .Detail.Controls("txtRate" & CStr(_antsjekk)).DataField = "txtRate" & CStr(_antsjekk)
                        End Select

                        ' The quantity is printed only when it is above 1.
                        If mod_Tekniker.BNum(_antall(j)) > 1 Then
                            .Fields.Add("txtAntall" & CStr(_antsjekk))
                            .Fields("txtAntall" & CStr(_antsjekk)).Value = _antall(j)
                            .Detail.Controls("txtAntall" & CStr(_antsjekk)).DataField = "txtAntall" & CStr(_antsjekk)
                        End If

                        ' k moves with each line, so after Exit For it points at the first line of
                        ' the next page.
                        k = k + 1
                        _totalmask1 = _totalmask1 + 1
                        If _totalmask1 = 16 Then Exit For
                    Next
                    ' Sums appear only on the last detail page.
                    If i = _pages Then
                        With rptDet2
                            Select Case _refType
                                Case OpusNRefType15.PerioA, OpusNRefType15.SAMK
                                    ' The Decimal sums are turned into text when assigned to Text.
                                    .txtSumRefund.Text = _totalDiv1
                                    .txtSumOwnRisk.Text = _totalDiv
                                Case OpusNRefType15.BittF
                                    If _refProsent = 100 Then
                                        .txtSumHonorar.Text = _SumHonorar
                                    Else
                                        .txtSumRefund.Text = _totalDiv1
                                        .txtSumOwnRisk.Text = _totalDiv
                                    End If
                                Case OpusNRefType15.PerioB,
                             OpusNRefType15.Attrisjon,
                             OpusNRefType15.Hypo,
                             OpusNRefType15.Allergi,
                             OpusNRefType15.TannskadeA,
                             OpusNRefType15.RøntgenLege
                                    .txtSumRefund.Text = _totalDiv1
                                Case OpusNRefType15.YrkesSkade
                                    .txtSumHonorar.Text = _SumHonorar
                                Case OpusNRefType15.sMT
                                    .txtSumHonorar.Text = _SumHonorar
                                Case OpusNRefType15.Tanntap
                                    .txtSumHonorar.Text = _SumHonorar
                                Case Else
                                    .txtSumHonorar.Text = _SumHonorar
                            End Select

                            ' The grand total is printed only for a frikort. For BittF it is
                            ' printed only when _refProsent is 0.
                            If _frikort Then
                                ' For example, with a frikort, refunds of 900 and own risk of 100
                                ' print a total of 1000.
                                If IsFrikortRef15(_refType, "") And Not _refType = OpusNRefType15.BittF Then
                                    .txtSumTotal.Text = _totalDiv1 + _totalDiv
                                ElseIf _refType = OpusNRefType15.BittF And _refProsent = 0 Then
                                    .txtSumTotal.Text = _totalDiv1 + _totalDiv
                                End If
                            End If
                        End With
                    End If
                    ' Date and dentist details are printed on every detail page, not only the
                    ' last.
                    .lblDate.Text = _prepDate
                    .lblDentistName.Text = _dentistname
                    .lblDentistTel.Text = _dentistTel
                    .lblDentistAddress.Text = _dentistAddress1
                    .lblDentistPostOffice.Text = _dentistAddressCity
                    ' For example, claim 1234 prints "ID: 1234".
                    .lblID.Text = "ID: " & _TotalMask
                    ' Detail pages take the HPR number from WkrPrint.ProviderID. The front page
                    ' uses the claim's HPR field.
                    .lblHprNumber.Text = If(jrID > 0, WkrPrint.ProviderID, "")
                    ' Each detail page is run before its pages are copied into rpt.
                    .Run()
                    ' Detail pages are appended to the front page, so each copy becomes one
                    ' document.
                    rpt.Document.Pages.AddRange(rptDet2.Document.Pages)
                End With
            Next
            SkrivNoTrygdSkjema16 = rpt
            If PrintRpt Then
                ' The print name is the document name with the claim id appended directly, such as
                ' "…Del I1234".
                PrintUI.PrintReport(rpt, "Trygderefusjonsskjema NAV 05-06.20 - Del I" & _TotalMask, CType(7000, OPUS.UI.General.PrintType))
            End If
            ' Lets queued window messages run before the next copy is built.
            Application.DoEvents()
        End If
        ' Copy II repeats copy I. Only the copy markers and the document name differ.
        If bPrint2 Then
            Dim _TotalDokks As Integer
            ' rpt is reused, so when both copies are built, the function returns copy II, or
            ' without PrintRpt copy I followed by copy II.
            rpt = New rptNoTRefusjon161
            ' The front page of copy II is filled exactly as for copy I.
            With rpt
                .ID = CLng(_TotalMask)
                .Detail.Tag = TOCItem
                .lblName.Text = noJournText
                .lblSSN.Text = _SSN
                .lblAddress.Text = _adress
                .lblDiagnosis.Text = _diagnose
                .lblICD10.Text = _ICD10
                .lblIssueDate.Text = _issueDate
                .lblIssuedBy.Text = _issuedBy
                If jrID > 0 Then
                    If _refType = OpusNRefType15.Bitt Then
                        If RefTypeSmt Then
                            .Image33.Visible = True
                        Else
                            .Image34.Visible = True
                        End If
                    End If
                    If _rettighet Then
                        .Image35.Visible = True
                    Else
                        .Image36.Visible = True
                    End If
                    Select Case _refType
                        Case OpusNRefType15.sMT
                            .txtListedSmtCode.Text = _refTypeFritekst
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
                        Case OpusNRefType15.TUF,
                             OpusNRefType15.TUFKjort
                            .ImageTUF.Visible = True
                        Case OpusNRefType15.BittF
                            .ImageBittAnomaliExam.Visible = True
                        Case OpusNRefType15.Bitt
                            Select Case _refProsent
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
                            .txtTeethNav.Text = _teethnav
                            .txtVedtaktsDatoNav.Text = _dateStr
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
                    .lblTannlegeHpr.Text = _HprNr
                End If
                .Document.Name = "Trygderefusjonsskjema NAV 05-06.20 - Del II"
                .CanvasTag = noJournText & ", kr " & _RefundMedicated
                If IsRefTakst16(_refType) Then
                    If _refType = OpusNRefType15.BittF Then
                        If _refProsent = 100 Then
                            .CanvasTag = noJournText & ", kr " & BNum(_SumHonorar) + BNum(_totalDiv1) + BNum(_totalDiv)
                        Else
                            If _frikort Then
                                .CanvasTag = noJournText & ", kr " & BNum(_totalDiv1) + BNum(_totalDiv)
                            Else
                                .CanvasTag = noJournText & ", kr " & BNum(_totalDiv1)
                            End If
                        End If
                    Else
                        If _frikort Then
                            .CanvasTag = noJournText & ", kr " & BNum(_totalDiv1) + BNum(_totalDiv)
                        Else
                            .CanvasTag = noJournText & ", kr " & BNum(_totalDiv1)
                        End If
                    End If
                Else
                    .CanvasTag = noJournText & ", kr " & BNum(_SumHonorar) + BNum(_totalDiv1) + BNum(_totalDiv)
                End If
                .sID = CLng(_TotalMask)
                .Run()
            End With
            k = 1
            _TotalDokks = 0
            For i = 1 To _pages
                Dim _totalmask1 As Integer
                ' A new detail report is again created for each page of copy II.
                rptDet2 = New rptNoTRefusjon162
                _totalmask1 = 0
                With rptDet2
                    If b1 Then
                        .imgDeloppgjorJa.Visible = True
                    Else
                        .imgDeloppgjorNei.Visible = True
                    End If
                    If _direkteOppgjor Then
                        .imgDirektOppgjorJa.Visible = True
                    Else
                        .imgDirektOppgjorNei.Visible = True
                    End If
                    ' The markers are swapped here so these pages are marked as copy II.
                    .imgCopyI.Visible = False
                    .imgCopyII.Visible = True

                    ' Same slot mapping as copy I: line j goes to slot j − 16 × (i − 1).
                    For j = k To _Records
                        If i > 1 Then
                            _antsjekk = j - 16 * (i - 1)
                        Else
                            _antsjekk = j
                        End If
                        If _date(j) <> "" Then
                            .Fields.Add("txtDate" & CStr(_antsjekk))
                            .Fields("txtDate" & CStr(_antsjekk)).Value = Date.Parse(_date(j).ToString).ToShortDateString
                            .Detail.Controls("txtDate" & CStr(_antsjekk)).DataField = "txtDate" & CStr(_antsjekk)
                        End If

                        .Fields.Add("txtTooth" & CStr(_antsjekk))
                        .Fields("txtTooth" & CStr(_antsjekk)).Value = _tooth(j)
                        .Detail.Controls("txtTooth" & CStr(_antsjekk)).DataField = "txtTooth" & CStr(_antsjekk)

                        .Fields.Add("txtText" & CStr(_antsjekk))
                        .Fields("txtText" & CStr(_antsjekk)).Value = _text(j)
                        .Detail.Controls("txtText" & CStr(_antsjekk)).DataField = "txtText" & CStr(_antsjekk)
                        Select Case _refType
                            Case OpusNRefType15.PerioA, OpusNRefType15.SAMK
                                .Fields.Add("txtRefund" & CStr(_antsjekk))
                                .Fields("txtRefund" & CStr(_antsjekk)).Value = _refund(j)
                                .Detail.Controls("txtRefund" & CStr(_antsjekk)).DataField = "txtRefund" & CStr(_antsjekk)
                                .Fields.Add("txtOwnRisk" & CStr(_antsjekk))
                                .Fields("txtOwnRisk" & CStr(_antsjekk)).Value = _ownRisk(j)
                                .Detail.Controls("txtOwnRisk" & CStr(_antsjekk)).DataField = "txtOwnRisk" & CStr(_antsjekk)
                            Case OpusNRefType15.BittF
                                If _refProsent = 100 Then
                                    .Fields.Add("txtRate" & CStr(_antsjekk))
                                    .Fields("txtRate" & CStr(_antsjekk)).Value = _rate(j)
                                    .Detail.Controls("txtRate" & CStr(_antsjekk)).DataField = "txtRate" & CStr(_antsjekk)
                                Else
                                    .Fields.Add("txtRefund" & CStr(_antsjekk))
                                    .Fields("txtRefund" & CStr(_antsjekk)).Value = _refund(j)
                                    .Detail.Controls("txtRefund" & CStr(_antsjekk)).DataField = "txtRefund" & CStr(_antsjekk)
                                    .Fields.Add("txtOwnRisk" & CStr(_antsjekk))
                                    .Fields("txtOwnRisk" & CStr(_antsjekk)).Value = _ownRisk(j)
                                    .Detail.Controls("txtOwnRisk" & CStr(_antsjekk)).DataField = "txtOwnRisk" & CStr(_antsjekk)
                                End If

                            Case OpusNRefType15.PerioB,
                             OpusNRefType15.Attrisjon,
                             OpusNRefType15.Hypo,
                             OpusNRefType15.Allergi,
                             OpusNRefType15.TannskadeA,
                             OpusNRefType15.RøntgenLege
                                .Fields.Add("txtRefund" & CStr(_antsjekk))
                                .Fields("txtRefund" & CStr(_antsjekk)).Value = _refund(j)
                                .Detail.Controls("txtRefund" & CStr(_antsjekk)).DataField = "txtRefund" & CStr(_antsjekk)
                            Case Else
                                .Fields.Add("txtRate" & CStr(_antsjekk))
                                .Fields("txtRate" & CStr(_antsjekk)).Value = _rate(j)
                                .Detail.Controls("txtRate" & CStr(_antsjekk)).DataField = "txtRate" & CStr(_antsjekk)
                        End Select

                        If mod_Tekniker.BNum(_antall(j)) > 1 Then
                            .Fields.Add("txtAntall" & CStr(_antsjekk))
                            .Fields("txtAntall" & CStr(_antsjekk)).Value = _antall(j)
                            .Detail.Controls("txtAntall" & CStr(_antsjekk)).DataField = "txtAntall" & CStr(_antsjekk)
                        End If

                        k = k + 1
                        _totalmask1 = _totalmask1 + 1
                        If _totalmask1 = 16 Then Exit For
                    Next
                    ' As in copy I, the sums and the frikort total go only on the last page.
                    If i = _pages Then
                        With rptDet2
                            Select Case _refType
                                Case OpusNRefType15.PerioA, OpusNRefType15.SAMK
                                    .txtSumRefund.Text = _totalDiv1
                                    .txtSumOwnRisk.Text = _totalDiv
                                Case OpusNRefType15.BittF
                                    If _refProsent = 100 Then
                                        .txtSumHonorar.Text = _SumHonorar
                                    Else
                                        .txtSumRefund.Text = _totalDiv1
                                        .txtSumOwnRisk.Text = _totalDiv
                                    End If
                                Case OpusNRefType15.PerioB,
                             OpusNRefType15.Attrisjon,
                             OpusNRefType15.Hypo,
                             OpusNRefType15.Allergi,
                             OpusNRefType15.TannskadeA,
                             OpusNRefType15.RøntgenLege
                                    .txtSumRefund.Text = _totalDiv1
                                Case OpusNRefType15.YrkesSkade
                                    .txtSumHonorar.Text = _SumHonorar
                                Case OpusNRefType15.sMT
                                    .txtSumHonorar.Text = _SumHonorar
                                Case OpusNRefType15.Tanntap
                                    .txtSumHonorar.Text = _SumHonorar
                                Case Else
                                    .txtSumHonorar.Text = _SumHonorar
                            End Select

                            If _frikort Then
                                If IsFrikortRef15(_refType, "") And Not _refType = OpusNRefType15.BittF Then
                                    .txtSumTotal.Text = _totalDiv1 + _totalDiv
                                ElseIf _refType = OpusNRefType15.BittF And _refProsent = 0 Then
                                    .txtSumTotal.Text = _totalDiv1 + _totalDiv
                                End If
                            End If
                        End With
                    End If
                    .lblDate.Text = _prepDate
                    .lblDentistName.Text = _dentistname
                    .lblDentistTel.Text = _dentistTel
                    .lblDentistAddress.Text = _dentistAddress1
                    .lblDentistPostOffice.Text = _dentistAddressCity
                    .lblID.Text = "ID: " & _TotalMask
                    .lblHprNumber.Text = If(jrID > 0, WkrPrint.ProviderID, "")

                    .Run()
                    ' Copy II's detail pages are appended to copy II's own front page.
                    rpt.Document.Pages.AddRange(rptDet2.Document.Pages)
                End With
            Next
            If bPrint1 And Not PrintRpt Then
                SkrivNoTrygdSkjema16.Document.Pages.AddRange(rpt.Document.Pages)
            Else
                SkrivNoTrygdSkjema16 = rpt
            End If

            ' Copy II is printed under its own name, such as "…Del II1234".
            If PrintRpt Then
                PrintUI.PrintReport(rpt, "Trygderefusjonsskjema NAV 05-06.20 - Del II" & _TotalMask, CType(7000, OPUS.UI.General.PrintType))
            End If
            ' Same pause for window messages as after copy I.
            Application.DoEvents()
        End If
        ' Exit here so that a normal run never reaches the error handler.
        Exit Function

' Errors from any step above land here, including failed conversions of null fields.
errHandler:
        ' The error is shown and cleared, and the function returns its last assigned value.
        ErrMod.VisErr("Norsk.SkrivNoTrygdSkjema16")
        ' rs is Nothing after the line loop but may still be open if the error came during a
        ' query, so it is closed only when still open.
        If Not rs Is Nothing Then
            If rs.State = ADODB.ObjectStateEnum.adStateOpen Then rs.Close()
            rs = Nothing
        End If
        ' Clearing the error lets the function return normally to its caller.
        Err.Clear()
    End Function

End Module
