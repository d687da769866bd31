' Validates insurance fee codes recorded in the Journal table against the rules that
' NoInsuranceRates holds for one insurance-system year. The rules cover forbidden combinations, a
' maximum number of uses per treatment date and a maximum net number of uses within the system.
' Check_GyldigOppgjør walks the journal rows of one settlement and passes each coded row to
' Check_GyldigKombinasjon. That method reads the rate row valid on the date, runs follow-up
' Journal queries, and calls Build_komList to expand "Alle|" exception lists. Every query runs on
' the ADODB connection given to the constructor. The result is Norwegian message text, where an
' empty string means no rule was broken.
Namespace OPUS.Helfo
Public Class RuleEngine

  Dim pubCID As Long
  Dim pubWID As Long
  ''' <summary>
  ''' Caller-owned connection that every recordset in this class opens on; it must already be open
  ''' when a check runs.
  ''' </summary>
  Dim Con As ADODB.Connection
  ''' <summary>
  ''' Shared between Check_GyldigKombinasjon, which sets it to the checked entry's system, and
  ''' Build_komList, which reads codes for that system. The last value set stays for later calls.
  ''' </summary>
  Dim komListSystem As OpusNInsuranceSystem = OpusNInsuranceSystem.IS2025

  ''' <summary>
  ''' Each value is year * 100 + 1, e.g. IS2013 = 201301. Numeric comparisons such as &gt;= IS2013
  ''' therefore order systems by year, and the same numbers are used in the InsuranceSystem database
  ''' columns.
  ''' </summary>
  Public Enum OpusNInsuranceSystem
    IS2007 = 200701
    IS2008 = 200801
    IS2009 = 200901
    IS2010 = 201001
    IS2011 = 201101
    IS2012 = 201201
    IS2013 = 201301
    IS2014 = 201401
    IS2015 = 201501
    IS2016 = 201601
    IS2017 = 201701
    IS2018 = 201801
    IS2019 = 201901
    IS2020 = 202001
    IS2021 = 202101
    IS2022 = 202201
    IS2023 = 202301
    IS2024 = 202401

    '-- MODIFY THIS FOR EACH TAKST YEAR ------
    IS2025 = 202501
    '----------------------------------------
    IS2026 = 202601

  End Enum
  '******************************************************************************************************
  '** MODIFY THIS FOR EACH TAKST YEAR ********************************************************************
  '******************************************************************************************************


  ' Checkmetodene skal ligge som funksjoner og ikke skrive ut noe til skjermen - men heller returnere tekst - og helst være independent av Framework.

  Public Sub New(ByVal _adoCon As ADODB.Connection, ByVal _pubCID As Long, ByVal _pubWID As Long)
    Con = _adoCon
    pubCID = _pubCID
    pubWID = _pubWID
  End Sub

  ''' <summary>
  ''' Returns the concatenated messages for all rows of settlement _TVRID, or "" when no row breaks
  ''' a rule.
  ''' </summary>
  Public Function Check_GyldigOppgjør(ByVal _TVRID As Integer, ByVal _Direkte As Boolean) As String
    Dim Rs As ADODB.Recordset
    Dim sMsg As String = ""

    Rs = New ADODB.Recordset
    With Rs
      ' Rows with Kode 32000 or higher are left out. Ordering by Dato sets the order in which
      ' messages appear.
      .Open("Select * From Journal Where TVRID=" & _TVRID & " And Kode < 32000 Order By Dato", Con, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
      If Not .EOF Then
        Do While Not .EOF

          ' Rows from systems before IS2013, or with an empty TakstIDRef, are not checked at all.
          If .Fields("InsuranceSystem").Value >= OpusNInsuranceSystem.IS2013 Then
            If BStr(.Fields("TakstIDRef").Value) <> "" Then
              ' _NyReg is left False because the row being checked is already stored and is
              ' counted by the follow-up queries itself.
              sMsg = sMsg & Me.Check_GyldigKombinasjon(.Fields("PID").Value, .Fields("TakstIDRef").Value, .Fields("BehDato").Value,
                                                       .Fields("InsuranceSystem").Value, _Direkte, .Fields("ID").Value)
            End If
          End If
          .MoveNext()
        Loop
      End If
      .Close()
    End With
    Return (sMsg)

  End Function

  ''' <summary>
  ''' _NyReg True means the entry is not saved yet, so 1 is added to each count to include it.
  ''' _JournalID is used only to keep codes 705 and Npe1 from matching their own row.
  ''' </summary>
  Public Function Check_GyldigKombinasjon(ByVal _PID As Integer, ByVal _Takstnr As String, ByVal _Dato As String,
                                          ByVal _InsuranceSystem As OpusNInsuranceSystem, ByVal _Direkte As Boolean,
                                          ByVal _JournalID As Integer, _
                                          Optional ByVal _NyReg As Boolean = False) As String

    '-- CHANGE FOR EACH NEW YEAR ------------------------------------------------------------

    '----------------------------------------------------------------------------------------

    Dim Rs As ADODB.Recordset
    ' _Rs is reused for every follow-up query, while Rs stays open on the rate row so that later
    ' checks can read its limits.
    Dim _Rs As ADODB.Recordset
    Dim Sql As String = ""
    Dim sMsg As String = ""

    Dim ussArr() As String
    Dim i As Integer
    Dim eMessage As String = "Takst " & _Takstnr & " ugyldig med takst "
    Dim checkDate As Date
    Dim checkDateLongFormat As String
    ' If _Dato is not a date, checkDate keeps Date's default value and the rate lookup filters on
    ' that.
    If IsDate(_Dato) Then
      checkDate = Format(_Dato, "Short Date")
      checkDateLongFormat = Format(CDate(_Dato), "dd.MM.yyyy")
      ' The second assignment overwrites the first, so messages show the date with the time, e.g.
      ' "05.03.2025 14:30".
      checkDateLongFormat = Format(CDate(_Dato), "dd.MM.yyyy HH:mm")
    End If
    Dim _strTakstnr As String = ""
    ' Codes 501 and 50130 are counted together. _strTakstnr becomes the SQL list '501','50130';
    ' for any other code it is the single code quoted, with embedded quotes doubled.
    If _Takstnr = "501" Or _Takstnr = "50130" Then
      _strTakstnr = "'" & "501" & "','" & "50130" & "'"
    Else
      _strTakstnr = "'" & Replace(_Takstnr, "'", "''") & "'"
    End If
    ' Finds the rate row for this system and code whose period covers checkDate, treating a null
    ' TilDato as open-ended. Sorting FraDato descending makes the most recently started period the
    ' row that is used.
    Sql = "SELECT 'Rules' AS Origin, PriceListGUID, Name, InsuranceGUID, InsuranceCode, InsuranceName, InsuranceRatesNoGUID, FraDato, TilDato, SortIndex, Amount AS insAmount, "
    Sql = Sql & "Rate AS insRate, maksRepetisjoner, repetisjonsprosent, ugyldigKombinasjon, repetisjoner_pa, RateLow AS insRateLow, RateHigh AS insRateHigh, "
    Sql = Sql & "RateHour AS insRateHour, Rate2, RateLow2, RateHigh2, RateHour2, InsuranceType FROM NoInsuranceRates "
    Sql = Sql & "WHERE (InsuranceSystem = " & _InsuranceSystem & ") AND (InsuranceCode = '" & Replace(_Takstnr, "'", "''") & "') "
    Sql = Sql & "AND (FraDato <= '" & EDIDato(checkDate) & "') AND (TilDato >= '" & EDIDato(checkDate) & "' OR TilDato IS NULL) "
    Sql = Sql & "ORDER BY FraDato DESC"

    Rs = New ADODB.Recordset
    With Rs
      .Open(Sql, Con, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
      If Not .EOF Then
        ' An empty ugyldigKombinasjon skips the combination check; the repetition checks below
        ' still run.
        If BStr(.Fields("ugyldigKombinasjon").Value) <> "" Then
          ' Three forms are handled. A value containing "Alle|" (any case) means every code except
          ' the listed ones; exactly "alle" means any other coded entry; anything else is a
          ' pipe-separated list of forbidden codes.
          If InStr(.Fields("ugyldigKombinasjon").Value.ToString.ToUpper, "Alle|".ToUpper) > 0 Then
            ' Any exception while building or running these queries is swallowed, and the messages
            ' already gathered are kept.
            Try
              komListSystem = _InsuranceSystem
              ' Example: "Alle|502|503" for code 501 is turned into "501|502|503". Build_komList
              ' then returns every other code of the system, so ussArr holds exactly the forbidden
              ' codes.
              ussArr = Split(Build_komList(.Fields("ugyldigKombinasjon").Value, _Takstnr), "|")
              For i = 0 To UBound(ussArr)
                Sql = "SELECT ID, BID, RID, PID, TVRID, TakstIDRef, BehDato, InsuranceSystem, Debitering, FKHon "
                Sql = Sql & "FROM Journal WHERE (PID = " & _PID & ") AND (InsuranceSystem = " & _InsuranceSystem & ") "
                Sql = Sql & "AND (TakstIDRef = '" & Replace(ussArr(i), "'", "''") & "') "
                ' Only entries of the same patient and system count here: not yet tied to a
                ' settlement, not in status P or STP, not a hidden STU, and with a null OrgKode.
                Sql = Sql & "AND (NOT (TVRID > 0) OR TVRID IS NULL) "
                Sql = Sql & "AND ((NOT STATUS IN('P','STP','STU') OR (STATUS IN('STU') AND Skjult = 0))) "
                Sql = Sql & "AND (OrgKode IS NULL) "
                ' In direct mode, only entries with the same exact BehDato, debited 'D' or 'F' and
                ' with FkHon set can conflict. Otherwise any date counts, but only undebited or
                ' 'F' entries without FkHon.
                If _Direkte Then
                  ' The date text is parsed by SQL Server CONVERT style 120, the yyyy-mm-dd
                  ' hh:mi:ss form.
                  Sql = Sql & "AND (BehDato = CONVERT(DATETIME, '" & EDIDatoTid(CDate(_Dato)) & "', 120) "
                  Sql = Sql & ") AND (Debitering = 'D' OR Debitering = 'F') "
                  Sql = Sql & "AND (NOT (FkHon IS NULL)) "
                Else
                  Sql = Sql & "AND (Debitering IS NULL OR Debitering = 'F') "
                  Sql = Sql & "AND (FkHon IS NULL) "
                End If
                _Rs = New ADODB.Recordset
                With _Rs
                  .Open(Sql, Con, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
                  ' Each forbidden code with at least one matching entry adds one message line.
                  If Not .EOF Then
                    If _Direkte = True Then
                      sMsg = sMsg & eMessage & ussArr(i) & " den " & checkDateLongFormat & ". " & vbNewLine
                    Else
                      sMsg = sMsg & eMessage & ussArr(i) & ". " & vbNewLine
                    End If
                  End If
                  .Close()
                End With
              Next i
            Catch ex As Exception

            End Try
          Else
            ' The exact value "alle" needs one query, which matches any other entry that has a
            ' TakstIDRef.
            If .Fields("ugyldigKombinasjon").Value.ToString.ToUpper = "alle".ToUpper Then
              Sql = "SELECT ID, BID, RID, PID, TVRID, TakstIDRef, BehDato, InsuranceSystem, Debitering, FKHon "
              Sql = Sql & "FROM Journal WHERE (PID = " & _PID & ") AND (InsuranceSystem = " & _InsuranceSystem & ") "
              Sql = Sql & "AND (NOT (TakstIDRef IS NULL)) "
              Sql = Sql & "AND (NOT (TVRID > 0) OR TVRID IS NULL) "
              Sql = Sql & "AND ((NOT STATUS IN('P','STP','STU') OR (STATUS IN('STU') AND Skjult = 0))) "
              Sql = Sql & "AND (OrgKode IS NULL) "
              'Dette fikser journalkoder på 705 som kolliderer med feil begrepet med 705 i ugyldigkombinasjon hos seg selv.
              Select Case _Takstnr.ToUpper
                Case "705".ToUpper, "Npe1".ToUpper
                  Sql = Sql & "AND (NOT (ID = " & _JournalID & ")) "
              End Select
              If _Direkte Then
                Sql = Sql & "AND (BehDato = CONVERT(DATETIME, '" & EDIDatoTid(CDate(_Dato)) & "', 120) "
                Sql = Sql & ") AND (Debitering = 'D' OR Debitering = 'F') "
                Sql = Sql & "AND (NOT (FkHon IS NULL)) "
              Else
                Sql = Sql & "AND (Debitering IS NULL OR Debitering = 'F') "
                Sql = Sql & "AND (FkHon IS NULL) "
              End If
              _Rs = New ADODB.Recordset
              With _Rs
                .Open(Sql, Con, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
                If Not .EOF Then
                  If _Direkte = True Then
                    ' Assigns rather than appends; sMsg is still "" at this point, so this is the
                    ' only combination message.
                    sMsg = "Takst " & _Takstnr & " ugyldig med alle takster den " & checkDateLongFormat & ". "
                  Else
                    sMsg = "Takst " & _Takstnr & " ugyldig med alle takster. "
                  End If
                End If
                .Close()
              End With

            Else
              ' Example: "502|503" runs one query for 502 and one for 503.
              ussArr = Split(.Fields("ugyldigKombinasjon").Value, "|")
              For i = 0 To UBound(ussArr)
                Sql = "SELECT ID, BID, RID, PID, TVRID, TakstIDRef, BehDato, InsuranceSystem, Debitering, FKHon "
                Sql = Sql & "FROM Journal WHERE (PID = " & _PID & ") AND (InsuranceSystem = " & _InsuranceSystem & ") "
                Sql = Sql & "AND (TakstIDRef = '" & Replace(ussArr(i), "'", "''") & "') "
                Sql = Sql & "AND (NOT (TVRID > 0) OR TVRID IS NULL) "
                Sql = Sql & "AND ((NOT STATUS IN('P','STP','STU') OR (STATUS IN('STU') AND Skjult = 0))) "
                Sql = Sql & "AND (OrgKode IS NULL) "
                If _Direkte Then
                  Sql = Sql & "AND (BehDato = CONVERT(DATETIME, '" & EDIDatoTid(CDate(_Dato)) & "', 120) "
                  Sql = Sql & ") AND (Debitering = 'D' OR Debitering = 'F') "
                  Sql = Sql & "AND (NOT (FkHon IS NULL)) "
                Else
                  Sql = Sql & "AND (Debitering IS NULL OR Debitering = 'F') "
                  Sql = Sql & "AND (FkHon IS NULL) "
                End If
                _Rs = New ADODB.Recordset
                With _Rs
                  .Open(Sql, Con, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
                  If Not .EOF Then
                    If _Direkte = True Then
                      sMsg = sMsg & eMessage & ussArr(i) & " den " & checkDateLongFormat & ". " & vbNewLine
                    Else
                      sMsg = sMsg & eMessage & ussArr(i) & ". " & vbNewLine
                    End If
                  End If
                  .Close()
                End With
              Next i

            End If
          End If
        Else
          sMsg = ""
        End If

        Dim iVal As Integer = 0

        ' Check maksRepetisjoner
        iVal = 0
        ' Counts the patient's entries of this code, or of the 501/50130 pair, on exactly the same
        ' BehDato, matched by TakstIDText or TakstIDRef. Settled entries count too. The limit is
        ' maksRepetisjoner + 1. Example: with 2 the limit is 3, and 3 saved entries plus a new one
        ' gives 4 > 3, which adds the message.
        If BNum(.Fields("maksRepetisjoner").Value) > 0 Then
          If _NyReg Then iVal = 1
          Sql = "Select Count(ID) AS Ant From Journal Where (OrgKode IS NULL) "
          Sql = Sql & "AND ((NOT STATUS IN('P','STP','STU') OR (STATUS IN('STU') AND Skjult = 0))) "
          Sql = Sql & " AND (BehDato = CONVERT(DATETIME, '" & EDIDatoTid(CDate(_Dato)) & " ', 120)"
          Sql = Sql & ") AND PID = " & _PID & " AND (TakstIDText IN(" & _strTakstnr & ") OR TakstIDRef IN(" & _strTakstnr & "))"
          Sql = Sql & " AND InsuranceSystem = " & _InsuranceSystem

          _Rs = New ADODB.Recordset
          With _Rs
            .Open(Sql, Con, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
            If Not .EOF Then
              If BNum(.Fields("Ant").Value) + iVal > BNum(Rs.Fields("maksRepetisjoner").Value) + 1 Then
                sMsg = sMsg & "Takst " & _Takstnr & " kan kun brukes på pasienten " & BNum(Rs.Fields("maksRepetisjoner").Value) + 1 & " ganger pr. oppgjør. "
              End If
            End If
            .Close()
          End With
        ElseIf _Takstnr = "207" And _InsuranceSystem >= OpusNInsuranceSystem.IS2022 Then
          ' Check for tilfelle der maksRepetisjoner er 0 (ikke fraværande) men siste gyldige forrekomst ikke er det
          '       i.e. unntak foreldrepermisjon for 2022
          If _NyReg Then iVal = 1
          Sql = "Select Count(ID) AS Ant From Journal Where (OrgKode IS NULL) "
          Sql = Sql & "AND ((NOT STATUS IN('P','STP','STU') OR (STATUS IN('STU') AND Skjult = 0))) "
          Sql = Sql & " AND (BehDato = CONVERT(DATETIME, '" & EDIDatoTid(CDate(_Dato)) & " ', 120)"
          Sql = Sql & ") AND PID = " & _PID & " AND (TakstIDText IN(" & _strTakstnr & ") OR TakstIDRef IN(" & _strTakstnr & "))"
          Sql = Sql & " AND InsuranceSystem = " & _InsuranceSystem

          _Rs = New ADODB.Recordset
          With _Rs
            .Open(Sql, Con, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
            If Not .EOF Then
              If BNum(.Fields("Ant").Value) + iVal > BNum(Rs.Fields("maksRepetisjoner").Value) + 1 Then
                sMsg = sMsg & "Takst " & _Takstnr & " kan kun brukes på pasienten " & BNum(Rs.Fields("maksRepetisjoner").Value) + 1 & " gang den " & checkDateLongFormat & ". "
              End If
            End If
            .Close()
          End With
        End If


        iVal = 0
        ' Check repetisjoner_pa
        If BNum(.Fields("repetisjoner_pa").Value) > 0 Then
          If _NyReg Then iVal = 1
          Sql = "Select Sum(Ant) as Ant From ( "
          Sql = Sql & "SELECT COUNT(Journal.ID) AS Ant FROM Journal LEFT OUTER JOIN TKassen ON Journal.TVRID = TKassen.ID WHERE (Journal.OrgKode IS NULL) "
          Sql = Sql & "AND ((NOT STATUS IN('P','STP','STU') OR (STATUS IN('STU') AND Skjult = 0))) "
          Sql = Sql & "AND (Journal.PID = " & _PID & ") AND (Journal.TakstIDText IN(" & _strTakstnr & ")) AND (Journal.InsuranceSystem = " & _InsuranceSystem & ") AND (TKassen.KredittGuid IS NULL) "
          Sql = Sql & "UNION ALL "
          Sql = Sql & "SELECT (COUNT(Journal.ID) * -1) AS Ant FROM Journal LEFT OUTER JOIN TKassen ON Journal.TVRID = TKassen.ID WHERE (Journal.OrgKode IS NULL) "
          Sql = Sql & "AND ((NOT STATUS IN('P','STP','STU') OR (STATUS IN('STU') AND Skjult = 0))) "
          Sql = Sql & "AND (Journal.PID = " & _PID & ") AND (Journal.TakstIDText IN(" & _strTakstnr & ")) AND (Journal.InsuranceSystem = " & _InsuranceSystem & ") AND (NOT (TKassen.KredittGuid IS NULL)) "
          Sql = Sql & ") as tbl"

          _Rs = New ADODB.Recordset
          With _Rs
            .Open(Sql, Con, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
            If Not .EOF Then
              ' With repetisjoner_pa 4, a net count of 4 plus a new entry gives 5 > 4, which adds
              ' the message.
              If _Rs.Fields("Ant").Value + iVal > BNum(Rs.Fields("repetisjoner_pa").Value) Then
                sMsg = sMsg & "Takst " & _Takstnr & " kan kun brukes på pasienten " & BNum(Rs.Fields("repetisjoner_pa").Value) & " ganger pr. kalenderår. "
                ' From IS2016, a 501 message also notes that the code may be combined with 502.
                If _InsuranceSystem >= OpusNInsuranceSystem.IS2016 Then
                  Select Case _Takstnr
                    Case "501"
                      sMsg = sMsg & "I tillegg kan taksten benyttes i kombinasjon med takst 502. "
                  End Select
                End If
              End If
            End If
            .Close()
          End With
        End If
      Else
        ' When no rate row covers the date, no rule applies and the result is "".
        sMsg = ""
      End If
      ' Rs is closed only here because every check above reads its limits from it.
      .Close()

    End With

    Return (sMsg)

  End Function

  ''' <summary>
  ''' Turns an "Alle|..." exception list into a pipe-separated list of every other code, ordered by
  ''' SortIndex. The codes are read from the InsuranceSystem of the entry being checked.
  ''' </summary>
  Private Function Build_komList(ByVal _ugyldigKombinasjon As String, ByVal _Takstnr As String) As String
    ' An empty result means either no codes exist or an error occurred; the caller's Split then
    ' yields a single empty code.
    Dim retVal As String = ""
    Dim _ugyldigKombinasjonArray() As String
    Dim _rs As ADODB.Recordset

    Dim sDef As String
    sDef = "Select InsuranceCode From NoInsuranceRates Where InsuranceSystem = " & komListSystem & " ORDER BY SortIndex"
    Try
      ' The exact text "Alle" becomes the checked code, so that code counts as an exception and is
      ' never reported against itself.
      _ugyldigKombinasjon = Replace(_ugyldigKombinasjon, "Alle", _Takstnr)

      _rs = New ADODB.Recordset
      _rs.Open(sDef, Con, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
      If Not _rs.EOF Then
        _ugyldigKombinasjonArray = Split(_ugyldigKombinasjon, "|")

        Do While Not _rs.EOF
          Dim i As Integer
          Dim bIsInArr As Boolean = False
          For i = 0 To _ugyldigKombinasjonArray.Length - 1
            ' A code is kept only when it exactly equals none of the exception entries.
            If _rs.Fields("InsuranceCode").Value = _ugyldigKombinasjonArray(i) Then
              bIsInArr = True
              Exit For
            End If
          Next
          If Not bIsInArr Then
            retVal += "|" & _rs.Fields("InsuranceCode").Value
          End If
          _rs.MoveNext()
        Loop
        ' Drops the leading "|" that each append adds, e.g. "|502|503" becomes "502|503".
        retVal = Mid(retVal, 2, Len(retVal))
      End If
      _rs.Close()
    Catch ex As Exception
      retVal = ""
    End Try

    Return retVal
  End Function

End Class
End Namespace
