' Shared helpers for the rest of the program: coercing loosely typed values (DBNull, strings,
' Booleans) into numbers and text, formatting dates and GUID strings, and rewriting Norwegian
' letters as UTF-8 byte characters. It also turns tooth numbers and surface flags into lists of
' (tooth, surface letter, description) arrays, and holds several numbered refund-reason enums with
' Select Case predicates that group their members. Finally it reads error elements from an XML
' receipt into string arrays and maps receipt status codes to Norwegian text. Apart from the two
' public progress counters, the functions keep no state and need no call order.
Imports System.Collections.ArrayList
Imports System.Security.Cryptography
Imports System.Text
Imports System.Reflection
Imports System.Xml
Imports OPUS.UI.General.clsGeneral
Imports System.Data.SqlClient
Namespace OPUS.Helfo
    Module mod_Misc
        ''' <summary>
        ''' Public module-level counters, so any code in the namespace can read and write them;
        ''' nothing in this module changes them.
        ''' </summary>
        Public _ProgressMax As Integer
        Public _ProgressValue As Integer


        Public Const oKodeFaktura As Short = 22000
        ''' <summary>
        ''' Each of the six letters æøåÆØÅ is replaced by the text encodeToUTF8 returns for it, and
        ''' every other character is left as it is. The UTF-8 bytes of these letters are 0xC3
        ''' followed by a byte from 0x80 to 0xBF. None of those bytes is one of the six letters in
        ''' the usual Western code page, so a later Replace does not rewrite an earlier result.
        ''' </summary>
        Public Function Cleanxml(ByVal _xml As String) As String
            Dim strReplace As String
            strReplace = _xml
            strReplace = Replace(strReplace, "æ", encodeToUTF8("æ"))
            strReplace = Replace(strReplace, "ø", encodeToUTF8("ø"))
            strReplace = Replace(strReplace, "å", encodeToUTF8("å"))
            strReplace = Replace(strReplace, "Æ", encodeToUTF8("Æ"))
            strReplace = Replace(strReplace, "Ø", encodeToUTF8("Ø"))
            strReplace = Replace(strReplace, "Å", encodeToUTF8("Å"))

            Return strReplace


        End Function

        ''' <summary>
        ''' Converts a string to one character per UTF-8 byte. For example, "æ" encodes to the two
        ''' bytes 0xC3 0xA6, so the result is two characters. Chr interprets bytes above 127 through
        ''' the current ANSI code page.
        ''' </summary>
        Function encodeToUTF8(ByVal str As String) As String
            ' The True argument only affects GetPreamble; GetBytes never adds a byte order mark,
            ' so the output holds only the bytes of the input characters.
            Dim s As New System.Text.UTF8Encoding(True)

            Dim b As Byte()
            b = s.GetBytes(str)

            Dim i As Integer
            Dim tmp As String = ""
            For i = 0 To b.Length - 1
                ' Repeated string concatenation builds a new string for every byte; this is fine
                ' for the single letters Cleanxml passes in.
                tmp = tmp & Chr(b(i))
            Next
            Return tmp
        End Function
        ''' <summary>
        ''' Guid.ToString() gives the default 36-character lowercase hyphenated form; adding braces
        ''' gives 38 characters, the same shape CheckGuid produces.
        ''' </summary>
        Public Function CreateGuid() As String
            Dim tmpGuid As String

            tmpGuid = System.Guid.NewGuid().ToString()

            Return "{" & tmpGuid & "}"
        End Function

        ''' <summary>
        ''' Adds a missing opening or closing brace without checking the content, so "abc}" becomes
        ''' "{abc}" and a value that already has both braces is returned unchanged. An empty string
        ''' stays empty, so callers can still tell that no GUID was given.
        ''' </summary>
        Public Function CheckGuid(ByVal _guid As String) As String
            Dim res As String
            res = _guid
            If _guid <> "" Then
                If Left(_guid, 1) <> "{" Then
                    res = "{" & _guid
                End If
                If Right(res, 1) <> "}" Then
                    res = res & "}"
                End If
            End If
            Return res
        End Function

        ''' <summary>
        ''' Never raises an error for a bad value: DBNull and anything IsNumeric rejects give 0,
        ''' otherwise CDbl converts it. For example, "42" gives 42 and "abc" gives 0.
        ''' </summary>
        Function BNum(ByVal str_Renamed) As Double
            ' Any runtime error inside the function is suppressed, and the function then returns
            ' whatever value it has been assigned so far (0 if none).
            On Error Resume Next


            If IsDBNull(str_Renamed) Then
                BNum = 0
            ElseIf Not IsNumeric(str_Renamed) Then
                BNum = 0
            Else
                BNum = CDbl(str_Renamed)
            End If
        End Function

        ''' <summary>
        ''' Turns a database flag into 1 or 0 as a Double. DBNull gives 0, a value that compares
        ''' equal to True gives 1, and everything else gives 0.
        ''' </summary>
        Function BChk(ByVal str_Renamed) As Double
            On Error Resume Next


            If IsDBNull(str_Renamed) Then
                BChk = 0
            ElseIf str_Renamed = True Then
                BChk = 1
            Else
                BChk = 0
            End If
        End Function

        ''' <summary>
        ''' Returns "" for DBNull or any value whose Len is 0; otherwise returns the value converted
        ''' with CStr. Callers can therefore treat a null column and an empty one the same way.
        ''' </summary>
        Function BStr(ByVal str_Renamed) As String
            On Error Resume Next


            If IsDBNull(str_Renamed) Then
                BStr = ""
            ElseIf Len(str_Renamed) = 0 Then
                BStr = ""
            Else
                BStr = CStr(str_Renamed)
            End If

        End Function
        ''' <summary>
        ''' Works like BStr, but also removes leading and trailing spaces from the result, so "  ab
        ''' " becomes "ab".
        ''' </summary>
        Function LTStrTrim(ByVal str_Renamed) As String
            On Error Resume Next


            If IsDBNull(str_Renamed) Then
                LTStrTrim = ""
            ElseIf Len(str_Renamed) = 0 Then
                LTStrTrim = ""
            Else
                ' VB LTrim/RTrim remove space characters only; tabs and line breaks at the ends
                ' stay.
                LTStrTrim = LTrim(RTrim(str_Renamed))
            End If

        End Function
        ''' <summary>
        ''' Returns the digit text "1" for True and "0" for False.
        ''' </summary>
        Function BBoolToStr(ByVal str As Boolean) As String
            BBoolToStr = "0"
            If str = True Then
                BBoolToStr = "1"
            Else
                BBoolToStr = "0"
            End If
        End Function
        ''' <summary>
        ''' Returns lowercase "true" or "false", unlike Boolean.ToString, which gives "True" or
        ''' "False".
        ''' </summary>
        Function BBoolToTrueFalse(ByVal str As Boolean) As String
            BBoolToTrueFalse = "false"
            If str = True Then
                BBoolToTrueFalse = "true"
            Else
                BBoolToTrueFalse = "false"
            End If
        End Function
        ''' <summary>
        ''' Formats only the date part as four-digit year, two-digit month and two-digit day with
        ''' hyphens; the time of day is dropped.
        ''' </summary>
        Public Function EDIDato(ByVal Dato As Date) As String
            Dim strRet As String
            strRet = ""
            If IsDate(Dato) Then
                strRet = Format(Dato, "yyyy-MM-dd")
            Else
                strRet = Nothing
            End If
            Return strRet
        End Function
        ''' <summary>
        ''' Same layout as EDIDato plus the time; "HH" is the 24-hour clock, so 3 pm is written as
        ''' 15.
        ''' </summary>
        Public Function EDIDatoTid(ByVal Dato As Date) As String
            Dim strRet As String
            strRet = ""
            If IsDate(Dato) Then
                strRet = Format(Dato, "yyyy-MM-dd HH:mm:ss")
            Else
                strRet = Nothing
            End If
            Return strRet
        End Function
        ''' <summary>
        ''' Returns a list holding one String(2) array of code, Norwegian label and "J" for the
        ''' accepted values 0, 1, 2, 10, 20, 30 and 40. Any other number gives an empty list, so
        ''' callers must check Count before indexing.
        ''' </summary>
        Function Region(ByVal _Jaw As Integer) As ArrayList
            Dim strAry(2) As String
            Dim allFaces As New ArrayList
            If _Jaw = 0 Then
                ' ReDim gives a fresh array before each Add; ArrayList stores the array reference,
                ' so reusing one array would make every entry show the last values written.
                ReDim strAry(2)
                strAry(0) = "00" : strAry(1) = "Hele munnen" : strAry(2) = "J"
                allFaces.Add(strAry)
            ElseIf _Jaw = 1 Then
                ReDim strAry(2)
                strAry(0) = "01" : strAry(1) = "Overkjeve" : strAry(2) = "J"
                allFaces.Add(strAry)
            ElseIf _Jaw = 2 Then
                ReDim strAry(2)
                strAry(0) = "02" : strAry(1) = "Underkjeve" : strAry(2) = "J"
                allFaces.Add(strAry)
            ElseIf _Jaw = 10 Then
                ReDim strAry(2)
                strAry(0) = "10" : strAry(1) = "Øvre høyre side" : strAry(2) = "J"
                allFaces.Add(strAry)
            ElseIf _Jaw = 20 Then
                ReDim strAry(2)
                strAry(0) = "20" : strAry(1) = "Øvre venstre side" : strAry(2) = "J"
                allFaces.Add(strAry)
            ElseIf _Jaw = 30 Then
                ReDim strAry(2)
                strAry(0) = "30" : strAry(1) = "Nedre venstre side" : strAry(2) = "J"
                allFaces.Add(strAry)
            ElseIf _Jaw = 40 Then
                ReDim strAry(2)
                strAry(0) = "40" : strAry(1) = "Nedre høyre side" : strAry(2) = "J"
                allFaces.Add(strAry)
            End If
            Return allFaces
        End Function
        ''' <summary>
        ''' Builds the list of surfaces for tooth number tNr, one String(2) array each: tooth number
        ''' as text, surface letter and description. The branch is chosen by the tNr range, and the
        ''' branch decides which flag means which letter and the order entries are added in. Numbers
        ''' in none of the ranges, such as 19 or 0, give an empty list.
        ''' </summary>
        Function Flater(ByVal tNr As Short, ByVal F1 As Boolean, ByVal F2 As Boolean, ByVal F3 As Boolean, ByVal F4 As Boolean, ByVal F5 As Boolean, Optional ByVal newSurfaceIndex As Integer = 0, Optional ByVal Code As Integer = 0) As ArrayList
            Dim strAry(2) As String
            Dim allFaces As New ArrayList
            ' Worked example: tNr 16 with F2 and F3 set gives ("16","O","Occlusal flate") and then
            ' ("16","D","Distal flate"), because this branch tests F3 before F2 and maps F2 to
            ' Distal.
            If (tNr >= 14 And tNr <= 18) Or (tNr >= 54 And tNr <= 58) Then
                If F4 Then
                    ReDim strAry(2)
                    strAry(0) = tNr : strAry(1) = "M" : strAry(2) = "Mesial flate"
                    allFaces.Add(strAry)
                End If
                If F3 Then
                    ReDim strAry(2)
                    strAry(0) = tNr : strAry(1) = "O" : strAry(2) = "Occlusal flate"
                    allFaces.Add(strAry)
                End If
                If F2 Then
                    ReDim strAry(2)
                    strAry(0) = tNr : strAry(1) = "D" : strAry(2) = "Distal flate"
                    allFaces.Add(strAry)
                End If
                If F1 Then
                    ReDim strAry(2)
                    strAry(0) = tNr : strAry(1) = "B" : strAry(2) = "Buccal flate"
                    allFaces.Add(strAry)
                End If
                If F5 Then
                    ReDim strAry(2)
                    strAry(0) = tNr : strAry(1) = "P" : strAry(2) = "Palatinal flate"
                    allFaces.Add(strAry)
                End If
                ' With no flag set, one entry with an empty letter and description is still added,
                ' so every tooth in a known range yields at least one row.
                If F1 = False And F2 = False And F3 = False And F4 = False And F5 = False Then
                    ReDim strAry(2)
                    strAry(0) = tNr : strAry(1) = "" : strAry(2) = ""
                    allFaces.Add(strAry)
                End If
            ElseIf (tNr >= 11 And tNr <= 13) Or (tNr >= 51 And tNr <= 53) Then
                If F4 Then
                    ReDim strAry(2)
                    strAry(0) = tNr : strAry(1) = "M" : strAry(2) = "Mesial flate"
                    allFaces.Add(strAry)
                End If
                If F2 Then
                    ReDim strAry(2)
                    strAry(0) = tNr : strAry(1) = "D" : strAry(2) = "Distal flate"
                    allFaces.Add(strAry)
                End If
                If F1 Then
                    ReDim strAry(2)
                    strAry(0) = tNr : strAry(1) = "B" : strAry(2) = "Buccal flate"
                    allFaces.Add(strAry)
                End If
                If F3 Then
                    ReDim strAry(2)
                    strAry(0) = tNr : strAry(1) = "I" : strAry(2) = "Incisal flate"
                    allFaces.Add(strAry)
                End If
                If F5 Then
                    ReDim strAry(2)
                    strAry(0) = tNr : strAry(1) = "P" : strAry(2) = "Palatinal flate"
                    allFaces.Add(strAry)
                End If
                If F1 = False And F2 = False And F3 = False And F4 = False And F5 = False Then
                    ReDim strAry(2)
                    strAry(0) = tNr : strAry(1) = "" : strAry(2) = ""
                    allFaces.Add(strAry)
                End If
            ElseIf (tNr >= 21 And tNr <= 23) Or (tNr >= 61 And tNr <= 63) Then
                If F2 Then
                    ReDim strAry(2)
                    strAry(0) = tNr : strAry(1) = "M" : strAry(2) = "Mesial flate"
                    allFaces.Add(strAry)
                End If
                If F4 Then
                    ReDim strAry(2)
                    strAry(0) = tNr : strAry(1) = "D" : strAry(2) = "Distal flate"
                    allFaces.Add(strAry)
                End If
                If F3 Then
                    ReDim strAry(2)
                    strAry(0) = tNr : strAry(1) = "I" : strAry(2) = "Incisal flate"
                    allFaces.Add(strAry)
                End If
                If F1 Then
                    ReDim strAry(2)
                    strAry(0) = tNr : strAry(1) = "B" : strAry(2) = "Buccal flate"
                    allFaces.Add(strAry)
                End If
                If F5 Then
                    ReDim strAry(2)
                    strAry(0) = tNr : strAry(1) = "P" : strAry(2) = "Palatinal flate"
                    allFaces.Add(strAry)
                End If
                If F1 = False And F2 = False And F3 = False And F4 = False And F5 = False Then
                    ReDim strAry(2)
                    strAry(0) = tNr : strAry(1) = "" : strAry(2) = ""
                    allFaces.Add(strAry)
                End If
            ElseIf (tNr >= 24 And tNr <= 28) Or (tNr >= 64 And tNr <= 68) Then
                If F2 Then
                    ReDim strAry(2)
                    strAry(0) = tNr : strAry(1) = "M" : strAry(2) = "Mesial flate"
                    allFaces.Add(strAry)
                End If
                If F3 Then
                    ReDim strAry(2)
                    strAry(0) = tNr : strAry(1) = "O" : strAry(2) = "Occlusal flate"
                    allFaces.Add(strAry)
                End If
                If F4 Then
                    ReDim strAry(2)
                    strAry(0) = tNr : strAry(1) = "D" : strAry(2) = "Distal flate"
                    allFaces.Add(strAry)
                End If
                If F1 Then
                    ReDim strAry(2)
                    strAry(0) = tNr : strAry(1) = "B" : strAry(2) = "Buccal flate"
                    allFaces.Add(strAry)
                End If
                If F5 Then
                    ReDim strAry(2)
                    strAry(0) = tNr : strAry(1) = "P" : strAry(2) = "Palatinal flate"
                    allFaces.Add(strAry)
                End If
                If F1 = False And F2 = False And F3 = False And F4 = False And F5 = False Then
                    ReDim strAry(2)
                    strAry(0) = tNr : strAry(1) = "" : strAry(2) = ""
                    allFaces.Add(strAry)
                End If
            ElseIf (tNr >= 44 And tNr <= 48) Or (tNr >= 84 And tNr <= 88) Then
                If F4 Then
                    ReDim strAry(2)
                    strAry(0) = tNr : strAry(1) = "M" : strAry(2) = "Mesial flate"
                    allFaces.Add(strAry)
                End If
                If F3 Then
                    ReDim strAry(2)
                    strAry(0) = tNr : strAry(1) = "O" : strAry(2) = "Occlusal flate"
                    allFaces.Add(strAry)
                End If
                If F2 Then
                    ReDim strAry(2)
                    strAry(0) = tNr : strAry(1) = "D" : strAry(2) = "Distal flate"
                    allFaces.Add(strAry)
                End If
                If F1 Then
                    ReDim strAry(2)
                    strAry(0) = tNr : strAry(1) = "L" : strAry(2) = "Lingual flate"
                    allFaces.Add(strAry)
                End If
                If F5 Then
                    ReDim strAry(2)
                    strAry(0) = tNr : strAry(1) = "B" : strAry(2) = "Buccal flate"
                    allFaces.Add(strAry)
                End If
                If F1 = False And F2 = False And F3 = False And F4 = False And F5 = False Then
                    ReDim strAry(2)
                    strAry(0) = tNr : strAry(1) = "" : strAry(2) = ""
                    allFaces.Add(strAry)
                End If
            ElseIf (tNr >= 41 And tNr <= 43) Or (tNr >= 81 And tNr <= 83) Then
                If F4 Then
                    ReDim strAry(2)
                    strAry(0) = tNr : strAry(1) = "M" : strAry(2) = "Mesial flate"
                    allFaces.Add(strAry)
                End If
                If F2 Then
                    ReDim strAry(2)
                    strAry(0) = tNr : strAry(1) = "D" : strAry(2) = "Distal flate"
                    allFaces.Add(strAry)
                End If
                If F3 Then
                    ReDim strAry(2)
                    strAry(0) = tNr : strAry(1) = "I" : strAry(2) = "Incisal flate"
                    allFaces.Add(strAry)
                End If
                If F1 Then
                    ReDim strAry(2)
                    strAry(0) = tNr : strAry(1) = "L" : strAry(2) = "Lingual flate"
                    allFaces.Add(strAry)
                End If
                If F5 Then
                    ReDim strAry(2)
                    strAry(0) = tNr : strAry(1) = "B" : strAry(2) = "Buccal flate"
                    allFaces.Add(strAry)
                End If
                If F1 = False And F2 = False And F3 = False And F4 = False And F5 = False Then
                    ReDim strAry(2)
                    strAry(0) = tNr : strAry(1) = "" : strAry(2) = ""
                    allFaces.Add(strAry)
                End If
            ElseIf (tNr >= 31 And tNr <= 33) Or (tNr >= 71 And tNr <= 73) Then
                If F2 Then
                    ReDim strAry(2)
                    strAry(0) = tNr : strAry(1) = "M" : strAry(2) = "Mesial flate"
                    allFaces.Add(strAry)
                End If
                If F4 Then
                    ReDim strAry(2)
                    strAry(0) = tNr : strAry(1) = "D" : strAry(2) = "Distal flate"
                    allFaces.Add(strAry)
                End If
                If F3 Then
                    ReDim strAry(2)
                    strAry(0) = tNr : strAry(1) = "I" : strAry(2) = "Incisal flate"
                    allFaces.Add(strAry)
                End If
                If F1 Then
                    ReDim strAry(2)
                    strAry(0) = tNr : strAry(1) = "L" : strAry(2) = "Lingual flate"
                    allFaces.Add(strAry)
                End If
                If F5 Then
                    ReDim strAry(2)
                    strAry(0) = tNr : strAry(1) = "B" : strAry(2) = "Buccal flate"
                    allFaces.Add(strAry)
                End If
                If F1 = False And F2 = False And F3 = False And F4 = False And F5 = False Then
                    ReDim strAry(2)
                    strAry(0) = tNr : strAry(1) = "" : strAry(2) = ""
                    allFaces.Add(strAry)
                End If
            ElseIf (tNr >= 34 And tNr <= 38) Or (tNr >= 74 And tNr <= 78) Then
                If F2 Then
                    ReDim strAry(2)
                    strAry(0) = tNr : strAry(1) = "M" : strAry(2) = "Mesial flate"
                    allFaces.Add(strAry)
                End If
                If F3 Then
                    ReDim strAry(2)
                    strAry(0) = tNr : strAry(1) = "O" : strAry(2) = "Occlusal flate"
                    allFaces.Add(strAry)
                End If
                If F4 Then
                    ReDim strAry(2)
                    strAry(0) = tNr : strAry(1) = "D" : strAry(2) = "Distal flate"
                    allFaces.Add(strAry)
                End If
                If F1 Then
                    ReDim strAry(2)
                    strAry(0) = tNr : strAry(1) = "L" : strAry(2) = "Lingual flate"
                    allFaces.Add(strAry)
                End If
                If F5 Then
                    ReDim strAry(2)
                    strAry(0) = tNr : strAry(1) = "B" : strAry(2) = "Buccal flate"
                    allFaces.Add(strAry)
                End If
                If F1 = False And F2 = False And F3 = False And F4 = False And F5 = False Then
                    ReDim strAry(2)
                    strAry(0) = tNr : strAry(1) = "" : strAry(2) = ""
                    allFaces.Add(strAry)
                End If
            End If

            Return allFaces
        End Function

        ''' <summary>
        ''' The numbering differs from the later OpusNRefType09..15 enums for several values. For
        ''' example, 7 is Orto here but Bitt there, 9 is PerioRehab versus PerioB, and 11 is
        ''' Tak2Perio versus PerioA. Converting a stored integer between these enums therefore
        ''' changes its meaning.
        ''' </summary>
        Public Enum OpusNRefType As Integer
            Ingen = 0
            Tak2 = 1
            Stonad = 2
            sMT = 3
            YrkesSkade = 4
            Krigspensjon = 5
            Implantat = 6
            Orto = 7
            Bidrag = 8
            PerioRehab = 9
            PerioRehabImplantat = 10
            Tak2Perio = 11
            Tak2Kirurgi = 12
            StonadUbet = 13
            Infeksjonsforebyggende = 14
            Kreft = 15
        End Enum
        ''' <summary>
        ''' Members are not declared in value order (PerioB = 9 comes after PerioA = 11). Values 0,
        ''' 3–5, 7, 9, 11, 12 and 14–27 are shared with the 10, 11, 13, 14 and 15 variants, so those
        ''' integers convert between the variants by value.
        ''' </summary>
        Public Enum OpusNRefType09 As Integer
            Ingen = 0
            SMT = 3
            Yrkesskade = 4
            Krigspensjon = 5
            PerioA = 11
            PerioB = 9
            SAMK = 12
            IB = 14
            Kreft = 15
            Bitt = 7
            TUF = 16
            LKGSpalte = 17
            BittF = 18
            Attrisjon = 19
            Hypo = 20
            Allergi = 21
            TannskadeA = 22
            TannskadeB = 23
            MEvne = 24
            ErklYrkesskade = 25
            RøntgenLege = 26
            TUFKjort = 27
        End Enum
        Public Enum OpusNRefType10 As Integer
            Ingen = 0
            sMT = 3
            YrkesSkade = 4
            Krigspensjon = 5
            PerioA = 11
            PerioB = 9
            SAMK = 12
            IB = 14
            Kreft = 15
            Bitt = 7
            TUF = 16
            LKGSpalte = 17
            BittF = 18
            Attrisjon = 19
            Hypo = 20
            Allergi = 21
            TannskadeA = 22
            TannskadeB = 23
            MEvne = 24
            ErklYrkesskade = 25
            RøntgenLege = 26
            TUFKjort = 27
        End Enum
        Public Enum OpusNRefType11 As Integer
            Ingen = 0
            sMT = 3
            YrkesSkade = 4
            Krigspensjon = 5
            PerioA = 11
            PerioB = 9
            SAMK = 12
            IB = 14
            Kreft = 15
            Bitt = 7
            TUF = 16
            LKGSpalte = 17
            BittF = 18
            Attrisjon = 19
            Hypo = 20
            Allergi = 21
            TannskadeA = 22
            TannskadeB = 23
            MEvne = 24
            ErklYrkesskade = 25
            RøntgenLege = 26
            TUFKjort = 27
        End Enum
        Public Enum OpusNRefType13 As Integer
            Ingen = 0
            sMT = 3
            YrkesSkade = 4
            Krigspensjon = 5
            PerioA = 11
            PerioB = 9
            SAMK = 12
            IB = 14
            Kreft = 15
            Bitt = 7
            TUF = 16
            LKGSpalte = 17
            BittF = 18
            Attrisjon = 19
            Hypo = 20
            Allergi = 21
            TannskadeA = 22
            TannskadeB = 23
            MEvne = 24
            ErklYrkesskade = 25
            RøntgenLege = 26
            TUFKjort = 27
            ''' <summary>
            ''' Value 28 exists only in this variant.
            ''' </summary>
            US75år = 28
        End Enum
        Public Enum OpusNRefType14 As Integer
            Ingen = 0
            sMT = 3
            YrkesSkade = 4
            Krigspensjon = 5
            PerioA = 11
            PerioB = 9
            SAMK = 12
            IB = 14
            Kreft = 15
            Bitt = 7
            TUF = 16
            LKGSpalte = 17
            BittF = 18
            Attrisjon = 19
            Hypo = 20
            Allergi = 21
            TannskadeA = 22
            TannskadeB = 23
            MEvne = 24
            ErklYrkesskade = 25
            RøntgenLege = 26
            TUFKjort = 27
            ''' <summary>
            ''' The 14 and 15 variants add Tanntap as 29 and have no member with value 28.
            ''' </summary>
            Tanntap = 29
        End Enum
        Public Enum OpusNRefType15 As Integer
            Ingen = 0
            sMT = 3
            YrkesSkade = 4
            Krigspensjon = 5
            PerioA = 11
            PerioB = 9
            SAMK = 12
            IB = 14
            Kreft = 15
            Bitt = 7
            TUF = 16
            LKGSpalte = 17
            BittF = 18
            Attrisjon = 19
            Hypo = 20
            Allergi = 21
            TannskadeA = 22
            TannskadeB = 23
            MEvne = 24
            ErklYrkesskade = 25
            RøntgenLege = 26
            TUFKjort = 27
            Tanntap = 29
        End Enum

        ''' <summary>
        ''' True only for PerioB, PerioA, SAMK and BittF; every other member, and any unnamed
        ''' integer, gives False.
        ''' </summary>
        Public Function IsFrikortRef09(ByVal Ref As OpusNRefType09, Optional ByVal TakstNr As String = "") As Boolean
            Select Case Ref
                Case OpusNRefType09.PerioB, OpusNRefType09.PerioA, OpusNRefType09.SAMK, OpusNRefType09.BittF
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' Unlike IsFrikortRef09 and IsFrikortRef15, PerioB is not in this list, so it returns
        ''' False.
        ''' </summary>
        Public Function IsFrikortRef14(ByVal Ref As OpusNRefType14, Optional ByVal TakstNr As String = "") As Boolean
            Select Case Ref
                Case OpusNRefType14.PerioA, OpusNRefType14.SAMK, OpusNRefType14.BittF
                    Return True
                Case Else
                    Return False
            End Select
        End Function
        Public Function IsFrikortRef15(ByVal Ref As OpusNRefType15, Optional ByVal TakstNr As String = "") As Boolean
            Select Case Ref
                Case OpusNRefType15.PerioB, OpusNRefType15.PerioA, OpusNRefType15.SAMK, OpusNRefType15.BittF
                    Return True
                Case Else
                    Return False
            End Select
        End Function
        ''' <summary>
        ''' The widest of the IsRefTakst groups: it includes both IB and MEvne. TannskadeA is
        ''' included but TannskadeB is not, in this and all the following variants.
        ''' </summary>
        Public Function IsRefTakst09(ByVal Ref As OpusNRefType09) As Boolean
            Select Case Ref
                Case OpusNRefType09.PerioB, OpusNRefType09.PerioA, OpusNRefType09.SAMK, OpusNRefType09.IB, OpusNRefType09.BittF,
                     OpusNRefType09.Attrisjon, OpusNRefType09.Hypo, OpusNRefType09.Allergi, OpusNRefType09.TannskadeA, OpusNRefType09.MEvne,
                     OpusNRefType09.RøntgenLege
                    Return True
                Case Else
                    Return False
            End Select
        End Function
        ''' <summary>
        ''' Takes OpusNRefType09 values. It is the IsRefTakst09 set without MEvne, but it still
        ''' includes IB.
        ''' </summary>
        Public Function IsRefTakst13(ByVal Ref As OpusNRefType09) As Boolean
            Select Case Ref
                Case OpusNRefType09.PerioB, OpusNRefType09.PerioA, OpusNRefType09.SAMK, OpusNRefType09.IB, OpusNRefType09.BittF,
                     OpusNRefType09.Attrisjon, OpusNRefType09.Hypo, OpusNRefType09.Allergi, OpusNRefType09.TannskadeA,
                     OpusNRefType09.RøntgenLege

                    Return True
                Case Else
                    Return False
            End Select
        End Function
        ''' <summary>
        ''' Like IsRefTakst13 but without IB.
        ''' </summary>
        Public Function IsRefTakst14(ByVal Ref As OpusNRefType14) As Boolean
            Select Case Ref
                Case OpusNRefType14.PerioB, OpusNRefType14.PerioA, OpusNRefType14.SAMK, OpusNRefType14.BittF,
                     OpusNRefType14.Attrisjon, OpusNRefType14.Hypo, OpusNRefType14.Allergi, OpusNRefType14.TannskadeA,
                     OpusNRefType14.RøntgenLege

                    Return True
                Case Else
                    Return False
            End Select

        End Function
        ''' <summary>
        ''' Same members as IsRefTakst14, checked against OpusNRefType15.
        ''' </summary>
        Public Function IsRefTakst15(ByVal Ref As OpusNRefType15) As Boolean
            Select Case Ref
                Case OpusNRefType15.PerioB, OpusNRefType15.PerioA, OpusNRefType15.SAMK, OpusNRefType15.BittF,
                     OpusNRefType15.Attrisjon, OpusNRefType15.Hypo, OpusNRefType15.Allergi, OpusNRefType15.TannskadeA,
                     OpusNRefType15.RøntgenLege

                    Return True
                Case Else
                    Return False
            End Select
        End Function
        ''' <summary>
        ''' Adds MEvne to the IsRefTakst15 set.
        ''' </summary>
        Public Function IsRefTakst16(ByVal Ref As OpusNRefType15) As Boolean
            Select Case Ref
                Case OpusNRefType15.PerioB, OpusNRefType15.PerioA, OpusNRefType15.SAMK, OpusNRefType15.BittF,
                     OpusNRefType15.Attrisjon, OpusNRefType15.Hypo, OpusNRefType15.Allergi, OpusNRefType15.TannskadeA, OpusNRefType15.MEvne,
                     OpusNRefType15.RøntgenLege
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' Same members as IsRefTakst15; MEvne gives False here, unlike in IsRefTakst16.
        ''' </summary>
        Public Function IsRefTakst17(ByVal Ref As OpusNRefType15) As Boolean
            Select Case Ref
                Case OpusNRefType15.PerioB, OpusNRefType15.PerioA, OpusNRefType15.SAMK, OpusNRefType15.BittF,
                     OpusNRefType15.Attrisjon, OpusNRefType15.Hypo, OpusNRefType15.Allergi, OpusNRefType15.TannskadeA,
                     OpusNRefType15.RøntgenLege

                    Return True
                Case Else
                    Return False
            End Select
        End Function
        ''' <summary>
        ''' Both Case groups return True. Any other code reaches End Function with nothing assigned,
        ''' so the Boolean default False is returned.
        ''' </summary>
        Public Function RateUsesNoOf(ByVal lngKode As Integer) As Boolean
            Select Case lngKode
                Case 24100, 25200, 25500, 29330,
                29350, 29393, 29394, 29395, 29396
                    Return True
                Case 24000, 24001, 24200, 24300, 25000
                    Return True
            End Select
        End Function
        ''' <summary>
        ''' Ref0 to Ref80 are numbered 0 to 7 in an order that does not follow the percentage in
        ''' their names, so the stored integer of those members is not that percentage (Ref40 is 1).
        ''' The four Min members use their own number as the value.
        ''' </summary>
        Public Enum OpusNRefusion As Integer
            Ref0 = 0
            Ref40 = 1
            Ref75 = 2
            Ref100 = 3
            Ref60 = 4
            Ref90 = 5
            Ref50 = 6
            Ref80 = 7
            Ref30Min = 30
            Ref20Min = 20
            Ref15Min = 15
            Ref10Min = 10
        End Enum
        ''' <summary>
        ''' 1, 2 and 3 map to Norwegian status texts; any other value gives "", which callers can
        ''' treat as no known status.
        ''' </summary>
        Public Function AppRecToText(ByVal _ID As Short) As String
            Select Case _ID
                Case 1
                    Return "OK"
                Case 2
                    Return "Avvist"
                Case 3
                    Return "Feil i delregning"
                Case Else
                    Return ""
            End Select
        End Function

        ''' <summary>
        ''' Reads only the direct children of the root element. Each child named ERROR, compared
        ''' after ToUpper, becomes a String(3) of its DN, OT, S and V attributes in that order.
        ''' Attributes that are absent leave their slot as Nothing, and deeper nested elements are
        ''' never visited.
        ''' </summary>
        Public Function AppRecXmlToList(_xml As String, _tvrid As Long) As ArrayList
            Dim xmlz As New XmlDocument
            ' Malformed XML makes LoadXml throw an XmlException, which is not caught here and
            ' reaches the caller.
            xmlz.LoadXml(_xml)

            ' A root element without children makes FirstChild Nothing, so the loop does not run
            ' and an empty list is returned.
            Dim xmlN As XmlNode = xmlz.DocumentElement.FirstChild
            Dim allErrors As New ArrayList
            Do Until IsNothing(xmlN)
                ' Comments and text between elements have names such as "#text", so they fail this
                ' test and are skipped.
                If xmlN.Name.ToUpper = "ERROR" Then
                    Dim Err(3) As String
                    ' Attribute names are matched case-sensitively, so an attribute written as
                    ' "dn" is ignored.
                    For Each myAttr As XmlAttribute In xmlN.Attributes
                        If myAttr.Name = "DN" Then
                            Err(0) = myAttr.Value
                        ElseIf myAttr.Name = "OT" Then
                            Err(1) = myAttr.Value
                        ElseIf myAttr.Name = "S" Then
                            Err(2) = myAttr.Value
                        ElseIf myAttr.Name = "V" Then
                            Err(3) = myAttr.Value
                        End If
                    Next

                    ' When _tvrid is 0, every ERROR entry is kept. Otherwise an entry is kept only
                    ' when its OT value is numeric and greater than 0: with _tvrid 5, OT "3" is
                    ' kept and OT "0" or "x" is dropped.
                    If BNum(Err(1)) > 0 Or _tvrid = 0 Then
                        allErrors.Add(Err)
                    End If
                End If
                xmlN = xmlN.NextSibling
            Loop

            Return allErrors


        End Function
        ''' <summary>
        ''' Writes the date as ddMMyy and then adds 4 to the first day digit. Day digits 0–3
        ''' therefore become 4–7: text starting "1" followed by five digits comes back starting "5",
        ''' and the other five digits are unchanged.
        ''' </summary>
        Public Function BuildDNumber(ByVal _date As DateTime) As String
            Dim res As String
            If IsDate(_date) Then


                Dim dNo As String
                Dim tmp1 As String
                Dim tmp2 As String
                dNo = Format(_date, "ddMMyy")
                tmp1 = Left(dNo, 1)
                tmp2 = Mid(dNo, 2)
                ' CInt turns the single digit into a number and adds 4; assigning to tmp1 turns
                ' the sum back into text. Because the day's first digit is at most 3, the result
                ' is always a single digit and the output stays six characters.
                tmp1 = CInt(tmp1) + 4
                res = tmp1 & tmp2
            Else
                res = ""
            End If
            Return res
        End Function

    End Module
End Namespace
