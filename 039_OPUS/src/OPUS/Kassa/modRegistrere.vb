' Records cash-register money movements as TRANSREG rows, and for opening balance and change it
' also adjusts the current business's Saldo row. Each public Lagre function opens its own ConnTemp
' from ConnOpus's connection string and begins a transaction. It then inserts an internal line,
' plus an opposite-signed second line in three of them, and calls WriteEcoExport when ExportToSIE
' is true. An error or a False export result rolls back; otherwise the function commits. The
' private row builders look up TransIDs, account names and external numbers through ConnTemp, so
' InitTempConnection must run first, and CloseConnection ends each Lagre call.
Option Strict Off
Option Explicit On
Imports ADODB
Imports Microsoft.VisualBasic.Compatibility
Imports OPUS.Data.Main
Imports OPUS.[Global]
Imports System.Globalization
Namespace OPUS.Kassa
Module modRegistrere
  ''' <summary>
  ''' Used only by LagreSaldo; the lookup helpers declare their own local rs, which hides this field
  ''' inside them.
  ''' </summary>
  Private rs As Recordset
  '
  ' Registering money out
  '
  '
  Public Function LagreInnkjop(ByRef text As String, ByRef amount As String, ByRef externalAccountNo As String) As Boolean
    ' Books account 100 with the negated amount (Kod 10001) and the external account with the
    ' positive amount (Kod 2001), so the two lines cancel out; True is returned only after the
    ' commit.
    On Error GoTo feil
    InitTempConnection()
    BeginTransaction()

    Dim internTransID As Integer
    Dim externTransID As Integer

    ' Change from . to , in amount
    If InStr(amount, ".") <> 0 Then
      ' The amount is later used in late-bound arithmetic (amount * -1), where the string is
      ' parsed under the current culture; on a comma-decimal culture "12.50" becomes "12,50", then
      ' -12.5, whose text the row builders turn back into "-12.5" for the SQL.
      amount = Replace(amount, ".", ",")
    End If

    ' Save the account line intern
    internTransID = LagreKontoLinjenIntern("100", text, amount * -1, 10001)

    ' Save the account line extern
    externTransID = LagreKontoLinjenExtern(externalAccountNo, text, amount, 2001)

    ' Save to the log tables if active
    If ExportToSIE = True Then

      ' Change from . to , in amount
      If InStr(amount, ".") <> 0 Then
        ' amount was passed ByRef to LagreKontoLinjenExtern, and its comma-to-dot replacement
        ' wrote back into this variable, so the comma form is restored before the export
        ' arithmetic.
        amount = Replace(amount, ".", ",")
      End If

      ' External account
      If WriteEcoExport(100, amount * -1, externalAccountNo, amount, text, internTransID, externTransID) = False Then
        ' A False result from WriteEcoExport undoes both TRANSREG inserts and jumps straight to
        ' closing the connection, skipping the commit.
        RollbackTransaction()
        LagreInnkjop = False
        GoTo LagreInnkjop_Exit
      End If
    End If

    CommitTransaction()
    LagreInnkjop = True
LagreInnkjop_Exit:
    CloseConnection()
    Exit Function
' Runtime errors raised here or in the private helpers, which have no handlers of their own, land
' here: the message is shown, the transaction is rolled back and False is returned.
feil:
    MsgBox(Err.Description & " " & CStr(Err.Number), MsgBoxStyle.Critical, LoadResString(1902))
    RollbackTransaction()
    LagreInnkjop = False
    Resume LagreInnkjop_Exit
  End Function
  ''' <summary>
  ''' Books account 100 with the amount as given (Kod 10001) and a counter line with the negated
  ''' amount (Kod 12001); CStr(CDbl(amount)) passes a fresh string, so amount itself is not
  ''' rewritten by the internal insert.
  ''' </summary>
  Public Function LagreInnskuddUttak(ByRef text As String, ByRef amount As String, ByRef externalAccountNo As String, ByVal internalAccountNo As String) As Boolean
    On Error GoTo feil
    InitTempConnection()
    BeginTransaction()

    Dim internTransID As Integer
    Dim externTransID As Integer

    ' Change from . to , in amount
    If InStr(amount, ".") <> 0 Then
      amount = Replace(amount, ".", ",")
    End If

    ' Save the account line intern
    internTransID = LagreKontoLinjenIntern("100", text, CStr(CDbl(amount)), 10001)

    ' A blank or whitespace-only internalAccountNo sends the counter line to the external account;
    ' otherwise it goes to that internal account, and either way its TransID is kept in
    ' externTransID.
    If String.IsNullOrWhiteSpace(internalAccountNo) Then
      ' Save the account line extern
      externTransID = LagreKontoLinjenExtern(externalAccountNo, text, amount * -1, 12001)
    Else
      ' Save the account line intern
      externTransID = LagreKontoLinjenIntern(internalAccountNo, text, amount * -1, 12001)
    End If

    ' Save to the log tables if active
    If ExportToSIE = True Then

      ' Change from . to , in amount
      If InStr(amount, ".") <> 0 Then
        amount = Replace(amount, ".", ",")
      End If

      ' External account
      If WriteEcoExport(100, amount, externalAccountNo, amount * -1, text, internTransID, externTransID) = False Then
        RollbackTransaction()
        LagreInnskuddUttak = False
        GoTo Avslutt
      End If
    End If

    CommitTransaction()
    LagreInnskuddUttak = True
Avslutt:
    CloseConnection()
    Exit Function
feil:
    RollbackTransaction()
    MsgBox(Err.Description & " " & CStr(Err.Number), MsgBoxStyle.Critical, LoadResString(1902))
    LagreInnskuddUttak = False
    Resume Avslutt
  End Function

  ''' <summary>
  ''' Inserts a Kod 11001 line for account 100 and adds the same amount to the business's Saldo row
  ''' within one transaction, so both are committed or rolled back together; amount * 1 only
  ''' converts the text to a number and back.
  ''' </summary>
  Public Function LagreInngaendeSaldo(ByRef text As String, ByRef amount As String) As Boolean
    On Error GoTo feil
    InitTempConnection()
    BeginTransaction()

    ' Save the account line intern
    LagreKontoLinjenIntern("100", text, CStr(amount * 1), 11001)
    ' And mark the saldo record
    LagreSaldo(amount)

    CommitTransaction()
    LagreInngaendeSaldo = True
Avslutt:
    CloseConnection()
    Exit Function
feil:
    RollbackTransaction()
    MsgBox(Err.Description & " " & CStr(Err.Number), MsgBoxStyle.Critical, LoadResString(1902))
    LagreInngaendeSaldo = False
    Resume Avslutt
  End Function
  ''' <summary>
  ''' Unlike LagreInngaendeSaldo, the TRANSREG line for account 100 is negated (Kod 10001) while
  ''' LagreSaldo still adds the positive amount to Kontant; for amount "50" the line holds -50 and
  ''' Kontant rises by 50.
  ''' </summary>
  Public Function LagreChange(ByRef text As String, ByRef amount As String) As Boolean
    On Error GoTo feil
    InitTempConnection()
    BeginTransaction()

    ' Save the account line intern
    LagreKontoLinjenIntern("100", text, CStr(amount * -1), 10001)
    ' And mark the saldo record
    LagreSaldo(amount)

    CommitTransaction()
    LagreChange = True
Avslutt:
    CloseConnection()
    Exit Function
feil:
    RollbackTransaction()
    MsgBox(Err.Description & " " & CStr(Err.Number), MsgBoxStyle.Critical, LoadResString(1902))
    LagreChange = False
    Resume Avslutt
  End Function
  ''' <summary>
  ''' Books an income dated regDate: the internal account is chosen from paymentIndex, and the
  ''' external account gets the negated amount with Kod 14001 + paymentIndex.
  ''' </summary>
  Public Function LagreOvrigaIntakter(ByRef text As String, ByRef amount As String, ByRef externalAccountNo As String, ByRef paymentIndex As Integer, ByRef regDate As String) As Boolean
    On Error GoTo Do_err
    InitTempConnection()
    BeginTransaction()

    Dim internTransID As Integer

    ' Save the account line intern
    ' Always debit account 100
    internTransID = 100
    ' internTransID holds an account number here, not a TransID: paymentIndex 1, 2 and 3 give 101,
    ' 106 and 105, any other value keeps 100, and the same number is passed to WriteEcoExport.
    If paymentIndex = 1 Then
      internTransID = 101
    ElseIf paymentIndex = 2 Then
      internTransID = 106
    ElseIf paymentIndex = 3 Then
      internTransID = 105
    End If
    LagreKontoLinjenIntern(CStr(internTransID), text, amount, 10001, regDate)

    ' Change from . to , in amount
    If InStr(amount, ".") <> 0 Then
      ' amount went ByRef into LagreKontoLinjenIntern, which stripped its spaces and replaced
      ' commas with dots, so the comma form is restored before amount * -1.
      amount = Replace(amount, ".", ",")
    End If

    ' For paymentIndex 2 the Kod is 14003; passing regDate selects the dated overload, which
    ' returns no TransID.
    LagreKontoLinjenExtern(externalAccountNo, text, amount * -1, (14001 + paymentIndex), regDate)

    ' Save to the log tables if active
    If ExportToSIE = True Then

      ' Change from . to , in amount
      If InStr(amount, ".") <> 0 Then
        amount = Replace(amount, ".", ",")
      End If

      ' External account
      If WriteEcoExport(internTransID, amount, externalAccountNo, amount * -1, text, regDate) = False Then
        RollbackTransaction()
        LagreOvrigaIntakter = False
        GoTo Avslutt
      End If
    End If

    CommitTransaction()
    LagreOvrigaIntakter = True
Avslutt:
    CloseConnection()
    Exit Function
Do_err:
    RollbackTransaction()
    MsgBox(Err.Description & " " & CStr(Err.Number), MsgBoxStyle.Critical, LoadResString(1902))
    LagreOvrigaIntakter = False
    Resume Avslutt
  End Function
  ''' <summary>
  ''' Reads the name of the active business's account with the given external number; with no match,
  ''' reading the field at EOF raises an error that the calling Lagre function's handler catches.
  ''' </summary>
  Private Function HentKontoNavnExtern(ByRef kontoNo As Integer) As String
    Dim sSQL As String
    Dim rs As Recordset
    sSQL = "Select AccountName from Account where Accounting_ID = '" & CType(OpusGlobal.Instance.ActiveBusiness, BusinessBase).BLID & "' AND ExternNo = " & kontoNo
    rs = ConnTemp.Execute(sSQL)
    HentKontoNavnExtern = CStr(rs.Fields("AccountName").Value)
    rs.Close()
    rs = Nothing
  End Function
  Private Function HentKontoNavnIntern(ByRef kontoNo As Integer) As String
    Dim sSQL As String
    Dim rs As Recordset
    sSQL = "Select AccountName from Account where Accounting_ID = '" & CType(OpusGlobal.Instance.ActiveBusiness, BusinessBase).BLID & "' AND InternNo = " & kontoNo
    rs = ConnTemp.Execute(sSQL)
    HentKontoNavnIntern = CStr(rs.Fields("AccountName").Value)
    rs.Close()
    rs = Nothing
  End Function
  ''' <summary>
  ''' Maps an internal account number to its external number for the active business;
  ''' HentKontoSQLStringIntern uses it to fill KontoID.
  ''' </summary>
  Public Function HentExternNo(ByRef kontoNo As Integer) As String
    Dim sSQL As String
    Dim rs As Recordset
    sSQL = "Select ExternNo from Account where Accounting_ID = '" & CType(OpusGlobal.Instance.ActiveBusiness, BusinessBase).BLID & "' AND InternNo = " & kontoNo
    rs = ConnTemp.Execute(sSQL)
    HentExternNo = CStr(rs.Fields("ExternNo").Value)
    rs.Close()
    rs = Nothing
  End Function
  ''' <summary>
  ''' Returns one more than the highest TransID, or 1 when the table is empty and MAX yields NULL;
  ''' because it runs on ConnTemp it sees rows inserted earlier in the same transaction, so a second
  ''' insert in one Lagre call gets the next number.
  ''' </summary>
  Private Function HentNesteTransID() As Integer
    Dim sSQL As String
    Dim rs As Recordset
    sSQL = "Select max(TransID) + 1 as NextTransID from TransReg"
    rs = ConnTemp.Execute(sSQL)
    If IsDBNull((rs.Fields("NextTransID").Value)) Then
      HentNesteTransID = 1
    Else
      HentNesteTransID = rs.Fields("NextTransID").Value
    End If
    rs.Close()
    rs = Nothing
  End Function
  ''' <summary>
  ''' Builds the VALUES tuple for an external-account row dated today; the new TransID is written
  ''' back through the ByRef transID so the caller can return it, and KvittoID, Account_InternNo,
  ''' AvstamningsID, ExportID, ImportID and OverforingsID get 0 or NULL.
  ''' </summary>
  Private Function HentKontoSQLStringExtern(ByRef sKonto As Integer, ByRef sText As String, ByRef sBelopp As String, ByRef iKode As Integer, ByRef transID As Integer) As String
    transID = HentNesteTransID()
    'Fjern mellomrom ( INTER 1000 etc.)
    sBelopp = Replace(Trim(sBelopp), " ", "")
    'Bytt , med .
    sBelopp = Replace(sBelopp, ",", ".")
    'Konto
    HentKontoSQLStringExtern = "("
    'TransID
    HentKontoSQLStringExtern = HentKontoSQLStringExtern & transID & ","
    'Status
    HentKontoSQLStringExtern = HentKontoSQLStringExtern & "'R',0,"
    'KontoID
    HentKontoSQLStringExtern = HentKontoSQLStringExtern & sKonto & ","
    'Account_InternNo
    HentKontoSQLStringExtern = HentKontoSQLStringExtern & " NULL,"
    'Beløp
    HentKontoSQLStringExtern = HentKontoSQLStringExtern & FormatBelopp(sBelopp) & ","
    'Kode
    HentKontoSQLStringExtern = HentKontoSQLStringExtern & iKode & ",0,0,0,"
    'BehandlarID
    HentKontoSQLStringExtern = HentKontoSQLStringExtern & gsBehandlarid & ","
    'Business_ID
    HentKontoSQLStringExtern = HentKontoSQLStringExtern & gsBusiness_ID & ","
    'Tekst
    HentKontoSQLStringExtern = HentKontoSQLStringExtern & "'" & Replace(sText, "'", "''") & "',"
    'Datum
    HentKontoSQLStringExtern = HentKontoSQLStringExtern & "'" & VB6.Format(Now, "yyyymmdd") & "',"
    'OverforingsID
    HentKontoSQLStringExtern = HentKontoSQLStringExtern & "0,"
    'KontoBenamning
    HentKontoSQLStringExtern = HentKontoSQLStringExtern & "'" & Replace(HentKontoNavnExtern(sKonto), "'", "''") & "'"

    HentKontoSQLStringExtern = HentKontoSQLStringExtern & ")"
  End Function
  ''' <summary>
  ''' Same tuple as the overload above, but the date is formatted from dateRegistered and the
  ''' TransID is not handed back.
  ''' </summary>
  Private Function HentKontoSQLStringExtern(ByRef sKonto As Integer, ByRef sText As String, ByRef sBelopp As String, ByRef iKode As Integer, ByRef dateRegistered As String) As String
    'Fjern mellomrom ( INTER 1000 etc.)
    sBelopp = Replace(Trim(sBelopp), " ", "")
    'Bytt , med .
    sBelopp = Replace(sBelopp, ",", ".")
    'Konto
    HentKontoSQLStringExtern = "("
    'TransID
    HentKontoSQLStringExtern = HentKontoSQLStringExtern & HentNesteTransID() & ","
    'Status
    HentKontoSQLStringExtern = HentKontoSQLStringExtern & "'R',0,"
    'KontoID
    HentKontoSQLStringExtern = HentKontoSQLStringExtern & sKonto & ","
    'Account_InternNo
    HentKontoSQLStringExtern = HentKontoSQLStringExtern & " NULL,"
    'Beløp
    HentKontoSQLStringExtern = HentKontoSQLStringExtern & FormatBelopp(sBelopp) & ","
    'Kode
    HentKontoSQLStringExtern = HentKontoSQLStringExtern & iKode & ",0,0,0,"
    'BehandlarID
    HentKontoSQLStringExtern = HentKontoSQLStringExtern & gsBehandlarid & ","
    'Business_ID
    HentKontoSQLStringExtern = HentKontoSQLStringExtern & gsBusiness_ID & ","
    'Tekst
    HentKontoSQLStringExtern = HentKontoSQLStringExtern & "'" & Replace(sText, "'", "''") & "',"
    'Datum
    HentKontoSQLStringExtern = HentKontoSQLStringExtern & "'" & VB6.Format(dateRegistered, "yyyymmdd") & "',"
    'OverforingsID
    HentKontoSQLStringExtern = HentKontoSQLStringExtern & "0,"
    'KontoBenamning
    HentKontoSQLStringExtern = HentKontoSQLStringExtern & "'" & Replace(HentKontoNavnExtern(sKonto), "'", "''") & "'"

    HentKontoSQLStringExtern = HentKontoSQLStringExtern & ")"
  End Function
  ''' <summary>
  ''' KontoID comes from HentExternNo and Account_InternNo from CInt(sIntern), so sIntern must be
  ''' numeric and exist for the active business, otherwise a conversion or lookup error aborts the
  ''' caller's transaction.
  ''' </summary>
  Private Function HentKontoSQLStringIntern(ByRef sIntern As String, ByRef sText As String, ByRef sBelopp As String, ByRef iKode As Integer, ByRef transID As Integer) As String
    transID = HentNesteTransID()
    'Fjern mellomrom ( INTER 1000 etc.)
    sBelopp = Replace(Trim(sBelopp), " ", "")
    'Bytt , med .
    sBelopp = Replace(sBelopp, ",", ".")
    'Konto
    HentKontoSQLStringIntern = "("
    'TransID
    HentKontoSQLStringIntern = HentKontoSQLStringIntern & transID & ","
    'Status
    HentKontoSQLStringIntern = HentKontoSQLStringIntern & "'R',0,"
    'KontoID
    HentKontoSQLStringIntern = HentKontoSQLStringIntern & HentExternNo(sIntern) & ","
    'Account_InternNo
    HentKontoSQLStringIntern = HentKontoSQLStringIntern & CInt(sIntern) & ","
    'Beløp
    HentKontoSQLStringIntern = HentKontoSQLStringIntern & FormatBelopp(sBelopp) & ","
    'Kode
    HentKontoSQLStringIntern = HentKontoSQLStringIntern & iKode & ",0,0,0,"
    'BehandlarID
    HentKontoSQLStringIntern = HentKontoSQLStringIntern & gsBehandlarid & ","
    'Business_ID
    HentKontoSQLStringIntern = HentKontoSQLStringIntern & gsBusiness_ID & ","
    'Tekst
    HentKontoSQLStringIntern = HentKontoSQLStringIntern & "'" & Replace(sText, "'", "''") & "',"
    'Datum
    HentKontoSQLStringIntern = HentKontoSQLStringIntern & "'" & VB6.Format(Now, "yyyymmdd") & "',"
    'OverforingsID
    HentKontoSQLStringIntern = HentKontoSQLStringIntern & "0,"
    'KontoBenamning
    HentKontoSQLStringIntern = HentKontoSQLStringIntern & "'" & Replace(HentKontoNavnIntern(sIntern), "'", "''") & "'"

    HentKontoSQLStringIntern = HentKontoSQLStringIntern & ")"
  End Function
  ''' <summary>
  ''' Dated internal variant: identical columns, with the date formatted as yyyymmdd from
  ''' dateRegistered instead of Now.
  ''' </summary>
  Private Function HentKontoSQLStringIntern(ByRef sIntern As String, ByRef sText As String, ByRef sBelopp As String, ByRef iKode As Integer, ByRef dateRegistered As String) As String
    'Fjern mellomrom ( INTER 1000 etc.)
    sBelopp = Replace(Trim(sBelopp), " ", "")
    'Bytt , med .
    sBelopp = Replace(sBelopp, ",", ".")
    'Konto
    HentKontoSQLStringIntern = "("
    'TransID
    HentKontoSQLStringIntern = HentKontoSQLStringIntern & HentNesteTransID() & ","
    'Status
    HentKontoSQLStringIntern = HentKontoSQLStringIntern & "'R',0,"
    'KontoID
    HentKontoSQLStringIntern = HentKontoSQLStringIntern & HentExternNo(sIntern) & ","
    'Account_InternNo
    HentKontoSQLStringIntern = HentKontoSQLStringIntern & CInt(sIntern) & ","
    'Beløp
    HentKontoSQLStringIntern = HentKontoSQLStringIntern & FormatBelopp(sBelopp) & ","
    'Kode
    HentKontoSQLStringIntern = HentKontoSQLStringIntern & iKode & ",0,0,0,"
    'BehandlarID
    HentKontoSQLStringIntern = HentKontoSQLStringIntern & gsBehandlarid & ","
    'Business_ID
    HentKontoSQLStringIntern = HentKontoSQLStringIntern & gsBusiness_ID & ","
    'Tekst
    HentKontoSQLStringIntern = HentKontoSQLStringIntern & "'" & Replace(sText, "'", "''") & "',"
    'Datum
    HentKontoSQLStringIntern = HentKontoSQLStringIntern & "'" & VB6.Format(dateRegistered, "yyyymmdd") & "',"
    'OverforingsID
    HentKontoSQLStringIntern = HentKontoSQLStringIntern & "0,"
    'KontoBenamning
    HentKontoSQLStringIntern = HentKontoSQLStringIntern & "'" & Replace(HentKontoNavnIntern(sIntern), "'", "''") & "'"

    HentKontoSQLStringIntern = HentKontoSQLStringIntern & ")"
  End Function
  Private Function GetFieldNames() As String
    Dim s As String
    ' The tuples built by the HentKontoSQLString functions must list their 16 values in exactly
    ' this column order.
    s = "([TransID],[Status], [KvittoID], [KontoID], [Account_InternNo], [Belopp], [Kod], [AvstamningsID], [ExportID], [ImportID], [BehandlarID], [Business_ID], [Text], [Datum], [OverforingsID], [KontoBenamning])"
    GetFieldNames = s
  End Function
  Private Function FormatBelopp(ByVal sBelopp As String) As String
    ' Parses with the invariant culture, so the text must use a dot as decimal separator and no
    ' thousands separators; a comma raises a FormatException that rolls back the caller. Decimal
    ' keeps the scale, so "-12.50" is written as -12.50.
    Return Decimal.Parse(sBelopp, NumberStyles.Float, CultureInfo.InvariantCulture).ToString(CultureInfo.InvariantCulture)
  End Function
  ''' <summary>
  ''' sBelopp is ByRef, so when the caller passes a variable rather than an expression, the
  ''' comma-to-dot change here remains in that variable afterwards.
  ''' </summary>
  Private Function LagreKontoLinjenExtern(ByRef sKonto As Integer, ByRef sText As String, ByRef sBelopp As String, ByRef iKode As Integer) As Integer
    Dim sSQL As String
    'Bytt , med .
    sBelopp = Replace(sBelopp, ",", ".")

    sSQL = "INSERT INTO TRANSREG "
    sSQL = sSQL & GetFieldNames()
    sSQL = sSQL & "VALUES "
    ' The function's own return variable is passed as the ByRef transID, so the TransID chosen by
    ' the builder becomes this function's result.
    sSQL = sSQL & HentKontoSQLStringExtern(sKonto, sText, sBelopp, iKode, LagreKontoLinjenExtern)
    ConnTemp.Execute(sSQL)
  End Function
  ''' <summary>
  ''' Dated overload, picked when the fifth argument is a String; it inserts the same row but
  ''' returns no TransID.
  ''' </summary>
  Private Sub LagreKontoLinjenExtern(ByRef sKonto As Integer, ByRef sText As String, ByRef sBelopp As String, ByRef iKode As Integer, ByRef dateRegistered As String)
    Dim sSQL As String
    'Bytt , med .
    sBelopp = Replace(sBelopp, ",", ".")

    sSQL = "INSERT INTO TRANSREG "
    sSQL = sSQL & GetFieldNames()
    sSQL = sSQL & "VALUES "
    sSQL = sSQL & HentKontoSQLStringExtern(sKonto, sText, sBelopp, iKode, dateRegistered)
    ConnTemp.Execute(sSQL)
  End Sub
  ''' <summary>
  ''' Internal-account counterpart of the external insert, returning the new row's TransID in the
  ''' same way.
  ''' </summary>
  Private Function LagreKontoLinjenIntern(ByRef sIntern As String, ByRef sText As String, ByRef sBelopp As String, ByRef iKode As Integer) As Integer
    Dim sSQL As String
    'Bytt , med .
    sBelopp = Replace(sBelopp, ",", ".")

    sSQL = "INSERT INTO TRANSREG "
    sSQL = sSQL & GetFieldNames()
    sSQL = sSQL & "VALUES "
    sSQL = sSQL & HentKontoSQLStringIntern(sIntern, sText, sBelopp, iKode, LagreKontoLinjenIntern)
    ConnTemp.Execute(sSQL)
  End Function
  ''' <summary>
  ''' Dated internal overload, used by LagreOvrigaIntakter.
  ''' </summary>
  Private Sub LagreKontoLinjenIntern(ByRef sIntern As String, ByRef sText As String, ByRef sBelopp As String, ByRef iKode As Integer, ByRef dateRegistered As String)
    Dim sSQL As String
    'Bytt , med .
    sBelopp = Replace(sBelopp, ",", ".")

    sSQL = "INSERT INTO TRANSREG "
    sSQL = sSQL & GetFieldNames()
    sSQL = sSQL & "VALUES "
    sSQL = sSQL & HentKontoSQLStringIntern(sIntern, sText, sBelopp, iKode, dateRegistered)
    ConnTemp.Execute(sSQL)
  End Sub
  Private Sub LagreSaldo(ByRef amount As String)
    ' Saves the saldo record
    '   Creates if not exists
    '   Or update is exists at current business
    Dim sSQL As String
    Dim nyttBelop As Double
    Dim belopp As Double

    ' amount is ByRef, so the caller's own variable loses its spaces too.
    amount = Replace(amount, " ", "")

    sSQL = "SELECT * FROM Saldo WHERE Business_ID = " & gsBusiness_ID
    rs = New Recordset
    rs.Open(sSQL, ConnTemp, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockReadOnly)

    ' On the first call for a business the inserted Kontant is just the amount, for example "25,5"
    ' is stored as 25.5.
    If rs.EOF = True Then
      ' No record exists, create it with current amount
      sSQL = "INSERT INTO Saldo (Business_ID, Datum, Kontant) VALUES ("
      sSQL = sSQL & gsBusiness_ID & ",'" & VB6.Format(Now, "yyyymmdd") & "',"
      sSQL = sSQL & FormatBelopp(Replace(Trim(amount), ",", ".")) & ")"
    Else
      ' Read the old amount
      nyttBelop = rs.Fields("Kontant").Value

      ' Update existing with current
      'Replace punktum med komma
      If InStr(amount, ".") <> 0 Then
        amount = Replace(amount, ".", ",")
      End If
      ' The late-bound addition parses the trimmed text under the current culture, hence the comma
      ' swap just before; with Kontant 100 and amount "25.5" on a comma-decimal culture, belopp is
      ' 125.5, rounded to two decimals.
      belopp = nyttBelop + Trim(amount)
      belopp = Math.Round(belopp, 2)
      'Replace komma med punktum
      If InStr(amount, ",") <> 0 Then
        amount = Replace(amount, ",", ".")
      End If
      sSQL = "UPDATE Saldo SET Kontant = "
      ' belopp becomes text under the current culture, so any comma is replaced to give a
      ' dot-decimal SQL literal such as 125.5.
      sSQL = sSQL & Replace(belopp, ",", ".")
      sSQL = sSQL & " WHERE Business_ID = " & gsBusiness_ID
    End If

    ConnTemp.Execute(sSQL)
    ' The recordset stays open until the INSERT or UPDATE has run, then it is released.
    rs.Close()
    rs = Nothing
  End Sub
  ''' <summary>
  ''' A new Connection is made on every call from ConnOpus's connection string, so each Lagre
  ''' transaction runs on its own connection rather than on ConnOpus.
  ''' </summary>
  Private Sub InitTempConnection()
    ConnTemp = New Connection
    With ConnTemp
      .ConnectionString = ConnOpus.ConnectionString
      .Open()
    End With
  End Sub
  Private Sub BeginTransaction()
    ConnTemp.BeginTrans()
  End Sub
  Private Sub CommitTransaction()
    ConnTemp.CommitTrans()
  End Sub
  Private Sub RollbackTransaction()
    ' Skips the rollback when the connection was never created or opened, so an error handler can
    ' call it even if InitTempConnection itself failed.
    If ConnTemp Is Nothing OrElse (ConnTemp.State And ObjectStateEnum.adStateOpen) = 0 Then Exit Sub
    ConnTemp.RollbackTrans()
  End Sub
  Private Sub CloseConnection()
    ' Closes only an open connection and always clears ConnTemp, so the next InitTempConnection
    ' starts fresh.
    If Not ConnTemp Is Nothing AndAlso (ConnTemp.State And ObjectStateEnum.adStateOpen) <> 0 Then ConnTemp.Close()
    ConnTemp = Nothing
  End Sub
End Module
End Namespace
