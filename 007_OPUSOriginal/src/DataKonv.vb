' Converts values between database fields, form controls and display strings, turning DBNull,
' empty text and unconvertible input into defaults such as 0, False, "" or Date.MinValue. It also
' cuts strings at spaces, dots or backslashes. It reads the user's decimal separator, thousands
' separator and currency symbol from the Windows locale. It builds quoted SQL date literals,
' rounds amounts to coin steps through RoundOffAmount and the OpusRoundingOffToNearest enum, and
' zero-pads numbers for fixed-width fields. Apart from the public locale wrappers calling their
' private readers, the functions keep no shared state, and many return Object, so the result type
' follows the input.
Imports OPUS.UI.General
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Module DataKonv
    Function IsArrayEmpty(ByVal aArray As Object) As Boolean

        'hvis men får ub-feil er Array tom.
        On Error Resume Next

        IsArrayEmpty = (UBound(aArray, 1) = Nothing)
        ' With On Error Resume Next, a failing UBound (for example on Nothing or a non-array)
        ' leaves Err.Number set, and that error state alone decides the returned value.
        IsArrayEmpty = (Err.Number <> 0 Or Err.Number <> 0)

    End Function

    ''' <summary>
    ''' RoundOffAmount maps each member to a multiplier: Cent5 to 20, Cent10 to 10, Cent50 to 2 and
    ''' Penny1 to 1, while NoRounding returns the amount unchanged.
    ''' </summary>
    Public Enum OpusRoundingOffToNearest
        NoRounding
        Cent5
        Cent10
        Cent50
        Penny1
        '0,05        1
        '0,10        2
        '0,50        3
        '1                4
    End Enum
    ''' <summary>
    ''' Returns the Integer 0 for empty text and otherwise the text itself as a String, so the
    ''' Object's type depends on the input; text made only of spaces is not treated as empty.
    ''' </summary>
    Function IkkeTomtTallfelt(ByVal Kontroll As System.Windows.Forms.Control) As Object
        '20030606 Ny funksjon
        'Skal standardisere at får tomme verdier settes til 0
        If Kontroll.Text = "" Then
            IkkeTomtTallfelt = 0
        Else
            IkkeTomtTallfelt = Kontroll.Text
        End If
    End Function
    ''' <summary>
    ''' Same rule as IkkeTomtTallfelt, applied to a Label's text.
    ''' </summary>
    Function IkkeTomtTallLabel(ByVal Kontroll As System.Windows.Forms.Label) As Object
        '20030606 Ny funksjon
        'Skal standardisere at får tomme verdier settes til 0
        If Kontroll.Text = "" Then
            IkkeTomtTallLabel = 0
        Else
            IkkeTomtTallLabel = Kontroll.Text
        End If
    End Function
    ''' <summary>
    ''' Only DBNull is replaced by Def; Nothing passes through unchanged, and Def itself defaults to
    ''' Nothing.
    ''' </summary>
    Function HvisNull(ByVal Felt As Object, Optional ByVal Def As Object = Nothing) As Object
        If Not IsDBNull(Felt) Then
            HvisNull = Felt
        Else
            HvisNull = Def
        End If
    End Function
    ''' <summary>
    ''' Replaces DBNull with an empty string; any other value, Nothing included, is returned as it
    ''' is.
    ''' </summary>
    Function IkkeNull(ByVal Felt As Object) As Object
        If Not IsDBNull(Felt) Then
            IkkeNull = Felt
        Else
            IkkeNull = ""
        End If
    End Function
    ''' <summary>
    ''' DBNull, empty text and any value CBool cannot convert end as False; Nothing fails in
    ''' ToString and reaches the error handler, which also returns False.
    ''' </summary>
    Function IkkeNullBool(ByVal Felt As Object) As Boolean
        On Error GoTo returnFalse
        If Not IsDBNull(Felt) Then
            'burde egentlig kaste en feil hvis ikke en Boolean
            If Felt.ToString = "" Then
                IkkeNullBool = False
            Else
                IkkeNullBool = CBool(Felt)
            End If
        Else
            IkkeNullBool = False
        End If

        Exit Function
returnFalse:
        IkkeNullBool = False
        Err.Clear()
    End Function
    ''' <summary>
    ''' CInt rounds halves to even, so "2.5" gives 2 and "3.5" gives 4; non-numeric text or a value
    ''' outside the Integer range raises an error that the handler turns into 0.
    ''' </summary>
    Function IkkeNullInteger(ByVal Felt As Object) As Integer
        On Error GoTo returnInt
        If Not IsDBNull(Felt) And Not Felt Is Nothing Then
            If Felt.ToString = "" Then
                IkkeNullInteger = 0
            Else
                IkkeNullInteger = CInt(Felt)
            End If
        Else
            IkkeNullInteger = 0
        End If
        Exit Function
returnInt:
        IkkeNullInteger = 0
        Err.Clear()
    End Function
    ''' <summary>
    ''' The argument must not be Nothing, because Equals is called on it and no error handler is
    ''' set; DBNull becomes Nothing and everything else passes through.
    ''' </summary>
    <DebuggerStepThrough()>
    Friend Function RemoveDbNull(ByVal dataBaseField As Object) As Object
        If dataBaseField.Equals(DBNull.Value) Then
            RemoveDbNull = Nothing
        Else
            RemoveDbNull = dataBaseField
        End If

    End Function
    ''' <summary>
    ''' DebuggerStepThrough makes the debugger step over this routine. It follows the same rules as
    ''' IkkeNullInteger but uses CDbl, which parses by the current culture, so the decimal separator
    ''' accepted depends on the user's settings.
    ''' </summary>
    <DebuggerStepThrough()>
    Function IkkeNullTall(ByVal Felt As Object) As Double
        On Error GoTo returnDbl
        If Not IsDBNull(Felt) And Not Felt Is Nothing Then
            'burde egentlig kaste en feil hvis ikke en Double
            If Felt.ToString = "" Then
                IkkeNullTall = 0
            Else
                IkkeNullTall = CDbl(Felt)
            End If
        Else
            IkkeNullTall = 0
        End If
        Exit Function
returnDbl:
        IkkeNullTall = 0
        Err.Clear()
    End Function

    ''' <summary>
    ''' Date.MinValue stands for no date here: it is returned for DBNull, for empty text and for
    ''' anything CDate cannot parse, including Nothing, whose ToString call throws and is caught.
    ''' </summary>
    Function IkkeNullDato(ByVal Felt As Object) As Date
        Try
            If Not IsDBNull(Felt) Then
                If Felt.ToString <> "" Then
                    IkkeNullDato = CDate(Felt)
                Else
                    IkkeNullDato = Date.MinValue
                End If
            Else
                IkkeNullDato = Date.MinValue
            End If
        Catch ex As Exception
            IkkeNullDato = Date.MinValue
        End Try
    End Function
    ''' <summary>
    ''' Returns 0 for DBNull or empty text and the value unchanged otherwise, so numeric text stays
    ''' a String.
    ''' </summary>
    Function IkkeNullStringTall(ByVal Felt As Object) As Object
        If IsDBNull(Felt) Then
            IkkeNullStringTall = 0
        ElseIf Felt = "" Then
            IkkeNullStringTall = 0
        Else
            IkkeNullStringTall = Felt
        End If
    End Function
    ''' <summary>
    ''' Removes at most one leading zero and returns "0" if nothing remains: "007" gives "07", while
    ''' "0" and "" both give "0".
    ''' </summary>
    Function NullBort(ByVal Streng As String) As String
        If Microsoft.VisualBasic.Left(Streng, 1) = "0" Then
            Streng = Mid(Streng, 2)
        End If
        If Len(Streng) = 0 Then
            NullBort = "0"
        Else
            NullBort = Streng
        End If
    End Function
    ''' <summary>
    ''' Returns Def unless the text is numeric and lies within Fra to Til inclusive: ("5", 1, 10, 0)
    ''' gives 5 and ("12", 1, 10, 0) gives 0. CShort rounds "2.5" to 2, and numeric text outside the
    ''' Short range raises an overflow that is not caught here.
    ''' </summary>
    Function IntAvStr(ByVal Streng As String, ByVal Fra As Short, ByVal Til As Short, ByVal Def As Short) As Short
        Dim Mulig As Short
        If IsNumeric(Streng) Then
            Mulig = CShort(Streng)
            If Mulig < Fra Then
                IntAvStr = Def
            Else
                If Mulig > Til Then
                    IntAvStr = Def
                Else
                    IntAvStr = Mulig
                End If
            End If
        Else
            IntAvStr = Def
        End If
    End Function
    ''' <summary>
    ''' Compares with True, which as a Short is -1, so only -1 yields "Ja" and every other value, 1
    ''' included, yields "Nei".
    ''' </summary>
    Function JaNeiStr(ByVal Verdi As Short) As String
        If Verdi = True Then
            JaNeiStr = "Ja"
        Else
            JaNeiStr = "Nei"
        End If
    End Function

    ''' <summary>
    ''' Only exactly 1 counts as yes here, unlike YesNoStr, which accepts any nonzero value.
    ''' </summary>
    Function YesNoStrAv01(ByVal Verdi As Short) As String
        If Verdi = 1 Then
            YesNoStrAv01 = "Yes"
        Else
            YesNoStrAv01 = "No"
        End If
    End Function
    Function YesNoStr(ByVal Verdi As Short) As String
        If Verdi <> 0 Then
            YesNoStr = "Yes"
        Else
            YesNoStr = "No"
        End If
    End Function
    ''' <summary>
    ''' Returns -1 (True as a Short) when the text starts with "Yes", case-sensitively, and 0
    ''' otherwise; ErNo, ErNei and ErJa follow the same pattern with their own prefixes.
    ''' </summary>
    Function ErYes(ByVal Streng As String) As Short
        If Left(Streng, 3) = "Yes" Then ErYes = True
    End Function
    Function ErNo(ByVal Streng As String) As Short
        If Left(Streng, 2) = "No" Then ErNo = True
    End Function
    Function ErNei(ByVal Streng As String) As Short
        If Left(Streng, 3) = "Nei" Then ErNei = True
    End Function
    Function ErJa(ByVal Streng As String) As Short
        If Left(Streng, 2) = "Ja" Then ErJa = True
    End Function
    ''' <summary>
    ''' The VB6 "Short Date" named format follows the current culture's short date pattern.
    ''' </summary>
    Function DatoStrAvDato(ByVal Dato As Date) As String
        If Not IsDBNull(Dato) Then
            DatoStrAvDato = VB6.Format(Dato, "Short Date")
        Else
            DatoStrAvDato = ""
        End If
    End Function
    ''' <summary>
    ''' Takes the pattern from the ShortDatePattern in the OpusGlobal singleton's App settings
    ''' rather than from the Windows locale.
    ''' </summary>
    Function GetDatoFormat() As String
        GetDatoFormat = OPUS.[Global].OpusGlobal.Instance().App.ShortDatePattern
    End Function
    ''' <summary>
    ''' Asc gives the character code of the separator's first character, for example 44 for a comma.
    ''' </summary>
    Function GetAscDecimalSep() As Integer
        GetAscDecimalSep = Asc(GetDecimalSep())
    End Function
    Private Function GetDecimalSep() As String
        'Current LCID
        Dim sResult, sBuffer As String
        Dim lcid As Short
        Dim lLoc As Integer

        sResult = ""
        lcid = WINApi.GetUserDefaultLCID
        ' Called with a buffer size of 0, GetLocaleInfo writes nothing and returns the length
        ' needed, terminating null included; the second call then fills a buffer of exactly that
        ' many null characters.
        lLoc = WINApi.GetLocaleInfo(lcid, WINApi.LOCALE_SDECIMAL, sResult, 0)

        'create a buffer
        sBuffer = New String(Chr(0), lLoc)

        'now get the info
        WINApi.GetLocaleInfo(lcid, WINApi.LOCALE_SDECIMAL, sBuffer, lLoc)

        'strip final null
        Dim intDel As Short
        ' The filled buffer ends in a null character, so the text is cut at the first Chr(0): a
        ' buffer of "," followed by Chr(0) becomes ",".
        intDel = InStr(sBuffer, Chr(0))

        If intDel > 0 Then
            sBuffer = Left(sBuffer, intDel - 1)
        End If

        GetDecimalSep = sBuffer

    End Function
    Function GetAscDigitSep() As Integer
        GetAscDigitSep = Asc(GetDigitSep())
    End Function
    Private Function GetDigitSep() As String
        'Current LCID
        Dim sResult, sBuffer As String
        Dim lcid As Short
        Dim lLoc As Integer

        sResult = ""
        lcid = WINApi.GetUserDefaultLCID
        ' Same two-call GetLocaleInfo sequence as GetDecimalSep, asking for LOCALE_STHOUSAND
        ' instead.
        lLoc = WINApi.GetLocaleInfo(lcid, WINApi.LOCALE_STHOUSAND, sResult, 0)

        'create a buffer
        sBuffer = New String(Chr(0), lLoc)

        'now get the info
        WINApi.GetLocaleInfo(lcid, WINApi.LOCALE_STHOUSAND, sBuffer, lLoc)

        'strip final null
        Dim intDel As Short
        intDel = InStr(sBuffer, Chr(0))

        If intDel > 0 Then
            sBuffer = Left(sBuffer, intDel - 1)
        End If

        GetDigitSep = sBuffer

    End Function
    Function GetCurrencySymbol() As String
        'Current LCID
        Dim sResult, sBuffer As String
        Dim lcid As Short
        Dim lLoc As Integer

        sResult = ""
        lcid = WINApi.GetUserDefaultLCID
        ' Same two-call sequence again, asking for LOCALE_SCURRENCY, and stripped of its
        ' terminating null the same way.
        lLoc = WINApi.GetLocaleInfo(lcid, WINApi.LOCALE_SCURRENCY, sResult, 0)

        'create a buffer
        sBuffer = New String(Chr(0), lLoc)

        'now get the info
        WINApi.GetLocaleInfo(lcid, WINApi.LOCALE_SCURRENCY, sBuffer, lLoc)

        'strip final null
        Dim intDel As Short
        intDel = InStr(sBuffer, Chr(0))

        If intDel > 0 Then
            sBuffer = Left(sBuffer, intDel - 1)
        End If

        GetCurrencySymbol = sBuffer

    End Function
    ''' <summary>
    ''' If any part is not a number or the combination is not a real date, such as month "13" or day
    ''' "31" in month "4", the handler clears the error and the function returns its default Date,
    ''' which is Date.MinValue.
    ''' </summary>
    Function MakeDate(ByVal sYear As String, ByVal sMonth As String, ByVal sDay As String) As Date
        On Error GoTo ErrHandler
        MakeDate = New Date(CInt(sYear), CInt(sMonth), CInt(sDay))
        Exit Function

ErrHandler:
        Err.Clear()
    End Function
    ''' <summary>
    ''' A nonzero Foran puts Tegn in front and zero puts it after, so ("12", "-", 1) gives "-12";
    ''' empty text gives "" with no separator, so an empty part adds nothing.
    ''' </summary>
    Function Skille(ByVal Streng As Object, ByVal Tegn As String, ByVal Foran As Short) As String
        If CStr(Streng) <> "" Then
            If Foran Then
                Skille = Tegn & CStr(Streng)
            Else
                Skille = CStr(Streng) & Tegn
            End If
        Else
            Skille = ""
        End If
    End Function
    ''' <summary>
    ''' Joins with " -- ", so ("b", "a") gives "a -- b"; an empty GmlStr returns NyStr alone, and a
    ''' DBNull NyStr leaves GmlStr unchanged.
    ''' </summary>
    Function StrAddMedSkille(ByVal NyStr As Object, ByVal GmlStr As String) As String
        If Not IsDBNull(NyStr) Then
            If GmlStr = "" Then
                StrAddMedSkille = NyStr
            Else
                StrAddMedSkille = GmlStr & " -- " & NyStr
            End If
        Else
            StrAddMedSkille = GmlStr
        End If
    End Function
    ''' <summary>
    ''' Scans back to the last backslash and returns what precedes it, so "C:\data\file.txt" gives
    ''' "C:\data"; with no backslash j reaches 0 and Math.Max keeps the Left length at 0, giving "".
    ''' InnStr must not be empty, since Mid with start 0 raises an error.
    ''' </summary>
    Function StrFørSlash(ByVal InnStr As String) As String
        Dim j As Short
        j = Len(InnStr)
        Do Until Mid(InnStr, j, 1) = "\"
            j = j - 1
            If j = 0 Then
                Exit Do
            End If
        Loop
        StrFørSlash = Left(InnStr, Math.Max(j - 1, 0))
    End Function
    ''' <summary>
    ''' With no space InStr returns 0, so Mid starts at 1 and the whole trimmed string comes back:
    ''' "abc" gives "abc" and "12 Main St" gives "Main St".
    ''' </summary>
    Function StringEtterFørsteBlanke(ByVal Streng As String) As String
        If Len(Streng) > 0 Then
            StringEtterFørsteBlanke = Trim(Mid(Streng, InStr(Streng, " ") + 1))
        Else
            StringEtterFørsteBlanke = ""
        End If
    End Function
    ''' <summary>
    ''' Returns the text before the first space, or the whole string when there is none, so "12
    ''' Main" gives "12".
    ''' </summary>
    Function StringTilFørsteBlanke(ByVal Streng As String) As String
        If Len(Streng) > 0 Then
            If InStr(Streng, " ") > 0 Then
                StringTilFørsteBlanke = Left(Streng, InStr(Streng, " ") - 1)
            Else
                StringTilFørsteBlanke = Streng
            End If
        Else
            StringTilFørsteBlanke = ""
        End If
    End Function
    ''' <summary>
    ''' The loop also ends once j passes the end, so with no space j finishes at Len+1 and Left
    ''' returns the whole string: "ab cd" gives "ab", "abc" gives "abc" and "" gives "".
    ''' </summary>
    Function StrTilBlank(ByVal InnStr As String) As String
        Dim j, i As Short
        i = Len(InnStr)
        j = 1
        Do Until Mid(InnStr, j, 1) = " "
            If j > i Then
                Exit Do
            End If
            j = j + 1
        Loop
        StrTilBlank = Left(InnStr, j - 1)
    End Function
    ''' <summary>
    ''' Collects characters one at a time until a space or the last character, so "ab cd" gives "ab"
    ''' and "abc" gives "abc".
    ''' </summary>
    Function StrTilBlankNY(ByVal InnStr As String) As String
        Dim j, i As Short
        Dim s As String
        s = ""
        i = Len(InnStr)
        j = 1
        Do Until Mid(InnStr, j, 1) = " "
            s = s & Mid(InnStr, j, 1)
            If j = i Then
                Exit Do
            End If
            j = j + 1
        Loop
        StrTilBlankNY = s
    End Function
    ''' <summary>
    ''' Keeps the text up to and including the last dot, so "file.tar.gz" gives "file.tar."; without
    ''' a dot the input is returned whole.
    ''' </summary>
    Function StrTilPunktumBakfra(ByVal InnStr As String) As String
        Const CSTR_PUNKTUM As String = "."
        Dim j As Short
        j = Len(InnStr)
        Do Until Mid(InnStr, j, 1) = CSTR_PUNKTUM
            j = j - 1
            If j = 0 Then
                StrTilPunktumBakfra = InnStr
                Exit Function
            End If
        Loop
        StrTilPunktumBakfra = Left(InnStr, j)
    End Function
    ''' <summary>
    ''' Returns the text before the first dot, so "file.tar.gz" gives "file"; when the scan runs
    ''' past the end the whole string, "" included, is returned.
    ''' </summary>
    Function StrTilPunktumForfra(ByVal InnStr As String) As String
        Dim j As Short
        j = 1
        Do Until Mid(InnStr, j, 1) = "."
            j = j + 1
            If j > Len(InnStr) Then
                Exit Do
            End If
        Loop
        If j > Len(InnStr) Then
            StrTilPunktumForfra = InnStr
        Else
            StrTilPunktumForfra = Left(InnStr, j - 1)
        End If
    End Function
    ''' <summary>
    ''' Like StrFørSlash but keeps the last backslash, so "C:\data\file.txt" gives "C:\data\"; with
    ''' no backslash j ends at 0 and "" is returned.
    ''' </summary>
    Function StrTilSlash(ByVal InnStr As String) As String
        Dim j As Short
        j = Len(InnStr)
        Do Until Mid(InnStr, j, 1) = "\"
            j = j - 1
            If j = 0 Then
                Exit Do
            End If
        Loop
        StrTilSlash = Left(InnStr, j)
    End Function
    ''' <summary>
    ''' Returns the part after the last backslash, so "C:\data\file.txt" gives "file.txt"; with no
    ''' backslash j is 0 and the whole string comes back.
    ''' </summary>
    Function StrTilSlashBakfra(ByVal InnStr As String) As String
        Dim j As Short
        j = Len(InnStr)
        Do Until Mid(InnStr, j, 1) = "\"
            j = j - 1
            If j = 0 Then
                Exit Do
            End If
        Loop
        StrTilSlashBakfra = Right(InnStr, Len(InnStr) - j)
    End Function
    ''' <summary>
    ''' Wraps the date in single quotes for SQL text, adding a space and strTime when given. By
    ''' default the order is month, day, four-digit year with literal dashes, so day 5 of month 3
    ''' starts '03-05-'. With noUs the date is turned into text by implicit string conversion
    ''' instead.
    ''' </summary>
    Function sqlDato(ByVal Dato As Date, Optional ByVal noUs As Boolean = False, Optional ByVal strTime As String = "") As String
        Dim retStr As String = ""
        If strTime <> "" Then strTime = " " & strTime
        If noUs Then
            'dette blir litt fyssete
            retStr = "'" & Dato & strTime & "'"
        Else
            retStr = "'" & Dato.ToString("MM-dd-yyyy") & strTime & "'"
        End If
        Return retStr

    End Function
    ''' <summary>
    ''' Maps empty text to DBNull.Value; because VB compares Nothing equal to "", a Nothing string
    ''' maps there too, and other text passes through.
    ''' </summary>
    Function TilNull(ByVal Inn As String, Optional ByVal strTime As String = "") As Object
        If Inn = "" Then
            TilNull = System.DBNull.Value
        Else
            TilNull = Inn
        End If
    End Function
    ''' <summary>
    ''' An unchecked picker means no date and gives DBNull; a checked one gives its Value.
    ''' </summary>
    Function DatoTilNull(ByVal dateTimePicker As OPUS.UI.General.OpusDateTimePicker) As Object
        If dateTimePicker.Checked Then
            DatoTilNull = dateTimePicker.Value
        Else
            DatoTilNull = System.DBNull.Value
        End If
    End Function
    ''' <summary>
    ''' Inn = False compares with 0, so 0 gives False and any other value, 1 or -1 alike, gives
    ''' True.
    ''' </summary>
    Function SettBoolAv01(ByVal Inn As Short) As Boolean
        If Inn = False Then
            SettBoolAv01 = False
        Else
            SettBoolAv01 = True
        End If
    End Function
    ''' <summary>
    ''' Gives 1 for True rather than VB's -1, the 0/1 form that YesNoStrAv01 reads.
    ''' </summary>
    Function Sett01(ByVal Inn As Boolean) As Short
        If Inn Then
            Sett01 = 1
        Else
            Sett01 = 0
        End If
    End Function
    ''' <summary>
    ''' True for DBNull and for zero-length values; Len of Nothing is 0, so Nothing also counts as
    ''' empty, while a single space does not.
    ''' </summary>
    Function FStrEmpty(ByVal vs As Object) As Boolean
        FStrEmpty = True
        If Not IsDBNull(vs) Then
            If Len(vs) > 0 Then FStrEmpty = False
        End If
    End Function
    ''' <summary>
    ''' The VB6 "Standard" named format adds thousands separators and two decimals by the current
    ''' culture, so 1234.5 gives "1,234.50" under English settings; DBNull gives a single space.
    ''' </summary>
    Function SettBeløpBlank(ByVal Felt As Object) As Object
        If Not IsDBNull(Felt) Then
            SettBeløpBlank = VB6.Format(Felt, "Standard")
        Else
            SettBeløpBlank = " "
        End If
    End Function
    ''' <summary>
    ''' When OpusLang is 1, the first three and last two characters are joined with a space. This is
    ''' meant for a five-character code; "1234" would give "123 34".
    ''' </summary>
    Function settPostNr(ByVal txtPostnr As String) As String
        Dim intLanguage As Short
        intLanguage = OpusLang
        'Setter 90210 til 902 10
        If intLanguage = 1 Then
            settPostNr = Left(txtPostnr, 3) & " " & Right(txtPostnr, 2)
        Else
            settPostNr = txtPostnr
        End If

    End Function
    ''' <summary>
    ''' Walks bit values from 16384 down to 1, subtracting each one set in intOrgValue, and returns
    ''' True when intValue equals a set bit. For intOrgValue 5 and intValue 4, the bit 4 is set and
    ''' matches; for intValue 2, bits 4 and 1 are set and neither matches, so the result is False.
    ''' intValue must be a single power of two, and the default result is False.
    ''' </summary>
    Function IsNumInBinVal(ByVal intOrgValue As Short, ByVal intValue As Short) As Boolean
        'Funksjon for å sjekke bitverdier
        'Se på om tallet finnes (lett når det holder bare med et)
        'og ellers lete gjennom verdiene som er lagt sammen, fra største "sifferverdi" først
        'etter mest likt tall i denne verdien
        'Inn-parametre: toppverdi for feltet, verdi å søke etter
        Dim intTall As Short
        intTall = intOrgValue
        Dim iBitPos As Short
        'Check 16384
        iBitPos = 16384
        ' A zero field matches only a search for zero.
        If intOrgValue = 0 Then
            'Hvis det er blank så lar vi den være det...
            If intValue = 0 Then
                IsNumInBinVal = True
            Else
                IsNumInBinVal = False
            End If
            Exit Function
        End If
        Dim i As Short
        For i = 15 To 1 Step -1
            ' Higher set bits have already been subtracted from intTall, so integer division by
            ' iBitPos is 1 exactly when this bit is set.
            If intTall \ iBitPos = 1 Then
                'Dette gir oss kanskje treffer
                If intValue = (2 ^ (i - 1)) Then
                    'Truffet blink
                    IsNumInBinVal = True
                    Exit For
                Else
                    intTall = (intTall - iBitPos)
                End If
            End If
            'Dividers by 2 to get new value
            iBitPos = iBitPos / 2
        Next i

    End Function

    Function RoundOffAmount(ByVal dblAmount As Double, ByVal RoundingType As OpusRoundingOffToNearest, Optional ByRef dblDiff As Double = 0) As Double
        'Avrunde 0,51 til nærmeste relevante verdi, motsvarende mynt
        'Input: type myndhaving, beløp
        'Output: beløpet avrunda
        'Optonal Output: Differanse som gjør at den kan trekkes fra og plasseres annen steds

        On Error GoTo ErrHandler

        Dim intRounding As Short
        Dim d As Double

        ' The multiplier is the number of rounding steps per whole unit, for example 20 steps of
        ' 0.05.
        Select Case RoundingType
            Case OpusRoundingOffToNearest.Cent5
                intRounding = 20
            Case OpusRoundingOffToNearest.Cent10
                intRounding = 10
            Case OpusRoundingOffToNearest.Cent50
                intRounding = 2
            Case OpusRoundingOffToNearest.Penny1
                intRounding = 1
            Case Else
                RoundOffAmount = dblAmount
                dblDiff = 0
                Exit Function
        End Select


        d = dblAmount * intRounding

        ' Rounds half away from zero: 18.43 with Cent5 gives d = 368.6, Fix(369.1) = 369, and 369
        ' / 20 = 18.45, so dblDiff is about 0.02; for -18.43, Sign adds -0.5 and the result is
        ' -18.45.
        RoundOffAmount = Fix(d + (0.5 * Math.Sign(d))) / intRounding
        ''hvis mulig differansen
        dblDiff = RoundOffAmount - dblAmount

        Exit Function
        'Usannsynlig at vi skal krøkte den feilen her...men...
ErrHandler:
        ' Errors are reported to the user with number and description, not rethrown, and the
        ' caller then receives whatever value had been set.
        UserMessage.ShowError(CStr(Err.Number) & " " & Err.Description & " frmPreDefPrice: RoundOffAmount")
    End Function

    Function ConvertValToZeroVal(ByVal orgValue As Double, ByVal iLength As Short, ByVal intDecimalDigits As Short, Optional ByVal bMinusSign As Boolean = True, Optional ByVal bMultiply100 As Boolean = False) As String
        'To be used where values need to be 0 padded and for example no decimals.
        'I.e. Need a value like this: 0000000018,41 saved as 00000000001841. We have three digits plus the empty field.
        'The input params are the value, how many length, and how many decimals are to be in use in the ConvertedVal
        'Set bMinusSign=true if a minus after value, false if value can't be negative (amount field, etc..)
        'Multiply 100 if we got 18.41 to get 1841.
        Dim strVal As String
        ' The mask has no thousands separator and exactly intDecimalDigits decimals, with the
        ' separator taken from the current culture.
        Dim strMask As String
        If intDecimalDigits > 0 Then
            strMask = "###0." & StrDup(intDecimalDigits, "0")
        Else
            strMask = "###0"
        End If

        If bMultiply100 Then
            orgValue = orgValue * 100
        End If

        If orgValue < 0 Then
            If bMinusSign Then
                'Hvis tar leder 0 bort, minustegn, desimaltegn, og en plass for desimaltall..
                iLength = iLength - 1
                ' One character is kept for a leading minus, so the total stays iLength: -18.41
                ' with bMultiply100, 0 decimals and length 14 gives "-0000000001841". Right keeps
                ' only the last characters, so a value wider than the field loses its leading
                ' digits.
                strVal = "-" & Right(StrDup(iLength, "0") & VB6.Format(orgValue * -1, strMask), iLength)
            Else
                ' Without bMinusSign the absolute value is written, so the sign is lost.
                strVal = Right(StrDup(iLength, "0") & VB6.Format(orgValue * -1, strMask), iLength)
            End If
        Else
            ' 18.41 with bMultiply100, 0 decimals and length 14 becomes 1841 and then
            ' "00000000001841".
            strVal = Right(StrDup(iLength, "0") & VB6.Format(orgValue, strMask), iLength)
        End If
        ConvertValToZeroVal = strVal
    End Function

    ''' <summary>
    ''' Returns localized resource text for each state instead of fixed words.
    ''' </summary>
    Function SetJNfromBool(ByVal bValue As Boolean) As String
        If bValue = True Then
            SetJNfromBool = LoadResString(4310)
        Else
            SetJNfromBool = LoadResString(4311) '"Nei"
        End If
    End Function
End Module
