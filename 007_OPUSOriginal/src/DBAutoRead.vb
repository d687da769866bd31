' Records imported payment files in an ADO database and ties their payments to invoices (Betaling)
' and journal entries. AddNewFile detects an already-read file and returns the new file identity.
' AddNewHeader uses that identity to create a section, and AddNewRecord uses the section identity
' to store each payment line. Invoice and customer lookups decode OCR references, and
' pAterforJournal reverses a journal row with a counter-entry and a JrRestored link. Most methods
' share the AdoCon connection that BeginTransaction, CommitTransaction and RollBackTransaction
' control. Several lookups open their own connection from its connection string, and OpusLang
' selects OCR layouts and query variants.
Option Strict Off
Option Explicit On

Imports OPUS.Global
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Public Class DBAutoRead
    ''' <summary>
    ''' Each member has an explicit integer, so reordering or inserting members does not change the
    ''' number any existing member maps to.
    ''' </summary>
    Enum OpusRoundingOffToNearest
        NoRounding = 0
        Cent5 = 1
        Cent10 = 2
        Cent50 = 3
        Penny1 = 4
    End Enum

    ''' <summary>
    ''' Members carry explicit integers 0 and 1, which keeps their numeric values fixed regardless
    ''' of declaration order.
    ''' </summary>
    Enum TypeOfCoin
        OpusCurrencyPound = 0
        OpusCurrencyPence = 1
    End Enum

    ''' <summary>
    ''' Starts a transaction on the shared AdoCon connection. Only statements run through AdoCon
    ''' take part in it. Lookups that open their own connection, such as FoundInPaymentTable, and
    ''' the JrRestored inserts in pAterforJournal run outside it.
    ''' </summary>
    Public Sub BeginTransaction()

        AdoCon.BeginTrans()

    End Sub

    Public Sub CommitTransaction()

        AdoCon.CommitTrans()

    End Sub

    ''' <summary>
    ''' Undoes work done on AdoCon since BeginTransaction. It does not undo the JrRestored
    ''' transaction that pAterforJournal commits on its own connection.
    ''' </summary>
    Public Sub RollBackTransaction()

        AdoCon.RollbackTrans()

    End Sub

    ''' <summary>
    ''' Inserts one InvoicePaymentSection row under the file identity from AddNewFile and returns
    ''' the new section key through lngHeaderIdentity. The key is set to 0 when the identity query
    ''' yields no row. AddNewRecord expects this key as its section id.
    ''' </summary>
    Public Sub AddNewHeader(lngFileIdentity As Integer, ByRef lngHeaderIdentity As Integer, FileSectionType As Short, AccountingID As String)
        Dim strSQL As String
        Dim tmpAdoRs As ADODB.Recordset

        ' AccountingID is quoted with apostrophes doubled, so a value like O'Neil is stored
        ' unchanged. The two numeric arguments are concatenated directly.
        strSQL = "INSERT INTO InvoicePaymentSection (InvoicePaymentFile_ID, FileSectionType, AccountingID) VALUES(" & lngFileIdentity & ", " & FileSectionType & ", '" & Replace(AccountingID, "'", "''") & "')"

        tmpAdoRs = New ADODB.Recordset
        AdoCon.Execute(strSQL)

        ' @@IDENTITY is scoped to the connection, so it must run on AdoCon right after the insert.
        ' Any other insert on AdoCon in between would make it return that row's key instead.
        tmpAdoRs = AdoCon.Execute("SELECT @@IDENTITY")

        ' A recordset that is both EOF and BOF has no rows. Only in that case does the header
        ' identity fall back to 0.
        If Not (tmpAdoRs.EOF And tmpAdoRs.BOF) Then
            lngHeaderIdentity = tmpAdoRs.Fields(0).Value
        Else
            lngHeaderIdentity = 0
        End If

        tmpAdoRs.Close()
        tmpAdoRs = Nothing

    End Sub

    ''' <summary>
    ''' Inserts an InvoicePaymentRecord through a parameterised ADO command instead of built SQL
    ''' text. The instance overload further down builds the same insert as a string. Callers must
    ''' supply the section id from AddNewHeader.
    ''' </summary>
    Public Shared Sub AddNewRecord(ByVal invoicePaymentSectionID As Integer, ByVal amount As Double, ByVal payDate As Date,
                            ByVal success As Boolean, ByVal recordText As String, ByVal customerInfo As String, ByVal customerName As String,
                            ByVal customerAddress As String, ByVal customerPostalCode As String, ByVal customerCity As String, ByVal customerOrgNo As String)

        Dim comm As ADODB.Command = New ADODB.Command

        comm.ActiveConnection = AdoCon
        comm.CommandType = ADODB.CommandTypeEnum.adCmdText
        ' With NamedParameters off, ADO binds parameters by position. The Append calls below must
        ' stay in the same order as the eleven ? placeholders, or values land in the wrong
        ' columns.
        comm.NamedParameters = False
        comm.Prepared = False

        Dim sqlString As String
        sqlString = "INSERT INTO InvoicePaymentRecord " & vbNewLine &
                  "            (InvoicePaymentSection_ID, " & vbNewLine &
                  "             Amount, " & vbNewLine &
                  "             PayDate, " & vbNewLine &
                  "             Success, " & vbNewLine &
                  "             RecordText, " & vbNewLine &
                  "             CustomerInfo, " & vbNewLine &
                  "             CustomerName, " & vbNewLine &
                  "             CustomerAddress, " & vbNewLine &
                  "             CustomerPostalCode, " & vbNewLine &
                  "             CustomerCity, " & vbNewLine &
                  "             CustomerOrgNo) " & vbNewLine &
                  "VALUES      (?, " & vbNewLine &
                  "             ?, " & vbNewLine &
                  "             ?, " & vbNewLine &
                  "             ?, " & vbNewLine &
                  "             ?, " & vbNewLine &
                  "             ?, " & vbNewLine &
                  "             ?, " & vbNewLine &
                  "             ?, " & vbNewLine &
                  "             ?, " & vbNewLine &
                  "             ?, " & vbNewLine &
                  "             ?) "

        comm.CommandText = sqlString

        comm.Parameters.Append(comm.CreateParameter("InvoicePaymentSection_ID", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, 0, invoicePaymentSectionID))
        ' The amount and the date are handed over as strings and left to ADO to convert into
        ' adDouble and adDate. The conversion therefore follows the current locale's number and
        ' date formats.
        comm.Parameters.Append(comm.CreateParameter("Amount", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, 0, CStr(amount)))
        comm.Parameters.Append(comm.CreateParameter("PayDate", ADODB.DataTypeEnum.adDate, ADODB.ParameterDirectionEnum.adParamInput, 0, payDate.ToString()))
        comm.Parameters.Append(comm.CreateParameter("Success", ADODB.DataTypeEnum.adBoolean, ADODB.ParameterDirectionEnum.adParamInput, 0, CObj(success)))
        ' RecordText is declared with size 150 but is neither trimmed nor cut here, unlike the
        ' customer fields below.
        comm.Parameters.Append(comm.CreateParameter("RecordText", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 150, CObj(recordText)))

        ' Apostrophes in the info, name and address fields are swapped for an acute accent, while
        ' postal code, city and org number pass through unchanged. Each maximum length matches the
        ' size of the parameter it feeds.
        Dim strCustomerInfo As Object = GetStringOrDbNull(Replace(customerInfo, "'", "´"), 100)
        Dim strCustomerName As Object = GetStringOrDbNull(Replace(customerName, "'", "´"), 75)
        Dim strCustomerAddress As Object = GetStringOrDbNull(Replace(customerAddress, "'", "´"), 70)
        Dim strCustomerPostalCode As Object = GetStringOrDbNull(customerPostalCode, 9)
        Dim strCustomerCity As Object = GetStringOrDbNull(customerCity, 35)
        Dim strCustomerOrgNo As Object = GetStringOrDbNull(customerOrgNo, 12)

        comm.Parameters.Append(comm.CreateParameter("CustomerInfo", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 100, strCustomerInfo))
        comm.Parameters.Append(comm.CreateParameter("CustomerName", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 75, strCustomerName))
        comm.Parameters.Append(comm.CreateParameter("CustomerAddress", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 70, strCustomerAddress))
        comm.Parameters.Append(comm.CreateParameter("CustomerPostalCode", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 9, strCustomerPostalCode))
        comm.Parameters.Append(comm.CreateParameter("CustomerCity", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 35, strCustomerCity))
        comm.Parameters.Append(comm.CreateParameter("CustomerOrgNo", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 12, strCustomerOrgNo))

        comm.Execute()

        comm.Parameters.Refresh()


    End Sub

    ''' <summary>
    ''' Returns DBNull for blank input and otherwise the trimmed text cut to maxLength. For example,
    ''' "  Oslo  " with maxLength 35 gives "Oslo", "   " gives DBNull, and a 12-character string
    ''' with maxLength 9 keeps its first 9 characters.
    ''' </summary>
    Private Shared Function GetStringOrDbNull(ByVal field As String, ByVal maxLength As Integer) As Object
        field = Trim(field)

        ' The VB Trim function returns an empty string for Nothing, so a missing value also ends
        ' up as DBNull here.
        If field.Length = 0 Then Return DBNull.Value

        If field.Length > maxLength Then
            field = field.Substring(0, maxLength)
        End If

        Return field

    End Function

    ''' <summary>
    ''' Builds a literal INSERT into InvoicePaymentRecord with 15 columns. It writes null for
    ''' Betaling_ID, Journal_ID, AmountAgainstInvoice and AmountAgainstDeposit, and writes null for
    ''' each customer field that is blank after trimming. Runs on AdoCon, so it joins any open
    ''' transaction.
    ''' </summary>
    Public Sub AddNewRecord(ByVal InvoicePaymentSection_ID As Integer, ByVal OCR As String, ByVal Amount As Double, ByVal PayDate As Date, ByVal Success As Boolean, ByVal RecordText As String, ByVal CustomerInfo As String, ByVal CustomerName As String, ByVal CustomerAddress As String, ByVal CustomerPostalCode As String, ByVal CustomerCity As String, ByVal CustomerOrgNo As String)

        Dim strSQL As String

        ' Amount is turned into text in the current locale and a decimal comma is changed to a
        ' dot, so 1234,5 becomes 1234.5. CShort(True) yields -1 and CShort(False) yields 0.
        ' PayDate is formatted by DataKonv.sqlDato, and RecordText has its apostrophes doubled.
        strSQL = "INSERT INTO InvoicePaymentRecord (InvoicePaymentSection_ID, Betaling_ID, Journal_ID, Amount, AmountAgainstInvoice, AmountAgainstDeposit, PayDate, Success, RecordText, CustomerInfo, CustomerName, CustomerAddress, CustomerPostalCode, CustomerCity, CustomerOrgNo) VALUES(" & InvoicePaymentSection_ID & ", null, null, " & Replace(Amount, ",", ".") & ", null, null, " & DataKonv.sqlDato(PayDate, False) & ", " & CShort(Success) & ", '" & Replace(RecordText, "'", "''") & "'"

        ' Each optional customer field follows one pattern. If the trimmed value is empty, a SQL
        ' null is written. Otherwise the untrimmed value is written, with apostrophes replaced by
        ' an acute accent.
        If Trim(CustomerInfo).Length <> 0 Then
            strSQL = strSQL & ", '" & Replace(CustomerInfo, "'", "´") & "'"
        Else
            strSQL = strSQL & ", null"
        End If
        If Trim(CustomerName).Length <> 0 Then
            strSQL = strSQL & ", '" & Replace(CustomerName, "'", "´") & "'"
        Else
            strSQL = strSQL & ", null"
        End If
        If Trim(CustomerAddress).Length <> 0 Then
            strSQL = strSQL & ", '" & Replace(CustomerAddress, "'", "´") & "'"
        Else
            strSQL = strSQL & ", null"
        End If
        If Trim(CustomerPostalCode).Length <> 0 Then
            strSQL = strSQL & ", '" & Replace(CustomerPostalCode, "'", "´") & "'"
        Else
            strSQL = strSQL & ", null"
        End If
        If Trim(CustomerCity).Length <> 0 Then
            strSQL = strSQL & ", '" & Replace(CustomerCity, "'", "´") & "'"
        Else
            strSQL = strSQL & ", null"
        End If
        ' The org number has its apostrophes doubled instead of replaced, so an apostrophe in it
        ' is stored as an apostrophe.
        If Trim(CustomerOrgNo).Length <> 0 Then
            strSQL = strSQL & ", '" & Replace(CustomerOrgNo, "'", "''") & "'"
        Else
            strSQL = strSQL & ", null"
        End If

        ' The closing parenthesis completes the value list. There must be exactly as many values
        ' as the 15 named columns.
        strSQL = strSQL & ")"

        AdoCon.Execute(strSQL)

    End Sub

    ''' <summary>
    ''' Adds one Journal row and returns its ID. The amount is stored negated, Status is "U", Dato
    ''' is the current time and RefDato is the payment date. The user comes from the active
    ''' OpusGlobal user.
    ''' </summary>
    Private Function AddToJournal(ByVal lngCodeY As Integer, ByVal lngKode As Integer, ByVal bFakturert As Boolean, ByVal lngBID As Integer, ByVal lngRID As Integer, ByVal PayDate As Date, ByVal dblAmount As Double, ByVal lngPID As Object, ByVal varFaktID As Object, ByVal strTextValue As String) As Integer
        Dim tmpAdoRs As ADODB.Recordset

        tmpAdoRs = New ADODB.Recordset
        ' The TOP 1 query only provides an updatable keyset cursor on Journal so that AddNew has
        ' the table's columns. The row it happens to return is not changed.
        tmpAdoRs.Open("SELECT TOP 1 * FROM Journal", AdoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
        tmpAdoRs.AddNew()
        tmpAdoRs.Fields("Fakturert").Value = bFakturert
        tmpAdoRs.Fields("BID").Value = lngBID
        tmpAdoRs.Fields("RID").Value = lngRID
        tmpAdoRs.Fields("User_ID").Value = OPUS.Global.OpusGlobal.Instance.ActiveUser.UserID
        tmpAdoRs.Fields("Dato").Value = Now
        tmpAdoRs.Fields("RefDato").Value = PayDate
        ' A payment of 500 is written as Hon -500, so the entry reduces the balance it is booked
        ' against.
        tmpAdoRs.Fields("Hon").Value = dblAmount * -1
        tmpAdoRs.Fields("Status").Value = "U"
        tmpAdoRs.Fields("PID").Value = lngPID
        tmpAdoRs.Fields("FaktID").Value = varFaktID
        tmpAdoRs.Fields("Tekst").Value = strTextValue
        tmpAdoRs.Fields("kode").Value = lngKode
        tmpAdoRs.Fields("CodeY").Value = lngCodeY
        tmpAdoRs.Update()

        ' The new row's ID can be read only after Update has sent the row to the database.
        AddToJournal = tmpAdoRs.Fields("ID").Value
        tmpAdoRs.Close()
        tmpAdoRs = Nothing

    End Function

    ''' <summary>
    ''' Looks up a single open invoice from an OCR string. It fills the ByRef outputs and returns
    ''' True only when the invoice passes the follow-up check. When it returns False, the invoice
    ''' outputs keep their incoming values, while lngNo and intNoX still hold what GetInfoFromOCR
    ''' decoded.
    ''' </summary>
    Private Function FoundInPaymentTable(ByRef strOCR As String, ByRef intNoX As Short, ByRef lngBetID As Integer, ByRef lngPID As Integer, ByRef lngBID As Integer, ByRef lngRID As Integer, ByRef dblBel As Double, ByRef intPL As Short, ByRef intPurreStatus As Short, ByRef lngNo As Long) As Boolean
        Dim tmpAdoRs As ADODB.Recordset
        Dim strSQL As String
        Dim blnWantedInvoice As Boolean
        Dim blnFound As Boolean
        Dim tmpAdoRs2 As ADODB.Recordset
        Dim strSQL2 As String
        Dim tmpAdoCon As ADODB.Connection

        ' The lookup uses its own connection built from AdoCon's connection string, so it does not
        ' run inside a transaction opened with BeginTransaction.
        tmpAdoCon = New ADODB.Connection
        tmpAdoCon.ConnectionString = AdoCon.ConnectionString
        tmpAdoCon.Open()

        ' Decodes the invoice number and its sub-number from the OCR string according to OpusLang,
        ' writing them into lngNo and intNoX.
        Call GetInfoFromOCR(strOCR, lngNo, intNoX)

        ' A decoded sub-number of 0 is matched against rows whose NoX is null, not NoX = 0. Either
        ' way only undeleted, unpaid invoices with the same OCR and No are taken.
        If intNoX = 0 Then
            strSQL = "SELECT ID, PID, BID, RID, RestBel, PL, PurreStatus FROM Betaling WHERE OCR = '" & Replace(strOCR, "'", "''") & "' AND [No] = " & lngNo & " AND [NoX] is null AND Slettet = 0 AND Betalt = 0"
        Else
            strSQL = "SELECT ID, PID, BID, RID, RestBel, PL, PurreStatus FROM Betaling WHERE OCR = '" & Replace(strOCR, "'", "''") & "' AND [No] = " & lngNo & " AND [NoX] = " & intNoX & " AND Slettet = 0 AND Betalt = 0"
        End If

        tmpAdoRs = New ADODB.Recordset
        tmpAdoRs.Open(strSQL, tmpAdoCon, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)

        ' Only an exact single match counts. Zero rows or several rows both leave blnFound False.
        ' The static cursor supplies a reliable RecordCount for this test.
        If Not tmpAdoRs.EOF AndAlso tmpAdoRs.RecordCount = 1 Then

            ' For invoices without a sub-number, the invoice is rejected if another code-22000
            ' journal row has RefTBID pointing at the invoice's own code-22000 row. Invoices with
            ' a sub-number skip this test.
            If intNoX = 0 Then
                tmpAdoRs2 = New ADODB.Recordset
                strSQL2 = "SELECT TOP 1 ID FROM Journal WHERE RefTBID = (SELECT ID From Journal Where FaktID = " & tmpAdoRs.Fields("ID").Value & " AND Kode = 22000) AND Kode = 22000"
                tmpAdoRs2.Open(strSQL2, tmpAdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
                If tmpAdoRs2.EOF Then
                    blnWantedInvoice = True
                End If
                tmpAdoRs2.Close()
                tmpAdoRs2 = Nothing
            Else
                blnWantedInvoice = True
            End If

            If blnWantedInvoice Then
                blnFound = True

                lngBetID = tmpAdoRs.Fields("ID").Value
                lngPID = tmpAdoRs.Fields("PID").Value
                lngBID = tmpAdoRs.Fields("BID").Value
                lngRID = tmpAdoRs.Fields("RID").Value
                dblBel = tmpAdoRs.Fields("RestBel").Value

                ' PL and PurreStatus keep the caller's values when the column is null. Callers
                ' should initialise them before the call.
                If Not IsDBNull(tmpAdoRs.Fields("PL").Value) Then
                    intPL = tmpAdoRs.Fields("PL").Value
                End If
                If Not IsDBNull(tmpAdoRs.Fields("PurreStatus").Value) Then
                    intPurreStatus = tmpAdoRs.Fields("PurreStatus").Value
                End If

            End If

        End If

        tmpAdoRs.Close()
        tmpAdoRs = Nothing
        tmpAdoCon.Close()
        tmpAdoCon = Nothing

        FoundInPaymentTable = blnFound

    End Function

    ''' <summary>
    ''' Returns True and sets strStatus only when exactly one code-22000 journal row has FaktID
    ''' equal to lngBetID. With none or several rows the function keeps its default False and
    ''' strStatus is not touched.
    ''' </summary>
    Private Function FoundInJournalTable(ByVal lngBetID As Integer, ByRef strStatus As String) As Boolean
        Dim strSQL As String
        Dim tmpAdoRs As ADODB.Recordset

        strSQL = "SELECT Status FROM Journal WHERE Kode = 22000 AND FaktID = " & lngBetID
        tmpAdoRs = New ADODB.Recordset
        tmpAdoRs.Open(strSQL, AdoCon, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)

        If Not tmpAdoRs.EOF AndAlso tmpAdoRs.RecordCount = 1 Then
            FoundInJournalTable = True
            strStatus = tmpAdoRs.Fields("Status").Value
        End If

        tmpAdoRs.Close()
        tmpAdoRs = Nothing


    End Function


    ''' <summary>
    ''' Returns the MD5 digest of the string as 32 lowercase hex characters. AddNewFile stores it to
    ''' recognise a file it has already read.
    ''' </summary>
    Public Shared Function getMD5Hash(ByVal strToHash As String) As String

        Dim md5Obj As New System.Security.Cryptography.MD5CryptoServiceProvider
        ' Encoding.ASCII maps every non-ASCII character to "?". Two inputs that differ only in
        ' such characters therefore hash the same.
        Dim bytesToHash() As Byte = System.Text.Encoding.ASCII.GetBytes(strToHash)

        bytesToHash = md5Obj.ComputeHash(bytesToHash)

        Dim b As Byte
        Dim strResult As String = ""
        For Each b In bytesToHash
            ' Each byte becomes two lowercase hex digits, with a leading zero kept. For example,
            ' byte 10 becomes "0a" and byte 255 becomes "ff".
            strResult += b.ToString("x2")
        Next

        Return strResult

    End Function


    ''' <summary>
    ''' Builds an SQL IN clause from the list items' text, joined by commas without quotes. For
    ''' example, the items 3, 7 and 9 give " IN (3,7,9)". An empty list gives " IN ()". Items are
    ''' inserted verbatim, so they must be numeric ids.
    ''' </summary>
    Public Function BGMaxSections(ByVal sectionList As System.Collections.ArrayList) As String
        Dim strSQL As String
        Dim i As Integer

        strSQL = ""
        strSQL = " IN ("
        For i = 0 To sectionList.Count - 1
            strSQL = strSQL & sectionList.Item(i).ToString
            If i <> sectionList.Count - 1 Then
                strSQL = strSQL & ","
            End If
        Next
        strSQL = strSQL & ")"

        BGMaxSections = strSQL

    End Function

    ''' <summary>
    ''' Checks whether the same file was read before, then always inserts a new InvoicePaymentFile
    ''' row. lngFileIdentity ends as the new row's identity. The Boolean result only reports whether
    ''' an earlier matching file was found. AccountID is used for matching but is not stored here.
    ''' </summary>
    Public Function AddNewFile(ByRef lngFileIdentity As Integer, ByVal FileType As Short,
                               ByVal FileNo As String, ByVal FileCreatedDate As Date,
                               ByVal FileReadDate As Date, ByVal AccountID As String,
                               ByVal fileStr As String, ByVal sectionList As System.Collections.ArrayList) As Boolean

        Dim strSQL As String
        Dim blnFound As Boolean
        Dim tmpAdoRs As ADODB.Recordset
        Dim tmpAdoRs2 As New ADODB.Recordset

        Dim MD5Hash As String = getMD5Hash(fileStr)

        'First try finding file with same filename, type and md5 hash.
        strSQL = "SELECT InvoicePaymentFileID FROM InvoicePaymentFile WHERE FileNo = '" & Replace(FileNo, "'", "''") & "' AND System = " & FileType & " AND md5Hash='" & MD5Hash & "'"
        ' First test: same FileNo, same system and same MD5 of the file content. A hit records
        ' that file's id, which the insert below then overwrites.
        tmpAdoRs = New ADODB.Recordset
        tmpAdoRs.Open(strSQL, AdoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)

        If Not tmpAdoRs.EOF Then
            lngFileIdentity = DataKonv.IkkeNullInteger(tmpAdoRs.Fields(0).Value)

            blnFound = True
        Else
            blnFound = False
        End If

        'Must also check AccountingID
        If Not blnFound Then
            ' Second test, run only when the hash test fails. Each file type compares on its own
            ' mix of name, creation time and account.
            Select Case FileType
                Case PaymentFileSystem.opBGMax
                    If blnFound = False Then
                        ' For these two types, the last five characters of FileNo are dropped
                        ' before comparing, so "ABCDE12345" is compared as "ABCDE". The creation
                        ' time is matched to hours and minutes. The file counts as found only if
                        ' the first joined section's AccountingID equals AccountID.
                        strSQL = "SELECT InvoicePaymentFileID, AccountingID FROM InvoicePaymentFile Join InvoicePaymentSection On InvoicePaymentFile.InvoicePaymentFileID = InvoicePaymentSection.InvoicePaymentFile_ID WHERE FileNo = '" & Replace(Mid(FileNo, 1, Len(FileNo) - 5), "'", "''") & "' AND System = " & FileType _
                        & " AND FileCreatedDate = " & DataKonv.sqlDato(FileCreatedDate, False, VB6.Format(FileCreatedDate, "hh:mm"))
                        tmpAdoRs = New ADODB.Recordset
                        tmpAdoRs.Open(strSQL, AdoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
                        If Not tmpAdoRs.EOF Then
                            If AccountID = DataKonv.IkkeNull(tmpAdoRs.Fields(1).Value) Then
                                lngFileIdentity = DataKonv.IkkeNullInteger(tmpAdoRs.Fields(0).Value)
                                blnFound = True
                            Else
                                blnFound = False
                            End If
                        Else
                            blnFound = False
                        End If
                    End If
                Case PaymentFileSystem.opBGFinnerTotalIn
                    If blnFound = False Then
                        strSQL = "SELECT InvoicePaymentFileID, AccountingID FROM InvoicePaymentFile Join InvoicePaymentSection On InvoicePaymentFile.InvoicePaymentFileID = InvoicePaymentSection.InvoicePaymentFile_ID WHERE FileNo = '" & Replace(Mid(FileNo, 1, Len(FileNo) - 5), "'", "''") & "' AND System = " & FileType _
                    & " AND FileCreatedDate = " & DataKonv.sqlDato(FileCreatedDate, False, VB6.Format(FileCreatedDate, "hh:mm"))
                        tmpAdoRs = New ADODB.Recordset
                        tmpAdoRs.Open(strSQL, AdoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)


                        If Not tmpAdoRs.EOF Then
                            If AccountID = DataKonv.IkkeNull(tmpAdoRs.Fields(1).Value) Then
                                lngFileIdentity = DataKonv.IkkeNullInteger(tmpAdoRs.Fields(0).Value)
                                blnFound = True
                            Else
                                blnFound = False
                            End If
                        Else
                            blnFound = False
                        End If
                    End If

                Case Else

                    ' These four types match on FileNo and creation date only. TotalIN and SEBGMax
                    ' also match on hours and minutes.
                    Select Case FileType
                        Case PaymentFileSystem.opSEPostGiro, PaymentFileSystem.opOCRGiro,
                            PaymentFileSystem.opSENonStandard, PaymentFileSystem.opOCRGiroNedlastning

                            strSQL = "SELECT InvoicePaymentFileID FROM InvoicePaymentFile WHERE FileNo = '" & Replace(FileNo, "'", "''") & "' AND System = " & FileType _
                                & " AND FileCreatedDate = " & DataKonv.sqlDato(FileCreatedDate, False)

                        Case PaymentFileSystem.opTotalIN, PaymentFileSystem.opSEBGMax
                            strSQL = "SELECT InvoicePaymentFileID FROM InvoicePaymentFile WHERE FileNo = '" & Replace(FileNo, "'", "''") & "' AND System = " & FileType _
                                & " AND FileCreatedDate = " & DataKonv.sqlDato(FileCreatedDate, False, VB6.Format(FileCreatedDate, "hh:mm"))


                    End Select
                    tmpAdoRs = New ADODB.Recordset
                    tmpAdoRs.Open(strSQL, AdoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
                    If Not tmpAdoRs.EOF Then
                        lngFileIdentity = DataKonv.IkkeNullInteger(tmpAdoRs.Fields(0).Value)
                        blnFound = True
                    Else
                        blnFound = False
                    End If

            End Select

        End If

        ' Closes whichever lookup recordset was opened last. Any error from the close is ignored.
        Try
            tmpAdoRs.Close()
            tmpAdoRs = Nothing
        Catch ex As Exception

        End Try

        ' The four date-only types store FileCreatedDate without a time. All other types store it
        ' with hh:mm:ss, which is what the minute-level comparisons above read back.
        Select Case FileType
            Case PaymentFileSystem.opSEPostGiro, PaymentFileSystem.opOCRGiro,
                PaymentFileSystem.opSENonStandard, PaymentFileSystem.opOCRGiroNedlastning

                strSQL = "INSERT INTO InvoicePaymentFile (System, FileNo, FileCreatedDate, FileReadDate, md5Hash) VALUES(" & FileType & ", '" & Replace(FileNo, "'", "''") & "', " & DataKonv.sqlDato(FileCreatedDate, False) & ", " & DataKonv.sqlDato(FileReadDate, False) & ", '" & MD5Hash & "')"

            Case Else

                strSQL = "INSERT INTO InvoicePaymentFile (System, FileNo, FileCreatedDate, FileReadDate, md5Hash) VALUES(" & FileType & ", '" & Replace(FileNo, "'", "''") & "', " & DataKonv.sqlDato(FileCreatedDate, False, VB6.Format(FileCreatedDate, "hh:mm:ss")) & ", " & DataKonv.sqlDato(FileReadDate, False) & ", '" & MD5Hash & "')"

        End Select

        tmpAdoRs = New ADODB.Recordset
        AdoCon.Execute(strSQL)

        ' The identity of the row just inserted replaces any id found by the earlier lookups. If
        ' no identity row comes back, lngFileIdentity is set to 0.
        tmpAdoRs = AdoCon.Execute("SELECT @@IDENTITY")

        If Not (tmpAdoRs.EOF And tmpAdoRs.BOF) Then
            lngFileIdentity = tmpAdoRs.Fields(0).Value
        Else
            lngFileIdentity = 0
        End If

        tmpAdoRs.Close()
        tmpAdoRs = Nothing

        AddNewFile = blnFound

    End Function

    ''' <summary>
    ''' Reads the invoice number (7 characters) and sub-number (2 characters) from fixed positions
    ''' that depend on OpusLang. For "1234567890123", layouts 0 and 1 both yield No 3456789 and NoX
    ''' 1. Layout 0 counts from the left, while layout 1 counts from the right end. Val turns
    ''' non-numeric text into 0, and any other OpusLang leaves both outputs unchanged.
    ''' </summary>
    Private Sub GetInfoFromOCR(ByVal strOCR As String, ByRef lngNo As Integer, ByRef intNoX As Short)

        Select Case OpusLang

            Case 0
                lngNo = Val(Mid(strOCR, 3, 7))
                intNoX = Val(Mid(strOCR, 10, 2))
            Case 1
                lngNo = Val(Left(Right(strOCR, 11), 7))
                intNoX = Val(Left(Right(strOCR, 4), 2))
            Case 2
                lngNo = Val(Mid(strOCR, 6, 7))
                intNoX = Val(Mid(strOCR, 13, 2))
            Case 3
                lngNo = Val(Mid(strOCR, 10, 7))
                intNoX = Val(Mid(strOCR, 17, 2))
        End Select

    End Sub


    ''' <summary>
    ''' Returns a disconnected recordset of OCR and RestBel for unpaid, undeleted invoices with a
    ''' positive balance, newest first. intTop 0 means no row limit, and any other value becomes TOP
    ''' n. OpusLang decides the filter. On an error it shows a message and returns Nothing.
    ''' </summary>
    Public Function GetRecordForOutputToFile(ByVal lngCreditorNr As Integer, ByVal intTop As Short) As ADODB.Recordset

        On Error GoTo ErrorHandler

        Dim strSQL As String
        Dim tmpAdoRs As ADODB.Recordset

        tmpAdoRs = New ADODB.Recordset
        tmpAdoRs.CursorLocation = ADODB.CursorLocationEnum.adUseClient

        Select Case OpusLang

            ' Layout 0 applies no Type filter.
            Case 0
                ' Skal ikke ha med private
                If intTop = 0 Then
                    strSQL = "SELECT OCR, RestBel FROM (Betaling AS B LEFT JOIN Company AS C  ON B.RID = C.ID) LEFT JOIN Pasient AS P ON C.IDArkiv = P.ID WHERE Slettet = 0 AND Betalt = 0 AND RestBel > 0 AND OCR is not null ORDER BY Dato DESC"
                Else
                    strSQL = "SELECT Top " & intTop & " OCR, RestBel FROM (Betaling AS B LEFT JOIN Company AS C ON B.RID = C.ID) LEFT JOIN Pasient AS P ON C.IDArkiv = P.ID WHERE Slettet = 0 AND Betalt = 0 AND RestBel > 0 AND OCR is not null ORDER BY Dato DESC"
                End If

            ' Layout 1 also excludes rows whose Type is 1.
            Case 1
                ' Skal ikke ha med private
                If intTop = 0 Then
                    strSQL = "SELECT OCR, RestBel FROM (Betaling AS B LEFT JOIN Company AS C  ON B.RID = C.ID) LEFT JOIN Pasient AS P ON C.IDArkiv = P.ID WHERE Slettet = 0 AND Betalt = 0 AND RestBel > 0 AND Type <> 1 AND OCR is not null ORDER BY Dato DESC"
                Else
                    strSQL = "SELECT Top " & intTop & " OCR, RestBel FROM (Betaling AS B LEFT JOIN Company AS C ON B.RID = C.ID) LEFT JOIN Pasient AS P ON C.IDArkiv = P.ID WHERE Slettet = 0 AND Betalt = 0 AND RestBel > 0 AND Type <> 1 AND OCR is not null ORDER BY Dato DESC"
                End If
            ' Layout 2 also excludes Type 1 and limits rows to Konto equal to the creditor number,
            ' compared as quoted text. For any other OpusLang strSQL stays unassigned, so Open
            ' raises and control goes to ErrorHandler.
            Case 2
                ' Skal ikke ha med private
                If intTop = 0 Then
                    strSQL = "SELECT OCR, RestBel FROM (Betaling AS B LEFT JOIN Company AS C  ON B.RID = C.ID) LEFT JOIN Pasient AS P ON C.IDArkiv = P.ID WHERE Konto = '" & lngCreditorNr & "' AND Slettet = 0 AND Betalt = 0 AND RestBel > 0 AND Type <> 1 AND OCR is not null ORDER BY Dato DESC"
                Else
                    strSQL = "SELECT Top " & intTop & " OCR, RestBel FROM (Betaling AS B LEFT JOIN Company AS C ON B.RID = C.ID) LEFT JOIN Pasient AS P ON C.IDArkiv = P.ID WHERE Konto = '" & lngCreditorNr & "' AND Slettet = 0 AND Betalt = 0 AND RestBel > 0 AND Type <> 1 AND OCR is not null ORDER BY Dato DESC"
                End If
        End Select

        ' The cursor location was set to client before Open. That allows the recordset to be
        ' detached from AdoCon on the next line.
        tmpAdoRs.Open(strSQL, AdoCon, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockBatchOptimistic)

        tmpAdoRs.ActiveConnection = Nothing

        ' The clone is taken before the original is closed and is what the caller receives.
        GetRecordForOutputToFile = tmpAdoRs.Clone(ADODB.LockTypeEnum.adLockUnspecified)

        tmpAdoRs.Close()
        tmpAdoRs = Nothing

        Exit Function

' Closes the recordset only if it is open, then reports the error number and text. The function
' result stays Nothing.
ErrorHandler:

        If tmpAdoRs.State <> 0 Then tmpAdoRs.Close()
        tmpAdoRs = Nothing

        MsgBox(Err.Number & " " & Err.Description & " AutoReader: DBAutoRead: GetRecordForOutputToFile")

    End Function

    ''' <summary>
    ''' Decides whether an invoice's remaining balance may be written off. It walks the invoice's
    ''' code-3200 journal amounts from newest to oldest and keeps a running total. It returns True
    ''' if RestBel lies between a running total and that total plus the business threshold from
    ''' LossAmount. With no such rows, RestBel must not exceed the threshold.
    ''' </summary>
    Private Function OKToMarkAsLoss(ByVal lngPID As Integer, ByVal lngFaktID As Integer, ByVal dblRestBel As Double, ByVal lngRID As Integer)
        Dim tmpAdoRs As ADODB.Recordset
        Dim dblDebetal As Double

        OKToMarkAsLoss = False

        Try

            tmpAdoRs = New ADODB.Recordset
            tmpAdoRs.Open("SELECT Hon FROM Journal WHERE Kode = 3200 AND PID = " & lngPID & " AND FaktID = " & lngFaktID & " ORDER BY Dato DESC, ID DESC", AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
            If Not tmpAdoRs.EOF Then
                Do While Not tmpAdoRs.EOF
                    If Not IsDBNull(tmpAdoRs.Fields("Hon").Value) Then
                        dblDebetal = dblDebetal + tmpAdoRs.Fields("Hon").Value
                    End If

                    ' Example with threshold 0.99, RestBel 150 and rows of 100 then 50. After the
                    ' first row the total is 100, and 150 is above 100.99, so no match. After the
                    ' second row the total is 150, and 150 lies within 150 to 150.99, so the
                    ' result is True. LossAmount is queried again on every row.
                    If dblRestBel >= dblDebetal And dblRestBel <= dblDebetal + LossAmount(lngRID) Then
                        OKToMarkAsLoss = True
                    End If
                    tmpAdoRs.MoveNext()
                Loop
            Else

                ' Without any code-3200 rows, a balance of 0.50 passes the default 0.99 threshold
                ' and a balance of 5 does not. A negative balance also passes.
                If dblRestBel <= LossAmount(lngRID) Then
                    OKToMarkAsLoss = True
                End If
            End If

            tmpAdoRs.Close()
            tmpAdoRs = Nothing
        Catch ex As Exception
            MsgBox(Err.Number & " " & Err.Description & " AutoReader: DBAutoRead: OKToMarkAsLoss")
        End Try
    End Function

    ''' <summary>
    ''' Reads MinLoss for the business whose BusinessLicenseID matches the given id. A missing row,
    ''' a null value or an error all lead to the default below.
    ''' </summary>
    Private Function LossAmount(ByVal accountingId As Integer) As Double
        Dim tmpAdoRs As ADODB.Recordset

        Try
            tmpAdoRs = New ADODB.Recordset
            tmpAdoRs.Open("SELECT MinLoss FROM Business WHERE BusinessLicenseID = " & accountingId, AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)

            If Not tmpAdoRs.EOF AndAlso Not IsDBNull(tmpAdoRs.Fields("MinLoss").Value) Then
                Return tmpAdoRs.Fields("MinLoss").Value
            End If

        Catch ex As Exception
            MsgBox(Err.Number & " " & Err.Description & " AutoReader: DBAutoRead: LossAmount")
        Finally
            If tmpAdoRs IsNot Nothing Then tmpAdoRs.Close()
        End Try

        ' 0.99 is the threshold whenever the database gives no MinLoss value.
        Return 0.99
    End Function

    ''' <summary>
    ''' Builds journal text from a base resource string, followed by a payment-type phrase and a
    ''' trailing space. opSEPostGiro uses a separate set of resource ids. A payment type not listed
    ''' leaves only the base string.
    ''' </summary>
    Private Function GetRecordText(ByVal objSystem As OPUS.Original.modAutoReader.PaymentFileSystem, ByVal objPayment As OPUS.Original.modAutoReader.PaymentType) As String

        Dim strRetVal As String

        strRetVal = LoadResString(10046) 'Innbet

        Select Case objSystem

            Case OPUS.Original.modAutoReader.PaymentFileSystem.opSEPostGiro

                Select Case objPayment
                    Case OPUS.Original.modAutoReader.PaymentType.opFull
                        strRetVal = strRetVal & " " & LoadResString(10048) & " " ' generell innbetaling
                    Case OPUS.Original.modAutoReader.PaymentType.opPartial
                        strRetVal = strRetVal & " " & LoadResString(10049) & " " ' delbetaling
                    Case OPUS.Original.modAutoReader.PaymentType.opAKonto
                        strRetVal = strRetVal & " " & LoadResString(10047) & " " ' a konto
                    Case Else
                        'do nothing
                End Select

            Case Else

                Select Case objPayment
                    Case OPUS.Original.modAutoReader.PaymentType.opFull
                        strRetVal = strRetVal & " " & LoadResString(10035) & " " ' full betaling
                    Case OPUS.Original.modAutoReader.PaymentType.opPartial
                        strRetVal = strRetVal & " " & LoadResString(10036) & " " ' delbetaling
                    Case OPUS.Original.modAutoReader.PaymentType.opAKonto
                        strRetVal = strRetVal & " " & LoadResString(10034) & " " ' a konto
                End Select

        End Select

        GetRecordText = strRetVal

    End Function



    ''' <summary>
    ''' Returns True when the journal id appears as either the original or the restoring row in
    ''' JrRestored. An empty result or "0" from sqlGet counts as not rolled back.
    ''' </summary>
    Public Function RolledBackRecord(ByVal lngJRID As Integer, Optional ByRef tmpAdoCon As ADODB.Connection = Nothing) As Boolean
        Dim strOrgID As String
        Dim blnRolledBack As Boolean

        ' tmpAdoCon is ByRef. When the caller passes Nothing, the caller's variable is left
        ' pointing at AdoCon after the call.
        If Not IsReference(tmpAdoCon) Or tmpAdoCon Is Nothing Then
            tmpAdoCon = AdoCon
        End If

        strOrgID = sqlGet("SELECT * FROM JrRestored WHERE " & lngJRID & " IN(JrOrg_ID, JrRestored_ID)", False, tmpAdoCon)
        If strOrgID = "" Or strOrgID = "0" Then
            blnRolledBack = False
        Else
            blnRolledBack = True
        End If

        RolledBackRecord = blnRolledBack

    End Function


    ''' <summary>
    ''' Reverses one journal row. For code 3200 with an invoice, it first reduces PurreStatus,
    ''' adjusts RestBel and reschedules NestePurring. For layout 0 codes 32000 and 32001 it adjusts
    ''' the invoice's RestBel. It then rewrites the original row's code and text, adds a negated
    ''' counter-entry, and links both rows in JrRestored and to the payment record.
    ''' </summary>
    Public Sub pAterforJournal(ByVal lngJRID As Integer, ByVal lngInvoicePaymentRecordID As Integer)
        ' With Resume Next, any failing statement is skipped and the method carries on. A partly
        ' applied reversal gives no error to the caller.
        On Error Resume Next ' hopp over feil
        Dim tmpAdoRs As ADODB.Recordset
        Dim strText As String
        Dim adoRs As ADODB.Recordset
        Dim tmpAdoCon As ADODB.Connection
        Dim tmpAdoRs2 As ADODB.Recordset
        Dim strSQL As String
        Dim strNyTekst As String
        Dim strUtsText As String
        Dim blnFakturert As Boolean
        Dim lngFaktID As Integer
        Dim lngKode As Integer
        Dim dblHon As Double
        Dim adoRs2 As ADODB.Recordset
        Dim DgForfallTilPurr1 As Short
        Dim DaysReminder As Short
        Dim DgPurr1TilPurr2 As Short
        Dim DgTilInkasso As Short
        Dim ref As ADODB.Recordset
        Dim strSQL2 As String
        Dim tmpAdoRs3 As ADODB.Recordset
        Dim strSQL3 As String

        'Dette er jourførsel for å tilbakestille purringer som ble gjort på en faktura i løpet av analysemåneden.

        strSQL = "SELECT * FROM Journal WHERE ID = " & lngJRID
        tmpAdoRs = New ADODB.Recordset
        ' The same journal row is opened twice. adoRs is edited and updated, while tmpAdoRs only
        ' supplies the Tekst used in the new text of the original row.
        tmpAdoRs.Open(strSQL, AdoCon, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
        If Not tmpAdoRs.EOF Then
            ' lag kreditnota
            blnFakturert = False

            adoRs = New ADODB.Recordset
            adoRs.Open(strSQL, AdoCon, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
            If Not adoRs.EOF Then
                strText = DataKonv.IkkeNull(adoRs.Fields("Tekst").Value)
                If IsDBNull(adoRs.Fields("UtskTekst").Value) Then
                    strUtsText = adoRs.Fields("Tekst").Value
                Else
                    strUtsText = DataKonv.IkkeNull(adoRs.Fields("UtskTekst"))
                End If

                lngKode = DataKonv.IkkeNullTall(adoRs.Fields("kode").Value)

                lngFaktID = DataKonv.IkkeNullTall(adoRs.Fields("FaktID").Value)

                dblHon = DataKonv.IkkeNullTall(adoRs.Fields("Hon").Value)

                ' Reminder reversal applies only to code 3200 rows that reference an invoice
                ' through FaktID. The invoice's reminder dates, status and balance are then
                ' adjusted in one update.
                If adoRs.Fields("kode").Value = 3200 And Not IsDBNull(adoRs.Fields("FaktID").Value) Then
                    'Update invoice for the journalrecord that we want to undo(Roll back), decrease the PurreStatus by 1(Minus 1), increase the RestBel by the HON-value of the journal record and update invoice records accordingly
                    'Check Betalt, set RestBel and PurreStatus = 0 and update()

                    adoRs2 = New ADODB.Recordset
                    adoRs2.Open("SELECT Forfall, PurreStatus, RestBel, Betalt, Bel, NestePurring, Purr1Dto, Purr2Dto, Purr3Dto FROM Betaling WHERE ID = " & adoRs.Fields("FaktID").Value, AdoCon, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)

                    If Not adoRs2.EOF Then

                        If adoRs2.Fields("PurreStatus").Value <> 0 Then
                            blnFakturert = True
                        End If
                        If adoRs.Fields("kode").Value = 3200 Then
                            ' PurreStatus goes down by one but never below 0.
                            If adoRs2.Fields("PurreStatus").Value > 0 Then
                                adoRs2.Fields("PurreStatus").Value = adoRs2.Fields("PurreStatus").Value - 1
                            End If

                            ' For a non-negative invoice amount, RestBel is reduced only when it
                            ' covers the journal amount. For example, Bel 1000, RestBel 1200 and
                            ' Hon 200 give RestBel 1000. Betalt is reset to 0 only when the result
                            ' is 0 or less.
                            If adoRs2.Fields("Bel").Value >= 0 Then
                                If adoRs2.Fields("RestBel").Value >= adoRs.Fields("Hon").Value Then
                                    adoRs2.Fields("RestBel").Value = adoRs2.Fields("RestBel").Value - adoRs.Fields("Hon").Value
                                End If
                                If adoRs2.Fields("RestBel").Value <= 0 Then
                                    adoRs2.Fields("Betalt").Value = 0
                                End If
                            Else
                                ' For a negative invoice amount the comparisons are mirrored. The
                                ' subtraction happens when RestBel is at most Hon, and Betalt is
                                ' reset when the result is 0 or more.
                                If adoRs2.Fields("RestBel").Value <= adoRs.Fields("Hon").Value Then
                                    adoRs2.Fields("RestBel").Value = adoRs2.Fields("RestBel").Value - adoRs.Fields("Hon").Value
                                End If
                                If adoRs2.Fields("RestBel").Value >= 0 Then
                                    adoRs2.Fields("Betalt").Value = 0
                                End If
                            End If

                            ' Loads the business's reminder intervals, or the defaults 7, 10, 7
                            ' and 7 days, before the next reminder date is recalculated.
                            GetProviderEconomicSettings(adoRs.Fields("RID").Value, DgForfallTilPurr1, DaysReminder, DgPurr1TilPurr2, DgTilInkasso)
                            ' The next reminder is based on the status after the decrement. Status
                            ' 0 clears Purr1Dto and uses Forfall plus the first interval. Status 1
                            ' clears Purr2Dto and uses Purr1Dto plus DaysReminder plus the second
                            ' interval, which is 17 days with the defaults. Status 2 clears
                            ' Purr3Dto and uses Purr2Dto plus the collection interval and
                            ' DaysReminder.
                            Select Case adoRs2.Fields("PurreStatus").Value
                                Case 0
                                    adoRs2.Fields("Purr1Dto").Value = System.DBNull.Value
                                    adoRs2.Fields("NestePurring").Value = VB6.Format(DateAdd(Microsoft.VisualBasic.DateInterval.Day, CDbl(DgForfallTilPurr1), adoRs2.Fields("Forfall").Value), "Short date")
                                Case 1
                                    adoRs2.Fields("Purr2Dto").Value = System.DBNull.Value
                                    adoRs2.Fields("NestePurring").Value = VB6.Format(DateAdd(Microsoft.VisualBasic.DateInterval.Day, CDbl(DaysReminder + DgPurr1TilPurr2), adoRs2.Fields("Purr1Dto").Value), "Short date")

                                Case 2
                                    adoRs2.Fields("Purr3Dto").Value = System.DBNull.Value
                                    adoRs2.Fields("NestePurring").Value = VB6.Format(DateAdd(Microsoft.VisualBasic.DateInterval.Day, CDbl(DgTilInkasso + DaysReminder), adoRs2.Fields("Purr2Dto").Value), "Short date")

                            End Select

                            ' The counter-entry is marked as invoiced, except when the invoice has
                            ' a sub-number above 0 and PL is True.
                            blnFakturert = True

                            ref = New ADODB.Recordset
                            ref.Open("SELECT NoX, PL FROM Betaling WHERE ID = " & adoRs.Fields("FaktID").Value, AdoCon, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
                            If Not ref.EOF Then
                                If DataKonv.IkkeNullTall(ref.Fields("NoX").Value) > 0 Then
                                    If ref.Fields("PL").Value = True Then
                                        blnFakturert = False
                                    End If
                                End If
                            End If
                            ref.Close()
                            ref = Nothing

                        End If

                        adoRs2.Update()
                    End If
                    adoRs2.Close()
                    adoRs2 = Nothing
                End If

                ' Layout 0 codes 32000 and 32001 apply the same RestBel and Betalt rules to the
                ' referenced invoice. Without an invoice, the original row is marked as invoiced
                ' instead.
                If OpusLang = 0 And (lngKode = 32001 Or lngKode = 32000) Then
                    If lngFaktID > 0 Then
                        ' Oppdater faktura
                        tmpAdoRs2 = New ADODB.Recordset
                        tmpAdoRs2.Open("SELECT Bel, RestBel, Betalt FROM Betaling WHERE ID = " & adoRs.Fields("FaktID").Value, AdoCon, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
                        If Not tmpAdoRs2.EOF Then
                            If tmpAdoRs2.Fields("Bel").Value >= 0 Then
                                If tmpAdoRs2.Fields("RestBel").Value >= adoRs.Fields("Hon").Value Then
                                    tmpAdoRs2.Fields("RestBel").Value = tmpAdoRs2.Fields("RestBel").Value - adoRs.Fields("Hon").Value
                                End If
                                If tmpAdoRs2.Fields("RestBel").Value <= 0 Then
                                    tmpAdoRs2.Fields("Betalt").Value = 0
                                End If
                                tmpAdoRs2.Update()
                            Else
                                If tmpAdoRs2.Fields("RestBel").Value <= adoRs.Fields("Hon").Value Then
                                    tmpAdoRs2.Fields("RestBel").Value = tmpAdoRs2.Fields("RestBel").Value - adoRs.Fields("Hon").Value
                                End If
                                If tmpAdoRs2.Fields("RestBel").Value >= 0 Then
                                    tmpAdoRs2.Fields("Betalt").Value = 0
                                End If
                                tmpAdoRs2.Update()
                            End If
                        End If
                        tmpAdoRs2.Close()
                        tmpAdoRs2 = Nothing
                    Else
                        adoRs.Fields("Fakturert").Value = True
                    End If
                End If

                ' The original row keeps codes 27500, 2500, 3200, 25200 and 2600. Every other code
                ' becomes 24100, except that layout 0 codes 32000 and 32001 are restored on the
                ' next step.
                Select Case adoRs.Fields("kode").Value
                    Case 27500, 2500, 3200, 25200, 2600
                    Case Else
                        ' alle andre får 24100
                        adoRs.Fields("kode").Value = 24100
                End Select

                If OpusLang = 0 And (lngKode = 32001 Or lngKode = 32000) Then
                    adoRs.Fields("kode").Value = lngKode
                End If

                ' OrgKode keeps the code the row had before the rewrite, so the original code can
                ' still be found later.
                adoRs.Fields("OrgKode").Value = lngKode
                ' ikke lenger gjennomstrek original
                adoRs.Fields("Tekst").Value = LoadResString(10102) & " " & Today() & " " & LoadResString(10046) & ": " & tmpAdoRs.Fields("Tekst").Value ' Tilbakeført - innbet
                adoRs.Update()

                adoRs2 = New ADODB.Recordset
                ' WHERE 0 = 1 returns no rows but gives an updatable cursor with Journal's columns
                ' for AddNew.
                adoRs2.Open("SELECT * FROM Journal WHERE 0 = 1", AdoCon, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
                adoRs2.AddNew()

                adoRs2.Fields("BID").Value = adoRs.Fields("BID").Value
                adoRs2.Fields("PID").Value = adoRs.Fields("PID").Value
                adoRs2.Fields("RID").Value = adoRs.Fields("RID").Value
                adoRs2.Fields("Test").Value = adoRs.Fields("Test").Value
                adoRs2.Fields("OrgKode").Value = lngKode
                ' The choice uses the code already rewritten on the original row. The
                ' counter-entry therefore carries the same code, and only codes 3200 and 2600 also
                ' copy FaktID.
                Select Case adoRs.Fields("kode").Value
                    Case 27500, 2500
                        adoRs2.Fields("kode").Value = adoRs.Fields("kode").Value
                    Case 3200, 2600
                        adoRs2.Fields("kode").Value = adoRs.Fields("kode").Value
                        adoRs2.Fields("FaktID").Value = adoRs.Fields("FaktID").Value
                    Case 25200
                        adoRs2.Fields("kode").Value = adoRs.Fields("kode").Value
                        adoRs2.Fields("MvaSats").Value = adoRs.Fields("MvaSats").Value
                    Case Else
                        adoRs2.Fields("kode").Value = 24100
                End Select

                adoRs2.Fields("CodeX").Value = adoRs.Fields("CodeX").Value
                adoRs2.Fields("CodeY").Value = adoRs.Fields("CodeY").Value
                adoRs2.Fields("TakstID").Value = adoRs.Fields("TakstID").Value
                adoRs2.Fields("TakstIDText").Value = adoRs.Fields("TakstIDText").Value
                adoRs2.Fields("TakstIDRef").Value = adoRs.Fields("TakstIDRef").Value
                adoRs2.Fields("Tekst").Value = LoadResString(10101) & ": " & VB6.Format(adoRs.Fields("Dato").Value, "Short date") & " " & LoadResString(10046) & " " & strText & " , " & Utils.GetCurrencyString(Utils.TypeOfCoin.OpusCurrencyPound) & " " & adoRs.Fields("Hon").Value
                ' The print text is cut to its first 80 characters.
                adoRs2.Fields("UtskTekst").Value = Left(LoadResString(10101) & ": " & VB6.Format(adoRs.Fields("Dato").Value, "Short date") & " " & LoadResString(10046) & " " & strUtsText, 80)
                adoRs2.Fields("Tann").Value = adoRs.Fields("Tann").Value
                adoRs2.Fields("FL1").Value = adoRs.Fields("FL1").Value
                adoRs2.Fields("FL2").Value = adoRs.Fields("FL2").Value
                adoRs2.Fields("FL3").Value = adoRs.Fields("FL3").Value
                adoRs2.Fields("FL4").Value = adoRs.Fields("FL4").Value
                adoRs2.Fields("FL5").Value = adoRs.Fields("FL5").Value
                adoRs2.Fields("Jaw").Value = adoRs.Fields("Jaw").Value
                adoRs2.Fields("Debitering").Value = adoRs.Fields("Debitering").Value
                adoRs2.Fields("Fakturert").Value = blnFakturert
                adoRs2.Fields("Status").Value = adoRs.Fields("Status").Value
                ' The counter-entry carries the opposite sign, so a row with Hon 250 gets Hon -250
                ' and the two cancel out.
                adoRs2.Fields("Hon").Value = -1 * adoRs.Fields("Hon").Value
                adoRs2.Fields("Garanti").Value = adoRs.Fields("Garanti").Value
                adoRs2.Fields("Fordeling").Value = adoRs.Fields("Fordeling").Value

                ' For layout 0 codes 32000 and 32001, the counter-entry is always invoiced. It
                ' keeps the original code and copies TVRID, and it also copies FaktID when one
                ' exists.
                If OpusLang = 0 And (lngKode = 32001 Or lngKode = 32000) Then
                    If lngFaktID > 0 Then
                        adoRs2.Fields("FaktID").Value = lngFaktID
                    End If
                    adoRs2.Fields("Fakturert").Value = True
                    adoRs2.Fields("TVRID").Value = adoRs.Fields("TVRID").Value
                    adoRs2.Fields("kode").Value = adoRs.Fields("kode").Value
                End If

                adoRs2.Fields("Refusjon").Value = adoRs.Fields("Refusjon").Value
                ' Null FK amounts become 0 before negation. RefHon and AHon stay null when the
                ' original is null.
                adoRs2.Fields("FKHon1").Value = -1 * DataKonv.IkkeNullTall(adoRs.Fields("FKHon1").Value)
                adoRs2.Fields("FKHon").Value = -1 * DataKonv.IkkeNullTall(adoRs.Fields("FKHon").Value)
                adoRs2.Fields("FKHon2").Value = -1 * DataKonv.IkkeNullTall(adoRs.Fields("FKHon2").Value)
                If Not IsDBNull(adoRs.Fields("RefHon").Value) Then
                    adoRs2.Fields("RefHon").Value = -1 * DataKonv.IkkeNullTall(adoRs.Fields("RefHon").Value)
                End If
                If Not IsDBNull(adoRs.Fields("AHon").Value) Then
                    adoRs2.Fields("AHon").Value = -1 * DataKonv.IkkeNullTall(adoRs.Fields("AHon").Value)
                End If
                adoRs2.Fields("TVR99").Value = adoRs.Fields("TVR99").Value
                adoRs2.Fields("ForhojdErs").Value = adoRs.Fields("ForhojdErs").Value
                adoRs2.Fields("AID").Value = adoRs.Fields("AID").Value

                adoRs2.Fields("ICD10").Value = adoRs.Fields("ICD10").Value
                adoRs2.Fields("NCSP").Value = adoRs.Fields("NCSP").Value
                adoRs2.Fields("Dato").Value = Now
                adoRs2.Update()

                ' The new row's ID is available from adoRs2 after its Update. The original text is
                ' passed through SQLFix before it is embedded in the statement.
                strSQL2 = "INSERT INTO JrRestored (JrOrg_ID, JrRestored_ID, OrgText, OrgKode) VALUES (" & adoRs.Fields("ID").Value & ", " & adoRs2.Fields("ID").Value & ", '" & SQLFix(strText) & "', " & lngKode & ")"

                ' The JrRestored row and its link are written on a fresh connection inside their
                ' own transaction, committed independently of AdoCon.
                tmpAdoCon = New ADODB.Connection
                tmpAdoCon.ConnectionString = AdoCon.ConnectionString
                tmpAdoCon.Open()

                tmpAdoCon.BeginTrans()
                tmpAdoCon.Execute(strSQL2)

                ' @@IDENTITY is read on the same connection that ran the JrRestored insert. That
                ' yields the new JrRestored key for the link to the payment record.
                tmpAdoRs3 = tmpAdoCon.Execute("SELECT @@IDENTITY")

                If Not (tmpAdoRs3.EOF And tmpAdoRs3.BOF) Then
                    strSQL3 = "INSERT INTO lnkInvoicePaymentRecordJrRestored (InvoicePaymentRecord_ID, JrRestored_ID) VALUES (" & lngInvoicePaymentRecordID & ", " & DataKonv.IkkeNullTall(tmpAdoRs3.Fields(0).Value) & ")"
                    tmpAdoCon.Execute(strSQL3)
                End If
                tmpAdoRs3.Close()
                tmpAdoRs3 = Nothing
                tmpAdoCon.CommitTrans()

                'This is only for the Denmark version.
                'Add the correction code to the DK specific table.
                If OpusLang = 2 Then
                    ' Layout 2 copies the original row's DKdanmarkJournal data to the
                    ' counter-entry with CorrectionCode 1.
                    strSQL = "Insert into DKdanmarkJournal (Journal_ID,MeasureID,DebitingType,NewMember,CorrectionCode) Select " & adoRs2.Fields("ID").Value & ",MeasureID,DebitingType,NewMember,1 from DKdanmarkJournal where Journal_ID = " & adoRs.Fields("ID").Value
                    sqlExecute(strSQL, 0, True)
                End If

                adoRs2.Close()
                adoRs2 = Nothing

            End If
            adoRs.Close()
        End If
        tmpAdoRs.Close()
    End Sub

    ''' <summary>
    ''' Fills the four reminder intervals for a business. Defaults are 7, 10, 7 and 7 days, and each
    ''' one is replaced only by a positive value from the Company row with that ID.
    ''' </summary>
    Private Sub GetProviderEconomicSettings(ByVal lngRID As Integer,
            ByRef DgForfallTilPurr1 As Short, ByRef DaysReminder As Short,
            ByRef DgPurr1TilPurr2 As Short, ByRef DgTilInkasso As Short)

        DgForfallTilPurr1 = 7 'Integer default validation, value is overwritten if provider contains value.
        DaysReminder = 10
        DgPurr1TilPurr2 = 7
        DgTilInkasso = 7

        Dim ProvAdoRs As ADODB.Recordset

        ProvAdoRs = New ADODB.Recordset
        ProvAdoRs.Open("SELECT * FROM Company WHERE ID = " & lngRID, AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
        'Validate the value to ensure that there is an value in the db for the provider.
        If Not ProvAdoRs.EOF Then
            ' A null or zero column keeps the default. A provider value of 14 replaces the 7-day
            ' default.
            If DataKonv.IkkeNullTall(ProvAdoRs.Fields("DgForfallTilPurr1").Value) > 0 Then
                DgForfallTilPurr1 = ProvAdoRs.Fields("DgForfallTilPurr1").Value
            End If
            If DataKonv.IkkeNullTall(ProvAdoRs.Fields("DaysReminder").Value) > 0 Then
                DaysReminder = ProvAdoRs.Fields("DaysReminder").Value
            End If
            If DataKonv.IkkeNullTall(ProvAdoRs.Fields("DgPurr1TilPurr2").Value) > 0 Then
                DgPurr1TilPurr2 = ProvAdoRs.Fields("DgPurr1TilPurr2").Value
            End If
            If DataKonv.IkkeNullTall(ProvAdoRs.Fields("DgTilInkasso").Value) > 0 Then
                DgTilInkasso = ProvAdoRs.Fields("DgTilInkasso").Value
            End If
        End If

    End Sub



    ''' <summary>
    ''' True when the OCR has at least six characters and the two characters four and three places
    ''' from the end are "99". For example, "1234569901" is True and "1234567801" is False.
    ''' </summary>
    Private Function IsCustomerReferenceNumber(ByVal strOCR As String) As Boolean

        If strOCR.Length >= 6 Then
            If "99" = strOCR.Substring(strOCR.Length - 4, 2) Then
                IsCustomerReferenceNumber = True
            Else
                IsCustomerReferenceNumber = False
            End If
        Else
            IsCustomerReferenceNumber = False
        End If

    End Function
    ''' <summary>
    ''' Finds the oldest open invoice with a non-zero balance for an OCR reference and fills the
    ''' same outputs as FoundInPaymentTable. NoX and No are taken from the matched row, not decoded
    ''' from the OCR. It returns False for references shorter than two characters.
    ''' </summary>
    Private Function FindFirstInvoiceInPaymentTable(ByVal strOCR As String, ByRef intNoX As Short, ByRef lngBetID As Integer, ByRef lngPID As Integer, ByRef lngBID As Integer, ByRef lngRID As Integer, ByRef dblBel As Double, ByRef intPL As Short, ByRef intPurreStatus As Short, ByRef lngNo As Long) As Boolean
        If strOCR.Length < 2 Then
            Return False
        End If

        Dim blnWantedInvoice As Boolean
        Dim blnFound As Boolean
        Dim tmpAdoRs2 As ADODB.Recordset
        Dim strSQL2 As String
        Dim tmpAdoCon As ADODB.Connection
        Dim strSQL As String
        Dim strOCRPartial1 As String
        Dim strOCRPartial2 As String
        Dim ts3 As ADODB.Recordset
        Dim strSQL3 As String


        ' Find first invoice with this OCR payed against
        tmpAdoCon = New ADODB.Connection
        tmpAdoCon.ConnectionString = AdoCon.ConnectionString
        tmpAdoCon.Open()

        ' The first two characters are matched against the business's OCRID. The rest, minus its
        ' last two characters, is matched against the customer's InvoicingRefNo. For example,
        ' "AB1234567890" gives "AB" and "12345678".
        strOCRPartial1 = strOCR.Substring(0, 2)
        strOCRPartial2 = strOCR.Substring(2)

        'Remove two last digits
        If strOCRPartial2.Length >= 2 Then
            strOCRPartial2 = strOCRPartial2.Substring(0, strOCRPartial2.Length - 2)
        End If

        ' Rows are ordered by date, so the first row read is the oldest matching invoice.
        strSQL = "SELECT ID, PID, BID, RID, RestBel, PL, PurreStatus, No, NoX FROM Betaling LEFT JOIN BusinessActor on Betaling.RID = BusinessActor.BusinessLicenseID LEFT JOIN CustomerActor ON CustomerActor.ActorID = Betaling.PID"
        strSQL = strSQL & " WHERE RestBel <> 0 AND Slettet = 0 AND Betalt = 0 AND OCRID = '" & Replace(strOCRPartial1, "'", "''") & "' AND InvoicingRefNo = '" & Replace(strOCRPartial2, "'", "''") & " ' order by dato"

        tmpAdoRs2 = New ADODB.Recordset
        tmpAdoRs2.Open(strSQL, tmpAdoCon, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)

        ' If nothing matched and the reference part has at least 13 characters, the search is
        ' retried on birth date and customer number.
        If tmpAdoRs2.EOF And strOCRPartial2.Length >= 13 Then 'Try search on birthdate and customerno

            Try
                Dim strBirthDate As String = strOCRPartial2.Substring(0, 6)
                Dim dateBirthDate As Date
                ' The first six characters are read as YYMMDD in the 1900s, and the query also
                ' accepts the same date a century later. For example, "850315" matches 1985-03-15
                ' or 2085-03-15.
                dateBirthDate = New Date("19" & strBirthDate.Substring(0, 2), strBirthDate.Substring(2, 2), strBirthDate.Substring(4, 2))
                Dim lngCustNum As Integer
                ' Characters 7 to 14 form the customer number, so "85031512345678" gives 12345678.
                ' A 13-character part or a bad date throws, the exception is swallowed, and the
                ' first empty result is kept.
                lngCustNum = Convert.ToInt32(strOCRPartial2.Substring(6, 8))


                'Try get record

                strSQL = "SELECT ID, PID, BID, RID, RestBel, PL, PurreStatus, No, NoX FROM Betaling LEFT JOIN BusinessActor on Betaling.RID = BusinessActor.BusinessLicenseID LEFT JOIN Customer ON Customer.ActorID = Betaling.PID"
                strSQL = strSQL & " WHERE RestBel <> 0 AND Slettet = 0 AND Betalt = 0 AND OCRID = '" & Replace(strOCRPartial1, "'", "''") & "' AND CustomerNo = " & lngCustNum
                strSQL = strSQL & " AND (BirthDate = " & DataKonv.sqlDato(dateBirthDate, False) & " OR BirthDate = " & DataKonv.sqlDato(dateBirthDate.AddYears(100), False) & ") order by dato"

                tmpAdoRs2.Close()
                tmpAdoRs2 = Nothing
                tmpAdoRs2 = New ADODB.Recordset
                tmpAdoRs2.Open(strSQL, tmpAdoCon, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)

            Catch ex As Exception
            End Try

        End If


        If Not tmpAdoRs2.EOF Then

            ' A null NoX is treated as 0, which triggers the same follow-up journal check used in
            ' FoundInPaymentTable.
            If Not IsDBNull(tmpAdoRs2.Fields("NoX").Value) Then
                intNoX = tmpAdoRs2.Fields("NoX").Value
            Else
                intNoX = 0
            End If

            If intNoX = 0 Then
                ts3 = New ADODB.Recordset
                strSQL3 = "SELECT TOP 1 ID FROM Journal WHERE RefTBID = (SELECT ID From Journal Where FaktID = " & tmpAdoRs2.Fields("ID").Value & " AND Kode = 22000) AND Kode = 22000"
                ts3.Open(strSQL3, tmpAdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
                If ts3.EOF Then
                    blnWantedInvoice = True
                End If
                ts3.Close()
                ts3 = Nothing
            Else
                blnWantedInvoice = True
            End If

            If blnWantedInvoice Then
                blnFound = True

                lngBetID = tmpAdoRs2.Fields("ID").Value
                lngPID = tmpAdoRs2.Fields("PID").Value
                lngBID = tmpAdoRs2.Fields("BID").Value
                lngRID = tmpAdoRs2.Fields("RID").Value
                dblBel = tmpAdoRs2.Fields("RestBel").Value

                ' lngNo receives the invoice's No from the matched row.
                lngNo = tmpAdoRs2.Fields("No").Value

                If Not IsDBNull(tmpAdoRs2.Fields("PL").Value) Then
                    intPL = tmpAdoRs2.Fields("PL").Value
                End If
                If Not IsDBNull(tmpAdoRs2.Fields("PurreStatus").Value) Then
                    intPurreStatus = tmpAdoRs2.Fields("PurreStatus").Value
                End If

            End If

        End If





        tmpAdoRs2.Close()
        tmpAdoRs2 = Nothing
        tmpAdoCon.Close()
        tmpAdoCon = Nothing

        FindFirstInvoiceInPaymentTable = blnFound

    End Function

    ''' <summary>
    ''' Resolves customer, business and employee ids for an OCR reference and amount when no invoice
    ''' is matched. The OCR is split like FindFirstInvoiceInPaymentTable. Outputs found nowhere keep
    ''' their incoming values.
    ''' </summary>
    Private Sub FindCustomerProviderBusiness(ByVal strOCR As String, ByVal dblBel As Double,
                                             ByRef lngPID As Integer, ByRef lngBID As Integer, ByRef lngRID As Integer)
        Dim tmpAdoRs2 As ADODB.Recordset
        Dim strSQL2 As String
        Dim tmpAdoCon As ADODB.Connection
        Dim strSQL As String
        Dim strOCRPartial1 As String
        Dim strOCRPartial2 As String

        ' Find first invoice with this OCR payed against
        tmpAdoCon = New ADODB.Connection
        tmpAdoCon.ConnectionString = AdoCon.ConnectionString
        tmpAdoCon.Open()
        strOCRPartial1 = strOCR.Substring(0, 2)
        strOCRPartial2 = strOCR.Substring(2)

        'Remove two last digits
        If strOCRPartial2.Length >= 2 Then
            strOCRPartial2 = strOCRPartial2.Substring(0, strOCRPartial2.Length - 2)
        End If
        Dim strLocAmount As Object
        strLocAmount = ""
        ' The amount becomes a digit string with two implied decimals. For example, 1234.5 formats
        ' to "1234.50" and becomes "123450", which is compared with Journal2.FaktHon.
        strLocAmount = Replace(VB6.Format(dblBel, "###0.00"), ",", ".")
        strLocAmount = Replace(strLocAmount, ".", "")

        ' Journal1 joins the customer's code-22500 journal rows. Journal2 joins those whose
        ' FaktHon equals the amount. BusinessActor joins only when its OCRID matches the prefix.
        ' Rows are newest first, preferring amount matches.
        strSQL = "SELECT CustomerActor.ActorID, BusinessActor.BusinessLicenseID, Journal2.rid as acontoridmatchamount, "
        strSQL = strSQL & " Journal2.bid acontobidmatchamount, Journal2.id, Journal2.dato, Journal2.tekst,"
        strSQL = strSQL & "Journal1.rid as acontorid, "
        strSQL = strSQL & " Journal1.bid acontobid, Journal1.id, Journal1.dato, Journal1.tekst "
        strSQL = strSQL & " FROM CustomerActor LEFT JOIN Journal AS Journal1 on CustomerActor.ActorID = Journal1.PID AND Journal1.Kode = 22500 "
        strSQL = strSQL & " LEFT JOIN BusinessActor  " & _
                          "on BusinessActor.BusinessLicenseID = Journal1.RID " & _
                          "and OCRID = '" & Replace(strOCRPartial1, "'", "''") & "'"

        strSQL = strSQL & " LEFT JOIN Journal AS Journal2 on CustomerActor.ActorID = Journal2.PID " & _
                          "and Journal2.FaktHon = '" & strLocAmount & "' AND Journal2.Kode = 22500"

        strSQL = strSQL & " WHERE (ISNULL(BusinessLicenseID, 0) >0 OR ISNULL(journal1.rid,0)>0) AND InvoicingRefNo = '" & Replace(strOCRPartial2, "'", "''") & "' " & _
                                     "order by Journal2.Dato desc, Journal1.Dato desc"
        tmpAdoRs2 = New ADODB.Recordset
        tmpAdoRs2.Open(strSQL, tmpAdoCon, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)

        ' The fallback parses birth date and customer number as in FindFirstInvoiceInPaymentTable.
        ' On a parse error the first result stays in use.
        If tmpAdoRs2.EOF And strOCRPartial2.Length >= 13 Then 'Try search on birthdate and customerno

            Dim strBirthDate As String = strOCRPartial2.Substring(0, 6)
            Dim lngCustNum As Integer
            Dim dateBirthDate As Date
            Try
                lngCustNum = Convert.ToInt32(strOCRPartial2.Substring(6, 8))
                dateBirthDate = New Date("19" & strBirthDate.Substring(0, 2), strBirthDate.Substring(2, 2), strBirthDate.Substring(4, 2))

                tmpAdoRs2.Close()
                tmpAdoRs2 = Nothing

                'Try get record
                strSQL = "SELECT Customer.ActorID, BusinessActor.BusinessLicenseID, Journal2.rid as acontoridmatchamount, "
                strSQL = strSQL & " Journal2.bid acontobidmatchamount, Journal2.id, Journal2.dato, Journal2.tekst,"
                strSQL = strSQL & "Journal1.rid as acontorid, "
                strSQL = strSQL & " Journal1.bid acontobid, Journal1.id, Journal1.dato, Journal1.tekst "
                strSQL = strSQL & " FROM Customer LEFT JOIN Journal AS Journal1 on Customer.ActorID = Journal1.PID AND Journal1.Kode = 22500 "
                strSQL = strSQL & " LEFT JOIN BusinessActor  " & _
                                  "on BusinessActor.BusinessLicenseID = Journal1.RID " &
                                  "and OCRID = '" & Replace(strOCRPartial1, "'", "''") & "'"

                strSQL = strSQL & " LEFT JOIN Journal AS Journal2 on Customer.ActorID = Journal2.PID " & _
                                  "and Journal2.FaktHon = '" & strLocAmount & "' AND Journal2.Kode = 22500"

                strSQL = strSQL & " WHERE (ISNULL(BusinessLicenseID, 0) >0 OR ISNULL(journal1.rid,0)>0) AND " &
                                             " CustomerNo = " & lngCustNum & " AND (BirthDate = " & DataKonv.sqlDato(dateBirthDate, False) & " OR BirthDate = " & DataKonv.sqlDato(dateBirthDate.AddYears(100), False) & ") " & _
                                             "order by Journal2.Dato desc, Journal1.Dato desc"

                tmpAdoRs2 = New ADODB.Recordset
                tmpAdoRs2.Open(strSQL, tmpAdoCon, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)

            Catch ex As Exception
            End Try

        End If


        If Not tmpAdoRs2.EOF Then

            lngPID = DataKonv.IkkeNullTall(tmpAdoRs2.Fields("ActorID").Value)
            ' The business id is taken from the first available of these sources: the joined
            ' business, the amount-matched journal row, any code-22500 journal row, and finally a
            ' BusinessActor lookup by OCR prefix.
            If IsDBNull(tmpAdoRs2.Fields("BusinessLicenseID").Value) Then
                If IsDBNull(tmpAdoRs2.Fields("acontoridmatchamount").Value) Then
                    If IsDBNull(tmpAdoRs2.Fields("acontorid").Value) Then
                        Dim tsrec As New ADODB.Recordset
                        strSQL = "select BusinessLicenseID from BusinessActor where OCRID = '" & Replace(strOCRPartial1, "'", "''") & "'"
                        tsrec.Open(strSQL, tmpAdoCon, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)
                        If Not tsrec.EOF Then
                            lngRID = tsrec.Fields("BusinessLicenseID").Value
                        End If

                        tsrec.Close()
                        tsrec = Nothing
                    Else
                        lngRID = tmpAdoRs2.Fields("acontorid").Value
                    End If
                Else
                    lngRID = tmpAdoRs2.Fields("acontoridmatchamount").Value
                End If
            Else
                lngRID = tmpAdoRs2.Fields("BusinessLicenseID").Value
            End If

            ' The employee id comes from the amount-matched journal row, then from any code-22500
            ' journal row. Otherwise the first employee of type 1 linked to the resolved business
            ' is used.
            If IsDBNull(tmpAdoRs2.Fields("acontobidmatchamount").Value) Then
                If IsDBNull(tmpAdoRs2.Fields("acontobid").Value) Then
                    Dim tsrec As New ADODB.Recordset
                    strSQL = "select TOP 1 EmployeeLicenseID from employee left join lnkEmployeeBusiness on Employee.ActorID = lnkEmployeeBusiness.Employee_ID "
                    strSQL = strSQL & " left join BusinessActor on BusinessActor.ActorID = lnkEmployeeBusiness.Business_ID"
                    strSQL = strSQL & " where EmployeeType = 1 And BusinessActor.BusinessLicenseID = " & lngRID
                    tsrec.Open(strSQL, tmpAdoCon, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)
                    If Not tsrec.EOF Then
                        lngBID = DataKonv.IkkeNullTall(tsrec.Fields("EmployeeLicenseID").Value)
                    End If
                    tsrec.Close()
                    tsrec = Nothing
                Else
                    lngBID = DataKonv.IkkeNullTall(tmpAdoRs2.Fields("acontobid").Value)
                End If
            Else
                lngBID = tmpAdoRs2.Fields("acontobidmatchamount").Value
            End If


        End If

        tmpAdoRs2.Close()
        tmpAdoRs2 = Nothing
        tmpAdoCon.Close()
        tmpAdoCon = Nothing
    End Sub

End Class
