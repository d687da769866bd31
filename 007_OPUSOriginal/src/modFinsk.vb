' Holds the Finnish-specific logic behind the journal and invoicing screens: check digits for
' Finnish identity codes, bank accounts and invoice barcodes, Kela reimbursement percentages and
' ceilings, examination-interval validation, SQL builders for the Kela SV126 form, and printing of
' certificates and Kela forms. Most routines read shared globals such as AdoCon, pubCID, GLBPID,
' objPas and objWkr rather than taking parameters, so the active patient, clinic and worker must
' be set before they are called. Amounts flow from GetKelaAmount through GetKelaProc, GetKelaMax
' (which calls GetKelaOpenHoursProc) and CalcKelaExcess (which calls KelaXrayDentalLab).
' IsXrayLabb sets x-ray/lab codes apart throughout that chain. The functions ending in 2013 form a
' parallel chain with no excess step. Journal rows are tied together by TVRID: MakeFiTVR inserts
' the booking rows and stamps TVRID on the source rows, and the Kela SQL builders and print
' routines later select rows by that TVRID.
Option Strict Off
Option Explicit On
Imports ADODB
Imports DataDynamics.ActiveReports
Imports Rallavik.UI.ExtendedTreeView
Imports COMCT3.clsDateTimePicker
Imports log4net
Imports OPUS.BusinessLogic.DA
Imports OPUS.Data.Main
Imports OPUS.Global
Imports OPUS.Main
Imports OPUS.UI.General
Imports OPUS.UI.Main
Imports OPUS.UI.Main.Reports
Partial Module modFinsk

#Region "Types"

    Enum DentistFeeType
        Normal
        Specialist
        Hygienist
    End Enum

    ''' <summary>
    ''' GetKELAInvoiceType stores the numeric values (NoKela 0, Kela 1, KelaNoKela 2) as strings in
    ''' the second slot of the arrays it returns, so reordering these members would change what
    ''' callers read.
    ''' </summary>
    Enum KELAInvoiceType
        NoKela
        Kela
        KelaNoKela
    End Enum

    ''' <summary>
    ''' GetKelaProc and GetKelaProc2013 branch on these values. opFiITEmpty and opFiITNo are handled
    ''' identically, and they yield no reimbursement except in the special-disease SJ cases.
    ''' </summary>
    Public Enum opFiInsurenceType
        opFiITEmpty
        opFiITNo
        opFiITYes
        opFiITFrontveteran
    End Enum

    ''' <summary>
    ''' CalcKelaExcess matches the two examination members by their numeric values 1 and 2 rather
    ''' than by name, so the member order must stay as it is.
    ''' </summary>
    Enum HandleMeasure
        Normal
        ExaminationExcess
        ExaminationNoExcess
    End Enum

    ''' <summary>
    ''' The values are powers of two, so several reasons can be combined with Or into one integer
    ''' and tested with And.
    ''' </summary>
    Enum FiPrescriptionReason
        TechnicalDisturbance = 1
        UrgentTreatment = 2
        SpecialPermit = 4
        OtherCause = 8
    End Enum

    ''' <summary>
    ''' These are also powers of two, so several of them can be combined into one stored integer and
    ''' tested bit by bit.
    ''' </summary>
    Enum FiPrescriptionAbout
        StartUsing = 1
        BanOnReplacement = 2
        NoteSIC = 4
        ContinuousMedication = 8
        DoseDispensing = 16
        ProhibitionOfRenewal = 32
    End Enum

    ''' <summary>
    ''' Selects which extra Sv3TreatmentId condition GetKela126SQLString appends. NoFilter appends
    ''' nothing.
    ''' </summary>
    Enum Sv3TreatmentIdFilter
        NoFilter = 0
        HasSv3Connection = 1
        HasNoSv3Connection = 2
    End Enum

#End Region

    ''' <summary>
    ''' Cutover date for the 1015 versions of the SV3 SHS and SV126 reports. The selectors compare
    ''' with a strict &gt;, so a journal date of exactly midnight on this day still gets the older
    ''' report.
    ''' </summary>
    Public ReadOnly Property FromDateToUseKelaReportVersion1015() As Date
        Get
            Return New Date(2015, 10, 1)
        End Get
    End Property

    ''' <summary>
    ''' Cutover date for the 0117 SV127 report. GetCorrectFiKelaSV127ReportVersion uses a strict
    ''' &gt;, so exactly midnight on this day selects the older report.
    ''' </summary>
    Public ReadOnly Property FromDateToUseKelaReportVersion0117() As Date
        Get
            Return New Date(2017, 1, 1)
        End Get
    End Property

    ''' <summary>
    ''' Returns one String array per invoiceable treatment year in the form {year, KELAInvoiceType
    ''' value, extra SQL clause}. A final {0, 0, exclusion} entry is added when some year holds only
    ''' non-Kela rows. The result is Nothing when the patient has no uninvoiced rows; in the
    ''' ContactType -32000 branch the result is an empty list instead.
    ''' </summary>
    Function GetKELAInvoiceType() As ArrayList
        Dim KELAInvoiceTypeOptions As ArrayList = Nothing
        Dim sSQL As String
        Dim rs As Recordset
        Dim s As String = ""
        Dim arrInvDetails() As String
        Dim sSubSQL As String
        Dim rsSubJournal As Recordset
        Dim bHasKelaInvoices As Boolean
        Dim bHasNoKelaInvoices As Boolean
        Dim bHasNoKelaInExcess As Boolean
        Dim sNoKelaInExcessExclusion As String
        Dim sAdd As String
        Dim WhereDateField As String = "BehDato"
        ' For this contact type the years come from CreateKelaYearQuery, which reads dates through
        ' rows linked by TVRID, and every year is offered as Kela with no extra clause.
        If objPas.ContactType = -32000 Then
            Dim sqlStatementDebtCollection As String = CreateKelaYearQuery(GLBPID, pubCID)

            Dim kelaYearQueryCollectionDataSet As System.Data.DataSet = _
                 DatabaseFactory.ExecuteDataSet(sqlStatementDebtCollection)

            KELAInvoiceTypeOptions = New ArrayList()
            For Each row As System.Data.DataRow In kelaYearQueryCollectionDataSet.Tables(0).Rows
                ' Option Strict Off lets the integer year and the enum value be stored in the
                ' String array. The enum value becomes "1".
                Dim kelaInvoiceData() As String = {row.Field(Of Integer)("behyear"), CType(KELAInvoiceType.Kela, Integer), String.Empty}
                KELAInvoiceTypeOptions.Add(kelaInvoiceData)
            Next
            GetKELAInvoiceType = KELAInvoiceTypeOptions
        Else
            ' Lists the distinct treatment years, falling back to Dato when BehDato is null, of
            ' this patient's rows at this clinic that are status U, not invoiced, coded above zero
            ' and carrying a fee.
            sSQL = "SELECT DATEPART(YEAR, COALESCE(BehDato, Dato)) as BehYear " &
                    "FROM Journal " &
                    "WHERE RID = " & pubCID & " " &
                    "AND PID = " & GLBPID & " " &
                    "AND Status = 'U' " &
                    "AND Fakturert = 0 " &
                    "And Kode > 0 " &
                    "AND not Hon is NULL " &
                    "GROUP BY DATEPART(YEAR, COALESCE(BehDato, Dato)) ORDER BY BehYear"

            rs = New Recordset
            rs.Open(sSQL, AdoCon, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
            ' When no year is found, no list is built and Nothing is returned at the end.
            If Not rs.EOF Then
                KELAInvoiceTypeOptions = New ArrayList()
                bHasNoKelaInExcess = False
                sNoKelaInExcessExclusion = ""
                ' Per year, s collects the IDs of every uninvoiced row. The two flags record
                ' whether any row has a Kela distribution (Fordeling 1–7) and whether any row has
                ' none (0 or NULL).
                Do While Not rs.EOF
                    bHasKelaInvoices = False
                    bHasNoKelaInvoices = False
                    s = ""
                    If objPas.ContactType = -32000 Then
                        sAdd = " AND (" & WhereDateField & " > " & DataKonv.sqlDato(CDate("01.01." & rs.Fields("Behyear").Value), False, "00:00:01") & ") AND (" & WhereDateField & " < " & DataKonv.sqlDato(CDate("31.12." & rs.Fields("BehYear").Value), False, "23:59:59") & ")"
                        Dim criteria As String = ""
                        sSubSQL = "SELECT * FROM Journal WHERE RID = " & pubCID & " " &
                                "AND PID = " & GLBPID & " " &
                                "AND Status = 'U' " &
                                "AND Fakturert = 0 " &
                                "And Kode > 0 " &
                                "AND not Hon is NULL " &
                                sAdd & criteria &
                                " ORDER BY Dato"

                        rsSubJournal = New Recordset
                        rsSubJournal.Open(sSubSQL, AdoCon, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
                        If Not rsSubJournal.EOF Then
                            bHasKelaInvoices = True
                        End If
                    Else
                        ' Bounds the year as a half-open range. For 2016 this gives
                        ' COALESCE(BehDato, Dato) >= '2016-01-01' and < '2017-01-01', so the last
                        ' moment of the year is still included.
                        sAdd = " AND (COALESCE(BehDato, Dato) >= '" & rs.Fields("Behyear").Value & "-01-01') AND (COALESCE(BehDato, Dato) < '" & rs.Fields("BehYear").Value + 1 & "-01-01')"
                        Dim criteria As String = " AND Fordeling IN ( '1', '2','3', '4', '5', '6', '7')"
                        sSubSQL = "SELECT * FROM Journal WHERE RID = " & pubCID & " " &
                                "AND PID = " & GLBPID & " " &
                                "AND Status = 'U' " &
                                "AND Fakturert = 0 " &
                                "And Kode > 0 " &
                                "AND not Hon is NULL " &
                                sAdd & criteria &
                                " ORDER BY Dato"
                        rsSubJournal = New Recordset
                        rsSubJournal.Open(sSubSQL, AdoCon, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
                        If Not rsSubJournal.EOF Then
                            ' The Fordeling filter guarantees that any returned row has a positive
                            ' distribution, so finding one row is enough to set the Kela flag.
                            If BNum(rsSubJournal.Fields("Fordeling").Value) > 0 Then bHasKelaInvoices = True
                            Do While Not rsSubJournal.EOF
                                ' Inserts a comma only when s already holds IDs from an earlier
                                ' query and does not yet end in one. The loop below places commas
                                ' between the IDs of this query.
                                If s <> "" AndAlso Mid(s, Len(s), 1) <> "," Then s = s & ","
                                s = s & rsSubJournal.Fields("ID").Value

                                rsSubJournal.MoveNext()
                                If Not rsSubJournal.EOF Then
                                    s = s & ","
                                End If
                            Loop
                        End If
                        rsSubJournal.Close()
                        ' The second pass collects rows without a distribution and appends their
                        ' IDs to the same s, so a mixed year lists both kinds.
                        criteria = " AND (Fordeling = '0' OR Fordeling IS NULL)"
                        sSubSQL = "SELECT * FROM Journal WHERE RID = " & pubCID & " " &
                                "AND PID = " & GLBPID & " " &
                                "AND Status = 'U' " &
                                "AND Fakturert = 0 " &
                                "And Kode > 0 " &
                                "AND not Hon is NULL " &
                                sAdd & criteria &
                                " ORDER BY Dato"

                        rsSubJournal = New Recordset
                        rsSubJournal.Open(sSubSQL, AdoCon, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
                        If Not rsSubJournal.EOF Then
                            If BNum(rsSubJournal.Fields("Fordeling").Value) = 0 Then bHasNoKelaInvoices = True
                            Do While Not rsSubJournal.EOF
                                If s <> "" AndAlso Mid(s, Len(s), 1) <> "," Then s = s & ","
                                s = s & rsSubJournal.Fields("ID").Value
                                rsSubJournal.MoveNext()
                                If Not rsSubJournal.EOF Then
                                    s = s & ","
                                End If
                            Loop
                        End If
                    End If
                    rsSubJournal.Close()
                    ' A year with any Kela row is offered as Kela whether or not it also has
                    ' non-Kela rows. Both branches produce the same {year, Kela, ""} entry.
                    If bHasKelaInvoices And bHasNoKelaInvoices Then
                        ReDim arrInvDetails(2)
                        arrInvDetails(0) = rs.Fields("BehYear").Value
                        arrInvDetails(1) = KELAInvoiceType.Kela
                        arrInvDetails(2) = ""
                        KELAInvoiceTypeOptions.Add(arrInvDetails)
                    End If

                    If bHasKelaInvoices And Not bHasNoKelaInvoices Then
                        ReDim arrInvDetails(2)
                        arrInvDetails(0) = rs.Fields("BehYear").Value
                        arrInvDetails(1) = KELAInvoiceType.Kela
                        arrInvDetails(2) = ""
                        KELAInvoiceTypeOptions.Add(arrInvDetails)
                    End If
                    ' A year with only non-Kela rows gets no entry of its own. Its IDs are dropped
                    ' from s so they are not excluded later, and the flag triggers the final
                    ' combined entry.
                    If Not bHasKelaInvoices And bHasNoKelaInvoices Then
                        bHasNoKelaInExcess = True
                        s = ""
                    End If
                    ' Accumulates the IDs of the rows in the Kela years across all years,
                    ' comma-separated. These become the exclusion clause below.
                    If s <> "" AndAlso sNoKelaInExcessExclusion <> "" AndAlso Mid(sNoKelaInExcessExclusion, Len(sNoKelaInExcessExclusion), 1) <> "," Then sNoKelaInExcessExclusion = sNoKelaInExcessExclusion & ","
                    sNoKelaInExcessExclusion = sNoKelaInExcessExclusion & s
                    rs.MoveNext()

                Loop
                ' Example: 2015 has Kela rows 5 and 6 plus non-Kela row 7, and 2016 has only
                ' non-Kela row 8. The list is then {2015, Kela, ""} followed by {0, 0, " AND (NOT
                ' ID IN(5,6,7)) "}, so the NoKela invoice picks up only row 8.
                If bHasNoKelaInExcess Then
                    ReDim arrInvDetails(2)
                    arrInvDetails(0) = 0
                    arrInvDetails(1) = 0
                    ' When every excluded year was empty of IDs, the third element stays Nothing
                    ' rather than an empty clause.
                    If sNoKelaInExcessExclusion <> "" Then
                        arrInvDetails(2) = " AND (NOT ID IN(" & sNoKelaInExcessExclusion & ")) "
                    End If
                    KELAInvoiceTypeOptions.Add(arrInvDetails)
                End If
            Else
                KELAInvoiceTypeOptions = Nothing
            End If
            rs.Close()
            GetKELAInvoiceType = KELAInvoiceTypeOptions
        End If
    End Function

    ''' <summary>
    ''' Returns 0 when the identity code passes the check character and 4 otherwise. Callers treat
    ''' the value as a status code. The argument is ByRef and is rewritten without its separator, so
    ''' the caller's string changes even when validation fails.
    ''' </summary>
    Function ValidateFinnishSSN(ByRef sSSN As String) As Short
        'Reform string
        If Mid(sSSN, 7, 1) = "-" Or Mid(sSSN, 7, 1) = "A" Or Mid(sSSN, 7, 1) = "+" Then
            ' Accepts only the century separators +, - and A at position 7. Removing the separator
            ' leaves six date digits, three individual digits and the check character.
            sSSN = Mid(sSSN, 1, 6) & Mid(sSSN, 8, 11)
            ' The check is the nine digits read as one number, mod 31, plus 1 to index the 1-based
            ' Mid. For example, a remainder of 13 gives index 14, whose character in the table is
            ' D.
            Dim iSSN As Short = (Val(Mid(sSSN, 1, 9)) Mod 31) + 1
            ' The check character is compared case-insensitively through UCase. The table has 31
            ' characters and skips letters that are easy to confuse.
            If Mid("0123456789ABCDEFHJKLMNPRSTUVWXY", iSSN, 1) = UCase(Mid(sSSN, 10, 1)) Then
                ValidateFinnishSSN = 0
            Else
                ValidateFinnishSSN = 4
            End If
        Else
            ValidateFinnishSSN = 4
        End If
    End Function

    ''' <summary>
    ''' Builds the year query used by GetKELAInvoiceType for ContactType -32000. {0} is matched
    ''' against PID, {1} against RID, and rows with Kode 2501 are left out. The self-join on TVRID
    ''' prefers dates from linked rows. A NULL TVRID never matches, so such rows fall back to their
    ''' own BehDato or Dato.
    ''' </summary>
    Private Function CreateKelaYearQuery(kelaActorId As Integer, businessLicenseId As Integer)
        Return String.Format("SELECT DISTINCT YEAR( " & _
                                           "COALESCE( j2.BehDato , " & _
                                           "j2.Dato, " & _
                                           "j1.BehDato, " & _
                                           "j1.Dato )) AS Behyear" & vbNewLine & _
                        "FROM Journal j1 LEFT JOIN Journal j2 ON j2.TVRID = j1.TVRID" & vbNewLine & _
                        "WHERE j1.RID = {1}" & vbNewLine & _
                        "  AND j1.PID = {0}" & vbNewLine & _
                        "  AND j1.Status = 'U'" & vbNewLine & _
                        "  AND j1.Fakturert = 0" & vbNewLine & _
                        "  AND j1.Kode > 0" & vbNewLine & _
                        "  AND NOT j1.Hon IS NULL" & vbNewLine & _
                        "  AND j1.Kode <> {2};", kelaActorId, businessLicenseId, 2501)
    End Function

    ''' <summary>
    ''' Builds the identity code as DDMMYY, a century sign and the caller's control part; the
    ''' control part is appended unchecked. Years from 2100 on get no century sign.
    ''' </summary>
    Function CreateFinnishSSN(ByVal DateOfBirth As Date, ByVal ControlNumber As String) As String
        Dim iYear As Short
        CreateFinnishSSN = VB6.Format(DateOfBirth, "DDMMYY")
        iYear = DatePart(DateInterval.Year, DateOfBirth)
        If iYear < 1900 Then
            CreateFinnishSSN = CreateFinnishSSN & "+"
        ElseIf iYear < 2000 Then
            CreateFinnishSSN = CreateFinnishSSN & "-"
        ElseIf iYear < 2100 Then
            CreateFinnishSSN = CreateFinnishSSN & "A"
        End If
        CreateFinnishSSN = CreateFinnishSSN & ControlNumber
    End Function

    ''' <summary>
    ''' Validates a 8–14 digit Finnish account number with a Luhn-style check. Starting from the
    ''' second-to-last digit and moving left, digits are weighted 2,1,2,1…, the digit sums of the
    ''' products are added, and the result must equal the last digit.
    ''' </summary>
    Function ValidateFinnishAccountNumber(ByVal sNumber As String) As Boolean
        Dim sWeight As String
        Dim i As Short
        Dim iLen As Short
        Dim aWeight() As Short
        Dim aNumber() As Short
        Dim j As Short
        Dim iCheckSum As Short
        Const CHECK_WEIGTH As String = "131313131313131313131313131313131313131313"
        sWeight = ""
        iLen = Len(sNumber)
        iCheckSum = 0
        ValidateFinnishAccountNumber = False
        ' Non-numeric or out-of-range lengths return False before any digit is read, so the CShort
        ' conversions below only ever see digit characters.
        If Len(sNumber) < 8 Or Len(sNumber) > 14 Or Not IsNumeric(sNumber) Then Exit Function
        ' The weight string only needs to be as long as the number. Repeating "21" gives the
        ' alternating 2,1 weights.
        Do While Len(sWeight) < Len(sNumber)
            sWeight = sWeight & "21"
        Loop
        ReDim aWeight(iLen)
        ReDim aNumber(iLen)
        ' Example for "12345674": the digits 7,6,5,4,3,2,1 weighted 2,1,2,1,2,1,2 give
        ' 14,6,10,4,6,2,2, whose digit sums total 26. Then (10 − 6) mod 10 = 4 matches the last
        ' digit, so the number is valid.
        For i = 1 To iLen - 1
            aWeight(i) = CShort(Mid(sNumber, iLen - i, 1))
            aNumber(i) = CShort(Mid(sWeight, i, 1))
            ' SumOfDigits folds two-digit products such as 14 into 1+4, as the Luhn scheme
            ' requires.
            iCheckSum = iCheckSum + SumOfDigits(CStr(CShort(aWeight(i) * aNumber(i))))
        Next
        ' The outer Mod 10 maps a total ending in 0 to check digit 0 instead of 10.
        iCheckSum = (10 - (iCheckSum Mod 10)) Mod 10

        If iCheckSum = CShort(Mid(sNumber, iLen, 1)) Then ValidateFinnishAccountNumber = True

    End Function

    ''' <summary>
    ''' Computes the 7-3-1 weighted check digit over all digits, reading from the rightmost. Returns
    ''' -1 for non-numeric input. The callers append the result to the input.
    ''' </summary>
    Function CheckDigit731(ByVal sNumber As String) As Short
        Dim sWeight As String
        Dim i As Short
        Dim CheckSum As Short
        Dim iLen As Short
        Dim aWeight() As Short
        Dim aNumber() As Short
        Dim j As Short
        CheckDigit731 = 0
        Dim CHECK_WEIGTH As String
        CHECK_WEIGTH = "131313131313131313131313131313131313131313"
        sWeight = ""
        iLen = Len(sNumber)
        If Not IsNumeric(sNumber) Then
            CheckDigit731 = -1
            Exit Function
        End If
        ' The weight string is grown in steps of "731" until it covers every digit, and it is
        ' indexed from its first character against the rightmost digit.
        Do While Len(sWeight) < Len(sNumber)
            sWeight = sWeight & "731"
        Loop
        ReDim aWeight(iLen)
        ReDim aNumber(iLen)
        ' Example for "123": 3×7 + 2×3 + 1×1 = 28, 28 mod 10 = 8, so the check digit is 10 − 8 =
        ' 2. For the 53-digit barcode body the sum is at most 53×63, which fits in a Short.
        For i = 0 To iLen - 1
            aWeight(i) = CShort(Mid(sNumber, iLen - i, 1))
            aNumber(i) = CShort(Mid(sWeight, i + 1, 1))
            CheckSum = CheckSum + aWeight(i) * aNumber(i)
        Next
        ' A total ending in 0 yields check digit 0 rather than 10.
        CheckSum = CheckSum Mod 10
        If CheckSum <> 0 Then
            CheckDigit731 = 10 - CheckSum
        Else
            CheckDigit731 = 0
        End If
    End Function

    ''' <summary>
    ''' Inserts sSeparator (a space when empty) into sString every iGroupWidth characters. By
    ''' default grouping is counted from the right, so "1234567" with width 3 becomes "1 234 567".
    ''' iGroupWidth must be nonzero, because Mod by zero raises an error.
    ''' </summary>
    Function GroupString(ByVal sString As String, ByVal iGroupWidth As Short, Optional ByVal bFromLeft As Boolean = False, Optional ByVal sSeparator As String = "") As String
        Dim i As Short
        Dim iLen As Short
        Dim iPos As Short
        GroupString = ""
        If sSeparator = "" Then sSeparator = " "
        iLen = Len(sString)
        For i = 1 To iLen
            ' From the right, iPos is the number of characters still to come. From the left, it is
            ' the number already written, so "1234567" becomes "123 456 7", and a separator also
            ' follows the last character when the length is a multiple of the width.
            If bFromLeft Then iPos = i Else iPos = iLen - i
            GroupString = GroupString & Mid(sString, i, 1)
            If iPos > 0 And (iPos Mod iGroupWidth) = 0 Then GroupString = GroupString & sSeparator
        Next
    End Function

    ''' <summary>
    ''' Builds the numeric body of a Finnish bank invoice barcode: a currency digit, the 14-digit
    ''' account, 8 amount digits, a 20-digit reference, a YYMMDD due date and "0000", followed by a
    ''' 7-3-1 check digit. The result is 54 digits, or "" when the account fails validation.
    ''' </summary>
    Function FormatFinnishInvoiceBarCode(ByVal sAccount As String, ByVal cAmount As Decimal, ByVal sRef As String, ByVal dDueDate As Date, Optional ByVal bEuro As Boolean = False) As String
        Dim sCode As String
        Dim iCheckDigit As Short
        Dim XXX As String
        FormatFinnishInvoiceBarCode = ""

        'Reform account number
        sCode = Mid(sAccount, 1, 6) & VB6.Format(Mid(sAccount, 7), "00000000")

        ' The account is padded to 14 digits before validation. The first six characters are kept
        ' and the remainder is zero-filled to eight digits, so "123456-785" style input must not
        ' put its separator inside the first six.
        If ValidateFinnishAccountNumber(sCode) = True Then
            If bEuro Then
                ' The leading digit marks the currency: 2 when bEuro is set, 1 otherwise.
                XXX = "2" & sCode
            Else
                XXX = "1" & sCode
            End If

            'Reform amount
            sCode = VB6.Format(cAmount, "000000.00")

            'Trim the amount
            sCode = Left(sCode, 6) & Right(sCode, 2)
            ' The amount is formatted as six integer and two decimal places, then the separator
            ' between them is dropped whatever the culture uses. For example, 123.45 becomes
            ' "00012345". Amounts of one million or more do not fit the eight digits.
            XXX = XXX & sCode

            'Reform reference
            sCode = New String("0", 20 - Len(sRef)) & sRef

            ' The reference is left-padded with zeros to 20 characters, so sRef must not be longer
            ' than 20 characters, because New String rejects a negative count.
            XXX = XXX & sCode

            'Date
            sCode = VB6.Format(dDueDate, "YYMMDD")
            XXX = XXX & sCode

            'Reserve Code
            sCode = "0000"
            ' A fixed four-zero field precedes the check digit, keeping the body at 53 digits.
            XXX = XXX & sCode

            'Create checkdigit
            iCheckDigit = CheckDigit731(XXX)

            ' CheckDigit731 returns -1 only for a non-numeric body. In that case the function
            ' returns "".
            If iCheckDigit > -1 Then
                FormatFinnishInvoiceBarCode = XXX & CStr(iCheckDigit)
            End If
        End If
    End Function

    ''' <summary>
    ''' Adds up the decimal digits of sNumber, so "14" gives 5. Non-numeric input gives 0.
    ''' </summary>
    Function SumOfDigits(ByVal sNumber As String) As Short
        Dim i As Short
        If IsNumeric(sNumber) = False Then
            SumOfDigits = 0
            Exit Function
        End If
        For i = 1 To Len(sNumber)
            SumOfDigits = CShort(SumOfDigits + Val(Mid(sNumber, i, 1)))
        Next
    End Function

    ''' <summary>
    ''' Fills the invoice combo with three entries carrying item data 1–3. When bUseEmpty is set, a
    ''' blank entry with item data 0 comes first, so callers can read the selected ItemData
    ''' regardless of that option.
    ''' </summary>
    Sub FillcboFiInvoice(ByRef cboFIInvoice As System.Windows.Forms.ComboBox, ByRef bUseEmpty As Boolean)
        With cboFIInvoice
            .Items.Clear()
            If bUseEmpty Then
                .Items.Add(New VB6.ListBoxItem("", 0))
            End If
            .Items.Add(New VB6.ListBoxItem(LoadResString(8022), 1))
            .Items.Add(New VB6.ListBoxItem(LoadResString(8021), 2))
            .Items.Add(New VB6.ListBoxItem(LoadResString(8023), 3))
        End With
    End Sub

    ''' <summary>
    ''' Books the insurance side of an invoice (isFaktura) or payment into the journal under TVRID
    ''' lngTVRID. It inserts a Kode 32000 row for the patient, then a Kode 32001 row for the PID
    ''' returned by FinnTVRPID(-32000) when the worker settings require it, and finally stamps
    ''' lngTVRID on the source rows. The caller owns TempAdoCon and, for invoices, its open
    ''' transaction.
    ''' </summary>
    Sub MakeFiTVR(intHandleInsurance As Short, jrID As Integer, lngFaktNr As Integer, ByVal dblHon As Double, ByVal isFaktura As Boolean, ByVal lngFaktBetID As Integer, ByVal lngTVRID As Integer, ByVal TempAdoCon As ADODB.Connection, Optional hasExamination As Boolean = False)

        Dim sSQL As String
        Dim lngPayID As Integer
        Dim strMsg As String
        Dim iErrNo As Integer
        Dim sErrDesc As String
        On Error GoTo ErrHandler
        ' A zero fee produces no rows unless an examination must still be recorded.
        If dblHon = 0 AndAlso hasExamination = False Then Return
        If isFaktura Then
            sSQL = "Insert into journal (Kode,Tekst,Dato,TVRID,FaktID,Hon,FKHon,BID,RID,User_ID,PID,Fakturert,Status) values("
        Else
            sSQL = "Insert into journal (Kode,Tekst,Dato,TVRID,BetID,Hon,FKHon,BID,RID,User_ID,PID,Fakturert,Status) values("
        End If
        sSQL = sSQL & CStr(32000) & ", "
        sSQL = sSQL & "'" & LoadResString(8025) & "', "
        sSQL = sSQL & DataKonv.sqlDato(Today, False, VB6.Format(Now(), "HH:MM:SS")) & ", "
        sSQL = sSQL & CStr(lngTVRID) & ", "
        ' The same condition decides here and further down whether the amount is carried on this
        ' patient row and a counter row for the PID returned by FinnTVRPID(-32000) is inserted. It
        ' depends on the worker's insurance settings and employee type. intHandleInsurance = 1
        ' overrides it and keeps the rows off.
        If ((objWkr.PatDealsWithInsurance = False And objWkr.Employee.EmployeeType = EmployeeType.Dentist) Or (objWkr.PatDoNotDealWithHygInc = True And objWkr.Employee.EmployeeType = EmployeeType.Hygienist) Or (objWkr.PatDealsWithInsurance = False And objWkr.Employee.EmployeeType <> EmployeeType.Dentist And objWkr.Employee.EmployeeType <> EmployeeType.Hygienist)) And intHandleInsurance <> 1 Then
            sSQL = sSQL & lngFaktBetID & ", "
            ' Decimal commas from the current culture are replaced with dots so SQL reads the
            ' negated fee as a number. The same replacement is applied to every amount below.
            sSQL = sSQL & Replace(CStr(dblHon * -1), ",", ".") & ", "
        Else
            ' When the amount is not carried, FaktID/BetID stays NULL and Hon is 0, while FKHon
            ' below still records the negated fee.
            sSQL = sSQL & "NULL, "
            sSQL = sSQL & CStr(0) & ", "
        End If

        sSQL = sSQL & Replace(CStr(dblHon * -1), ",", ".") & ", "
        sSQL = sSQL & pubWID & ", "
        sSQL = sSQL & pubCID & ", "
        sSQL = sSQL & OpusGlobal.Instance.ActiveUser.UserID.ToString() & ","
        sSQL = sSQL & GLBPID & ", "
        ' The patient row is written as already invoiced (Fakturert 1), while the counter row
        ' below is written with Fakturert 0.
        sSQL = sSQL & CStr(1) & ", "
        sSQL = sSQL & "'U')"

        TempAdoCon.Execute(sSQL)


        ' The counter row carries the positive fee, so the pair nets to zero in Hon. Both
        ' isFaktura branches build the same text from resource strings, the invoice/payment number
        ' and the patient's name with quotes doubled for SQL.
        If ((objWkr.PatDealsWithInsurance = False And objWkr.Employee.EmployeeType = EmployeeType.Dentist) Or (objWkr.PatDoNotDealWithHygInc = True And objWkr.Employee.EmployeeType = EmployeeType.Hygienist) Or (objWkr.PatDealsWithInsurance = False And objWkr.Employee.EmployeeType <> EmployeeType.Dentist And objWkr.Employee.EmployeeType <> EmployeeType.Hygienist)) And intHandleInsurance <> 1 Then
            If isFaktura Then
                sSQL = "Insert into journal (Kode,Tekst,Dato,TVRID,Hon,BID,RID,User_ID,PID,Fakturert,Status) values("
                sSQL = sSQL & CStr(32001) & ", "
                sSQL = sSQL & "'" & LoadResString(8030) & " " & CStr(lngFaktNr) & " " & LoadResString(8027) & " " & objPas.PasFNavn.Replace("'", "''") & " " & objPas.PasENavn.Replace("'", "''") & ", " & LoadResString(8028) & " " & CStr(objPas.Code1) & "', "
            Else
                sSQL = "Insert into journal (Kode,Tekst,Dato,TVRID,Hon,BID,RID,User_ID,PID,Fakturert,Status) values("
                sSQL = sSQL & CStr(32001) & ", "
                sSQL = sSQL & "'" & LoadResString(8030) & " " & CStr(lngFaktNr) & " " & LoadResString(8027) & " " & objPas.PasFNavn.Replace("'", "''") & " " & objPas.PasENavn.Replace("'", "''") & ", " & LoadResString(8028) & " " & CStr(objPas.Code1) & "', "
            End If
            sSQL = sSQL & DataKonv.sqlDato(Today, False, VB6.Format(Now(), "HH:MM:SS")) & ", "
            sSQL = sSQL & CStr(lngTVRID) & ", "
            sSQL = sSQL & Replace(CStr(dblHon), ",", ".") & ", "
            sSQL = sSQL & pubWID & ", "
            sSQL = sSQL & pubCID & ", "
            sSQL = sSQL & OpusGlobal.Instance.ActiveUser.UserID.ToString() & ","
            sSQL = sSQL & CStr(FinnTVRPID(-32000)) & ", "
            sSQL = sSQL & CStr(0) & ", "
            sSQL = sSQL & "'U')"

            TempAdoCon.Execute(sSQL)

        End If

        ' For invoices, stamps TVRID on the invoice's priced rows (non-empty TakstIDText) and on
        ' its Kode 22000 row.
        If isFaktura Then
            TempAdoCon.Execute("Update journal set TVRID = " & lngTVRID & " where FaktID = " & lngFaktBetID & " AND ((NOT TakstIDText IS NULL AND NOT TakstIDText = '') OR KODE = 22000)")
        Else
            ' For payments, stamps TVRID on the payment's priced rows and on the row whose ID
            ' equals the payment ID.
            TempAdoCon.Execute("Update journal set TVRID = " & lngTVRID & " where BetID = " & lngFaktBetID & " AND NOT TakstIDText IS NULL AND NOT TakstIDText = ''")
            TempAdoCon.Execute("Update journal set TVRID = " & lngTVRID & " where ID = " & lngFaktBetID)
        End If


        Exit Sub
ErrHandler:
        ' For invoices, the caller's transaction is rolled back on TempAdoCon before the error is
        ' re-raised. The error number and description are saved and restored around the rollback,
        ' which runs under Resume Next.
        If isFaktura Then
            sErrDesc = Err.Description
            iErrNo = Err.Number
            On Error Resume Next
            TempAdoCon.RollbackTrans()
            Err.Number = iErrNo
            Err.Description = sErrDesc
        End If
        ' Appends the routine name to the description and raises the error again, so the caller
        ' sees the original error number.
        Err.Description = Err.Description & vbCrLf & "frmFaktKont, MakeFiTVR"
        Err.Raise(Err.Number)
    End Sub

    ''' <summary>
    ''' Appends a resource-string question to the message and returns False only when the user
    ''' answers No. The same result is used as the acceptance flag by FIValidate.
    ''' </summary>
    Function ValFIValidateQuestion(ByRef strMessage As String) As Boolean
        Dim strMsg As String
        strMsg = strMessage & vbCrLf & vbCrLf & LoadResString(5620)
        If UserMessage.ShowWarningQuestion(strMsg) = DialogResult.No Then
            ValFIValidateQuestion = False
        Else
            ValFIValidateQuestion = True
        End If
    End Function


    ''' <summary>
    ''' Builds a date string in the user's GLBDateFormat from separate parts, or returns "" when the
    ''' result does not parse as a date. Longer tokens are replaced before shorter ones (YYYY, MM
    ''' before M, DD before D), and the comparison is case-insensitive. For example, "DD.MM.YYYY"
    ''' with 2015, 3 and 7 gives "7.3.2015".
    ''' </summary>
    Function MakeDateFiTemp(ByRef sYear As String, ByRef sMonth As String, ByRef sDay As String) As String
        Dim sField As String
        sField = GLBDateFormat
        sField = Replace(sField, "YYYY", sYear, , , CompareMethod.Text)
        sField = Replace(sField, "MM", sMonth, , , CompareMethod.Text)
        sField = Replace(sField, "M", sMonth, , , CompareMethod.Text)
        sField = Replace(sField, "DD", sDay, , , CompareMethod.Text)
        sField = Replace(sField, "D", sDay, , , CompareMethod.Text)
        If IsDate(sField) Then
            MakeDateFiTemp = sField
        Else
            MakeDateFiTemp = ""
        End If
    End Function



    ''' <summary>
    ''' Maps a flag to the "X" used to tick printed checkbox fields, or to "" to leave the field
    ''' blank.
    ''' </summary>
    Private Function SettX(ByRef Felt As Boolean) As String
        If Felt Then
            SettX = "X"
        Else
            SettX = ""
        End If
    End Function

#Region "Kela Sv 126"

    ''' <summary>
    ''' A code counts as x-ray/lab when its third character is numeric and its first two are not WX
    ''' or R5. "E1234" qualifies, while "WX105" and "SAA01" do not. Codes shorter than three
    ''' characters never qualify, because IsNumeric("") is False.
    ''' </summary>
    Public Function IsXrayLabb(ByRef strMeasureCode As String) As Boolean
        Dim strRate As String
        IsXrayLabb = False
        If IsNumeric(Mid(strMeasureCode, 3, 1)) Then
            strRate = UCase(Left(strMeasureCode, 2))
            If strRate <> "WX" AndAlso strRate <> "R5" Then
                IsXrayLabb = True
            End If
        End If
    End Function

    ''' <summary>
    ''' Decides whether the specialist uplift applies, using the active worker's specialities
    ''' (objWkr) and the code prefix. The result stays False for x-ray/lab codes, for the excluded
    ''' prefixes and on error.
    ''' </summary>
    Public Function IsSpecialistRate(ByRef lngProviderID As Integer, ByRef strMeasureCode As String) As Boolean
        On Error GoTo ErrHandler
        Dim bMaxillofacialSurgeon As Boolean
        Dim bOralMedicineSurgeon As Boolean
        Dim bIsOrthodontist As Boolean

        IsSpecialistRate = False

        If IsXrayLabb(strMeasureCode) Then
            Exit Function
        End If
        Select Case UCase(Left(strMeasureCode, 2))
            Case "SB", "SC", "WX", "7P", "8P"
                Exit Function
        End Select

        ' Each speciality sets one or more of the three local flags. The later prefix tests read
        ' only these flags, so adding a speciality means deciding which flags it should raise.
        If objWkr.IsSpecialist(eSpeciality.eMaxfac) Then
            bMaxillofacialSurgeon = True
            bIsOrthodontist = True
        End If
        If objWkr.IsSpecialist(eSpeciality.eOrt) Then
            bIsOrthodontist = True
        End If
        If objWkr.IsSpecialist(eSpeciality.eOral) Then
            bIsOrthodontist = True
        End If
        If objWkr.IsSpecialist(eSpeciality.ePedaodonti) Then
            bOralMedicineSurgeon = True
            bIsOrthodontist = True
        End If
        If objWkr.IsSpecialist(eSpeciality.eFysioterapeut) Then
            bIsOrthodontist = True
        End If
        If objWkr.IsSpecialist(eSpeciality.eProthodonti) Then
            bIsOrthodontist = True
        End If
        If objWkr.IsSpecialist(eSpeciality.eImplantat) Then
            bIsOrthodontist = True
        End If

        '' Patologi E
        Select Case UCase(Left(strMeasureCode, 1))
            ' Any code starting with E qualifies when bIsOrthodontist is set, before the two- and
            ' three-character prefixes are checked.
            Case "E"
                If bIsOrthodontist Then
                    IsSpecialistRate = True
                    Exit Function
                End If
        End Select

        ' The two-character test runs before the three-character one. For "SPA12", "SP" first
        ' checks bOralMedicineSurgeon, and when that is False, "SPA" still grants the rate through
        ' bIsOrthodontist.
        Select Case UCase(Left(strMeasureCode, 2))
            Case "TE"
                '' Tandreglering
                If bMaxillofacialSurgeon Then
                    IsSpecialistRate = True
                    Exit Function
                End If
            Case "SP"
                '' Kirurgisk rotfyllning
                If bOralMedicineSurgeon Then
                    IsSpecialistRate = True
                    Exit Function
                End If
            Case "SA", "SD", "SF", "SG", "SH", "SJ", "SX", "WY", "WZ"
                If bIsOrthodontist Then
                    IsSpecialistRate = True
                    Exit Function
                End If
        End Select

        Select Case UCase(Left(strMeasureCode, 3))
            Case "SPA", "SPB", "SPC", "SPD", "SPE", "SPF"
                If bIsOrthodontist Then
                    IsSpecialistRate = True
                    Exit Function
                End If
        End Select

        Exit Function
ErrHandler:
        UserMessage.ShowError(Err.Number & " " & Err.Description & " modFinsk: IsSpecialistRate")
    End Function

    ''' <summary>
    ''' Returns 1 when another visible status-U journal row for the same patient and RID, on the
    ''' same calendar day of RefDato, has an x-ray/lab code and Debitering 1. Otherwise it returns
    ''' 0. lngExcludeID keeps the row being edited from matching itself.
    ''' </summary>
    Public Function KelaXrayDentalLab(ByRef lngPid As Integer, ByRef lngRID As Integer, ByVal lngExcludeID As Integer, ByVal BehDato As Date) As Integer
        On Error GoTo ErrHandler
        Dim rs As Recordset
        Dim blnFound As Boolean
        KelaXrayDentalLab = 0
        rs = New Recordset
        rs.CursorLocation = CursorLocationEnum.adUseClient
        Dim sAdd As String = "RefDato BETWEEN '" & BehDato.Year & "-" & BehDato.Month.ToString("00") & "-" & BehDato.Day.ToString("00") & " 00:00:00' AND '" & BehDato.Year & "-" & BehDato.Month.ToString("00") & "-" & BehDato.Day.ToString("00") & " 23:59:59'"
        rs.Open("SELECT ID, Kode, TakstIDText, Debitering FROM Journal" & " WHERE Skjult = 0 AND Status = 'U' AND Kode > 0" & " AND RID = " & lngRID & " AND PID = " & lngPid & " AND " & sAdd & " ORDER BY ID DESC", AdoCon, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)
        ' The client-side cursor is detached from the connection, so the loop reads a local copy
        ' of the rows.
        rs.ActiveConnection = Nothing
        If Not rs.EOF Then
            ' The scan runs newest ID first and stops at the first qualifying row. Only existence
            ' matters, not which row matched.
            Do While Not blnFound And Not rs.EOF
                If IsXrayLabb(UCase(DataKonv.IkkeNull(rs.Fields("TakstIDText").Value))) = True Then
                    If rs.Fields("ID").Value <> lngExcludeID And DataKonv.IkkeNullTall(rs.Fields("Debitering").Value) = 1 Then
                        KelaXrayDentalLab = 1
                        blnFound = True
                    End If
                End If
                rs.MoveNext()
            Loop
        End If
        rs.Close()
        rs = Nothing
        Exit Function
ErrHandler:
        UserMessage.ShowError(Err.Number & " " & Err.Description & " modFinsk: KelaXrayDentalLab")
    End Function

    ''' <summary>
    ''' Returns the reimbursement percentage for a code and insurance type. Uninsured patients get 0
    ''' except for SJ with a special disease (60). Insured patients and front veterans get 60 or 75
    ''' depending on the prefix. Codes no case matches, and SJ without a special disease, fall
    ''' through and return 0.
    ''' </summary>
    Public Function GetKelaProc(ByRef dblJrPreDefProc As Double, ByRef MeasureCode As String, ByRef insurenceType As opFiInsurenceType, ByRef SpecialDisease As Boolean, ByRef jrHandleMeasure As HandleMeasure) As Short
        On Error GoTo ErrHandler
        Dim serviceCode As String = UCase(Left(MeasureCode, 2))

        Select Case insurenceType
            Case opFiInsurenceType.opFiITEmpty, opFiInsurenceType.opFiITNo
                If SpecialDisease And serviceCode = "SJ" Then
                    Return 60
                Else
                    Return 0
                End If
            Case opFiInsurenceType.opFiITFrontveteran
                ' X-ray/lab codes are decided by the handling mode alone: 75 during examination
                ' and 60 otherwise, before any prefix check.
                If IsXrayLabb(UCase(MeasureCode)) Then
                    Select Case jrHandleMeasure
                        Case HandleMeasure.ExaminationExcess, HandleMeasure.ExaminationNoExcess
                            Return 75
                        Case Else
                            Return 60
                    End Select
                End If
                Select Case UCase(Left(MeasureCode, 2))
                    ' Front veterans also receive 100 for these prefixes and 50 for 7P. The
                    ' insured branch below has no such cases, so those codes reach the
                    ' first-character test there instead.
                    Case "SA", "SC", "SP", "8P", "8Y"
                        Return 100
                    Case "7P"
                        Return 50
                    Case "SJ"
                        If SpecialDisease Then Return 60
                    Case "SB", "SD", "SF", "SG", "SH", "SX"
                        Return 60
                    Case Else
                        ' The first character decides codes no prefix case matches. For example,
                        ' "T1234" gives 60 and "31000" gives 75, while a code starting with any
                        ' other character returns 0.
                        Select Case UCase(Left(MeasureCode, 1))
                            Case "E", "T", "W"
                                Return 60
                            Case "1", "2", "3", "4"
                                Return 75
                        End Select
                End Select

            Case opFiInsurenceType.opFiITYes
                If IsXrayLabb(UCase(MeasureCode)) Then
                    Select Case jrHandleMeasure
                        Case HandleMeasure.ExaminationExcess, HandleMeasure.ExaminationNoExcess
                            Return 75
                        Case Else
                            Return 60
                    End Select
                End If
                Select Case UCase(Left(MeasureCode, 2))
                    Case "SJ"
                        If SpecialDisease Then Return 60
                    Case "SA", "SB", "SC", "SD", "SF", "SG", "SH", "SX"
                        Return 60
                    Case Else
                        Select Case UCase(Left(MeasureCode, 1))
                            Case "E", "T", "W"
                                Return 60
                            Case "1", "2", "3", "4"
                                Return 75
                        End Select
                End Select

        End Select

        Exit Function
ErrHandler:
        UserMessage.ShowError(Err.Number & " " & Err.Description & " modFinsk: GetKelaProc")
    End Function

    ''' <summary>
    ''' Raises the Kela ceiling by 30% for the specialist rate and by GetKelaOpenHoursProc's
    ''' percentage. For example, a ceiling of 20 with both the specialist rate and T2A gives 20 × (1
    ''' + 0.30 + 1.00) = 46.
    ''' </summary>
    Public Function GetKelaMax(ByRef lngProviderID As Integer, ByRef strMeasureCode As String, ByRef dblKelaMax As Double, ByRef addCharge As JOURNAL1.AdditionalCharge, ByRef bSpecialistRate As Boolean) As Double
        On Error GoTo ErrHandler
        Dim intSpecialistProc As Short ' Includes the Specialist procentage and the "öppetidstillägg"
        Dim intSpecialistP As Short
        Dim intOpenHP As Short
        If bSpecialistRate Then intSpecialistP = 30
        intOpenHP = GetKelaOpenHoursProc(addCharge, strMeasureCode)
        intSpecialistProc = intSpecialistP + intOpenHP
        Return dblKelaMax * ((intSpecialistProc / 100) + 1)
ErrHandler:
        UserMessage.ShowError(Err.Number & " " & Err.Description & " modFinsk: GetKelaMax")
    End Function

    ''' <summary>
    ''' The T2A, T2B and T2C additional charges add 100% to the ceiling. X-ray/lab codes and every
    ''' other charge add nothing.
    ''' </summary>
    Public Function GetKelaOpenHoursProc(ByRef addCharge As JOURNAL1.AdditionalCharge, ByRef strMeasureCode As String) As Short
        On Error GoTo ErrHandler

        If IsXrayLabb(UCase(strMeasureCode)) Then
            Return 0
        End If

        Select Case addCharge
            Case JOURNAL1.AdditionalCharge.T2A, JOURNAL1.AdditionalCharge.T2B, JOURNAL1.AdditionalCharge.T2C
                Return 100
            Case Else
                Return 0
        End Select
ErrHandler:
        UserMessage.ShowError(Err.Number & " " & Err.Description & " modFinsk: GetKelaOpenHoursProc")
    End Function

    ''' <summary>
    ''' Computes the Kela share of one unit. The basis is the lower of the price and the raised
    ''' ceiling, less the x-ray excess. The percentage from GetKelaProc is applied to that basis,
    ''' and the result is capped at the price. A price of zero or less returns 0.
    ''' </summary>
    Public Function GetKelaAmount(ByRef lngProviderID As Integer, ByRef strMeasureCode As String, ByVal dblJrPreDefKelaMax As Double, ByRef dblJrPreDefProc As Double, ByRef dlbPricePerUnit As Double, ByRef patInsuranceType As opFiInsurenceType, ByRef patSpecialDisease As Boolean, ByRef jrHandleMeasure As HandleMeasure, ByRef lngPid As Integer, ByRef lngRID As Integer, ByRef addCharge As JOURNAL1.AdditionalCharge, ByRef bSpecialistRate As Boolean, lngExcludeID As Integer, ByVal BehDato As Date) As Double
        On Error GoTo ErrHandler
        Dim dblMaxKela As Double
        Dim dblKelaBasis As Double
        Dim dblKelaExcess As Double
        Dim intProcTPKela As Short
        intProcTPKela = GetKelaProc(dblJrPreDefProc, strMeasureCode, patInsuranceType, patSpecialDisease, jrHandleMeasure)
        ' The ceiling here already includes the specialist and opening-hours uplifts from
        ' GetKelaMax.
        dblMaxKela = GetKelaMax(lngProviderID, strMeasureCode, dblJrPreDefKelaMax, addCharge, bSpecialistRate)
        If dlbPricePerUnit > 0 Then
            If dlbPricePerUnit < dblMaxKela Then
                dblKelaBasis = dlbPricePerUnit
            Else
                dblKelaBasis = dblMaxKela
            End If
            ' CalcKelaExcess may switch jrHandleMeasure to ExaminationExcess. Because both
            ' parameters are ByRef, that change reaches this function's caller.
            dblKelaBasis = CalcKelaExcess(strMeasureCode, jrHandleMeasure, dblKelaBasis, lngPid, lngRID, lngExcludeID, BehDato)
            dblJrPreDefKelaMax = dblKelaBasis
            ' Example: price 50, ceiling 40 and 60% give a basis of 40 and an amount of 24. With
            ' an x-ray excess of 10 deducted, the basis is 30 and the amount is 18.
            GetKelaAmount = intProcTPKela / 100 * dblKelaBasis
            If GetKelaAmount > dlbPricePerUnit Then
                GetKelaAmount = dlbPricePerUnit
            End If
        End If
        Exit Function
ErrHandler:
        UserMessage.ShowError(Err.Number & " " & Err.Description & " modFinsk: GetKelaAmount")
    End Function

    ''' <summary>
    ''' During examination handling (values 1 and 2), deducts the ExcessXrayLab global setting from
    ''' the basis of an x-ray/lab code. The deduction applies only when no other debited x-ray/lab
    ''' row exists for that day, so the excess is charged at most once per day. The result never
    ''' goes below zero.
    ''' </summary>
    Private Function CalcKelaExcess(ByRef strMeasureCode As String, ByRef jrHandleMeasure As HandleMeasure, ByRef dblKelaBasis As Double, ByRef lngPid As Integer, ByRef lngRID As Integer, lngExcludeID As Integer, ByVal BehDato As Date) As Double
        Dim dblKelaExcess As Double
        On Error GoTo ErrHandler
        dblKelaExcess = dblKelaBasis
        Select Case jrHandleMeasure
            Case 1, 2
                If IsXrayLabb(UCase(strMeasureCode)) Then
                    If KelaXrayDentalLab(lngPid, lngRID, lngExcludeID, BehDato) = 0 Then
                        ' Marks the row as the one that took the excess. jrHandleMeasure is ByRef,
                        ' so GetKelaAmount's caller sees the new mode.
                        jrHandleMeasure = HandleMeasure.ExaminationExcess
                        dblKelaExcess = dblKelaExcess - GetGlobalSetting(GlobalSetting.ExcessXrayLab)
                    End If
                End If
                If dblKelaExcess < 0 Then
                    dblKelaExcess = 0
                End If
        End Select
        CalcKelaExcess = dblKelaExcess
        Exit Function
ErrHandler:
        UserMessage.ShowError(Err.Number & " " & Err.Description & " modFinsk: CalcKelaExcess")
    End Function

#Region " Validation "

    ''' <summary>
    ''' Validates a rate before it is saved and returns False to block it. SAA examination codes are
    ''' checked against earlier reimbursed examinations, and the rules differ by treatment year
    ''' (before 2013, before 2015, 2015–2016, and 2017 on). When the user accepts a repeat
    ''' examination, acceptedZeroKelaCompensation is set to True.
    ''' </summary>
    Function FIValidate(lngExcludeID As Integer, ByRef strRate As String, ByRef intNoOf As Short, _
                        ByRef jrHandleMeasure As HandleMeasure, ByRef lngPid As Integer, ByRef lngRID As Integer, _
                        ByVal BehDato As Date, optUSInterval1Year As Boolean, optUSInterval2Years As Boolean, _
                        optInsurance As Boolean, Optional ByRef intToothNo As Short = 0, Optional ByRef lngSurfaces As Integer = 0,
                        Optional ByRef acceptedZeroKelaCompensation As Boolean = False) As Boolean
        Dim rs As Recordset
        Dim blnFound As Boolean
        Dim strMsg As String
        Dim sSQLAdd As String
        On Error GoTo ErrHandler
        strMsg = ""
        FIValidate = True

        ' Before 2013, entering more than one x-ray/lab unit during examination is rejected unless
        ' another debited x-ray/lab row exists that day.
        If BehDato.Year < 2013 AndAlso IsXrayLabb(strRate) Then
            Select Case jrHandleMeasure
                Case HandleMeasure.ExaminationExcess, HandleMeasure.ExaminationNoExcess
                    If intNoOf > 1 Then
                        If KelaXrayDentalLab(lngPid, lngRID, lngExcludeID, BehDato) = 0 Then
                            FIValidate = False
                            UserMessage.ShowInformation(LoadResString(8031) & " " & LoadResString(8032))
                            Return FIValidate
                        End If
                    End If
            End Select
        End If


        If BehDato.Year < 2015 Then
            Select Case strRate
                Case "SAA01", "SAA02"
                    ' Before 2015 the check covers insured patients only. Any earlier SAA01/SAA02
                    ' row with Kode 24000 in the same treatment year triggers the question.
                    If Not objPas.SikringsType1 = InsuranceType.NoInsurance Then
                        Dim weMustCheckIfSAA01OrSAA02AreAllreadyUsedThisYear As Boolean = _
                            modODBC.sqlGet( _
                                "Select count(*) from journal where (TakstIDText in ('SAA01') or TakstIDText in ('SAA02'))" _
                                & "  and Kode = " & 24000 & " and PID = " & GLBPID _
                                & " AND DATEPART(YEAR, COALESCE(BehDato, Dato)) = " & BehDato.Year.ToString() _
                                ) > 0
                        If weMustCheckIfSAA01OrSAA02AreAllreadyUsedThisYear Then
                            ' LCIDs 1053 and 2077 are the Swedish UI cultures. Every other culture
                            ' gets the Finnish text.
                            If System.Threading.Thread.CurrentThread.CurrentUICulture.LCID = 1053 Or System.Threading.Thread.CurrentThread.CurrentUICulture.LCID = 2077 Then
                                strMsg = "SAA01, SAA02 ersätts endast 1 gång per kalenderår"
                            Else
                                strMsg = "SAA01, SAA02 korvataan vain kerran kalenterivuodessa."
                            End If
                            ' The user's answer is both the function result and the
                            ' zero-compensation flag, so accepting a repeat examination saves it
                            ' with acceptedZeroKelaCompensation set.
                            FIValidate = ValFIValidateQuestion(strMsg)
                            acceptedZeroKelaCompensation = FIValidate
                        End If
                    End If
            End Select
        Else ''From 1.1.2015
            Select Case strRate
                Case "SAA01", "SAA02", "SAA03"
                    If optInsurance Then
                        Dim reminderStringSaa As String = String.Empty, reminderChatSaa As String = String.Empty
                        Dim reminderStringUs1year As String = String.Empty, reminderStringUs2years As String = String.Empty
                        ' SAA03 joined the once-per-interval rule in 2017. Before that it passes
                        ' immediately, and the other codes use the older reminder texts.
                        If BehDato.Year < 2017 Then
                            If Not (strRate = "SAA03") Then
                                reminderStringSaa = "('SAA01', 'SAA02')"
                                reminderStringUs1year = ProjectResources.frm_JRLinje_ExaminationIntervalReminder1Year
                                reminderStringUs2years = ProjectResources.frm_JRLinje_ExaminationIntervalReminder2Years
                            Else
                                Return True
                            End If
                        Else
                            reminderStringSaa = "('SAA01', 'SAA02', 'SAA03')"
                            reminderStringUs1year = ProjectResources.frm_JRLinje_ExaminationIntervalReminder1Year2017
                            reminderStringUs2years = ProjectResources.frm_JRLinje_ExaminationIntervalReminder2Years2017
                        End If
                        Select Case objPas.SikringsType1
                            Case InsuranceType.NoInsurance
                            Case Else
                                ' For insured patients an examination interval option must be
                                ' chosen, otherwise saving is refused with a warning.
                                If Not optUSInterval1Year AndAlso Not optUSInterval2Years Then
                                    UserMessage.ShowWarning(ProjectResources.frm_JRLinje_ExaminationIntervalNotSelected)
                                    Return False
                                Else
                                    ' Only rows with a nonzero FkHon count as earlier reimbursed
                                    ' examinations for the interval checks.
                                    If optUSInterval1Year Then
                                        Dim weMustCheckIfSAA01OrSAA02AreAllreadyUsedThisYear As Boolean = _
                                        modODBC.sqlGet( _
                                            "Select count(*) from journal where (TakstIDText IN " & reminderStringSaa & _
                                            ") AND Kode = " & 24000 & " and PID = " & GLBPID _
                                            & " AND DATEPART(YEAR, COALESCE(BehDato, Dato)) = " & BehDato.Year.ToString() _
                                            & " AND FkHon <> 0" _
                                        ) > 0
                                        If weMustCheckIfSAA01OrSAA02AreAllreadyUsedThisYear Then
                                            FIValidate = ValFIValidateQuestion(reminderStringUs1year)
                                            acceptedZeroKelaCompensation = FIValidate
                                            Return FIValidate
                                        End If
                                    ElseIf optUSInterval2Years Then
                                        ' For a two-year interval in 2015, only that year is
                                        ' searched. From 2016 on, the previous year is searched
                                        ' too, for example "(2016, 2015)".
                                        If BehDato.Year <= 2015 Then
                                            Dim weMustCheckIfSAA01OrSAA02AreAllreadyUsedThisYear As Boolean = _
                                            modODBC.sqlGet( _
                                                "Select count(*) from journal where (TakstIDText IN " & reminderStringSaa & _
                                                ") AND Kode = " & 24000 & " and PID = " & GLBPID _
                                                & " AND DATEPART(YEAR, COALESCE(BehDato, Dato)) = " & BehDato.Year.ToString() _
                                                & " AND FkHon <> 0" _
                                                ) > 0
                                            If weMustCheckIfSAA01OrSAA02AreAllreadyUsedThisYear Then
                                                FIValidate = ValFIValidateQuestion(reminderStringUs2years)
                                                acceptedZeroKelaCompensation = FIValidate
                                                Return FIValidate
                                            End If
                                        Else
                                            Dim yearRangeString As String = "(" & BehDato.Year.ToString() & ", " & (BehDato.Year - 1).ToString() & ")"

                                            Dim weMustCheckIfSAA01OrSAA02AreAllreadyUsedThisYear As Boolean = _
                                            modODBC.sqlGet( _
                                                "Select count(*) from journal where (TakstIDText IN " & reminderStringSaa & _
                                                ") AND Kode = " & 24000 & " and PID = " & GLBPID _
                                                & " AND DATEPART(YEAR, COALESCE(BehDato, Dato)) in " & yearRangeString _
                                                & " AND FkHon <> 0" _
                                                ) > 0
                                            If weMustCheckIfSAA01OrSAA02AreAllreadyUsedThisYear Then
                                                FIValidate = ValFIValidateQuestion(reminderStringUs2years)
                                                acceptedZeroKelaCompensation = FIValidate
                                                Return FIValidate
                                            End If
                                        End If


                                    End If

                                End If
                        End Select

                    End If
            End Select
        End If
        Return FIValidate
ErrHandler:
        UserMessage.ShowError(Err.Number & " " & Err.Description & " modFinsk: FIValidate")
    End Function

    ''' <summary>
    ''' Validation of the 2015 examination reimbursement rules.
    ''' </summary>
    Function ExaminationReimbursementIsValid(lngExcludeID As Integer, ByRef strRate As String, ByVal BehDato As Date, _
                        optUSInterval1Year As Boolean, optUSInterval2Years As Boolean, optInsurance As Boolean) As Boolean
        ' Unlike FIValidate, this function refuses repeats outright with an information message
        ' instead of asking. The search leaves out the row being edited (lngExcludeID) and counts
        ' only rows dated on or before BehDato, so an entry is not blocked by a later examination.
        Dim strMsg As String
        Dim sSQLAdd As String
        Dim rs As Recordset
        Dim sSQL As String
        Dim sExamination As String
        Dim sSAA As String
        Dim sUsYear1 As String
        Dim sUsYear2 As String
        Dim reminderStringSaa As String = String.Empty, reminderChatSaa As String = String.Empty
        Dim reminderStringUs1year As String = String.Empty, reminderStringUs2years As String = String.Empty

        ExaminationReimbursementIsValid = True
        Try
            ' Before 2017 SAA03 is always accepted. From 2017 it joins SAA01 and SAA02 in the
            ' counted set and the 2017 reminder texts are used.
            If BehDato.Year < 2017 Then
                If strRate = "SAA03" Then Return True
                sSAA = "('SAA01', 'SAA02')"
                sUsYear1 = ProjectResources.frm_JRLinje_ExaminationIntervalReminder1Year
                sUsYear2 = ProjectResources.frm_JRLinje_ExaminationIntervalReminder2Years
            Else
                sSAA = "('SAA01', 'SAA02', 'SAA03')"
                sUsYear1 = ProjectResources.frm_JRLinje_ExaminationIntervalReminder1Year2017
                sUsYear2 = ProjectResources.frm_JRLinje_ExaminationIntervalReminder2Years2017
            End If

            ' The two-year interval searches the treatment year and the year before from 2016 on.
            ' Every other case searches the treatment year only.
            If optUSInterval2Years AndAlso BehDato.Year > 2015 Then
                Dim yearRangeString As String = "(" & BehDato.Year.ToString() & ", " & (BehDato.Year - 1).ToString() & ")"

                ' The date literal uses the invariant culture, so the SQL does not depend on the
                ' user's regional date format.
                sExamination = "Select count(*) from journal where (TakstIDText IN " & sSAA & _
                        ") AND FKHON <> 0 and Kode = " & 24000 & " and PID = " & GLBPID _
                        & " AND DATEPART(YEAR, COALESCE(BehDato, Dato)) IN " & yearRangeString _
                        & " AND id <> " & lngExcludeID & " AND BehDato <= '" & BehDato.ToString(System.Globalization.CultureInfo.InvariantCulture.DateTimeFormat) & "'"

            Else
                sExamination = "Select count(*) from journal where (TakstIDText IN " & sSAA & _
                        ") AND FKHON <> 0 and Kode = " & 24000 & " and PID = " & GLBPID _
                        & " AND DATEPART(YEAR, COALESCE(BehDato, Dato)) = " & BehDato.Year.ToString() _
                        & " AND id <> " & lngExcludeID & " AND BehDato <= '" & BehDato.ToString(System.Globalization.CultureInfo.InvariantCulture.DateTimeFormat) & "'"
            End If

            ' Before 2015 the rule applies to SAA01/SAA02 for any insured patient, regardless of
            ' the interval options.
            If BehDato.Year < 2015 Then
                Select Case strRate
                    Case "SAA01", "SAA02"
                        Select Case objPas.SikringsType1
                            Case InsuranceType.NoInsurance

                            Case Else
                                Dim weMustCheckIfSAA01OrSAA02AreAllreadyUsedThisYear As Boolean = _
                                modODBC.sqlGet(sExamination) > 0
                                If weMustCheckIfSAA01OrSAA02AreAllreadyUsedThisYear Then
                                    If System.Threading.Thread.CurrentThread.CurrentUICulture.LCID = 1053 Or System.Threading.Thread.CurrentThread.CurrentUICulture.LCID = 2077 Then
                                        strMsg = "SAA01, SAA02 ersätts endast 1 gång per kalenderår"
                                    Else
                                        strMsg = "SAA01, SAA02 korvataan vain kerran kalenterivuodessa."
                                    End If
                                    UserMessage.ShowInformation(strMsg)
                                    Return False
                                End If
                        End Select
                End Select
            Else
                ' From 2015 on, rows entered without the insurance option are not checked at all.
                If Not optInsurance Then
                    Return True
                End If
                Select Case strRate
                    Case "SAA01", "SAA02", "SAA03"
                        Select Case objPas.SikringsType1
                            Case InsuranceType.NoInsurance
                            Case Else
                                If Not optUSInterval1Year AndAlso Not optUSInterval2Years Then
                                    UserMessage.ShowWarning(ProjectResources.frm_JRLinje_ExaminationIntervalNotSelected)
                                    Return False
                                Else
                                    If optUSInterval1Year Then
                                        If modODBC.sqlGet(sExamination) > 0 Then
                                            UserMessage.ShowInformation(sUsYear1)
                                            Return False
                                        End If
                                    ElseIf optUSInterval2Years AndAlso modODBC.sqlGet(sExamination) > 0 Then
                                        UserMessage.ShowInformation(sUsYear2)
                                        Return False
                                    End If

                                End If
                        End Select

                End Select
            End If

        Catch ex As Exception
            UserMessage.ShowError(Err.Number & " " & Err.Description & " modFinsk: FIValidate")
        End Try
        ' When the checks pass, or after an error has been shown, the result is True, so an
        ' exception does not block saving.
        Return True
    End Function
#End Region

    ''' <summary>
    ''' Fills the debiting combo with two entries carrying item data 0 and 1. Only the caption of
    ''' entry 1 depends on whether the active employee is a hygienist.
    ''' </summary>
    Sub FillcboFiDebitering(ByRef cbo As Object)
        Dim iIndex As Integer
        With cbo
            .Items.Clear()
            iIndex = .Items.Add(LoadResString(3123))
            VB6.SetItemData(cbo, iIndex, 0)
            If OpusGlobal.Instance.ActiveEmployee.EmployeeType = EmployeeType.Hygienist Then
                iIndex = .Items.Add(LoadResString(3158))
                VB6.SetItemData(cbo, iIndex, 1)
            Else
                iIndex = .Items.Add(LoadResString(1213))
                VB6.SetItemData(cbo, iIndex, 1)
            End If
        End With
    End Sub

    ''' <summary>
    ''' Builds the base SELECT for the SV126 form: the rows with a rate code under one TVRID, with
    ''' Insurance.InsuranceName replacing UtskTekst when the code is a known insurance code. The
    ''' statement ends in open WHERE conditions with no ORDER BY, so callers can append further AND
    ''' clauses and then their own ORDER BY.
    ''' </summary>
    Public Function GetKela126SQLString(ByRef lngKelaID As Integer, Optional ByVal sv3Filter As Sv3TreatmentIdFilter = Sv3TreatmentIdFilter.NoFilter) As String
        Dim builder As Text.StringBuilder = New Text.StringBuilder
        builder.Append("SELECT TVRID, ")
        builder.Append(vbCrLf)
        builder.Append("       Hon, ")
        builder.Append(vbCrLf)
        builder.Append("       FKHon2, ")
        builder.Append(vbCrLf)
        builder.Append("       FKHon, ")
        builder.Append(vbCrLf)
        builder.Append("       Tekst, ")
        builder.Append(vbCrLf)
        ' ISNULL keeps UtskTekst for codes with no Insurance match, since the LEFT JOIN leaves
        ' InsuranceName NULL for them.
        builder.Append("       Isnull(Insurance.InsuranceName, UtskTekst) AS UtskTekst, ")
        builder.Append(vbCrLf)
        builder.Append("       TakstIDText, ")
        builder.Append(vbCrLf)
        builder.Append("       RefDato, ")
        builder.Append(vbCrLf)
        builder.Append("       Dato, ")
        builder.Append(vbCrLf)
        builder.Append("       BID, ")
        builder.Append(vbCrLf)
        builder.Append("       RID, ")
        builder.Append(vbCrLf)
        builder.Append("       Tann, ")
        builder.Append(vbCrLf)
        builder.Append("       PID, ")
        builder.Append(vbCrLf)
        builder.Append("       Debitering, ")
        builder.Append(vbCrLf)
        builder.Append("       AdditionalCharge, ")
        builder.Append(vbCrLf)
        builder.Append("       ForhojdErs, ")
        builder.Append(vbCrLf)
        builder.Append("       Id, ")
        builder.Append(vbCrLf)
        builder.Append("       Fordeling, ")
        builder.Append(vbCrLf)
        builder.Append("       BehDato, ")
        builder.Append(vbCrLf)
        builder.Append("       Sv3TreatmentId ")
        builder.Append(vbCrLf)
        builder.Append("FROM   Journal ")
        builder.Append(vbCrLf)
        builder.Append("       LEFT JOIN Insurance ")
        builder.Append(vbCrLf)
        builder.Append("              ON journal.TakstIDText = Insurance.InsuranceCode ")
        builder.Append(vbCrLf)
        builder.Append("WHERE  TVRID = " & lngKelaID)
        builder.Append(vbCrLf)
        builder.Append("       AND NOT TakstIDText IS NULL ")
        ' The Sv3 filter is appended last, still inside the WHERE clause.
        Select Case sv3Filter
            Case Sv3TreatmentIdFilter.HasSv3Connection
                builder.Append("       AND Sv3TreatmentId IS NOT NULL ")
            Case Sv3TreatmentIdFilter.HasNoSv3Connection
                builder.Append("       AND Sv3TreatmentId IS NULL ")
        End Select

        GetKela126SQLString = builder.ToString
    End Function

    ''' <summary>
    ''' Selects the undebited treatment rows of an SV126 form that carry no additional charge,
    ''' ordered by date and ID. The visit query takes the rows of the same set that do carry an
    ''' additional charge, and the x-ray query takes the debited x-ray/lab rows.
    ''' </summary>
    Public Function GetKela126TreatmentSQLString(ByRef lngKelaID As Integer, _
        Optional ByVal filterOutZeroKela As Boolean = False, _
        Optional ByVal sv3Filter As Sv3TreatmentIdFilter = Sv3TreatmentIdFilter.NoFilter) As String
        Dim sField As String = ""
        Dim sAdd As String
        Dim sDeb As String

        ' This is IsXrayLabb negated in SQL: either the third character is not numeric, or it is
        ' numeric with a WX or R5 prefix. The five-space ISNULL default lets SUBSTRING work on
        ' NULL codes.
        sAdd = " AND (ISNUMERIC(SUBSTRING(ISNULL(TakstIDText, '     '), 3, 1)) <> 0 AND UPPER(LEFT(ISNULL(TakstIDText, '     '), 2)) IN ('WX', 'R5') "
        sAdd &= " OR ISNUMERIC(SUBSTRING(ISNULL(TakstIDText, '     '), 3, 1)) = 0) "

        sDeb = " AND (ISNULL(Debitering, 0) = 0) "

        If filterOutZeroKela Then
            ' When filterOutZeroKela is set, rows with FKHon = 0 are kept only when Fordeling is 0
            ' or 3, when Fordeling is 2 with SAA01/SAA02, or when Fordeling is 2 with SAA03 in
            ' 2017 or later. AND binds before OR, so the last two conditions are separate
            ' alternatives.
            sField = " AND (FKHon <> 0 OR " & _
                        "(FKHon = 0 AND " & _
                            "(Fordeling IN (0, 3) OR " & _
                            "(Fordeling = 2 AND " & _
                            "(UPPER(TakstIDText) IN ('SAA01', 'SAA02')) " & _
                            " OR " & _
                            "(Fordeling = 2 AND UPPER(TakstIDText) = 'SAA03' AND Year(ISNULL(BehDato, Dato)) >= 2017)))))"
        End If

        ' The ORDER BY is appended last, after every filter clause.
        GetKela126TreatmentSQLString = _
            GetKela126SQLString(lngKelaID, sv3Filter) & _
            sAdd & _
            sDeb & _
            sField & " AND (ISNULL(AdditionalCharge, 0) = 0) ORDER BY Dato, ID"
    End Function

    ''' <summary>
    ''' Selects the same undebited non-x-ray rows as the treatment query, but only those with an
    ''' additional charge. Together the two queries split that set by AdditionalCharge.
    ''' </summary>
    Public Function GetKela126VisitSQLString(ByRef lngKelaID As Integer, _
        Optional ByVal sv3Filter As Sv3TreatmentIdFilter = Sv3TreatmentIdFilter.NoFilter) As String
        Dim sAdd As String
        Dim sDeb As String

        sAdd = " AND (ISNUMERIC(SUBSTRING(ISNULL(TakstIDText, '     '), 3, 1)) <> 0 AND UPPER(LEFT(ISNULL(TakstIDText, '     '), 2)) IN ('WX', 'R5') "
        sAdd &= " OR ISNUMERIC(SUBSTRING(ISNULL(TakstIDText, '     '), 3, 1)) = 0) "

        sDeb = " AND (ISNULL(Debitering, 0) = 0) "

        GetKela126VisitSQLString = _
            GetKela126SQLString(lngKelaID, sv3Filter) & _
            sAdd & _
            sDeb & _
                " AND (ISNULL(AdditionalCharge, 0) <> 0) " & _
                "ORDER BY Dato, ID"
    End Function

    ''' <summary>
    ''' Selects the debited x-ray/lab rows of an SV126 form, ordered by date and ID.
    ''' </summary>
    Public Function GetKela126XRaySQLString(ByRef lngKelaID As Integer, _
            Optional ByVal filterOutZeroKela As Boolean = False, _
            Optional ByVal sv3Filter As Sv3TreatmentIdFilter = Sv3TreatmentIdFilter.NoFilter) As String
        Dim sField As String = ""
        Dim sAdd As String
        Dim sDeb As String

        ' This is IsXrayLabb written in SQL: the third character is numeric and the prefix is
        ' neither WX nor R5.
        sAdd = " AND ISNUMERIC(SUBSTRING(ISNULL(TakstIDText, '     '), 3, 1)) <> 0 AND UPPER(LEFT(ISNULL(TakstIDText, '     '), 2)) NOT IN ('WX', 'R5') "

        sDeb = " AND (ISNULL(Debitering, 0) <> 0) "

        If filterOutZeroKela Then
            ' When filterOutZeroKela is set, rows with zero FKHon are kept only when their
            ' Fordeling is outside 1 and 2.
            sField = " AND (FKHon <> 0 OR (FKHon = 0 And Fordeling NOT IN (1, 2))) "
        End If

        GetKela126XRaySQLString = _
            GetKela126SQLString(lngKelaID, sv3Filter) & _
            sAdd & _
            sDeb & _
            sField & _
            " ORDER BY Dato, ID"
    End Function

#End Region

    ''' <summary>
    ''' Follows GetKelaAmount but uses the 2013 percentage and ceiling functions and skips the x-ray
    ''' excess. The basis is the lower of price and ceiling, the percentage is applied, and the
    ''' amount is capped at the price. A price of zero or less returns 0.
    ''' </summary>
    Public Function GetKelaAmount2013(ByRef lngProviderID As Integer, ByRef strMeasureCode As String, ByVal dblJrPreDefKelaMax As Double, ByRef dblJrPreDefProc As Double, ByRef dlbPricePerUnit As Double, ByRef patInsuranceType As opFiInsurenceType, ByRef patSpecialDisease As Boolean, ByRef jrHandleMeasure As HandleMeasure, ByRef lngPid As Integer, ByRef lngRID As Integer, ByRef addCharge As JOURNAL1.AdditionalCharge, ByRef bSpecialistRate As Boolean, lngExcludeID As Integer, ByVal BehDato As Date) As Double
        On Error GoTo ErrHandler
        Dim dblMaxKela As Double
        Dim dblKelaBasis As Double
        Dim dblKelaExcess As Double
        Dim intProcTPKela As Short
        intProcTPKela = GetKelaProc2013(dblJrPreDefProc, strMeasureCode, patInsuranceType, patSpecialDisease, jrHandleMeasure)
        dblMaxKela = GetKelaMax2013(lngProviderID, strMeasureCode, dblJrPreDefKelaMax, addCharge, bSpecialistRate)
        If dlbPricePerUnit > 0 Then
            If dlbPricePerUnit < dblMaxKela Then
                dblKelaBasis = dlbPricePerUnit
            Else
                dblKelaBasis = dblMaxKela
            End If
            dblJrPreDefKelaMax = dblKelaBasis
            GetKelaAmount2013 = intProcTPKela / 100 * dblKelaBasis
            If GetKelaAmount2013 > dlbPricePerUnit Then
                GetKelaAmount2013 = dlbPricePerUnit
            End If
        End If
        Exit Function
ErrHandler:
        UserMessage.ShowError(Err.Number & " " & Err.Description & " modFinsk: GetKelaAmount")
    End Function

    ''' <summary>
    ''' Matches the code exactly against 21 codes, case-sensitively, so lower-case or padded codes
    ''' do not match. With no declared return type, the Boolean comes back as Object.
    ''' </summary>
    Public Function IsKelaDentalHygienistTreatment(ByRef strMeasureCode As String)
        Return strMeasureCode = "SAB01" Or
            strMeasureCode = "SAB02" Or
            strMeasureCode = "SAB03" Or
            strMeasureCode = "SBA00" Or
            strMeasureCode = "SBA10" Or
            strMeasureCode = "SBA20" Or
            strMeasureCode = "SCA01" Or
            strMeasureCode = "SCA02" Or
            strMeasureCode = "SCA03" Or
            strMeasureCode = "SCE00" Or
            strMeasureCode = "SDA01" Or
            strMeasureCode = "SDA02" Or
            strMeasureCode = "SDA03" Or
            strMeasureCode = "SDA04" Or
            strMeasureCode = "SDA05" Or
            strMeasureCode = "SDE02" Or
            strMeasureCode = "SDE03" Or
            strMeasureCode = "SDE04" Or
            strMeasureCode = "WX105" Or
            strMeasureCode = "WX110" Or
            strMeasureCode = "WYA20"
    End Function

    ''' <summary>
    ''' Returns 0 for uninsured patients or an empty code and 100 otherwise. The code prefix can
    ''' then override that value in the Select Case below.
    ''' </summary>
    Public Function GetKelaProc2013(ByRef dblJrPreDefProc As Double, ByRef MeasureCode As String, ByRef insurenceType As opFiInsurenceType, ByRef SpecialDisease As Boolean, ByRef jrHandleMeasure As HandleMeasure) As Short
        On Error GoTo ErrHandler
        If insurenceType = opFiInsurenceType.opFiITEmpty Or
            insurenceType = opFiInsurenceType.opFiITNo Or
            MeasureCode = "" Then
            GetKelaProc2013 = 0
        Else
            GetKelaProc2013 = 100
        End If
        ' SJ depends only on the special-disease flag, so an uninsured patient with a special
        ' disease still gets 100. SP, 8P, 8Y and 7P are reimbursed only for front veterans.
        Select Case UCase(Left(MeasureCode, 2))
            Case "SJ"
                If SpecialDisease = True Then
                    GetKelaProc2013 = 100
                Else
                    GetKelaProc2013 = 0
                End If
            Case "SP", "8P", "8Y", "7P"
                If Not insurenceType = opFiInsurenceType.opFiITFrontveteran Then
                    GetKelaProc2013 = 0
                End If
        End Select
        Exit Function
ErrHandler:
        UserMessage.ShowError(Err.Number & " " & Err.Description & " modFinsk: GetKelaProc2013")
    End Function

    ''' <summary>
    ''' Works like GetKelaMax: 30% is added for the specialist rate, plus the opening-hours
    ''' percentage from GetKelaOpenHoursProc2013.
    ''' </summary>
    Public Function GetKelaMax2013(ByRef lngProviderID As Integer, ByRef strMeasureCode As String, ByRef dblKelaMax As Double, ByRef addCharge As JOURNAL1.AdditionalCharge, ByRef bSpecialistRate As Boolean) As Double
        On Error GoTo ErrHandler
        Dim intSpecialistProc As Short ' Includes the Specialist procentage and the "öppetidstillägg"
        Dim intSpecialistP As Short
        Dim intOpenHP As Short
        If bSpecialistRate Then intSpecialistP = 30
        intOpenHP = GetKelaOpenHoursProc2013(addCharge, strMeasureCode)
        intSpecialistProc = intSpecialistP + intOpenHP
        Return dblKelaMax * ((intSpecialistProc / 100) + 1)
ErrHandler:
        UserMessage.ShowError(Err.Number & " " & Err.Description & " modFinsk: GetKelaMax2013")
    End Function

    ''' <summary>
    ''' Same rule as GetKelaOpenHoursProc: 100% for T2A, T2B and T2C, and 0% for x-ray/lab codes and
    ''' every other charge.
    ''' </summary>
    Public Function GetKelaOpenHoursProc2013(ByRef addCharge As JOURNAL1.AdditionalCharge, ByRef strMeasureCode As String) As Short
        On Error GoTo ErrHandler

        If IsXrayLabb(UCase(strMeasureCode)) Then
            Return 0
        End If

        Select Case addCharge
            Case JOURNAL1.AdditionalCharge.T2A, JOURNAL1.AdditionalCharge.T2B, JOURNAL1.AdditionalCharge.T2C
                Return 100
            Case Else
                Return 0
        End Select
ErrHandler:
        UserMessage.ShowError(Err.Number & " " & Err.Description & " modFinsk: GetKelaOpenHoursProc2013")
    End Function

    ''' <summary>
    ''' Sums FKHon over the patient's priced rows that are not yet attached to a TVRID and whose
    ''' status is not P or STP. SUM over no rows yields NULL, which is passed through
    ''' DataKonv.IkkeNullTall.
    ''' </summary>
    Function PatientHasTVRFi(PID As Integer, RID As Integer, BID As Integer) As Double
        PatientHasTVRFi = DataKonv.IkkeNullTall(modODBC.sqlGet("SELECT SUM(FKHon) FROM Journal" & " WHERE PID = " & CStr(PID) & " AND Kode > 0 AND (NOT Hon IS NULL OR NOT FKHon IS NULL)" & " AND (NOT STATUS IN('P','STP')) AND TVRID IS NULL", True, Nothing))
    End Function

    ''' <summary>
    ''' Returns the start year of the price list with the given GUID, or the current year when no
    ''' such list exists.
    ''' </summary>
    Public Function GetFIInsuranceListInsuranceSystem(listGuid As System.Guid) As Integer
        Dim rsWorking As New Recordset
        rsWorking.Open("Select * From PriceList Where PriceListGuid='" &
                        listGuid.ToString & "'", AdoCon,
                        CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
        If Not rsWorking.EOF Then
            GetFIInsuranceListInsuranceSystem = CDate(rsWorking.Fields("StartDate").Value).Year
        Else
            GetFIInsuranceListInsuranceSystem = Now.Year
        End If
        rsWorking.Close()
    End Function

    ''' <summary>
    ''' Returns the GUID of the latest Type 2 price list starting on or before the date, or Nothing
    ''' when none has started yet.
    ''' </summary>
    Public Function GetFIInsuranceListGUIDFromDate(_date As Date) As String
        Dim rsWorking As New Recordset
        rsWorking.Open("Select TOP 1 * From PriceList Where Type = 2 AND StartDate <=" & DataKonv.sqlDato(_date) & " ORDER BY StartDate DESC", AdoCon,
                        CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
        If Not rsWorking.EOF Then
            GetFIInsuranceListGUIDFromDate = rsWorking.Fields("PriceListGuid").Value.ToString
        Else
            GetFIInsuranceListGUIDFromDate = Nothing
        End If
        rsWorking.Close()
    End Function

    ''' <summary>
    ''' True only for group 24000 rows of insured patients dated 2015 or later whose code is
    ''' SAA01/SAA02, or from 2017 on SAA01/SAA02/SAA03. The empty Case bodies fall through to the
    ''' final Return True.
    ''' </summary>
    Public Function HasFrameExaminationInterval(ByVal grpCode As Integer, ByVal behDato As Date, ByVal takst As String) As Boolean
        If Not grpCode = 24000 Then Return False
        If objPas.SikringsType1 = InsuranceType.NoInsurance Then Return False

        Dim outDatum As Date
        ' behDato is turned into a string and parsed back. If parsing fails, outDatum stays at
        ' Date.MinValue and the next check returns False.
        Date.TryParse(behDato, outDatum)

        ' The ISO-style literals parse the same way in any culture.
        If outDatum < Date.Parse("2015-01-01") Then Return False
        Select Case outDatum

            Case Is < Date.Parse("2017-01-01")
                Select Case takst
                    Case "SAA01", "SAA02"

                    Case Else
                        Return False
                End Select

            Case Else
                Select Case takst
                    Case "SAA01", "SAA02", "SAA03"

                    Case Else
                        Return False
                End Select
        End Select

        Return True
    End Function

    Friend Sub PrintSv3Reports(sv3ExaminationFormId As Integer, printInSwedish As Boolean, Optional invoiceId? As Integer = Nothing, Optional paymentId? As Integer = Nothing)

    End Sub





#Region "E-archive functions"


    Public Sub SendNewJournalRowToEArchiveFinland(ByVal isTreatmentPlan As Boolean)

    End Sub


    Public Sub SendNewJournalRowFromTreatmentPlanToEArchiveFinland(ByVal rsJournalRow As ADODB.Recordset)

    End Sub

    Public Sub SendNewJournalRowToEArchiveFinland(ByVal toothNoList As System.Collections.Generic.List(Of Integer),
        treatmentGuid As Guid, ByVal isTreatmentPlan As Boolean)


    End Sub

    Public Sub AddNewRelatedJournalRowToEArchiveFinland(treatmentGuid As Guid, ByVal isTreatmentPlan As Boolean)
    End Sub

    Public Sub SendModifiedJournalRowToEArchiveFinland()

    End Sub

    Public Sub SendDeletedJournalRowToEArchiveFinland(ByVal journalId As Integer)

    End Sub

    Public Sub SendRolledBackJournalRowToEArchiveFinland(journalId As Integer)
        SendDeletedJournalRowToEArchiveFinland(journalId)
    End Sub

#End Region



    ''' <summary>
    ''' Uses the 0117 layout only for dates strictly after its cutover.
    ''' </summary>
    Function GetCorrectFiKelaSV127ReportVersion(journalDate As Date) As Sv127Report
        If journalDate > FromDateToUseKelaReportVersion0117 Then
            Return New rptFiKelaSV127_0117
        Else
            Return New rptFiKelaSV127
        End If
    End Function

    ''' <summary>
    ''' The Using block disposes the report even when printing throws. The error message is shown
    ''' and not rethrown.
    ''' </summary>
    Sub PrintFDoctorCert2(ByVal lngID As Integer, ByRef bPrintInSwedish As Boolean)
        Try
            Using FDoctorCertificateReport As rptFDoctorCertificate2 = New rptFDoctorCertificate2(bPrintInSwedish)
                With FDoctorCertificateReport
                    .Patient = objPas
                    .ReportId = lngID
                    PrintUI.PrintReport(FDoctorCertificateReport, PrintType.Journal)
                End With
            End Using
        Catch ex As Exception
            UserMessage.ShowError("modFinsk.bas: PrintFDoctorCert2 encountered an error. The following error occured:" & ex.Message.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Dates after the 1015 cutover get the newer layout, which also receives the journal date as
    ''' CreatedDate. Other dates get the old layout with no date set.
    ''' </summary>
    Public Function GetCorrectFiKelaSV3SHSReportVersion(journalDate As Date)
        If journalDate > FromDateToUseKelaReportVersion1015 Then
            Return New rptFiKelaSV3SHS_1015 With {
                .CreatedDate = journalDate
        }
        Else
            Return New rptFiKelaSV3SHS
        End If

    End Function

    ''' <summary>
    ''' Dates after the 1015 cutover get the newer SV126 layout with CreatedDate set. Earlier dates
    ''' get the original layout.
    ''' </summary>
    Function GetCorrectFiKelaSV126ReportVersion(journalDate As Date)
        If journalDate > FromDateToUseKelaReportVersion1015 Then
            Return New rptFiKelaSV126_1015 With {
                .CreatedDate = journalDate
        }
        Else
            Return New rptFiKelaSV126
        End If
    End Function

    ''' <summary>
    ''' Loads one certificate row and fills the printed certificate. The signing clinic comes from
    ''' WkrPrint, the patient from objPas, and the print date from the linked journal row with Kode
    ''' 22303. Nothing is printed when the certificate ID is not found.
    ''' </summary>
    Sub PrintFDoctorCert(ByVal lngID As Integer, ByRef bPrintInSwedish As Boolean)
        Dim FDoctorCertificateReport As New rptFDoctorCertificate
        Dim sSQL As String
        Dim lngPatID As Integer
        Dim lngWorkerID As Integer
        Dim rs As Recordset
        Dim lngRecNo As Integer
        Dim strMsg As String
        Dim rs2 As Recordset
        Dim strAddress As String
        On Error GoTo ErrHandler
        strAddress = ""
        rs = New Recordset
        rs.CursorLocation = CursorLocationEnum.adUseClient
        ' The client-side cursor is detached after opening, so the certificate values are read
        ' from a local copy.
        rs.Open("SELECT * FROM rptFDoctorCert WHERE rptFDoctorCertID = " & lngID, AdoCon, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)
        rs.ActiveConnection = Nothing
        If Not rs.EOF Then
            WkrPrint.IniWorker(rs.Fields("BID").Value, rs.Fields("RID").Value)
            With FDoctorCertificateReport
                .bShowInSwedish = bPrintInSwedish
                ' The clinic's street address is printed with the date only when its postal number
                ' is filled in.
                If Not IsDBNull(WkrPrint.PostNo) And Trim(WkrPrint.PostNo) <> "" Then
                    strAddress = WkrPrint.PostAdr
                End If

                Dim rptFDoctorCertID As String = rs.Fields("rptFDoctorCertID").Value

                ' Print date
                rs2 = New Recordset
                rs2.CursorLocation = CursorLocationEnum.adUseClient
                rs2.Open("SELECT Dato FROM Journal WHERE RefTBID = " & rs.Fields("rptFDoctorCertID").Value & "AND Kode=" & CStr(22303), AdoCon, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)
                .txtSign1.Text = strAddress & " " & VB6.Format(Date.Parse(rs2.Fields("Dato").Value), "short date")
                rs2.Close()

                ' Print sign and provider id
                .txtSign2.Text = FinnBehandlerNavn(WkrPrint.ID, False)
                ' The provider ID is preferred, with the company number as the fallback. These
                ' come from objWkr, not from WkrPrint, which was loaded from the certificate.
                If objWkr.ProviderID <> "" Then
                    .txtSign2.Text = .txtSign2.Text & ", " & objWkr.ProviderID
                ElseIf objWkr.CompanySFNo <> "" Then
                    .txtSign2.Text = .txtSign2.Text & ", " & objWkr.CompanySFNo
                End If

                If WkrPrint.Tel1 <> "" Then .txtSign2.Text = .txtSign2.Text & ", " & LoadResString(1104) & " " & WkrPrint.Tel1

                ' Print patient name.
                .txtName.Text = objPas.PasFNavn & " " & objPas.PasENavn

                ' Print patient address.
                If objPas.PasAdr1 <> "" Then
                    .txtAddress.Text = objPas.PasAdr1
                ElseIf objPas.PasAdr2 <> "" Then
                    .txtAddress.Text = objPas.PasAdr2
                End If
                ' The postal part is added after a comma when either the postal number or the
                ' place is present, even if no street line was found.
                If objPas.PasPostNr <> "" Or objPas.PasPostSted <> "" Then
                    .txtAddress.Text = .txtAddress.Text & ", "
                    .txtAddress.Text = .txtAddress.Text & " " & objPas.PasPostNr
                    .txtAddress.Text = .txtAddress.Text & " " & objPas.PasPostSted
                End If

                ' Print patient phone.
                If objPas.PasTlfPrivat <> "" Then
                    .txtAddress.Text = .txtAddress.Text & ", " & objPas.PasTlfPrivat
                ElseIf objPas.PasTlfArbeid <> "" Then
                    .txtAddress.Text = .txtAddress.Text & ", " & objPas.PasTlfArbeid
                Else
                    .txtAddress.Text = .txtAddress.Text & ", " & DataKonv.IkkeNull(objPas.PhoneMobile)
                End If

                ' Print patient social security number.
                If IsDate(objPas.PasFDato) Then
                    ' The identity code is rebuilt from the birth date and the stored personal
                    ' number via CreateFinnishSSN.
                    .txtSSN.Text = CreateFinnishSSN(objPas.PasFDato, objPas.PasPersNr)
                End If

                ' Print Interpretation of questions.
                .txtWork.Text = DataKonv.IkkeNull(rs.Fields("Employment").Value)
                .txtEmployeer.Text = DataKonv.IkkeNull(rs.Fields("Employeer").Value)
                .txtDisablement.Text = DataKonv.IkkeNull(rs.Fields("Handicap").Value)

                ' Print Work capicity od assesment.
                If Not IsDBNull(rs.Fields("WorkCapicityDate").Value) Then
                    .txtWorkCapacityDay.Text = DatePart(DateInterval.Day, rs.Fields("WorkCapicityDate").Value)
                    .txtWorkCapacityMonth.Text = DatePart(DateInterval.Month, rs.Fields("WorkCapicityDate").Value)
                    .txtWorkCapacityYear.Text = DatePart(DateInterval.Year, rs.Fields("WorkCapicityDate").Value)
                End If

                .txtWorkingCapicity.Text = DataKonv.IkkeNull(rs.Fields("WorkCapicityReduction").Value)
                .txtWorkingCapicityTime.Text = DataKonv.IkkeNull(rs.Fields("WorkCapicityPeriod").Value)

                ' Print Practice day-out date.
                If Not IsDBNull(rs.Fields("VehicleDate").Value) Then
                    .txtIllnessTypeDay.Text = DatePart(DateInterval.Day, rs.Fields("VehicleDate").Value)
                    .txtIllnessTypeMonth.Text = DatePart(DateInterval.Month, rs.Fields("VehicleDate").Value)
                    .txtIllnessTypeYear.Text = DatePart(DateInterval.Year, rs.Fields("VehicleDate").Value)
                End If

                .txtVehicleGeneralTurn.Text = SettX(DataKonv.IkkeNullBool(rs.Fields("VehicleGeneralTurn").Value))
                .txtVehicleTaxiTurn.Text = SettX(DataKonv.IkkeNullBool(rs.Fields("VehicleTaxiTurn").Value))
                .txtVehicleAmbulanceTurn.Text = SettX(DataKonv.IkkeNullBool(rs.Fields("VehicleAmbulanceTurn").Value))
                .txtVehicleOtherTurn.Text = SettX(DataKonv.IkkeNullBool(rs.Fields("VehicleOtherTurn").Value))
                .txtVehicleGeneralReturn.Text = SettX(DataKonv.IkkeNullBool(rs.Fields("VehicleGeneralReturn").Value))
                .txtVehicleTaxiReturn.Text = SettX(DataKonv.IkkeNullBool(rs.Fields("VehicleTaxiReturn").Value))
                .txtVehicleAmbulanceReturn.Text = SettX(DataKonv.IkkeNullBool(rs.Fields("VehicleAmbulanceReturn").Value))
                .txtVehicleOtherReturn.Text = SettX(DataKonv.IkkeNullBool(rs.Fields("VehicleOtherReturn").Value))

                ' Print Companion.
                If DataKonv.IkkeNullBool(rs.Fields("CompanionTurn").Value) Then
                    .txtCompanionTurnYes.Text = SettX(True)
                    .txtCompanionTurnNo.Text = SettX(False)
                Else
                    .txtCompanionTurnNo.Text = SettX(True)
                    .txtCompanionTurnYes.Text = SettX(False)
                End If
                If DataKonv.IkkeNullBool(rs.Fields("CompanionReturn").Value) Then
                    .txtCompanionReturnYes.Text = SettX(True)
                    .txtCompanionReturnNo.Text = SettX(False)
                Else
                    .txtCompanionReturnNo.Text = SettX(True)
                    .txtCompanionReturnYes.Text = SettX(False)
                End If

                ' Print type out of concern.
                Select Case DataKonv.IkkeNullTall(rs.Fields("Concern").Value)
                    Case 2 '  (1, 2 type concern)
                        .txtConcern2.Text = SettX(True)
                        .txtConcern1.Text = SettX(False)
                    Case 1 '  (1 type concern)
                        .txtConcern2.Text = SettX(False)
                        .txtConcern1.Text = SettX(True)
                    Case Else
                        .txtConcern2.Text = SettX(False)
                        .txtConcern1.Text = SettX(False)
                End Select

                ' Print Rehabilitation.
                .txtRehabNoNeed.Text = SettX(DataKonv.IkkeNullBool(rs.Fields("RehabNoNeed").Value))
                .txtRehabInvestigation.Text = SettX(DataKonv.IkkeNullBool(rs.Fields("RehabInvestigation").Value))
                .txtRehabReferred.Text = SettX(DataKonv.IkkeNullBool(rs.Fields("RehabReferred").Value))
                .lineMed.Visible = False
                .lineWork.Visible = False
                ' The recommendation box is ticked when either kind is recommended. The two
                ' underline marks show which kind, and both start hidden.
                If DataKonv.IkkeNullBool(rs.Fields("RehabRecommendedMed").Value) Or DataKonv.IkkeNullBool(rs.Fields("RehabRecommendedWork").Value) Then
                    .txtRehabRecommended.Text = SettX(True)
                    If DataKonv.IkkeNullBool(rs.Fields("RehabRecommendedMed").Value) Then
                        .lineMed.Visible = True
                    End If
                    If DataKonv.IkkeNullBool(rs.Fields("RehabRecommendedWork").Value) Then
                        .lineWork.Visible = True
                    End If
                Else
                    .txtRehabRecommended.Text = SettX(False)
                End If

                ' Print extra information.
                .txtNotes.Text = DataKonv.IkkeNull(rs.Fields("AdditionalInfo").Value)

                PrintUI.PrintReport(FDoctorCertificateReport, PrintType.Journal)
            End With
            FDoctorCertificateReport = Nothing
        End If

        rs.Close()
        rs = Nothing
        Exit Sub
ErrHandler:
        UserMessage.ShowError(Err.Number & " " & Err.Description & " modFinsk.bas: PrintFDoctorCert")
    End Sub

    ''' <summary>
    ''' Prints the Kela form of every TVRID linked to invoice lngFaktID. Each form is printed with
    ''' the clinic of the row that carries it loaded into WkrPrint first.
    ''' </summary>
    Sub FIKelaPrintAll(ByRef lngFaktID As Integer)
        Dim lngRID As Integer
        Dim lngBID As Integer
        Dim sSQL As String
        Dim rs As Recordset
        Dim lngCID As Integer
        Dim lngKelaID As Integer
        Dim strMsg As String
        Dim bPrintSwedish As Boolean
        Dim kelaform As clsKelaTVR
        On Error GoTo ErrHandler

        lngCID = pubCID

        ' LCIDs 1053 and 2077 are the Swedish UI cultures, and forms are printed in Swedish for
        ' them.
        If System.Threading.Thread.CurrentThread.CurrentUICulture.LCID = 1053 Or System.Threading.Thread.CurrentThread.CurrentUICulture.LCID = 2077 Then
            bPrintSwedish = True
        End If

        ' Finds the Kode 32000 rows whose TVRID is shared by a non-22000 row of the invoice. The
        ' condition on J2 in WHERE makes the LEFT JOIN behave like an inner join.
        sSQL = "SELECT J.BID AS BID, J.RID AS RID, J.TVRID AS TVRID" & " FROM Journal AS J" & " LEFT JOIN Journal as J2 ON J.TVRID = J2.TVRID" & " WHERE J2.FaktID = " & lngFaktID & " AND J2.KODE <> " & CStr(22000) & " AND J.Kode = " & CStr(32000)

        rs = New Recordset
        rs.CursorLocation = CursorLocationEnum.adUseClient
        rs.Open(sSQL, AdoCon, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)
        Do While Not rs.EOF
            ' Rows without a TVRID are skipped, because OpenKela needs that ID to load the form.
            If Not IsDBNull(rs.Fields("TVRID").Value) Then
                WkrPrint.IniWorker(rs.Fields("BID").Value, rs.Fields("RID").Value)
                kelaform = New clsKelaTVR()
                kelaform.PrintInSwedish = bPrintSwedish
                kelaform.KelaID = rs.Fields("TVRID").Value
                kelaform.OpenKela(rs.Fields("TVRID").Value)
                kelaform.PrintKela()
            End If

            rs.MoveNext()
        Loop

        rs.Close()
        rs = Nothing
        Exit Sub
ErrHandler:
        ' Errors are shown and cleared here and not passed to the caller.
        ErrMod.VisErr("modFinsk,FIKelaPrintAll")
        Err.Clear()
    End Sub

    ''' <summary>
    ''' Prints the related invoices of the journal rows belonging to invoice lngFaktID, found
    ''' through rows that share the same anbetid and RID.
    ''' </summary>
    Sub FiPrintAll(ByVal lngFaktID As Integer)
        Dim lngRID As Integer
        Dim lngBID As Integer
        Dim sSQL As String
        Dim rs As Recordset
        Dim lngPayID As Integer
        Dim lngCID As Integer
        Dim lngKelaID As Integer
        Dim strMsg As String
        Dim blnConnectionWasOpen As Boolean
        Dim dblActPayedHon As Double
        Dim ADOTempCon As ADODB.Connection
        On Error GoTo ErrHandler
        lngCID = pubCID


        ' The union returns related invoices with prefix F and related payments with prefix B,
        ' each with the ID in TempID, ordered by TempID. Self-matches are excluded with JOS.id <>
        ' JPas.id.
        sSQL = "(Select 'F' as Prefix,JPas.FaktID as TempID, JPas.PID,JOS.hon from Journal as JOS " & _
                "inner join journal as JPas on JOS.anbetid = JPas.anbetid AND JOS.RID = JPas.RID " & _
                "where JOS.Kode <> 22000 And JOS.FaktID = " & lngFaktID & " and JOS.id <> JPas.id and not JPas.FaktID is null) " & _
                "Union (Select 'B' as Prefix, JPas.BetID as TempID, JPas.PID,JOS.Hon from Journal as JOS " & _
                "inner join journal as JPas on JOS.anbetid = JPas.anbetid AND JOS.RID = JPas.RID " & _
                "where JOS.Kode <> 22000 And JOS.FaktID = " & lngFaktID & " and JOS.id <> JPas.id and not JPas.BetID is Null) order by TempID"
        rs = New Recordset
        rs.CursorLocation = CursorLocationEnum.adUseClient
        rs.Open(sSQL, AdoCon, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)

        Do While Not rs.EOF
            ' Only F rows lead to printing, each printed as invoice and receipt through the shared
            ' prnFaktId.
            If rs.Fields("Prefix").Value = "F" Then
                prnFaktId = rs.Fields("TempID").Value

                PrintInvoice(prnFaktId, EnumInvoiceType.InvoiceAndReceipt, EnumPaymentType.opEnumOther, Nothing, 0, Nothing)
            End If

            rs.MoveNext()
        Loop

        rs.Close()
        rs = Nothing
        Exit Sub
ErrHandler:
        ErrMod.VisErr("FiPrintAll")
        Err.Clear()
    End Sub

    ''' <summary>
    ''' Passes one journal row to SetData. ID, BID, PID, Kode, Dato and Tekst go through CInt, CDate
    ''' and CStr, so a NULL in any of them raises an error. The remaining columns go through the
    ''' DataKonv null-handling helpers.
    ''' </summary>
    Private Sub SetEArchiveFinlandData(ByVal eArchiveFunctions As EArchiveFunctions, ByVal rsJournalRow As ADODB.Recordset)
        eArchiveFunctions.SetData(
                CInt(rsJournalRow.Fields("ID").Value),
                CInt(rsJournalRow.Fields("BID").Value),
                CInt(rsJournalRow.Fields("PID").Value),
                CInt(rsJournalRow.Fields("Kode").Value),
                DataKonv.IkkeNullInteger(rsJournalRow.Fields("CodeX").Value),
                DataKonv.IkkeNullInteger(rsJournalRow.Fields("CodeY").Value),
                CDate(rsJournalRow.Fields("Dato").Value),
        DataKonv.IkkeNullDato(rsJournalRow.Fields("BehDato").Value),
                CStr(rsJournalRow.Fields("Tekst").Value),
                DataKonv.IkkeNullTall(rsJournalRow.Fields("Surface").Value),
                DataKonv.IkkeNull(rsJournalRow.Fields("InternalCode").Value),
        DataKonv.IkkeNullTall(rsJournalRow.Fields("Tann").Value),
        DataKonv.IkkeNull(rsJournalRow.Fields("Status").Value),
                DataKonv.IkkeNull(rsJournalRow.Fields("ICD10").Value),
        DataKonv.IkkeNull(rsJournalRow.Fields("MaterialText").Value))
    End Sub

    ''' <summary>
    ''' Fills page 2 of 2 of the SV3 1015 report with an SV127 card chosen by createdDate, then
    ''' attaches it as the subreport.
    ''' </summary>
    Private Sub AddSV3_1015_SecondPage(ByVal rptFiSV3_1015 As rptFiSV3_1015, printInSwedish As Boolean, activeCustomer As OPUS.Data.Main.Patient, createdDate As Date)
        Dim subReportSVCard As Sv127Report = GetCorrectFiKelaSV127ReportVersion(createdDate)
        Dim telephone As String = activeCustomer.PhoneMobile
        ' The phone falls back from mobile to home to work, taking the first that is not null or
        ' empty.
        If String.IsNullOrEmpty(telephone) Then
            telephone = activeCustomer.PhoneHome
        End If
        If String.IsNullOrEmpty(telephone) Then
            telephone = activeCustomer.PhoneWork
        End If
        subReportSVCard.PatientName = activeCustomer.DisplayedName
        subReportSVCard.BirthDateString = activeCustomer.BirthDate
        subReportSVCard.PhoneNumber = telephone
        subReportSVCard.BirthDateString = activeCustomer.City
        subReportSVCard.Email = activeCustomer.Email
        subReportSVCard.ShowInSwedish = printInSwedish
        subReportSVCard.PageNumber = 2
        subReportSVCard.NumberOfPages = 2

        rptFiSV3_1015.SetSubReport(subReportSVCard)
    End Sub
End Module
