' Stores payment files read by the auto reader and applies their payments to invoices, using ADO
' on the shared connection UpgradeSupport.AdoCon. AddNewFile, AddNewHeader and AddNewRecord write
' the file, its sections and its raw payment lines. RegisterPayments reads one file's lines back,
' finds the open Betaling invoice from each OCR reference, updates RestBel and Betalt, and adds
' Journal rows through AddToJournal. A partial payment can go on to MarkInvoiceAsLoss, which
' either closes the invoice or cancels it by reversing earlier Kode 3200 entries with
' pAterforJournal, logging each reversal in JrRestored. How OCRs are parsed and which queries run
' depend on the global OpusLang, and several lookups open their own connections outside the shared
' one.
Imports ADODB
Imports System.Windows.Forms
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

''' <summary>
''' The only instance state is the cached rejection DataSet. Everything else lives in the database
''' or in globals such as OpusLang, ActiveUserID and NumberOfWarnings, so one instance can serve
''' several files but keeps the rejection settings it saw on its first lookup.
''' </summary>
Public Class DBAutoRead

    Public Enum RallavikRoundingOffToNearest
        NoRounding = 0
        Cent5 = 1
        Cent10 = 2
        Cent50 = 3
        Penny1 = 4
    End Enum

    Public Enum TypeOfCoin
        RallavikCurrencyPound = 0
        RallavikCurrencyPence = 1
    End Enum

    ''' <summary>
    ''' These three calls act only on UpgradeSupport.AdoCon. Reads in FoundInPaymentTable,
    ''' FindFirstInvoiceInPaymentTable, FindCustomerProviderBusiness and IsRejectedPayment run on
    ''' separate connections. The JrRestored rows that pAterforJournal commits on its own connection
    ''' stay after a rollback here.
    ''' </summary>
    Public Sub BeginTransaction()
        UpgradeSupport.AdoCon.BeginTrans()
    End Sub

    Public Sub CommitTransaction()
        UpgradeSupport.AdoCon.CommitTrans()
    End Sub

    Public Sub RollBackTransaction()
        UpgradeSupport.AdoCon.RollbackTrans()
    End Sub

    ''' <summary>
    ''' Inserts one InvoicePaymentSection row under the given file and returns its identity through
    ''' lngHeaderIdentity, which callers then pass to AddNewRecord as InvoicePaymentSection_ID.
    ''' </summary>
    Public Sub AddNewHeader(ByVal lngFileIdentity As Integer, ByRef lngHeaderIdentity As Integer, ByVal FileSectionType As Short, ByVal AccountingID As String)

        Dim strSQL As String
        Dim rsData As Recordset

        ' Only AccountingID is text, and doubling its single quotes keeps the literal intact, so
        ' ab'c is sent as ab''c.
        strSQL = "INSERT INTO InvoicePaymentSection (InvoicePaymentFile_ID, FileSectionType, AccountingID) VALUES(" & lngFileIdentity & ", " & FileSectionType & ", '" & Replace(AccountingID, "'", "''") & "')"

        rsData = New Recordset
        UpgradeSupport.AdoCon.Execute(strSQL)

        ' @@IDENTITY is the last identity created on this connection, so this must run straight
        ' after the insert, before any other insert on UpgradeSupport.AdoCon.
        rsData = UpgradeSupport.AdoCon.Execute("SELECT @@IDENTITY")

        ' An empty result (both EOF and BOF) gives 0 as the header identity instead of raising an
        ' error.
        If Not (rsData.EOF And rsData.BOF) Then
            lngHeaderIdentity = rsData.Fields(0).Value
        Else
            lngHeaderIdentity = 0
        End If

        rsData.Close()

        rsData = Nothing

    End Sub

    ''' <summary>
    ''' Trims the value, returns DBNull when nothing is left, and otherwise cuts it to maxLength
    ''' characters. For example, '  abcdef ' with maxLength 3 gives 'abc'. A Nothing input trims to
    ''' an empty string and also gives DBNull.
    ''' </summary>
    Private Shared Function GetStringOrDbNull(ByVal field As String, ByVal maxLength As Integer) As Object
        field = Trim(field)

        If field.Length = 0 Then
            Return System.DBNull.Value
        Else
            If field.Length > maxLength Then
                field = field.Substring(0, maxLength)
            End If
            Return field
        End If
    End Function

    ''' <summary>
    ''' Inserts one raw payment line as an InvoicePaymentRecord under a section. Betaling_ID,
    ''' Journal_ID, AmountAgainstInvoice and AmountAgainstDeposit start as null. RegisterPayments
    ''' fills them when it matches the record, and takes the reference from RecordText through
    ''' GetOCR.
    ''' </summary>
    Public Sub AddNewRecord(ByVal InvoicePaymentSection_ID As Integer, ByVal OCR As String, ByVal Amount As Double, ByVal PayDate As Date, ByVal Success As Boolean, ByVal RecordText As String, ByVal CustomerInfo As String, ByVal CustomerName As String, ByVal CustomerAddress As String, ByVal CustomerPostalCode As String, ByVal CustomerCity As String, ByVal CustomerOrgNo As String, ByVal code As Short, ByVal rejectedPayment As Boolean)

        Dim strSQL As String

        ' Amount becomes text in the current culture and any comma becomes a point, so 1234,5
        ' reaches the SQL as 1234.5. CShort of a Boolean gives -1 for True and 0 for False, so
        ' Success and RejectedPayment are stored as -1 or 0.
        strSQL = "INSERT INTO InvoicePaymentRecord (InvoicePaymentSection_ID, Betaling_ID, Journal_ID, Amount, AmountAgainstInvoice, AmountAgainstDeposit, PayDate, Success, RecordText, CustomerInfo, CustomerName, CustomerAddress, CustomerPostalCode, CustomerCity, CustomerOrgNo, Code, RejectedPayment) VALUES(" & InvoicePaymentSection_ID & _
                ", null" & _
                ", null" & _
                ", " & Replace(Amount, ",", ".") & _
                ", null" & _
                ", null" & _
                 ", " & DataKonv.sqlDato(PayDate) & _
                ", " & CShort(Success) & _
                 ", '" & Replace(RecordText, "'", "''") & "'"

        ' Trim(...).Length is used as a condition, where any non-zero length counts as True, so a
        ' blank or whitespace-only customer field is stored as null. In the five name and address
        ' fields a single quote is replaced by ´ rather than doubled. RecordText and CustomerOrgNo
        ' keep their quotes doubled instead.
        If Trim(CustomerInfo).Length Then
            strSQL = strSQL & ", '" & Replace(CustomerInfo, "'", "´") & "'"
        Else
            strSQL = strSQL & ", null"
        End If

        If Trim(CustomerName).Length Then
            strSQL = strSQL & ", '" & Replace(CustomerName, "'", "´") & "'"
        Else
            strSQL = strSQL & ", null"
        End If

        If Trim(CustomerAddress).Length Then
            strSQL = strSQL & ", '" & Replace(CustomerAddress, "'", "´") & "'"
        Else
            strSQL = strSQL & ", null"
        End If

        If Trim(CustomerPostalCode).Length Then
            strSQL = strSQL & ", '" & Replace(CustomerPostalCode, "'", "´") & "'"
        Else
            strSQL = strSQL & ", null"
        End If

        If Trim(CustomerCity).Length Then
            strSQL = strSQL & ", '" & Replace(CustomerCity, "'", "´") & "'"
        Else
            strSQL = strSQL & ", null"
        End If

        If Trim(CustomerOrgNo).Length Then
            strSQL = strSQL & ", '" & Replace(CustomerOrgNo, "'", "''") & "'"
        Else
            strSQL = strSQL & ", null"
        End If

        ' code and rejectedPayment close the VALUES list. The column list of the INSERT must stay
        ' in the same order as the values appended in this method.
        strSQL = strSQL & ", " & code.ToString & ", " & CShort(rejectedPayment) & ")"

        UpgradeSupport.AdoCon.Execute(strSQL)

    End Sub

    ''' <summary>
    ''' Adds one Journal row and returns its new ID. It opens an updatable keyset on SELECT TOP 1 *
    ''' FROM Journal only to get a recordset to call AddNew on; the row it reads is left unchanged.
    ''' Callers pass the paid amount as a positive number and Hon stores its negation, so a payment
    ''' of 250 is written as -250. pAterforJournal's RestBel arithmetic depends on that sign.
    ''' </summary>
    Private Function AddToJournal(ByVal lngCodeY As Integer, ByVal lngKode As Integer, ByVal bFakturert As Boolean, ByVal lngBID As Integer, ByVal lngRID As Integer, ByVal PayDate As Date, ByVal dblAmount As Double, ByVal lngPID As Object, ByVal varFaktID As Object, ByVal strTextValue As String) As Integer

        Dim strSQL As String
        Dim rsData As Recordset
        Dim lngNewIdentity As Integer

        rsData = New Recordset

        strSQL = "SELECT TOP 1 * FROM Journal"

        rsData.Open(strSQL, UpgradeSupport.AdoCon, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)

        rsData.AddNew()

        rsData.Fields("Fakturert").Value = bFakturert
        rsData.Fields("BID").Value = lngBID
        rsData.Fields("RID").Value = lngRID
        ' Dato is the time of booking, while RefDato carries the payment date from the file. Every
        ' row added here starts with Status U.
        rsData.Fields("User_ID").Value = ActiveUserID
        rsData.Fields("Dato").Value = Now
        rsData.Fields("RefDato").Value = PayDate
        rsData.Fields("Hon").Value = dblAmount * -1
        rsData.Fields("Status").Value = "U"
        ' PID and FaktID are Object parameters so that callers can pass DBNull.Value.
        ' RegisterPayments does this for on-account rows that belong to no invoice.
        rsData.Fields("PID").Value = lngPID
        rsData.Fields("FaktID").Value = varFaktID

        rsData.Fields("Tekst").Value = strTextValue

        rsData.Fields("kode").Value = lngKode
        rsData.Fields("CodeY").Value = lngCodeY

        ' After Update the keyset cursor exposes the identity generated for the new row, which is
        ' then read back as ID.
        rsData.Update()

        lngNewIdentity = rsData.Fields("ID").Value

        rsData.Close()

        rsData = Nothing

        AddToJournal = lngNewIdentity

    End Function

    ''' <summary>
    ''' Looks for an unpaid, undeleted Betaling row whose OCR, No and NoX match the reference. On a
    ''' match it fills the ByRef outputs and returns True. Otherwise it returns False and leaves the
    ''' outputs as they were, apart from lngNo and intNoX, which GetInfoFromOCR may set. Reads go
    ''' through a second connection opened with the shared connection string and closed before the
    ''' function returns.
    ''' </summary>
    Private Function FoundInPaymentTable(ByRef strOCR As String, ByRef intNoX As Short, ByRef lngBetID As Integer, ByRef lngPID As Integer, ByRef lngBID As Integer, ByRef lngRID As Integer, ByRef dblBel As Double, ByRef intPL As Short, ByRef intPurreStatus As Short, ByRef lngNo As Long) As Boolean

        Dim rsData As Recordset
        Dim rsData1 As Recordset
        Dim AdoCon As Connection = Nothing
        AdoCon = New Connection
        AdoCon.ConnectionString = UpgradeSupport.AdoCon.ConnectionString
        AdoCon.Open()
        Dim strSQL As String
        Dim Str_Renamed As String
        Dim blnFound As Boolean

        ' No and NoX are taken from fixed positions in the OCR, chosen by OpusLang. A NoX of 0 is
        ' matched against a null NoX column.
        GetInfoFromOCR(strOCR, lngNo, intNoX)

        If intNoX = 0 Then
            strSQL = "SELECT ID, PID, BID, RID, RestBel, PL, PurreStatus FROM Betaling WHERE OCR = '" & Replace(strOCR, "'", "''") & "' AND [No] = " & lngNo & " AND [NoX] is null AND Slettet = 0 AND Betalt = 0"
        Else
            strSQL = "SELECT ID, PID, BID, RID, RestBel, PL, PurreStatus FROM Betaling WHERE OCR = '" & Replace(strOCR, "'", "''") & "' AND [No] = " & lngNo & " AND [NoX] = " & intNoX & " AND Slettet = 0 AND Betalt = 0"
        End If

        rsData = New Recordset

        rsData.Open(strSQL, AdoCon, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockReadOnly)

        If Not (rsData.EOF) Then
            ' RecordCount is reliable here because the cursor is static. Two or more matching rows
            ' count as no match, just as none does.
            If rsData.RecordCount = 1 Then

                ' Kunne + satt inn følgende sjekk for å unngå dobbel avregning i Pensjonsforsikring,
                ' Ref. Sak #566207.
                ' Statussjekk 'U' og 'N'
                If intNoX = 0 Then
                    ' When there is no sub number, the invoice is refused if some Journal row with
                    ' Kode 22000 already points, through RefTBID, at the invoice's own Kode 22000
                    ' row. Only an empty result lets blnFound become True.
                    rsData1 = New Recordset
                    Str_Renamed = "SELECT TOP 1 ID FROM Journal WHERE RefTBID = (SELECT ID From Journal Where FaktID = " & rsData.Fields("ID").Value & " AND Kode = 22000) AND Kode = 22000"
                    rsData1.Open(Str_Renamed, AdoCon, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)

                    If rsData1.EOF Then
                        blnFound = True
                    End If
                    rsData1.Close()
                    rsData1 = Nothing
                Else
                    blnFound = True
                End If

                If blnFound Then

                    FoundInPaymentTable = True
                    lngBetID = rsData.Fields("ID").Value
                    lngPID = rsData.Fields("PID").Value
                    lngBID = rsData.Fields("BID").Value
                    lngRID = rsData.Fields("RID").Value
                    dblBel = rsData.Fields("RestBel").Value

                    ' PL and PurreStatus may be null. The caller's values are then kept, and
                    ' RegisterPayments resets those to 0 before each lookup.
                    If Not IsDBNull(rsData.Fields("PL").Value) Then
                        intPL = rsData.Fields("PL").Value
                    End If

                    If Not IsDBNull(rsData.Fields("PurreStatus").Value) Then
                        intPurreStatus = rsData.Fields("PurreStatus").Value
                    End If

                End If

            End If

        End If

        rsData.Close()

        rsData = Nothing

        AdoCon.Close()
        AdoCon = Nothing

        Exit Function

    End Function

    ''' <summary>
    ''' Returns True only when exactly one Journal row with Kode 22000 exists for the invoice, and
    ''' passes its Status back through strStatus. RegisterPayments books against the invoice only
    ''' when this and the Betaling match are both True, and sets PL_Bet False when the Status is P.
    ''' </summary>
    Private Function FoundInJournalTable(ByVal lngBetID As Integer, ByRef strStatus As String) As Boolean

        Dim rsData As Recordset
        Dim strSQL As String

        strSQL = "SELECT Status FROM Journal WHERE Kode = 22000 AND FaktID = " & lngBetID

        rsData = New Recordset

        rsData.Open(strSQL, UpgradeSupport.AdoCon, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockReadOnly)

        If Not (rsData.EOF) Then
            If rsData.RecordCount = 1 Then
                FoundInJournalTable = True
                strStatus = rsData.Fields("Status").Value
            End If

        End If

        rsData.Close()

        rsData = Nothing

    End Function

    ''' <summary>
    ''' Returns the MD5 digest of the text as 32 lowercase hex characters, two per byte through the
    ''' x2 format. The text is encoded as ASCII first, which turns each character outside ASCII into
    ''' '?' before hashing.
    ''' </summary>
    Public Shared Function getMD5Hash(ByVal strToHash As String) As String

        Dim md5Obj As New System.Security.Cryptography.MD5CryptoServiceProvider
        Dim bytesToHash() As Byte = System.Text.Encoding.ASCII.GetBytes(strToHash)
        bytesToHash = md5Obj.ComputeHash(bytesToHash)
        Dim strMD5 As String = ""

        Dim b As Byte

        For Each b In bytesToHash
            strMD5 = strMD5 + b.ToString("x2")
        Next

        Return strMD5

    End Function


    ''' <summary>
    ''' Builds an SQL IN clause from the list: a leading space, then the items joined by commas, so
    ''' items 4, 7 and 9 give ' IN (4,7,9)'. Items are written with ToString and not quoted, so they
    ''' must be numeric. An empty list gives ' IN ()'.
    ''' </summary>
    Public Function BGMaxSections(ByVal sectionList As ArrayList) As String
        BGMaxSections = ""

        Dim strSecList As String = " IN ("
        Dim i As Integer = 0
        For i = 0 To sectionList.Count - 1

            strSecList = strSecList & sectionList(i).ToString
            If i <> sectionList.Count - 1 Then
                strSecList = strSecList & ","
            End If

        Next i

        strSecList = strSecList & ")"

        BGMaxSections = strSecList

    End Function
    ''' <summary>
    ''' Checks whether a payment file was read before and records it. A file counts as seen when a
    ''' row has the same FileNo, System and MD5 hash of the whole file text. Failing that, a
    ''' type-specific test on the file number and creation date decides. The return value reports
    ''' that match, and lngFileIdentity first receives the matching row's ID.
    ''' </summary>
    Public Function AddNewFile(ByRef lngFileIdentity As Integer, ByVal FileType As Short, ByVal FileNo As String, ByVal FileCreatedDate As Date, ByVal FileReadDate As Date, ByVal AccountID As String, ByVal fileStr As String, ByVal sectionList As ArrayList) As Boolean
        Dim strSQL As String
        Dim rsFound As Recordset
        ' Check to see if this file has already been read. If so, do not read it again.

        Dim strMD5Hash As String = getMD5Hash(fileStr)

        Dim rsData As Recordset
        rsData = New Recordset

        Dim blnFound As Boolean

        ' The hash holds only hex characters and needs no quote handling; FileNo gets its single
        ' quotes doubled.
        strSQL = "SELECT InvoicePaymentFileID FROM InvoicePaymentFile WHERE FileNo = '" & Replace(FileNo, "'", "''") & "' AND System = " & FileType & " AND md5Hash='" & strMD5Hash & "'"

        rsFound = New Recordset

        rsFound.Open(strSQL, UpgradeSupport.AdoCon, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)

        If Not rsFound.EOF Then

            lngFileIdentity = IkkeNullInteger(rsFound.Fields(0).Value)
            blnFound = True

        Else

            blnFound = False

        End If

        If Not blnFound Then
            rsFound.Close()
            ' Without a hash match, each file type has its own fallback test, and strSQL is
            ' rebuilt for each type.
            Select Case FileType


                ' Types 7 and 8 compare FileNo without its last five characters, so a 12-character
                ' number is matched on its first 7, and pass the creation time as hh:mm. A FileNo
                ' shorter than five characters gives Mid a negative length, and Mid throws.
                Case 7
                    If Not blnFound Then
                        strSQL = "SELECT InvoicePaymentFileID, AccountingID FROM InvoicePaymentFile Join InvoicePaymentSection On InvoicePaymentFile.InvoicePaymentFileID = InvoicePaymentSection.InvoicePaymentFile_ID WHERE FileNo = '" & Replace(Mid(FileNo, 1, Len(FileNo) - 5), "'", "''") & "' AND System = " & FileType & " AND FileCreatedDate = " & sqlDato(FileCreatedDate, False, VB6.Format(FileCreatedDate, "hh:mm"))

                        rsFound = New Recordset

                        rsFound.Open(strSQL, UpgradeSupport.AdoCon, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)

                        If Not rsFound.EOF Then

                            ' Only the first joined section is checked. If its AccountingID
                            ' differs from AccountID, the file counts as new even when another
                            ' section of that file would match.
                            If AccountID = IkkeNull(rsFound.Fields(1).Value) Then
                                lngFileIdentity = IkkeNullInteger(rsFound.Fields(0).Value)
                                blnFound = True
                            Else
                                blnFound = False
                            End If

                        Else

                            blnFound = False

                        End If

                    End If


                Case 8
                    If Not blnFound Then

                        strSQL = "SELECT InvoicePaymentFileID, AccountingID FROM InvoicePaymentFile Join InvoicePaymentSection On InvoicePaymentFile.InvoicePaymentFileID = InvoicePaymentSection.InvoicePaymentFile_ID WHERE FileNo = '" & Replace(Mid(FileNo, 1, Len(FileNo) - 5), "'", "''") & "' AND System = " & FileType & " AND FileCreatedDate = " & sqlDato(FileCreatedDate, False, VB6.Format(FileCreatedDate, "hh:mm"))

                        rsFound = New Recordset

                        rsFound.Open(strSQL, UpgradeSupport.AdoCon, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)

                        If Not rsFound.EOF Then

                            If AccountID = IkkeNull(rsFound.Fields(1).Value) Then
                                lngFileIdentity = IkkeNullInteger(rsFound.Fields(0).Value)
                                blnFound = True
                            Else
                                blnFound = False
                            End If

                        Else

                            blnFound = False

                        End If

                    End If


                Case Else

                Select FileType
                    ' Types 1, 4, 5 and 6 pass an empty time string for the creation date. Types 2
                    ' and 3 pass the time as hh:mm.
                    Case 1, 4, 5, 6
                        strSQL = "SELECT InvoicePaymentFileID FROM InvoicePaymentFile WHERE FileNo = '" & Replace(FileNo, "'", "''") & "' AND System = " & FileType & " AND FileCreatedDate = " & sqlDato(FileCreatedDate, False, "")
                    Case 2, 3
                        strSQL = "SELECT InvoicePaymentFileID FROM InvoicePaymentFile WHERE FileNo = '" & Replace(FileNo, "'", "''") & "' AND System = " & FileType & " AND FileCreatedDate = " & sqlDato(FileCreatedDate, False, VB6.Format(FileCreatedDate, "hh:mm"))

                End Select

                rsFound = New Recordset

                rsFound.Open(strSQL, UpgradeSupport.AdoCon, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)

                If Not rsFound.EOF Then

                    lngFileIdentity = IkkeNullInteger(rsFound.Fields(0).Value)
                    blnFound = True

                Else

                    blnFound = False

                End If
            End Select
        End If

        ' Closing rsFound is wrapped so that an error there does not stop the insert below.
        Try

            rsFound.Close()

            rsFound = Nothing

        Catch ex As Exception

        End Try

        ' This insert runs whenever FileNo is non-empty, whether or not a match was found above.
        ' lngFileIdentity is then replaced by the new row's identity, and only the return value
        ' still reports the earlier match.
        If Not String.IsNullOrEmpty(FileNo) Then

            Select Case FileType
                Case 1, 4, 5, 6
                    ' Types 1, 4, 5 and 6 pass an empty time string for the creation date, and all
                    ' other types pass hh:mm:ss. FileReadDate always gets an empty time string.
                    strSQL = "INSERT INTO InvoicePaymentFile (System, FileNo, FileCreatedDate, FileReadDate, md5Hash) VALUES(" & FileType & ", '" & Replace(FileNo, "'", "''") & "', " & sqlDato(FileCreatedDate, False, "") & ", " & sqlDato(FileReadDate, False, "") & ", '" & strMD5Hash & "')"
                Case Else
                    strSQL = "INSERT INTO InvoicePaymentFile (System, FileNo, FileCreatedDate, FileReadDate, md5Hash) VALUES(" & FileType & ", '" & Replace(FileNo, "'", "''") & "', " & sqlDato(FileCreatedDate, False, VB6.Format(FileCreatedDate, "hh:mm:ss")) & ", " & sqlDato(FileReadDate, False, "") & ", '" & strMD5Hash & "')"

            End Select

            rsData = New Recordset
            UpgradeSupport.AdoCon.Execute(strSQL)

            ' As in AddNewHeader, the identity is read straight after the insert on the same
            ' connection, and an empty result gives 0.
            rsData = UpgradeSupport.AdoCon.Execute("SELECT @@IDENTITY")

            If Not (rsData.EOF And rsData.BOF) Then
                lngFileIdentity = rsData.Fields(0).Value
            Else
                lngFileIdentity = 0
            End If

            rsData.Close()

            rsData = Nothing

        End If

        AddNewFile = blnFound

    End Function

    ''' <summary>
    ''' Fills lngNo and intNoX from fixed positions of the OCR, chosen by OpusLang. For other
    ''' OpusLang values both keep the caller's values. Val gives 0 for text that does not start
    ''' with digits.
    ''' </summary>
    Private Sub GetInfoFromOCR(ByVal strOCR As String, ByRef lngNo As Integer, ByRef intNoX As Short)

        Select Case OpusLang

            Case 0
                ' Case 0 reads the last 13 characters of the OCR. The offset skips any characters
                ' in front of them, so No is the 7 characters starting at position 3 of that tail
                ' and NoX is the 2 characters after it. Example: for the 15-character
                ' 123456789012345 the offset is 2, No is 5678901 and NoX is 23. An OCR shorter
                ' than 13 characters gives 0 for both.
                If strOCR.Length < 13 Then
                    lngNo = 0
                    intNoX = 0
                Else
                    Dim length As Integer = strOCR.Length - 13
                    'TrueOCRWithCheckDigits + strTextID + strFileID + strAccountNo = 13 digits, 26.11.2007
                    'TrueOCR is 8 or 9 digits. Customer is 6 digits and NoX: 2 digits
                    lngNo = Val(Mid(strOCR, 3 + length, 7))
                    intNoX = Val(Mid(strOCR, 10 + length, 2))
                End If
            Case 1
                ' Case 1 counts from the end: No is the 7 characters starting 11 from the end, and
                ' NoX is the 2 characters starting 4 from the end. Example: 1234567890123 gives No
                ' 3456789, and NoX 1 from the text 01.
                lngNo = Val(Left(Right(strOCR, 11), 7))
                intNoX = Val(Left(Right(strOCR, 4), 2))
            Case 2
                ' Cases 2 and 3 use fixed positions from the start. Positions past the end give
                ' empty text, which Val turns into 0. Example for case 2: 1234567890123456 gives
                ' No 6789012 and NoX 34.
                lngNo = Val(Mid(strOCR, 6, 7))
                intNoX = Val(Mid(strOCR, 13, 2))
            Case 3
                lngNo = Val(Mid(strOCR, 10, 7))
                intNoX = Val(Mid(strOCR, 17, 2))
        End Select

        Exit Sub

    End Sub

    ''' <summary>
    ''' Returns open invoices that have an OCR and RestBel &gt; 0, newest Dato first, as a
    ''' disconnected recordset; intTop 0 means no limit. OpusLang 1 and 2 exclude Type 1, and 2
    ''' also filters on Konto. No query is built for other OpusLang values.
    ''' </summary>
    Public Function GetRecordForOutputToFile(ByVal lngCreditorNr As Integer, ByVal intTop As Short) As Recordset

        ' Any failure goes to ErrorHandler, which shows a message box and returns Nothing. That
        ' includes opening an empty query when OpusLang is not 0, 1 or 2.
        On Error GoTo ErrorHandler

        Dim rsOutputToFile As Recordset
        rsOutputToFile = New Recordset
        Dim strSQL As String

        ' 3 is adUseClient, which is needed so the recordset can be disconnected and cloned below.
        rsOutputToFile.CursorLocation = 3

        Select Case OpusLang

            Case 0

                If intTop = 0 Then
                    ' Within each case the two queries differ only in TOP, so a change to the
                    ' filter has to be made in all six strings.
                    strSQL = "SELECT OCR, RestBel FROM (Betaling AS B LEFT JOIN Company AS C  ON B.RID = C.ID) LEFT JOIN Pasient AS P ON C.IDArkiv = P.ID WHERE Slettet = 0 AND Betalt = 0 AND RestBel > 0 AND OCR is not null ORDER BY Dato DESC"
                Else
                    strSQL = "SELECT Top " & intTop & " OCR, RestBel FROM (Betaling AS B LEFT JOIN Company AS C ON B.RID = C.ID) LEFT JOIN Pasient AS P ON C.IDArkiv = P.ID WHERE Slettet = 0 AND Betalt = 0 AND RestBel > 0 AND OCR is not null ORDER BY Dato DESC"
                End If

            Case 1

                If intTop = 0 Then
                    strSQL = "SELECT OCR, RestBel FROM (Betaling AS B LEFT JOIN Company AS C  ON B.RID = C.ID) LEFT JOIN Pasient AS P ON C.IDArkiv = P.ID WHERE Slettet = 0 AND Betalt = 0 AND RestBel > 0 AND Type <> 1 AND OCR is not null ORDER BY Dato DESC"
                Else
                    strSQL = "SELECT Top " & intTop & " OCR, RestBel FROM (Betaling AS B LEFT JOIN Company AS C ON B.RID = C.ID) LEFT JOIN Pasient AS P ON C.IDArkiv = P.ID WHERE Slettet = 0 AND Betalt = 0 AND RestBel > 0 AND Type <> 1 AND OCR is not null ORDER BY Dato DESC"
                End If

            Case 2

                If intTop = 0 Then
                    ' Case 2 compares Konto with the creditor number written as a quoted string.
                    strSQL = "SELECT OCR, RestBel FROM (Betaling AS B LEFT JOIN Company AS C  ON B.RID = C.ID) LEFT JOIN Pasient AS P ON C.IDArkiv = P.ID WHERE Konto = '" & lngCreditorNr & "' AND Slettet = 0 AND Betalt = 0 AND RestBel > 0 AND Type <> 1 AND OCR is not null ORDER BY Dato DESC"
                Else
                    strSQL = "SELECT Top " & intTop & " OCR, RestBel FROM (Betaling AS B LEFT JOIN Company AS C ON B.RID = C.ID) LEFT JOIN Pasient AS P ON C.IDArkiv = P.ID WHERE Konto = '" & lngCreditorNr & "' AND Slettet = 0 AND Betalt = 0 AND RestBel > 0 AND Type <> 1 AND OCR is not null ORDER BY Dato DESC"
                End If

        End Select

        rsOutputToFile.Open(strSQL, UpgradeSupport.AdoCon, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockBatchOptimistic)
        'Trick to get a client side cursor
        Dim RsDisc As Recordset

        ' Clearing ActiveConnection disconnects the client-side rows. The clone keeps them after
        ' the original is closed, so the caller gets a recordset with no link to
        ' UpgradeSupport.AdoCon.
        rsOutputToFile.ActiveConnection = Nothing
        RsDisc = rsOutputToFile.Clone
        rsOutputToFile.Close()
        rsOutputToFile = Nothing
        Return RsDisc

ErrorHandler:
        If rsOutputToFile.State <> ADODB.ObjectStateEnum.adStateClosed Then rsOutputToFile.Close()
        rsOutputToFile = Nothing
        MsgBox(Err.Number & " " & Err.Description & " AutoReader: DBAutoRead: GetRecordForOutputToFile")
        Return rsOutputToFile

    End Function

    ''' <summary>
    ''' Decides whether the rest of an invoice is small enough to write off, and returns False when
    ''' dblRestBel is zero or below. Otherwise it walks the Kode 3200 Journal rows for the customer
    ''' and invoice, newest first, and adds each non-null Hon to a running total. It returns True if
    ''' at some step dblRestBel lies between that total and the total plus LossAmount for the
    ''' provider. With no such rows the test is dblRestBel &lt;= LossAmount.
    ''' </summary>
    Private Function OKToMarkAsLoss(ByVal lngPID As Integer, ByVal lngFaktID As Integer, ByVal dblRestBel As Double, ByVal lngRID As Integer)

        Dim dblAmountPaid As Double

        If dblRestBel <= 0 Then
            OKToMarkAsLoss = False
        Else
            OKToMarkAsLoss = False
            Try
                Dim rsData As New Recordset
                rsData.Open("SELECT Hon FROM Journal WHERE Kode = 3200 AND PID = " & lngPID & " AND FaktID = " & lngFaktID & " ORDER BY Dato DESC, ID DESC", UpgradeSupport.AdoCon, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)
                If Not rsData.EOF Then
                    Do While Not rsData.EOF
                        If Not IsDBNull(rsData.Fields("Hon").Value) Then dblAmountPaid += rsData.Fields("Hon").Value
                        ' Once True, the result is never reset. Example with no MinLoss, so a
                        ' limit of 0.99: RestBel 0.5 with rows of Hon 0.2 then 0.4 gives a first
                        ' total of 0.2. 0.5 lies between 0.2 and 1.19, so the result is True.
                        ' LossAmount runs one query per row.
                        If dblRestBel >= dblAmountPaid And dblRestBel <= (dblAmountPaid + LossAmount(lngRID)) Then
                            OKToMarkAsLoss = True
                        End If
                        rsData.MoveNext()
                    Loop
                Else
                    If dblRestBel <= LossAmount(lngRID) Then
                        OKToMarkAsLoss = True
                    End If

                End If
                rsData.Close()
                rsData = Nothing
            Catch ex As Exception
                MsgBox(Err.Number & " " & Err.Description & " AutoReader: DBAutoRead: OKToMarkAsLoss")
            End Try
        End If

    End Function
    ''' <summary>
    ''' Reads MinLoss of the business whose BusinessLicenseID equals the given ID; callers pass RID.
    ''' A missing row, a null MinLoss or any error gives the fixed 0.99. The Finally block closes
    ''' the recordset also when the method returns from inside Try.
    ''' </summary>
    Private Function LossAmount(ByVal accountingId As Integer) As Double
        Dim rsLoss As Recordset
        Try
            rsLoss = New Recordset
            rsLoss.Open("SELECT MinLoss FROM Business WHERE BusinessLicenseID = " & accountingId, UpgradeSupport.AdoCon, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)
            If Not rsLoss.EOF Then
                If Not IsDBNull(rsLoss.Fields("MinLoss").Value) Then
                    Return CDbl(rsLoss.Fields("MinLoss").Value)
                End If
            End If

        Catch ex As Exception
            MsgBox(Err.Number & " " & Err.Description & " AutoReader: DBAutoRead: LossAmount")
        Finally
            If rsLoss IsNot Nothing Then
                rsLoss.Close()
            End If
        End Try
        Return 0.99
    End Function

    ''' <summary>
    ''' Builds the start of a Journal text from resource strings: resource 10046, then one of three
    ''' resources chosen by payment type, ending in a space so the caller can append the reference.
    ''' Code 2300 uses resources 10047 to 10049 and every other code uses 10034 to 10036. A payment
    ''' type outside the three cases leaves only resource 10046.
    ''' </summary>
    Private Function GetRecordText(ByVal objPayment As PaymentType, ByVal code As Integer) As String

        GetRecordText = LoadResString(10046)

        Select Case code

            'Aa-konto
            Case 2300

                Select Case objPayment
                    Case PaymentType.opFull
                        GetRecordText = GetRecordText & " " & LoadResString(10048) & " "
                    Case PaymentType.opPartial
                        GetRecordText = GetRecordText & " " & LoadResString(10049) & " "
                    Case PaymentType.opAKonto
                        GetRecordText = GetRecordText & " " & LoadResString(10047) & " "
                End Select
            Case Else

                Select Case objPayment
                    Case PaymentType.opFull
                        GetRecordText = GetRecordText & " " & LoadResString(10035) & " "
                    Case PaymentType.opPartial
                        GetRecordText = GetRecordText & " " & LoadResString(10036) & " "
                    Case PaymentType.opAKonto
                        GetRecordText = GetRecordText & " " & LoadResString(10034) & " "
                End Select
        End Select

    End Function

    ''' <summary>
    ''' Writes off the rest of a partly paid invoice when OKToMarkAsLoss allows it, and does nothing
    ''' otherwise. An invoice with a sub number (NoX above 0) and a non-zero PL goes to
    ''' MarkInvoiceAsCanceled. Every other invoice is set paid with RestBel 0 and gets a Kode 2400
    ''' Journal row for dblBel, dated now.
    ''' </summary>
    Private Sub MarkInvoiceAsLoss(ByVal intNoX As Short, ByVal intPL As Short, ByVal lngPID As Integer, ByVal lngBetID As Integer, ByVal dblBel As Double, ByVal lngRID As Integer, ByVal strTextTemp As String, ByVal bFakturert As Boolean, ByVal lngBID As Integer, ByVal lngInvoicePaymentRecordID As Integer)

        Dim strSQL As String
        Dim strTextValue As String
        Dim lngNewJournalIdentity As Integer
        Dim blnDividePayment As Boolean

        If OKToMarkAsLoss(lngPID, lngBetID, dblBel, lngRID) Then

            If intNoX > 0 Then

                If intPL <> 0 Then
                    blnDividePayment = True
                End If

            End If

            If blnDividePayment Then

                MarkInvoiceAsCanceled(lngPID, lngBetID, strTextTemp, bFakturert, lngBID, lngRID, dblBel, lngBetID, lngInvoicePaymentRecordID, intNoX, intPL)

            Else
                strSQL = "UPDATE BETALING SET RestBel = 0, Betalt = " & CInt(True) & " WHERE ID = " & lngBetID
                UpgradeSupport.AdoCon.Execute(strSQL)

                strTextValue = LoadResString(10046) & " " & LoadResString(10051) & ": " & strTextTemp

                ' AddToJournal negates the amount, so a remaining 40 is booked as Hon -40 with
                ' CodeY 0. This branch is reached only when NoX is 0 or PL is 0, so
                ' CanDividePayment returns True whenever the new journal ID is non-zero.
                lngNewJournalIdentity = AddToJournal(0, 2400, bFakturert, lngBID, lngRID, Now, dblBel, lngPID, lngBetID, strTextValue)

                If CanDividePayment(lngNewJournalIdentity, intNoX, intPL) Then
                    DividePayment(lngNewJournalIdentity, dblBel * -1, 2400, lngNewJournalIdentity, lngBetID, 0, 0, False)
                End If
            End If

        End If

    End Sub

    ''' <summary>
    ''' Cancels an invoice by reversing its earlier Kode 3200 Journal rows, newest first, through
    ''' pAterforJournal. It then marks the invoice paid with RestBel 0 and adds a Kode 2400 row with
    ''' amount 0 and a text built from resources. Rows already listed in JrRestored, whether as
    ''' original or as reversal, are skipped. When called from MarkInvoiceAsLoss, lngFaktID and
    ''' lngBetID hold the same invoice ID.
    ''' </summary>
    Private Sub MarkInvoiceAsCanceled(ByVal lngPID As Integer, ByVal lngFaktID As Integer, ByVal strTextTemp As String, ByVal bFakturert As Boolean, ByVal lngBID As Integer, ByVal lngRID As Integer, ByVal dblBel As Double, ByVal lngBetID As Integer, ByVal lngInvoicePaymentRecordID As Integer, ByVal intNoX As Integer, ByVal intPL As Short)

        Dim strSQL As String = "SELECT ID, Hon FROM Journal WHERE PID = " & lngPID & " AND FaktID = " & lngFaktID & " AND Kode = 3200 ORDER BY Dato DESC"
        Dim rsData As Recordset
        rsData = New Recordset
        rsData.Open(strSQL, UpgradeSupport.AdoCon, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
        Dim lngNewJournalIdentity As Integer
        Dim dblIsPaid As Double


        If Not (rsData.EOF) Then

            '--- Beløpet som skal betales for PayBet
            While Not rsData.EOF

                '--- Det som er betalt i forhold til PayBet
                If dblIsPaid < dblBel Then
                    ' A row is reversed only while the reversed total is below dblBel and the
                    ' row's own Hon is at most dblBel. Example with dblBel 300 and rows of 100,
                    ' 250 and 50: 100 is reversed for a total of 100, and 250 is reversed for a
                    ' total of 350. 50 is then skipped because 350 is not below 300.
                    If IkkeNullTall(rsData.Fields("Hon").Value) <= dblBel Then
                        Dim _lngJournalID As Integer = rsData.Fields("ID").Value
                        Dim AdoCon As Connection = Nothing
                        ' Passing Nothing makes RolledBackRecord use the shared connection.
                        If Not RolledBackRecord(_lngJournalID, AdoCon) Then
                            Dim passRestoreJournalID As Integer = rsData.Fields("ID").Value
                            pAterforJournal(passRestoreJournalID, lngInvoicePaymentRecordID)
                            dblIsPaid += IkkeNullTall(rsData.Fields("Hon").Value)
                        End If

                    End If

                End If

                rsData.MoveNext()

            End While
        End If
        rsData.Close()

        ' The paid flag is written after the reversals have updated the same Betaling row, so
        ' RestBel ends at 0 whatever the reversals restored.
        strSQL = "Update betaling set Betalt = 1,RestBel = 0 where ID = " & lngFaktID
        sqlExecute(strSQL, 0, True)

        strTextTemp = LoadResString(10103) & " - " & LoadResString(10104) & " " & strTextTemp & ". " & LoadResString(10105) & ": " & LoadResString(10046)
        lngNewJournalIdentity = AddToJournal(0, 2400, bFakturert, lngBID, lngRID, Now, 0, lngPID, lngBetID, strTextTemp)

        ' From MarkInvoiceAsLoss this method is reached only with NoX above 0 and a non-zero PL.
        ' CanDividePayment returns False for that case, so DividePayment is not called on that
        ' path.
        If CanDividePayment(lngNewJournalIdentity, intNoX, intPL) Then
            DividePayment(lngNewJournalIdentity, dblBel * -1, 2400, lngNewJournalIdentity, lngBetID, 0, 0, False)
        End If
    End Sub

    ''' <summary>
    ''' Returns True when JrRestored has a row in which the journal ID appears as JrOrg_ID or as
    ''' JrRestored_ID, so both an original entry and its reversal count as rolled back. The result
    ''' of sqlGet is handled as text, and an empty string or 0 means no row.
    ''' </summary>
    Public Function RolledBackRecord(ByVal lngJRID As Integer, Optional ByRef tmpAdoCon As Connection = Nothing) As Boolean
        Dim lngJrOrg_ID As String

        ' A missing or Nothing connection falls back to the shared UpgradeSupport.AdoCon, and the
        ' ByRef argument is left pointing at it.
        If Not IsReference(tmpAdoCon) Or tmpAdoCon Is Nothing Then tmpAdoCon = UpgradeSupport.AdoCon
        lngJrOrg_ID = sqlGet("SELECT * FROM JrRestored WHERE " & lngJRID & " IN(JrOrg_ID, JrRestored_ID)", False, tmpAdoCon)

        If lngJrOrg_ID = "" Or lngJrOrg_ID = "0" Then
            RolledBackRecord = False
        Else
            RolledBackRecord = True
        End If

    End Function

    ''' <summary>
    ''' Reverses one Journal row. Where the kode calls for it, it restores the linked invoice's
    ''' RestBel, Betalt and reminder state. It rewrites the original row's kode, OrgKode and Tekst,
    ''' adds a counter row with the amounts negated, and records the pair in JrRestored linked to
    ''' the payment record. Nothing happens when the ID is not found.
    ''' </summary>
    Public Sub pAterforJournal(ByVal lngJRID As Integer, ByVal lngInvoicePaymentRecordID As Integer)

        Dim strText As String
        Dim Org_kode As Integer
        Dim rsJournal As Recordset
        Dim rsData As Recordset
        Dim strSQL As String
        Dim rsBetaling As Recordset
        Dim strTekst As String
        Dim strUtskTekst As String
        Dim varFaktID As Integer
        Dim dblHon As Double

        ' Every failing statement below is skipped and execution goes on with the next one, so no
        ' error reaches the caller.
        On Error Resume Next

        strSQL = "SELECT * FROM Journal WHERE ID = " & lngJRID

        rsJournal = New Recordset
        rsJournal.Open(strSQL, UpgradeSupport.AdoCon, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)

        If Not rsJournal.EOF Then

            Dim bFakturert As Boolean = False
            ' rsData opens the same row again with the same SQL and is the copy that gets changed.
            ' rsJournal is read only for its Tekst, when the original row's new text is built
            ' before rsData is updated.
            rsData = New Recordset

            rsData.Open(strSQL, UpgradeSupport.AdoCon, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)

            If Not rsData.EOF Then

                ' Tekst and UtskTekst are saved before the row is rewritten. Both go into the
                ' reversal's texts, and Tekst also goes into the JrRestored row.
                strTekst = DataKonv.IkkeNull(rsData.Fields("Tekst").Value)

                If IsDBNull(rsData.Fields("UtskTekst").Value) Then
                    strUtskTekst = rsData.Fields("Tekst").Value
                Else
                    strUtskTekst = DataKonv.IkkeNull(rsData.Fields("UtskTekst"))
                End If

                ' Org_kode keeps the kode as read, because the kode field itself may be rewritten
                ' to 24100 further down.
                Org_kode = DataKonv.IkkeNullTall(rsData.Fields("kode").Value)
                varFaktID = DataKonv.IkkeNullTall(rsData.Fields("FaktID").Value)
                dblHon = DataKonv.IkkeNullTall(rsData.Fields("Hon").Value)

                If rsData.Fields("kode").Value = 3200 And Not IsDBNull(rsData.Fields("FaktID").Value) Then

                    rsBetaling = New Recordset

                    ' A Kode 3200 entry tied to an invoice has its effect on that Betaling row
                    ' undone: one reminder step is taken back and the amount is added back to
                    ' RestBel.
                    rsBetaling.Open("SELECT Forfall, PurreStatus, RestBel, Betalt, Bel, NestePurring, Purr1Dto, Purr2Dto, Purr3Dto FROM Betaling WHERE ID = " & rsData.Fields("FaktID").Value, UpgradeSupport.AdoCon, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)

                    Dim dgForfallTilPurr1, dgDaysReminder, dgPurr1TilPurr2, dgPurr2TilInkasso As Short

                    If Not rsBetaling.EOF Then
                        If rsBetaling.Fields("PurreStatus").Value <> 0 Then bFakturert = True
                        If rsData.Fields("kode").Value = 3200 Then
                            If rsBetaling.Fields("PurreStatus").Value > 0 Then
                                rsBetaling.Fields("PurreStatus").Value = rsBetaling.Fields("PurreStatus").Value - 1
                            End If
                            If rsBetaling.Fields("Bel").Value >= 0 Then

                                ' When Hon is negative, as AddToJournal stores payments, RestBel -
                                ' Hon adds the payment back. Example: Bel 500, RestBel 0 and Hon
                                ' -200 give RestBel 200 and Betalt 0. For a credit invoice (Bel
                                ' below 0) the test is reversed: RestBel changes only while it is
                                ' at most Hon, and Betalt is reset when the result is 0 or more.
                                If rsBetaling.Fields("RestBel").Value >= rsData.Fields("Hon").Value Then
                                    rsBetaling.Fields("RestBel").Value = rsBetaling.Fields("RestBel").Value - rsData.Fields("Hon").Value
                                End If
                                If rsBetaling.Fields("RestBel").Value > 0 Then
                                    rsBetaling.Fields("Betalt").Value = 0
                                End If
                            Else
                                If rsBetaling.Fields("RestBel").Value <= rsData.Fields("Hon").Value Then
                                    rsBetaling.Fields("RestBel").Value = rsBetaling.Fields("RestBel").Value - rsData.Fields("Hon").Value
                                End If
                                If rsBetaling.Fields("RestBel").Value >= 0 Then
                                    rsBetaling.Fields("Betalt").Value = 0
                                End If
                            End If

                            ' The day counts come from the provider's Company row, with 7, 10, 7
                            ' and 7 as fallbacks.
                            GetProviderEconomicSettings(rsData.Fields("RID").Value, dgForfallTilPurr1, dgDaysReminder, dgPurr1TilPurr2, dgPurr2TilInkasso)

                            ' The switch uses PurreStatus after the decrement, so the step just
                            ' undone has its date cleared and NestePurring is planned again from
                            ' the step before. Example with default settings: going back from
                            ' status 2 to 1 clears Purr2Dto and sets NestePurring to 10 + 7 = 17
                            ' days after Purr1Dto.
                            Select Case rsBetaling.Fields("PurreStatus").Value

                                Case 0

                                    rsBetaling.Fields("Purr1Dto").Value = System.DBNull.Value
                                    rsBetaling.Fields("NestePurring").Value = VB6.Format(DateAdd(DateInterval.Day, dgForfallTilPurr1, CDate(rsBetaling.Fields("Forfall").Value)), "Short date")

                                Case 1

                                    rsBetaling.Fields("Purr2Dto").Value = System.DBNull.Value
                                    rsBetaling.Fields("NestePurring").Value = VB6.Format(DateAdd(DateInterval.Day, dgDaysReminder + dgPurr1TilPurr2, CDate(rsBetaling.Fields("Purr1Dto").Value)), "Short date")

                                Case 2

                                    rsBetaling.Fields("Purr3Dto").Value = System.DBNull.Value
                                    rsBetaling.Fields("NestePurring").Value = VB6.Format(DateAdd(DateInterval.Day, dgPurr2TilInkasso + dgDaysReminder, CDate(rsBetaling.Fields("Purr2Dto").Value)), "Short date")

                            End Select
                            ' For a reversed Kode 3200 invoice entry, bFakturert ends True unless
                            ' NoX is above 0 and PL is True. This value becomes the reversal row's
                            ' Fakturert.
                            bFakturert = True

                            Dim rsSub As Recordset
                            rsSub = New Recordset
                            rsSub.Open("SELECT NoX, PL FROM Betaling WHERE ID = " & rsData.Fields("FaktID").Value, UpgradeSupport.AdoCon, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
                            If Not rsSub.EOF Then
                                If IkkeNullTall(rsSub.Fields("NoX").Value) > 0 Then
                                    If rsSub.Fields("PL").Value = True Then
                                        bFakturert = False
                                    End If
                                End If
                            End If
                            rsSub.Close()
                            rsSub = Nothing

                        End If

                        ' One Update saves PurreStatus, RestBel, Betalt and the reminder fields
                        ' together.
                        rsBetaling.Update()
                    End If

                    rsBetaling.Close()

                    rsBetaling = Nothing

                End If

                ' Under OpusLang 0, Kode 32000 or 32001 restores the invoice balance the same
                ' way. Without an invoice, the original entry is marked Fakturert instead.
                If OpusLang = 0 And (Org_kode = 32001 Or Org_kode = 32000) Then

                    If varFaktID > 0 Then

                        rsBetaling = New Recordset

                        rsBetaling.Open("SELECT Bel, RestBel, Betalt FROM Betaling WHERE ID = " & rsData.Fields("FaktID").Value, UpgradeSupport.AdoCon, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)

                        If Not rsBetaling.EOF Then

                            If rsBetaling.Fields("Bel").Value >= 0 Then
                                If rsBetaling.Fields("RestBel").Value >= rsData.Fields("Hon").Value Then
                                    rsBetaling.Fields("RestBel").Value = rsBetaling.Fields("RestBel").Value - rsData.Fields("Hon").Value
                                End If
                                If rsBetaling.Fields("RestBel").Value > 0 Then
                                    rsBetaling.Fields("Betalt").Value = 0
                                End If
                                rsBetaling.Update()
                            Else
                                If rsBetaling.Fields("RestBel").Value <= rsData.Fields("Hon").Value Then
                                    rsBetaling.Fields("RestBel").Value = rsBetaling.Fields("RestBel").Value - rsData.Fields("Hon").Value
                                End If
                                If rsBetaling.Fields("RestBel").Value >= 0 Then
                                    rsBetaling.Fields("Betalt").Value = 0
                                End If
                                rsBetaling.Update()
                            End If
                        End If

                        rsBetaling.Close()

                        rsBetaling = Nothing

                    Else

                        rsData.Fields("Fakturert").Value = True

                    End If

                End If


                ' Codes 27500, 2500, 3200, 2600 and 25200 keep their kode on the original row.
                ' Every other kode is rewritten to 24100, and its old value is kept in OrgKode.
                Select Case rsData.Fields("kode").Value

                    Case 27500, 2500, 3200, 2600, 25200

                    Case Else

                        rsData.Fields("kode").Value = 24100

                End Select

                ' Puts 32000 and 32001 back under OpusLang 0 after the mapping above.
                If OpusLang = 0 And (Org_kode = 32001 Or Org_kode = 32000) Then

                    rsData.Fields("kode").Value = Org_kode

                End If
                rsData.Fields("OrgKode").Value = Org_kode

                ' The original row's Tekst gets a prefix from resources 10102 and 10046 with
                ' today's date, followed by its old text.
                rsData.Fields("Tekst").Value = LoadResString(10102) & " " & Today & " " & LoadResString(10046) & ": " & rsJournal.Fields("Tekst").Value


                rsData.Update()

                Dim rsData2 As New Recordset
                ' WHERE 0 = 1 returns no rows but still gives an updatable recordset with
                ' Journal's columns to call AddNew on.
                rsData2.Open("SELECT * FROM Journal WHERE 0 = 1", UpgradeSupport.AdoCon, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
                rsData2.AddNew()

                rsData2.Fields("BID").Value = rsData.Fields("BID").Value
                rsData2.Fields("PID").Value = rsData.Fields("PID").Value
                rsData2.Fields("RID").Value = rsData.Fields("RID").Value
                rsData2.Fields("Test").Value = rsData.Fields("Test").Value
                rsData2.Fields("OrgKode").Value = Org_kode


                ' This is keyed on the original's kode as rewritten above. So 32000 and 32001 fall
                ' to 24100 here and are set back further down for OpusLang 0.
                Select Case rsData.Fields("kode").Value

                    Case 27500, 2500

                        rsData2.Fields("kode").Value = rsData.Fields("kode").Value

                    Case 3200, 2600

                        rsData2.Fields("kode").Value = rsData.Fields("kode").Value
                        rsData2.Fields("FaktID").Value = rsData.Fields("FaktID").Value

                    Case 25200

                        rsData2.Fields("kode").Value = rsData.Fields("kode").Value
                        rsData2.Fields("MvaSats").Value = rsData.Fields("MvaSats").Value

                    Case Else
                        rsData2.Fields("kode").Value = 24100

                End Select

                rsData2.Fields("CodeX").Value = rsData.Fields("CodeX").Value
                rsData2.Fields("CodeY").Value = rsData.Fields("CodeY").Value
                rsData2.Fields("TakstID").Value = rsData.Fields("TakstID").Value
                rsData2.Fields("TakstIDText").Value = rsData.Fields("TakstIDText").Value
                rsData2.Fields("TakstIDRef").Value = rsData.Fields("TakstIDRef").Value

                ' The reversal's Tekst names the original date, text and amount with the currency
                ' string. UtskTekst is cut to its first 80 characters by Left.
                rsData2.Fields("Tekst").Value = LoadResString(10101) & ": " & VB6.Format(rsData.Fields("Dato").Value, "Short date") & " " & LoadResString(10046) & " " & strTekst & " , " & GetCurrencyString() & " " & rsData.Fields("Hon").Value
                rsData2.Fields("UtskTekst").Value = Left(LoadResString(10101) & ": " & VB6.Format(rsData.Fields("Dato").Value, "Short date") & " " & LoadResString(10046) & " " & strUtskTekst, 80)

                rsData2.Fields("Tann").Value = rsData.Fields("Tann").Value
                rsData2.Fields("FL1").Value = rsData.Fields("FL1").Value
                rsData2.Fields("FL2").Value = rsData.Fields("FL2").Value
                rsData2.Fields("FL3").Value = rsData.Fields("FL3").Value
                rsData2.Fields("FL4").Value = rsData.Fields("FL4").Value
                rsData2.Fields("FL5").Value = rsData.Fields("FL5").Value
                rsData2.Fields("Jaw").Value = rsData.Fields("Jaw").Value
                rsData2.Fields("Debitering").Value = rsData.Fields("Debitering").Value

                ' Fakturert comes from the invoice handling above. For kodes other than 3200 it
                ' stays False unless the OpusLang 0 branch below sets it.
                rsData2.Fields("Fakturert").Value = bFakturert
                rsData2.Fields("Status").Value = rsData.Fields("Status").Value
                ' Amounts are negated so that the pair nets to zero: Hon 200 becomes -200. The FK
                ' amounts are negated with null read as 0, and RefHon and AHon are set only when
                ' the original has a value.
                rsData2.Fields("Hon").Value = -1 * rsData.Fields("Hon").Value
                rsData2.Fields("Garanti").Value = rsData.Fields("Garanti").Value
                rsData2.Fields("Fordeling").Value = rsData.Fields("Fordeling").Value

                If OpusLang = 0 And (Org_kode = 32001 Or Org_kode = 32000) Then

                    If varFaktID > 0 Then rsData2.Fields("FaktID").Value = varFaktID
                    rsData2.Fields("Fakturert").Value = True
                    rsData2.Fields("TVRID").Value = rsData.Fields("TVRID").Value

                    rsData2.Fields("kode").Value = rsData.Fields("kode").Value

                End If

                rsData2.Fields("Refusjon").Value = rsData.Fields("Refusjon").Value
                rsData2.Fields("FKHon1").Value = -1 * IkkeNullTall(rsData.Fields("FKHon1").Value)
                rsData2.Fields("FKHon").Value = -1 * IkkeNullTall(rsData.Fields("FKHon").Value)
                rsData2.Fields("FKHon2").Value = -1 * IkkeNullTall(rsData.Fields("FKHon2").Value)

                If Not IsDBNull(rsData.Fields("RefHon").Value) Then rsData2.Fields("RefHon").Value = -1 * IkkeNullTall(rsData.Fields("RefHon").Value)
                If Not IsDBNull(rsData.Fields("AHon").Value) Then rsData2.Fields("AHon").Value = -1 * IkkeNullTall(rsData.Fields("AHon").Value)

                rsData2.Fields("TVR99").Value = rsData.Fields("TVR99").Value
                rsData2.Fields("ForhojdErs").Value = rsData.Fields("ForhojdErs").Value
                rsData2.Fields("AID").Value = rsData.Fields("AID").Value
                rsData2.Fields("ICD10").Value = rsData.Fields("ICD10").Value
                rsData2.Fields("NCSP").Value = rsData.Fields("NCSP").Value

                ' Dato is the time of the reversal; the original date appears only in the text.
                rsData2.Fields("Dato").Value = Now

                rsData2.Update()

                ' The JrRestored row and its link to the payment record are written on a new
                ' connection in their own transaction. They are committed there independently of
                ' any transaction on the shared connection. SELECT @@IDENTITY must run on that
                ' same connection to return the JrRestored identity.
                strText = "INSERT INTO JrRestored (JrOrg_ID, JrRestored_ID, OrgText, OrgKode) VALUES (" & rsData.Fields("ID").Value & ", " & rsData2.Fields("ID").Value & ", '" & DataKonv.SQLFix(strTekst) & "', " & Org_kode & ")"
                Dim AdoCon As Connection

                AdoCon = New Connection
                AdoCon.ConnectionString = UpgradeSupport.AdoCon.ConnectionString
                AdoCon.Open()
                AdoCon.BeginTrans()
                AdoCon.Execute(strText)
                Dim rsIdent As Recordset
                rsIdent = AdoCon.Execute("SELECT @@IDENTITY")
                If Not (rsIdent.EOF And rsIdent.BOF) Then
                    ' Without an identity the link row is not written, but the JrRestored row is
                    ' still committed.
                    AdoCon.Execute("INSERT INTO lnkInvoicePaymentRecordJrRestored (InvoicePaymentRecord_ID, JrRestored_ID) VALUES (" & lngInvoicePaymentRecordID & ", " & IkkeNullTall(rsIdent.Fields(0).Value) & ")")
                End If
                rsIdent.Close()
                rsIdent = Nothing
                AdoCon.CommitTrans()
                AdoCon.Close()
                AdoCon = Nothing

                If OpusLang = 2 Then
                    ' OpusLang 2 copies the original's DKdanmarkJournal rows to the reversal
                    ' with CorrectionCode 1.
                    strText = "Insert into DKdanmarkJournal (Journal_ID,MeasureID,DebitingType,NewMember,CorrectionCode) Select " & rsData2.Fields("ID").Value & ",MeasureID,DebitingType,NewMember,1 from DKdanmarkJournal where Journal_ID = " & rsData.Fields("ID").Value

                    sqlExecute(strText, 0, True)
                End If

                rsData2.Close()
                rsData2 = Nothing

            End If

            rsData.Close()

            rsData = Nothing

        End If

        rsJournal.Close()

        rsJournal = Nothing

    End Sub

    ''' <summary>
    ''' Fills four reminder day counts for the provider, with defaults of 7, 10, 7 and 7. Each
    ''' default is replaced by the Company row's value when that value is above 0. A null, zero or
    ''' negative value, or no Company row at all, keeps the default.
    ''' </summary>
    Private Sub GetProviderEconomicSettings(ByVal lngRID As Integer, ByRef DgForfallTilPurr1 As Short, ByRef DaysReminder As Short, ByRef DgPurr1TilPurr2 As Short, ByRef DgTilInkasso As Short)

        Dim rsData As Recordset

        DgForfallTilPurr1 = 7
        DaysReminder = 10
        DgPurr1TilPurr2 = 7
        DgTilInkasso = 7

        rsData = New Recordset
        rsData.Open("SELECT * FROM Company WHERE ID = " & lngRID, UpgradeSupport.AdoCon, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)

        If Not rsData.EOF Then
            If IkkeNullTall(rsData.Fields("DgForfallTilPurr1").Value) > 0 Then DgForfallTilPurr1 = rsData.Fields("DgForfallTilPurr1").Value
            If IkkeNullTall(rsData.Fields("DaysReminder").Value) > 0 Then DaysReminder = rsData.Fields("DaysReminder").Value
            If IkkeNullTall(rsData.Fields("DgPurr1TilPurr2").Value) > 0 Then DgPurr1TilPurr2 = rsData.Fields("DgPurr1TilPurr2").Value
            If IkkeNullTall(rsData.Fields("DgTilInkasso").Value) > 0 Then DgTilInkasso = rsData.Fields("DgTilInkasso").Value
        End If
        rsData.Close()
        rsData = Nothing

    End Sub

    ''' <summary>
    ''' Applies one stored file's payment records to invoices. Each record is read together with its
    ''' section type and file system, and a rejected record only adds a warning. For the others, the
    ''' reference comes from RecordText through GetOCR, and a loop spends the record's amount: it
    ''' matches an invoice, books full, partial or on-account Journal rows, and updates Betaling.
    ''' autoRead is late bound; when it is a form, its checkboxes switch loss handling and interest
    ''' collection on, and its progress bar moves one step per record.
    ''' </summary>
    Public Sub RegisterPayments(ByRef InvoicePaymentFile_ID As Integer, ByRef autoRead As Object, ByRef arrBet() As clsUOAutoReader.InterestInvoice2)
        Dim Str_Renamed As String
        Dim rsData As Recordset

        On Error GoTo ErrorHandler

        Dim blnIsFound, blnIsFound2 As Boolean

        Dim intCode As Integer

        Dim lngRecordsCounter As Integer


        Dim lngPID As Integer
        Dim lngBID As Integer
        Dim lngRID As Integer

        Dim lngActualBelFromFile As Double
        Dim dblBel As Double
        Dim lngBetID As Integer
        Dim dblDepositAmount As Double
        Dim dblAmount As Double

        Dim strOCR As String

        Dim PayDate As Date

        Dim strSQL As String

        Dim intNoX As Short
        Dim lngNo As Integer

        Dim strText As String
        Dim lngNewJournalIdentity As Integer

        Dim intPL As Short
        Dim intPurreStatus As Short

        Dim strDato As String

        Dim lngCodeY As Integer
        Dim PL_Bet As Boolean
        Dim filreinst As String
        Dim strCustomerCode As String

        Dim IsPaymentOK As Boolean = False
        Dim clarAutoReadMatch As Boolean = False


        ' NumberOfWarnings is shared state read after the run. It counts rejected records and
        ' successful single-reference records that match no invoice.
        NumberOfWarnings = 0

        Str_Renamed = "SELECT I.*, System, FileSectionType FROM InvoicePaymentRecord AS I LEFT JOIN (InvoicePaymentSection AS IPS LEFT JOIN InvoicePaymentFile AS IPF ON IPS.InvoicePaymentFile_ID = IPF.InvoicePaymentFileID) ON I.InvoicePaymentSection_ID = IPS.InvoicePaymentSectionID WHERE InvoicePaymentFileID = " & InvoicePaymentFile_ID


        rsData = New Recordset
        ' The recordset is static and optimistic so that each record's match fields can be written
        ' back with Update while the rows are walked.
        rsData.Open(Str_Renamed, UpgradeSupport.AdoCon, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)

        If Not (rsData.EOF) Then


            While Not rsData.EOF

                If DataKonv.IkkeNullBool(rsData.Fields("RejectedPayment").Value) Then
                    NumberOfWarnings = NumberOfWarnings + 1
                    ' Rejected records are skipped unchanged. MoveNext appears in both branches
                    ' because the loop has no common step at its end.
                    rsData.MoveNext()

                Else
                    ' Lookup outputs are reset for each record, and again for each pass below,
                    ' because the lookups write them only on a match and old values would
                    ' otherwise carry into the next booking.
                    lngCodeY = 0
                    dblAmount = 0
                    lngActualBelFromFile = 0
                    intNoX = 0
                    lngBetID = 0
                    lngPID = 0
                    lngBID = 0
                    lngRID = 0
                    dblBel = 0
                    intPL = 0
                    intPurreStatus = 0
                    strCustomerCode = ""

                    intCode = rsData.Fields("Code").Value
                    Dim intSectionType As Short = rsData.Fields("FileSectionType").Value
                    Dim enFileSystem As modAutoReader.PaymentFileSystem = rsData.Fields("System").Value


                    strOCR = GetOCR(intSectionType, enFileSystem, CStr(rsData.Fields("RecordText").Value))
                    dblDepositAmount = rsData.Fields("Amount").Value

                    ' isFirstMatch is True only on the first pass. Later passes for a split
                    ' reference book Journal rows but leave the record's fields alone.
                    Dim isFirstMatch As Boolean = True
                    Dim partialClaimMatch As String = ""
                    Dim arOCR As String = ""

                    ' The loop ends only when the unapplied amount reaches exactly 0. For files
                    ' that are neither BGMax nor TotalIN, clarAutoReadMatch is False and the last
                    ' branch below sets the amount to 0, so the loop runs once.
                    While Not dblDepositAmount = 0
                        lngCodeY = 0
                        intNoX = 0
                        lngBetID = 0
                        lngPID = 0
                        lngBID = 0
                        lngRID = 0
                        dblBel = 0
                        intPL = 0
                        intPurreStatus = 0
                        strCustomerCode = ""
                        If enFileSystem = modAutoReader.PaymentFileSystem.opSEBGMAX Then

                            ' A BGMax reference field can list several references separated by
                            ' spaces or commas. Each pass moves the first reference into strOCR
                            ' and keeps the rest in partialClaimMatch. Example: '111 222,333'
                            ' gives 111, then 222, then 333. The last one has no separator, so
                            ' clarAutoReadMatch becomes False and that pass takes the
                            ' single-reference branch, which ends the loop.
                            If Trim(partialClaimMatch) = "" Then
                                'First time through the loop. Asign the acutal OCR
                                partialClaimMatch = strOCR
                            End If
                            If Trim(partialClaimMatch).Contains(" ") Then
                                'The file contains the definisjon
                                clarAutoReadMatch = True
                                Dim spcInx = Trim(partialClaimMatch).IndexOf(" ")
                                arOCR = Trim(partialClaimMatch).Substring(0, spcInx)
                                partialClaimMatch = Trim(Trim(partialClaimMatch).Substring(spcInx, Trim(partialClaimMatch).Length() - spcInx))
                                strOCR = arOCR
                            ElseIf Trim(partialClaimMatch).Contains(",") Then
                                'The file contains the definisjon
                                clarAutoReadMatch = True
                                Dim spcInx = Trim(partialClaimMatch).IndexOf(",")
                                arOCR = Trim(partialClaimMatch).Substring(0, spcInx)
                                partialClaimMatch = Trim(partialClaimMatch).Substring(spcInx + 1, Trim(partialClaimMatch).Length() - spcInx - 1)
                                strOCR = arOCR
                            Else
                                clarAutoReadMatch = False
                                'The file do not contains arOCR
                                strOCR = Trim(partialClaimMatch)
                                partialClaimMatch = ""
                            End If

                        ElseIf enFileSystem = modAutoReader.PaymentFileSystem.opTotalIN Then
                            ' TotalIN references are split the same way as BGMax references.
                            If Trim(partialClaimMatch) = "" Then
                                'First time through the loop. Asign the acutal OCR
                                partialClaimMatch = strOCR
                            End If
                            If Trim(partialClaimMatch).Contains(" ") Then
                                'The file contains the definisjon
                                clarAutoReadMatch = True
                                Dim spcInx = Trim(partialClaimMatch).IndexOf(" ")
                                arOCR = Trim(partialClaimMatch).Substring(0, spcInx)
                                partialClaimMatch = Trim(Trim(partialClaimMatch).Substring(spcInx, Trim(partialClaimMatch).Length() - spcInx))
                                strOCR = arOCR

                            ElseIf Trim(partialClaimMatch).Contains(",") Then
                                'The file contains the definisjon
                                clarAutoReadMatch = True
                                Dim spcInx = Trim(partialClaimMatch).IndexOf(",")
                                arOCR = Trim(partialClaimMatch).Substring(0, spcInx)
                                partialClaimMatch = Trim(partialClaimMatch).Substring(spcInx + 1, Trim(partialClaimMatch).Length() - spcInx - 1)
                                strOCR = arOCR

                            Else
                                clarAutoReadMatch = False
                                'The file do not contains arOCR
                                strOCR = Trim(partialClaimMatch)
                                partialClaimMatch = ""
                            End If
                        Else
                            clarAutoReadMatch = False
                        End If


                        ' IsCustomerReferenceNumber returns False for every OCR. IsPaymentOK is
                        ' therefore False and the lookup is always FoundInPaymentTable;
                        ' FindFirstInvoiceInPaymentTable is also tried only for split references.
                        If IsCustomerReferenceNumber(strOCR) Then
                            IsPaymentOK = True
                            blnIsFound = FindFirstInvoiceInPaymentTable(strOCR, intNoX, lngBetID, lngPID, lngBID, lngRID, dblBel, intPL, intPurreStatus, lngNo)
                            If Not blnIsFound Then
                                FindCustomerProviderBusiness(strOCR, IkkeNullTall(rsData.Fields("Amount").Value), lngPID, lngBID, lngRID)
                            End If
                        Else
                            IsPaymentOK = False
                            blnIsFound = FoundInPaymentTable(strOCR, intNoX, lngBetID, lngPID, lngBID, lngRID, dblBel, intPL, intPurreStatus, lngNo)
                            If blnIsFound = False Then
                                If clarAutoReadMatch Then
                                    blnIsFound = FindFirstInvoiceInPaymentTable(strOCR, intNoX, lngBetID, lngPID, lngBID, lngRID, dblBel, intPL, intPurreStatus, lngNo)
                                End If
                            End If

                        End If

                        ' A booking against the invoice needs both the Betaling match and exactly
                        ' one Kode 22000 Journal row for it. With only the Betaling match, the
                        ' amount goes on account.
                        If blnIsFound Then
                            blnIsFound2 = FoundInJournalTable(lngBetID, strCustomerCode)
                        End If

                        ' PL_Bet becomes the Fakturert flag of the payment rows. It is False for a
                        ' sub-numbered invoice with PL set or when the Kode 22000 row has Status
                        ' P, and True otherwise. strCustomerCode is reset on each pass, so a
                        ' missing Journal row does not count as P.
                        If (intNoX > 0) And (intPL <> 0) Then
                            PL_Bet = False
                        Else
                            If strCustomerCode = "P" Then
                                PL_Bet = False
                            Else
                                PL_Bet = True
                            End If
                        End If

                        PayDate = rsData.Fields("PayDate").Value
                        ' ToShortDateString follows the current culture; the message service gets
                        ' the fixed form dd.MM.yyyy instead.
                        strDato = PayDate.ToShortDateString()
                        If IsMessageService Then
                            strDato = PayDate.ToString("dd.MM.yyyy")
                        End If

                        ' This branch handles split references, where one amount may pay several
                        ' invoices. An invoice whose RestBel fits in the unapplied amount is paid
                        ' in full, and the remainder goes on to the next reference. Example: 500
                        ' for references A (RestBel 300) and B (RestBel 400) pays A in full and
                        ' leaves 200. That 200 is booked as a partial payment on B, whose RestBel
                        ' becomes 200.
                        If IsPaymentOK Or clarAutoReadMatch Then
                            If IfNullBool(rsData.Fields("Success").Value) Then
                                If blnIsFound And blnIsFound2 Then
                                    If intNoX > 0 Then
                                        If (intPL <> 0) Then
                                            lngCodeY = 1
                                            ' filreinst names the invoice in the Journal text. For
                                            ' a sub-numbered invoice it is resource 10031 or 10032
                                            ' with No-NoX; otherwise it is just No. The payment
                                            ' date follows in both cases. CodeY 1 marks a
                                            ' sub-numbered invoice with PL set.
                                            filreinst = LoadResString(10031) & "-" & lngNo & "-" & intNoX & ", " & strDato
                                        Else
                                            filreinst = LoadResString(10032) & "-" & lngNo & "-" & intNoX & ", " & strDato
                                        End If
                                    Else
                                        filreinst = lngNo & ", " & strDato
                                    End If

                                    If dblBel <= dblDepositAmount Then
                                        lngActualBelFromFile = dblBel
                                        dblDepositAmount = dblDepositAmount - lngActualBelFromFile

                                        ' On a full payment the invoice is marked paid with
                                        ' RestBel 0, and the Journal row books the old RestBel as
                                        ' the paid amount. DividePayment gets that amount negated,
                                        ' with Kode 2200.
                                        strSQL = "UPDATE BETALING SET RestBel = 0, Betalt = " & CInt(True) & " WHERE ID = " & lngBetID
                                        UpgradeSupport.AdoCon.Execute(strSQL)

                                        strText = GetRecordText(PaymentType.opFull, rsData.Fields("Code").Value) & filreinst
                                        lngNewJournalIdentity = AddToJournal(lngCodeY, rsData.Fields("Code").Value, PL_Bet, lngBID, lngRID, PayDate, lngActualBelFromFile, lngPID, lngBetID, strText)

                                        If CanDividePayment(lngNewJournalIdentity, intNoX, intPL) Then
                                            DividePayment(lngNewJournalIdentity, lngActualBelFromFile * -1, 2200, lngNewJournalIdentity, lngBetID, 0, 0, False)
                                        End If

                                        ' When the interest checkbox is ticked, each booked
                                        ' payment is added to arrBet, which grows by one with
                                        ' ReDim Preserve. lngRecordsCounter counts across all
                                        ' records of the file.
                                        If IsForm(autoRead) Then

                                            If autoRead.chkInterestInvoice.CheckState = CheckState.Checked Then
                                                ReDim Preserve arrBet(lngRecordsCounter)
                                                arrBet(lngRecordsCounter).lngJournalID = lngNewJournalIdentity
                                                arrBet(lngRecordsCounter).lngBetID = lngBetID
                                                arrBet(lngRecordsCounter).lngPID = lngPID
                                                arrBet(lngRecordsCounter).lngBID = lngBID
                                                arrBet(lngRecordsCounter).lngRID = lngRID

                                                lngRecordsCounter = lngRecordsCounter + 1

                                            End If
                                        End If

                                    Else
                                        If dblBel > dblDepositAmount Then

                                            lngActualBelFromFile = dblDepositAmount
                                            ' On a partial payment the whole unapplied amount is
                                            ' taken off RestBel, so RestBel 400 with 200 left
                                            ' gives 200, and nothing stays unapplied.
                                            dblBel = dblBel - lngActualBelFromFile
                                            dblDepositAmount = dblDepositAmount - lngActualBelFromFile

                                            strSQL = "UPDATE BETALING SET RestBel = " & Replace(dblBel, ",", ".") & " WHERE ID = " & lngBetID
                                            UpgradeSupport.AdoCon.Execute(strSQL)

                                            strText = GetRecordText(PaymentType.opPartial, rsData.Fields("Code").Value) & filreinst
                                            lngNewJournalIdentity = AddToJournal(lngCodeY, rsData.Fields("Code").Value, PL_Bet, lngBID, lngRID, PayDate, lngActualBelFromFile, lngPID, lngBetID, strText)

                                            If CanDividePayment(lngNewJournalIdentity, intNoX, intPL) Then
                                                DividePayment(lngNewJournalIdentity, lngActualBelFromFile * -1, 2200, lngNewJournalIdentity, lngBetID, 0, 0, False)
                                            End If

                                            If IsForm(autoRead) Then

                                                ' When the loss checkbox is ticked, what is left on
                                                ' the invoice after a partial payment goes to
                                                ' MarkInvoiceAsLoss, which may write it off.
                                                If autoRead.chkLoss.CheckState = CheckState.Checked Then

                                                    Call MarkInvoiceAsLoss(intNoX, intPL, lngPID, lngBetID, dblBel, lngRID, filreinst, PL_Bet, lngBID, DataKonv.IkkeNullTall(rsData.Fields("InvoicePaymentRecordID").Value))

                                                End If

                                                If autoRead.chkInterestInvoice.CheckState = CheckState.Checked Then

                                                    ReDim Preserve arrBet(lngRecordsCounter)
                                                    arrBet(lngRecordsCounter).lngJournalID = lngNewJournalIdentity
                                                    arrBet(lngRecordsCounter).lngBetID = lngBetID
                                                    arrBet(lngRecordsCounter).lngPID = lngPID
                                                    arrBet(lngRecordsCounter).lngBID = lngBID
                                                    arrBet(lngRecordsCounter).lngRID = lngRID

                                                    lngRecordsCounter = lngRecordsCounter + 1

                                                End If

                                            End If

                                        End If

                                    End If

                                    ' On the first pass the record's Amount is overwritten with
                                    ' the part applied to this invoice, which for a split
                                    ' reference is less than the file amount.
                                    If isFirstMatch Then
                                        rsData.Fields("Betaling_ID").Value = lngBetID
                                        rsData.Fields("Journal_ID").Value = lngNewJournalIdentity
                                        rsData.Fields("Amount").Value = lngActualBelFromFile
                                        rsData.Fields("AmountAgainstInvoice").Value = lngActualBelFromFile
                                        rsData.Fields("AmountAgainstDeposit").Value = dblAmount
                                    End If

                                Else
                                    If blnIsFound Then
                                        ' The unapplied amount goes on account here, with no
                                        ' FaktID, CodeY 1 and Fakturert False.
                                        dblAmount = dblDepositAmount
                                        ' Subtracting the whole amount leaves 0, which ends the
                                        ' loop after this booking.
                                        dblDepositAmount = dblDepositAmount - dblAmount

                                        strText = GetRecordText(PaymentType.opAKonto, rsData.Fields("Code").Value) & ", " & strDato
                                        lngNewJournalIdentity = AddToJournal(1, rsData.Fields("Code").Value, False, lngBID, lngRID, PayDate, dblAmount, lngPID, DBNull.Value, strText)

                                        If isFirstMatch Then
                                            rsData.Fields("AmountAgainstInvoice").Value = 0
                                            rsData.Fields("AmountAgainstDeposit").Value = dblAmount
                                        End If

                                    Else
                                        ' The part of the file amount not yet applied is the
                                        ' on-account part.
                                        lngActualBelFromFile = dblDepositAmount
                                        ' Without an invoice match, a customer found by the
                                        ' lookups (lngPID) still gets the amount on account, shown
                                        ' on the record by Betaling_ID -1. With no customer
                                        ' nothing is booked, but the amount still counts as
                                        ' applied.
                                        dblDepositAmount = dblDepositAmount - lngActualBelFromFile

                                        If lngPID <> 0 Then

                                            dblAmount = lngActualBelFromFile

                                            strText = GetRecordText(PaymentType.opAKonto, rsData.Fields("Code").Value) & ", " & strDato

                                            lngNewJournalIdentity = AddToJournal(1, rsData.Fields("Code").Value, False, lngBID, lngRID, PayDate, dblAmount, lngPID, DBNull.Value, strText)

                                            If CanDividePayment(lngNewJournalIdentity, intNoX, intPL) Then
                                                DividePayment(lngNewJournalIdentity, dblAmount * -1, 2200, lngNewJournalIdentity, 0, 0, 0, False)
                                            End If

                                            rsData.Fields("AmountAgainstDeposit").Value = dblAmount
                                            rsData.Fields("Betaling_ID").Value = -1

                                        End If

                                    End If

                                End If
                            Else
                                ' An unsuccessful record books nothing and leaves dblDepositAmount
                                ' unchanged, so the next pass moves on to the next reference. Only
                                ' the first pass stores the zero amounts.
                                If isFirstMatch Then

                                    If blnIsFound Then

                                        rsData.Fields("Betaling_ID").Value = lngBetID
                                        rsData.Fields("AmountAgainstInvoice").Value = 0
                                        rsData.Fields("AmountAgainstDeposit").Value = 0

                                    Else

                                        rsData.Fields("AmountAgainstInvoice").Value = 0
                                        rsData.Fields("AmountAgainstDeposit").Value = 0

                                    End If

                                End If

                            End If

                        Else
                            ' In the single-reference branch the whole amount is settled in one
                            ' pass, and dblDepositAmount is set to 0 at the end of the branch
                            ' whatever happened.
                            If IfNullBool(rsData.Fields("Success").Value) Then

                                If blnIsFound And blnIsFound2 Then
                                    If intNoX > 0 Then
                                        If (intPL <> 0) Then
                                            lngCodeY = 1
                                            filreinst = LoadResString(10031) & "-" & lngNo & "-" & intNoX & ", " & strDato
                                        Else
                                            filreinst = LoadResString(10032) & "-" & lngNo & "-" & intNoX & ", " & strDato
                                        End If
                                    Else
                                        filreinst = lngNo & ", " & strDato
                                    End If

                                    ' There are three cases, found by comparing RestBel (dblBel)
                                    ' with the amount. Equal amounts pay in full. A larger
                                    ' RestBel, or a negative RestBel that differs from the amount,
                                    ' gives a partial payment. A smaller RestBel of 0 or more is
                                    ' an overpayment.
                                    If dblBel = dblDepositAmount Then


                                        lngActualBelFromFile = dblBel
                                        dblDepositAmount = dblDepositAmount - lngActualBelFromFile

                                        strSQL = "UPDATE BETALING SET RestBel = 0, Betalt = " & CInt(True) & " WHERE ID = " & lngBetID
                                        UpgradeSupport.AdoCon.Execute(strSQL)

                                        strText = GetRecordText(PaymentType.opFull, rsData.Fields("Code").Value) & filreinst
                                        lngNewJournalIdentity = AddToJournal(lngCodeY, rsData.Fields("Code").Value, PL_Bet, lngBID, lngRID, PayDate, lngActualBelFromFile, lngPID, lngBetID, strText)

                                        If CanDividePayment(lngNewJournalIdentity, intNoX, intPL) Then
                                            DividePayment(lngNewJournalIdentity, lngActualBelFromFile * -1, 2200, lngNewJournalIdentity, lngBetID, 0, 0, False)
                                        End If

                                        If IsForm(autoRead) Then

                                            If autoRead.chkInterestInvoice.CheckState = CheckState.Checked Then

                                                ReDim Preserve arrBet(lngRecordsCounter)
                                                arrBet(lngRecordsCounter).lngJournalID = lngNewJournalIdentity
                                                arrBet(lngRecordsCounter).lngBetID = lngBetID
                                                arrBet(lngRecordsCounter).lngPID = lngPID
                                                arrBet(lngRecordsCounter).lngBID = lngBID
                                                arrBet(lngRecordsCounter).lngRID = lngRID

                                                lngRecordsCounter = lngRecordsCounter + 1

                                            End If

                                        End If

                                        'If the remainder to be paid(dblBel) is larger than the amount deposited(dblDepositAmount), if the customer has not paid the invoivce. 
                                        'If dblDepositAmount = 0 and dblBel < 0 then the customer has paid his debit and has full coverage on the account
                                    ElseIf (dblBel > dblDepositAmount) OrElse (dblBel <> dblDepositAmount AndAlso dblBel < 0) Then


                                        'Payment amount is less than the invoice amount
                                        lngActualBelFromFile = dblDepositAmount
                                        ' The whole unapplied amount is applied. Example: RestBel 300
                                        ' and amount 200 leaves RestBel 100.
                                        dblBel = dblBel - lngActualBelFromFile
                                        dblDepositAmount = dblDepositAmount - lngActualBelFromFile

                                        strSQL = "UPDATE BETALING SET RestBel = " & Replace(dblBel, ",", ".") & " WHERE ID = " & lngBetID
                                        UpgradeSupport.AdoCon.Execute(strSQL)

                                        strText = GetRecordText(PaymentType.opPartial, rsData.Fields("Code").Value) & filreinst
                                        lngNewJournalIdentity = AddToJournal(lngCodeY, rsData.Fields("Code").Value, PL_Bet, lngBID, lngRID, PayDate, lngActualBelFromFile, lngPID, lngBetID, strText)

                                        If CanDividePayment(lngNewJournalIdentity, intNoX, intPL) Then
                                            DividePayment(lngNewJournalIdentity, lngActualBelFromFile * -1, 2200, lngNewJournalIdentity, lngBetID, 0, 0, False)
                                        End If

                                        If IsForm(autoRead) Then

                                            If autoRead.chkLoss.CheckState = CheckState.Checked Then

                                                Call MarkInvoiceAsLoss(intNoX, intPL, lngPID, lngBetID, dblBel, lngRID, filreinst, PL_Bet, lngBID, DataKonv.IkkeNullTall(rsData.Fields("InvoicePaymentRecordID").Value))

                                            End If

                                            If autoRead.chkInterestInvoice.CheckState = CheckState.Checked Then

                                                ReDim Preserve arrBet(lngRecordsCounter)
                                                arrBet(lngRecordsCounter).lngJournalID = lngNewJournalIdentity
                                                arrBet(lngRecordsCounter).lngBetID = lngBetID
                                                arrBet(lngRecordsCounter).lngPID = lngPID
                                                arrBet(lngRecordsCounter).lngBID = lngBID
                                                arrBet(lngRecordsCounter).lngRID = lngRID

                                                lngRecordsCounter = lngRecordsCounter + 1

                                            End If

                                        End If

                                    Else

                                        ' On an overpayment the surplus is booked on account
                                        ' first, and then the invoice is paid in full. Example:
                                        ' RestBel 300 and amount 500 give an on-account row for
                                        ' 200 and a full-payment row for 300. The record then gets
                                        ' AmountAgainstInvoice 300 and AmountAgainstDeposit 200.
                                        lngActualBelFromFile = dblBel
                                        dblAmount = dblDepositAmount - dblBel
                                        strText = GetRecordText(PaymentType.opAKonto, rsData.Fields("Code").Value) & ", " & strDato
                                        lngNewJournalIdentity = AddToJournal(1, rsData.Fields("Code").Value, False, lngBID, lngRID, PayDate, dblAmount, lngPID, DBNull.Value, strText)

                                        If CanDividePayment(lngNewJournalIdentity, intNoX, intPL) Then
                                            DividePayment(lngNewJournalIdentity, dblAmount * -1, 2200, lngNewJournalIdentity, 0, 0, 0, False)
                                        End If

                                        dblDepositAmount = dblDepositAmount - dblAmount

                                        dblDepositAmount = dblDepositAmount - lngActualBelFromFile

                                        strSQL = "UPDATE BETALING SET RestBel = 0, Betalt = " & CInt(True) & " WHERE ID = " & lngBetID
                                        UpgradeSupport.AdoCon.Execute(strSQL)

                                        strText = GetRecordText(PaymentType.opFull, rsData.Fields("Code").Value) & filreinst
                                        ' PL_Bet is worked out again here without the Kode 22000
                                        ' Status check, so an invoice with Status P is still
                                        ' booked with Fakturert True on this path.
                                        If (intNoX > 0) And (intPL <> 0) Then
                                            PL_Bet = False
                                        Else
                                            PL_Bet = True
                                        End If
                                        lngNewJournalIdentity = AddToJournal(lngCodeY, rsData.Fields("Code").Value, PL_Bet, lngBID, lngRID, PayDate, lngActualBelFromFile, lngPID, lngBetID, strText)

                                        If CanDividePayment(lngNewJournalIdentity, intNoX, intPL) Then
                                            DividePayment(lngNewJournalIdentity, lngActualBelFromFile * -1, 2200, lngNewJournalIdentity, lngBetID, 0, 0, False)
                                        End If

                                        If IsForm(autoRead) Then

                                            If autoRead.chkInterestInvoice.CheckState = CheckState.Checked Then

                                                ReDim Preserve arrBet(lngRecordsCounter)
                                                arrBet(lngRecordsCounter).lngJournalID = lngNewJournalIdentity
                                                arrBet(lngRecordsCounter).lngBetID = lngBetID
                                                arrBet(lngRecordsCounter).lngPID = lngPID
                                                arrBet(lngRecordsCounter).lngBID = lngBID
                                                arrBet(lngRecordsCounter).lngRID = lngRID

                                                lngRecordsCounter = lngRecordsCounter + 1

                                            End If
                                        End If
                                    End If

                                    If isFirstMatch Then

                                        rsData.Fields("Betaling_ID").Value = lngBetID
                                        rsData.Fields("Journal_ID").Value = lngNewJournalIdentity
                                        rsData.Fields("AmountAgainstInvoice").Value = lngActualBelFromFile
                                        rsData.Fields("AmountAgainstDeposit").Value = dblAmount
                                    End If

                                Else

                                    ' With an invoice but no single Kode 22000 row, the whole
                                    ' amount goes on account. With no invoice at all, nothing is
                                    ' booked and a warning is counted.
                                    If blnIsFound Then
                                        dblAmount = dblDepositAmount

                                        strText = GetRecordText(PaymentType.opAKonto, rsData.Fields("Code").Value) & ", " & strDato
                                        lngNewJournalIdentity = AddToJournal(1, rsData.Fields("Code").Value, False, lngBID, lngRID, PayDate, dblAmount, lngPID, DBNull.Value, strText)

                                        If isFirstMatch Then

                                            rsData.Fields("AmountAgainstInvoice").Value = 0
                                            rsData.Fields("AmountAgainstDeposit").Value = dblAmount

                                        End If

                                    Else
                                        NumberOfWarnings = NumberOfWarnings + 1

                                        If isFirstMatch Then

                                            rsData.Fields("AmountAgainstInvoice").Value = 0
                                            rsData.Fields("AmountAgainstDeposit").Value = 0

                                        End If


                                    End If
                                End If
                            Else
                                If isFirstMatch Then
                                    If blnIsFound Then

                                        rsData.Fields("Betaling_ID").Value = lngBetID
                                        rsData.Fields("AmountAgainstInvoice").Value = 0
                                        rsData.Fields("AmountAgainstDeposit").Value = 0

                                    Else

                                        rsData.Fields("AmountAgainstInvoice").Value = 0
                                        rsData.Fields("AmountAgainstDeposit").Value = 0

                                    End If


                                End If

                            End If
                            ' Setting the amount to 0 ends the loop after one pass in this branch.
                            dblDepositAmount = 0

                        End If

                        isFirstMatch = False
                    End While

                    ' One Update per record saves the match fields written during its passes.
                    rsData.Update()

                    If IsForm(autoRead) Then

                        ' Math.Min keeps the progress bar within its Maximum.
                        autoRead.ProgressBar1.Value = Math.Min(autoRead.ProgressBar1.Value + 1, autoRead.ProgressBar1.Maximum)

                    End If

                    rsData.MoveNext()

                End If

            End While

        End If

        rsData.Close()

        rsData = Nothing

        Exit Sub


ErrorHandler:


        ' Any runtime error ends the whole run at the failing record and shows a message box.
        ' Bookings already written for earlier records are not undone here.
        MsgBox(Err.Number & " " & Err.Description & " AutoReader: DBAutoRead: RegisterPayments")

    End Sub

    ''' <summary>
    ''' Returns False for every reference.
    ''' </summary>
    Private Function IsCustomerReferenceNumber(ByVal strOCR As String) As Boolean
        IsCustomerReferenceNumber = False

    End Function


    ''' <summary>
    ''' Looks up an unpaid invoice from a reference made of a two-character OCRID, then the
    ''' InvoicingRefNo, then two trailing characters. Example: 4712345678901 splits into OCRID 47
    ''' and InvoicingRefNo 123456789. The oldest matching invoice by dato with a non-zero RestBel is
    ''' taken. References shorter than two characters give False. Outputs are set only on a match,
    ''' and lngNo comes from the invoice's No.
    ''' </summary>
    Private Function FindFirstInvoiceInPaymentTable(ByVal strOCR As String, ByRef intNoX As Short, ByRef lngBetID As Integer, ByRef lngPID As Integer, ByRef lngBID As Integer, ByRef lngRID As Integer, ByRef dblBel As Double, ByRef intPL As Short, ByRef intPurreStatus As Short, ByRef lngNo As Long) As Boolean

        Dim rsUnpaidInvoices As Recordset
        Dim rsData As Recordset
        Dim AdoCon As Connection
        Dim strSQL As String
        Dim Str_Renamed As String
        Dim blnFound As Boolean

        If strOCR.Length < 2 Then
            Return False
        End If

        AdoCon = Nothing
        AdoCon = New Connection
        AdoCon.ConnectionString = UpgradeSupport.AdoCon.ConnectionString
        AdoCon.Open()

        Dim OCR3 As String = strOCR.Substring(0, 2)
        Dim InvRefNo As String = strOCR.Substring(2)
        If InvRefNo.Length >= 2 Then
            InvRefNo = InvRefNo.Substring(0, InvRefNo.Length - 2)
        End If

        'The OCR contains a partial invoice number
        strSQL = "SELECT ID, PID, BID, RID, RestBel, PL, PurreStatus, No, NoX FROM Betaling LEFT JOIN BusinessActor on Betaling.RID = BusinessActor.BusinessLicenseID LEFT JOIN CustomerActor ON CustomerActor.ActorID = Betaling.PID"

        ' SQL Server ignores trailing spaces when comparing strings with =, so the space before
        ' the closing quote does not change the match.
        strSQL = strSQL & " WHERE RestBel <> 0 AND Slettet = 0 AND Betalt = 0 AND OCRID = '" & Replace(OCR3, "'", "''") & "' AND InvoicingRefNo = '" & Replace(InvRefNo, "'", "''") & " ' order by dato"

        rsUnpaidInvoices = New Recordset
        rsUnpaidInvoices.Open(strSQL, AdoCon, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockReadOnly)

        ' This fallback runs when nothing matched and InvoicingRefNo has at least 13 characters.
        ' The first six characters are read as a YYMMDD birth date with 19 before the year, and
        ' the next eight as CustomerNo. The birth date may match either that date or the same date
        ' a hundred years later. A 13-character reference is too short for the eight-character
        ' substring; that, an invalid date or a non-digit throws, and the empty first result
        ' stays.
        If rsUnpaidInvoices.EOF And InvRefNo.Length >= 13 Then
            Dim CustNo As Integer
            Try
                Dim Fsub As String = InvRefNo.Substring(0, 6)
                'Assume 19xx
                Dim dtBirhtDate As Date = New Date(CInt("19" & Fsub.Substring(0, 2)), CInt(Fsub.Substring(2, 2)), CInt(Fsub.Substring(4, 2)))
                CustNo = Convert.ToInt32(InvRefNo.Substring(6, 8))
                strSQL = "SELECT ID, PID, BID, RID, RestBel, PL, PurreStatus, No, NoX FROM Betaling LEFT JOIN BusinessActor on Betaling.RID = BusinessActor.BusinessLicenseID LEFT JOIN Customer ON Customer.ActorID = Betaling.PID"
                strSQL = strSQL & " WHERE RestBel <> 0 AND Slettet = 0 AND Betalt = 0 AND OCRID = '" & Replace(OCR3, "'", "''") & "' AND CustomerNo = " & CustNo & " AND (BirthDate = " & sqlDato(dtBirhtDate) & " OR BirthDate = " & sqlDato(dtBirhtDate.AddYears(100)) & ") order by dato"
                rsUnpaidInvoices.Close()
                rsUnpaidInvoices = Nothing
                rsUnpaidInvoices = New Recordset
                rsUnpaidInvoices.Open(strSQL, AdoCon, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockReadOnly)
            Catch ex As Exception

            End Try
        End If
        If Not (rsUnpaidInvoices.EOF) Then
            If Not IsDBNull(rsUnpaidInvoices.Fields("NoX").Value) Then
                intNoX = rsUnpaidInvoices.Fields("NoX").Value
            Else
                intNoX = 0
            End If
            ' This is the same Kode 22000 RefTBID check as in FoundInPaymentTable, applied only
            ' when the invoice has no NoX.
            If intNoX = 0 Then

                ' Kunne + satt inn følgende sjekk for å unngå dobbel avregning i Pensjonsforsikring,
                ' Ref. Sak #566207.
                ' Statussjekk 'U' og 'N'
                rsData = New Recordset
                Str_Renamed = "SELECT TOP 1 ID FROM Journal WHERE RefTBID = (SELECT ID From Journal Where FaktID = " & rsUnpaidInvoices.Fields("ID").Value & " AND Kode = 22000) AND Kode = 22000"
                rsData.Open(Str_Renamed, AdoCon, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)

                If rsData.EOF Then
                    blnFound = True
                End If
                rsData.Close()
                rsData = Nothing
            Else
                blnFound = True
            End If

            If blnFound Then

                FindFirstInvoiceInPaymentTable = True
                lngBetID = rsUnpaidInvoices.Fields("ID").Value
                lngPID = rsUnpaidInvoices.Fields("PID").Value
                lngBID = rsUnpaidInvoices.Fields("BID").Value
                lngRID = rsUnpaidInvoices.Fields("RID").Value
                dblBel = rsUnpaidInvoices.Fields("RestBel").Value
                lngNo = rsUnpaidInvoices.Fields("No").Value
                If Not IsDBNull(rsUnpaidInvoices.Fields("PL").Value) Then
                    intPL = rsUnpaidInvoices.Fields("PL").Value
                End If

                If Not IsDBNull(rsUnpaidInvoices.Fields("PurreStatus").Value) Then
                    intPurreStatus = rsUnpaidInvoices.Fields("PurreStatus").Value
                End If
            End If

        End If

        rsUnpaidInvoices.Close()
        rsUnpaidInvoices = Nothing
        AdoCon.Close()
        AdoCon = Nothing

        Exit Function

    End Function

    ''' <summary>
    ''' Finds the customer, provider (RID) and practitioner (BID) for an on-account payment,
    ''' splitting the reference as FindFirstInvoiceInPaymentTable does. The outputs are set only
    ''' when a customer row is found. A reference shorter than two characters makes Substring throw.
    ''' </summary>
    Private Sub FindCustomerProviderBusiness(ByVal strOCR As String, ByVal dblBel As Double, ByRef lngPID As Integer, ByRef lngBID As Integer, ByRef lngRID As Integer)

        Dim rsData As Recordset
        Dim strSQL As String
        Dim AdoCon As Connection = Nothing
        AdoCon = New Connection
        AdoCon.ConnectionString = UpgradeSupport.AdoCon.ConnectionString
        AdoCon.Open()

        Dim OCR3 As String = strOCR.Substring(0, 2)
        Dim InvRefNo As String = strOCR.Substring(2)
        If InvRefNo.Length >= 2 Then
            InvRefNo = InvRefNo.Substring(0, InvRefNo.Length - 2)
        End If
        Dim strValueSub As String = ""
        ' The amount becomes text without a decimal separator to compare with Journal2.FaktHon:
        ' 1234.5 becomes 1234.50 and then 123450. A comma from the culture is first turned into a
        ' point so that it is removed too.
        strValueSub = Replace(VB6.Format(dblBel, "###0.00"), ",", ".")
        strValueSub = Replace(strValueSub, ".", "")

        ' Journal1 is any Kode 22500 row of the customer, and Journal2 is one whose FaktHon equals
        ' the amount. The rows are ordered so that the newest amount match, then the newest
        ' Journal1 row, comes first, and only that first row is used.
        strSQL = "SELECT CustomerActor.ActorID, BusinessActor.BusinessLicenseID, Journal2.rid as acontoridmatchamount,  Journal2.bid acontobidmatchamount, Journal2.id, Journal2.dato, Journal2.tekst,Journal1.rid as acontorid,  Journal1.bid acontobid, Journal1.id, Journal1.dato, Journal1.tekst "
        strSQL = strSQL & " FROM CustomerActor LEFT JOIN Journal AS Journal1 on CustomerActor.ActorID = Journal1.PID AND Journal1.Kode = 22500 "
        strSQL = strSQL & " LEFT JOIN BusinessActor  on BusinessActor.BusinessLicenseID = Journal1.RID and OCRID = '" & Replace(OCR3, "'", "''") & "'"
        strSQL = strSQL & " LEFT JOIN Journal AS Journal2 on CustomerActor.ActorID = Journal2.PID and Journal2.FaktHon = '" & strValueSub & "' AND Journal2.Kode = 22500"
        strSQL = strSQL & " WHERE (ISNULL(BusinessLicenseID, 0) >0 OR ISNULL(journal1.rid,0)>0) AND InvoicingRefNo = '" & Replace(InvRefNo, "'", "''") & "' order by Journal2.Dato desc, Journal1.Dato desc"
        rsData = New Recordset
        rsData.Open(strSQL, AdoCon, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockReadOnly)

        ' This is the same birth-date and customer-number fallback as in
        ' FindFirstInvoiceInPaymentTable, run against the Customer table.
        If rsData.EOF And InvRefNo.Length >= 13 Then
            Dim strDato As String = InvRefNo.Substring(0, 6)
            Dim CustNo As Integer
            Try
                CustNo = Convert.ToInt32(InvRefNo.Substring(6, 8))
                Dim dtBirhtDate As Date = New Date(CInt("19" & strDato.Substring(0, 2)), CInt(strDato.Substring(2, 2)), CInt(strDato.Substring(4, 2)))
                rsData.Close()
                rsData = Nothing
                strSQL = "SELECT Customer.ActorID, BusinessActor.BusinessLicenseID, Journal2.rid as acontoridmatchamount,  Journal2.bid acontobidmatchamount, Journal2.id, Journal2.dato, Journal2.tekst,Journal1.rid as acontorid,  Journal1.bid acontobid, Journal1.id, Journal1.dato, Journal1.tekst "
                strSQL = strSQL & " FROM Customer LEFT JOIN Journal AS Journal1 on Customer.ActorID = Journal1.PID AND Journal1.Kode = 22500 "
                strSQL = strSQL & " LEFT JOIN BusinessActor  on BusinessActor.BusinessLicenseID = Journal1.RID and OCRID = '" & Replace(OCR3, "'", "''") & "'"
                strSQL = strSQL & " LEFT JOIN Journal AS Journal2 on Customer.ActorID = Journal2.PID and Journal2.FaktHon = '" & strValueSub & "' AND Journal2.Kode = 22500"
                strSQL = strSQL & " WHERE (ISNULL(BusinessLicenseID, 0) >0 OR ISNULL(journal1.rid,0)>0) AND  CustomerNo = " & CustNo & " AND (BirthDate = " & sqlDato(dtBirhtDate) & " OR BirthDate = " & sqlDato(dtBirhtDate.AddYears(100)) & ") order by Journal2.Dato desc, Journal1.Dato desc"

                rsData = New Recordset
                rsData.Open(strSQL, AdoCon, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockReadOnly)
            Catch ex As Exception

            End Try
        End If


        If Not (rsData.EOF) Then

            lngPID = IkkeNullTall(rsData.Fields("ActorID").Value)


            ' RID is taken in this order: the business matching both Journal1's RID and the OCRID,
            ' then the RID of the amount-matched journal row, then the RID of any Kode 22500 row,
            ' and finally the first business with that OCRID.
            If IsDBNull(rsData.Fields("BusinessLicenseID").Value) Then

                If IsDBNull(rsData.Fields("acontoridmatchamount").Value) Then
                    If IsDBNull(rsData.Fields("acontorid").Value) Then
                        Dim rsSubData As New Recordset
                        strSQL = "select BusinessLicenseID from BusinessActor where OCRID = '" & Replace(OCR3, "'", "''") & "'"
                        rsSubData.Open(strSQL, AdoCon, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockReadOnly)
                        If Not rsSubData.EOF Then
                            lngRID = rsSubData.Fields("BusinessLicenseID").Value
                        End If
                        rsSubData.Close()
                        rsSubData = Nothing
                    Else
                        lngRID = rsData.Fields("acontorid").Value
                    End If

                Else
                    lngRID = rsData.Fields("acontoridmatchamount").Value

                End If
            Else
                lngRID = rsData.Fields("BusinessLicenseID").Value

            End If
            ' BID comes from the amount-matched journal row, else from Journal1, else from the
            ' first employee with EmployeeType 1 linked to the business found above. If none of
            ' these exists, the caller's value stays.
            If IsDBNull(rsData.Fields("acontobidmatchamount").Value) Then
                If IsDBNull(rsData.Fields("acontobid").Value) Then
                    Dim rsSubData As New Recordset
                    strSQL = "select TOP 1 EmployeeLicenseID from employee left join lnkEmployeeBusiness on Employee.ActorID = lnkEmployeeBusiness.Employee_ID "
                    strSQL = strSQL & " left join BusinessActor on BusinessActor.ActorID = lnkEmployeeBusiness.Business_ID"
                    strSQL = strSQL & " where EmployeeType = 1 And BusinessActor.BusinessLicenseID = " & lngRID

                    rsSubData.Open(strSQL, AdoCon, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockReadOnly)
                    If Not rsSubData.EOF Then
                        lngBID = IkkeNullTall((rsSubData.Fields("EmployeeLicenseID").Value))
                    End If
                    rsSubData.Close()
                    rsSubData = Nothing
                Else
                    lngBID = IkkeNullTall((rsData.Fields("acontobid").Value))
                End If

            Else
                lngBID = rsData.Fields("acontobidmatchamount").Value
            End If


        End If

        rsData.Close()
        rsData = Nothing
        AdoCon.Close()
        AdoCon = Nothing

    End Sub
    ''' <summary>
    ''' Returns False when no journal row was created (ID 0) or when the invoice has a sub number
    ''' with PL set. Every caller checks this before calling DividePayment.
    ''' </summary>
    Private Function CanDividePayment(ByVal journalID As Integer, ByVal intNoX As Integer, ByVal intPL As Short) As Boolean
        If journalID = 0 Then
            Return False
        Else
            If (intNoX > 0) And (intPL <> 0) Then
                Return False
            Else
                Return True
            End If
        End If
    End Function

    ''' <summary>
    ''' Returns True when the business owning the invoice with this OCR has payment rejection
    ''' switched on and the payment date is before its rejection date. An empty OCR, an OCR with no
    ''' invoice, or an invoice with a null RID gives False. Only the first Betaling row with the OCR
    ''' is used. The OCR is passed as a command parameter of up to 50 characters.
    ''' </summary>
    Public Function IsRejectedPayment(ByVal ocr As String, ByVal paymentDate As DateTime)
        If String.IsNullOrEmpty(ocr) Then
            Return False
        End If
        Dim adoCon As Connection
        adoCon = New Connection
        adoCon.ConnectionString = UpgradeSupport.AdoCon.ConnectionString
        adoCon.Open()

        Dim command As Command
        command = New Command
        command.ActiveConnection = adoCon
        command.CommandText = "SELECT RID AS BusinessLicenseID FROM Betaling WHERE OCR = ?"
        command.CommandType = CommandTypeEnum.adCmdText
        command.Parameters.Append(command.CreateParameter("OCR", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 50, ocr))

        Dim records As Recordset = command.Execute
        Dim businessLicenseId = Nothing
        Dim drows() As System.Data.DataRow
        If Not records.EOF Then
            If Not IsDBNull(records.Fields("BusinessLicenseID").Value) Then
                businessLicenseId = records.Fields("BusinessLicenseID").Value
            End If
        End If
        records.Close()
        adoCon.Close()

        If businessLicenseId Is Nothing Then
            Return False
        Else
            drows = PaymentRejectionDates.Tables(0).Select("BusinessLicenseID = " & businessLicenseId.ToString)
            ' drows(0) needs the business to be in the cached set. A business with no
            ' EconomySettingActor row gives an empty array, and then False.
            If drows.Length = 0 Then Return False
            If DataKonv.IkkeNullBool(drows(0)("PaymentReject")) Then
                Dim RejectDate As Date = Convert.ToDateTime(drows(0)("PaymentRejectDate"))
                ' The comparison is strict, so a payment dated exactly at the rejection date is
                ' not rejected.
                Return paymentDate < RejectDate
            Else
                Return False
            End If


        End If

    End Function

    Private _dsPaymentRejectionDates As DataSet
    ''' <summary>
    ''' Loads the rejection settings on first use and keeps them for the life of this instance, so
    ''' this instance does not see later changes in the database.
    ''' </summary>
    Private ReadOnly Property PaymentRejectionDates As DataSet
        Get
            If _dsPaymentRejectionDates Is Nothing Then
                _dsPaymentRejectionDates = GetPaymentRejectDates()
            End If
            Return _dsPaymentRejectionDates
        End Get
    End Property

    ''' <summary>
    ''' Reads PaymentReject and PaymentRejectDate for every business. The values come from the
    ''' enterprise's EconomySettingActor row when UseEnterpriseEcoSettings is 1, and from the
    ''' business's own row otherwise. CROSS APPLY drops businesses with no such row.
    ''' OleDbDataAdapter.Fill copies the ADO recordset into a table named PaymentRejectDates, which
    ''' IsRejectedPayment reads as Tables(0).
    ''' </summary>
    Private Function GetPaymentRejectDates() As DataSet
        Dim ds As New DataSet
        Dim rsRejectDate As Recordset
        Dim da As New OleDb.OleDbDataAdapter

        rsRejectDate = New Recordset

        rsRejectDate.Open("SELECT BusinessLicenseID, esa.PaymentReject, esa.PaymentRejectDate FROM BusinessActor " & _
                          "CROSS APPLY( " & _
                          "    SELECT PaymentReject, PaymentRejectDate " & _
                          "    FROM EconomySettingActor " & _
                          "    WHERE ActorID = CASE " & _
                          "        WHEN UseEnterpriseEcoSettings = 1 THEN BusinessActor.Enterprise_ID " & _
                          "        ELSE BusinessActor.ActorID " & _
                          "    END " & _
                          ") esa", UpgradeSupport.AdoCon, _
                          CursorTypeEnum.adOpenStatic, _
                          LockTypeEnum.adLockReadOnly)


        da.Fill(ds, rsRejectDate, "PaymentRejectDates")

        ' State is non-zero while the recordset is open, so the recordset is closed only if Fill
        ' left it open.
        If rsRejectDate.State Then
            rsRejectDate.Close()
        End If

        rsRejectDate = Nothing

        Return ds

    End Function
End Class
