' Helper functions that turn database values into numbers, flags and strings, format GUIDs and
' dates, and expand tooth numbers with surface flags, or jaw codes, into lists of three-element
' string arrays. A set of numbered enums defines category codes, and small Select Case predicates
' test which of those codes belong to given sets. AppRecXmlToList loads an XML reply, walks the
' ERROR elements under its root and returns them as lists of four-element string arrays. It calls
' BNum and the private SplitAndCleanSykmeldError, which splits bracketed error text into separate
' messages. The two progress fields are the only mutable module state, and Option Strict Off is
' what lets several functions compare, assign and return Object values without explicit casts.
Option Strict Off
Option Explicit On
Namespace GalbemexLink
Module mod_Misc
    ''' <summary>
    ''' Public module fields, so there is a single copy for the whole application that any caller
    ''' can read or overwrite.
    ''' </summary>
    Public _ProgressMax As Integer
    Public _ProgressValue As Integer
    Public Const oKodeFaktura As Short = 22000
    ''' <summary>
    ''' Wraps the 36-character hyphenated text of a new Guid in braces, giving 38 characters. This
    ''' is the same braced form that CheckGuid produces.
    ''' </summary>
    Function CreateGuid() As String
        Return "{" & System.Guid.NewGuid.ToString() & "}"
    End Function
    ''' <summary>
    ''' Adds whichever brace is missing and checks each end separately: "abc" gives "{abc}", "{abc"
    ''' gives "{abc}" and "abc}" gives "{abc}". An empty or Nothing input is returned unchanged, and
    ''' the content between the braces is not checked against the GUID format.
    ''' </summary>
    Function CheckGuid(_guid As String) As String
        CheckGuid = _guid
        If _guid <> "" Then
            If Left(_guid, 1) <> "{" Then
                CheckGuid = "{" & _guid
            End If
            ' Tests the partly built result rather than _guid, so the closing-brace check sees any
            ' opening brace added just above.
            If Right(CheckGuid, 1) <> "}" Then
                CheckGuid = CheckGuid & "}"
            End If
        End If
    End Function
    ''' <summary>
    ''' DBNull, Nothing and values whose text is empty all give 0. Anything else goes through CType,
    ''' and any failure, such as "abc" or a number beyond the Integer range, jumps to Feil, which
    ''' also returns 0. A result of 0 therefore cannot tell a real zero from bad input.
    ''' </summary>
    Function IkkeNullInteger(ByVal Felt As Object) As Integer
        On Error GoTo Feil
        If IsDBNull(Felt) = False AndAlso Felt IsNot Nothing Then
            If Felt.ToString = "" Then
                IkkeNullInteger = 0
            Else
                ' Option Strict Off allows this late-bound conversion. Fractional input is
                ' rounded, not truncated, so "7.6" becomes 8.
                IkkeNullInteger = CType(Felt, Integer)
            End If
        Else
            IkkeNullInteger = 0
        End If
        Exit Function
Feil:
        IkkeNullInteger = 0
        ' Clears the trapped error so that it is no longer visible in Err after the function
        ' returns.
        Err.Clear()
    End Function
    ''' <summary>
    ''' DBNull and anything IsNumeric rejects give 0, so "abc" and "" both return 0 while "12"
    ''' returns 12. Under On Error Resume Next, a failing assignment leaves the result at its
    ''' default of 0 instead of raising.
    ''' </summary>
    Function BNum(ByVal str_Renamed As Object) As Double
        'Konverter Null til 0
        On Error Resume Next
        If IsDBNull(str_Renamed) Then
            BNum = 0
        ElseIf Not IsNumeric(str_Renamed) Then
            BNum = 0
        Else
            ' This implicit Object-to-Double narrowing relies on Option Strict Off.
            BNum = str_Renamed
        End If
    End Function
    ''' <summary>
    ''' Returns 1 for a value that compares equal to True, and 0 for DBNull or anything else. Like
    ''' BNum, it returns a Double rather than a Boolean.
    ''' </summary>
    Function BChk(ByVal str_Renamed As Object) As Double
        'Konverter Null til 0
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
    ''' DBNull and zero-length values both become "". Any other value is converted to String
    ''' implicitly on assignment.
    ''' </summary>
    Function BStr(ByVal str_Renamed As Object) As String
        'Konverter Null til ""
        On Error Resume Next
        If IsDBNull(str_Renamed) Then
            BStr = ""
        ElseIf Len(str_Renamed) = 0 Then
            BStr = ""
        Else
            BStr = str_Renamed
        End If
    End Function
    ''' <summary>
    ''' Handles nulls the same way as BStr, then strips leading and trailing spaces, so "  ab  "
    ''' becomes "ab". LTrim and RTrim remove space characters only, not tabs or line breaks.
    ''' </summary>
    Function LTStrTrim(ByVal str_Renamed As Object) As String
        'Konverter Null til ""
        On Error Resume Next
        If IsDBNull(str_Renamed) Then
            LTStrTrim = ""
        ElseIf Len(str_Renamed) = 0 Then
            LTStrTrim = ""
        Else
            LTStrTrim = LTrim(RTrim(CStr(str_Renamed)))
        End If
    End Function
    ''' <summary>
    ''' Gives the text "1" or "0" for a Boolean, the string counterpart of BChk's numeric 1 and 0.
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
    ''' Produces a four-digit year, a two-digit month and a two-digit day separated by literal
    ''' hyphens. Month and day are zero-padded by the custom pattern.
    ''' </summary>
    Function EDIDato(ByVal Dato As Date) As String
        EDIDato = ""
        If IsDate(Dato) Then
            EDIDato = Format$(Dato, "yyyy-MM-dd")
        Else
            EDIDato = Nothing
        End If
    End Function
    ''' <summary>
    ''' Returns a list holding a single array of the form {two-digit code, label, "J"}. Codes 0, 1
    ''' and 2 are zero-padded to "00", "01" and "02", while 10 to 40 keep their own digits. Any
    ''' other jaw code returns an empty list, so callers must check Count before reading item 0.
    ''' </summary>
    Public Function Region(ByVal _Jaw As Integer) As System.Collections.ArrayList
        '0 = Hele munnen
        '1 = Overkjeve
        '2 = Underkjeve
        '10 = Øvre høyre side
        '20 = Øvre venstre side
        '30 = Nedre venstre side
        '40 = Nedre høyre side
        Dim strRegion(-1) As String

        Dim aList As New System.Collections.ArrayList

        ReDim strRegion(2)
        If _Jaw = 0 Then
            ReDim strRegion(2)
            strRegion(0) = "00"
            strRegion(1) = "Hele munnen"
            strRegion(2) = "J"
            aList.Add(strRegion)
        ElseIf _Jaw = 1 Then
            ReDim strRegion(2)
            strRegion(0) = "01"
            strRegion(1) = "Overkjeve"
            strRegion(2) = "J"
            aList.Add(strRegion)
        ElseIf _Jaw = 2 Then
            ReDim strRegion(2)
            strRegion(0) = "02"
            strRegion(1) = "Underkjeve"
            strRegion(2) = "J"
            aList.Add(strRegion)
        ElseIf _Jaw = 10 Then
            ReDim strRegion(2)
            strRegion(0) = "10"
            strRegion(1) = "Øvre høyre side"
            strRegion(2) = "J"
            aList.Add(strRegion)
        ElseIf _Jaw = 20 Then
            ReDim strRegion(2)
            strRegion(0) = "20"
            strRegion(1) = "Øvre venstre side"
            strRegion(2) = "J"
            aList.Add(strRegion)
        ElseIf _Jaw = 30 Then
            ReDim strRegion(2)
            strRegion(0) = "30"
            strRegion(1) = "Nedre venstre side"
            strRegion(2) = "J"
            aList.Add(strRegion)
        ElseIf _Jaw = 40 Then
            ReDim strRegion(2)
            strRegion(0) = "40"
            strRegion(1) = "Nedre høyre side"
            strRegion(2) = "J"
            aList.Add(strRegion)
        End If

        Return aList
    End Function
    ''' <summary>
    ''' The tooth number chooses a group by its tens digit (1–8) and its units digit (1–3 or 4–8).
    ''' The group decides which surface letter each of F1 to F5 stands for and the order in which
    ''' entries are added. Each set flag adds {tooth number, surface letter, description}. With no
    ''' flags set, a single entry with an empty letter and description is added, so the tooth still
    ''' appears once.
    ''' </summary>
    Public Function Flater(ByVal tNr As Short, ByVal F1 As Boolean, ByVal F2 As Boolean, ByVal F3 As Boolean, ByVal F4 As Boolean, ByVal F5 As Boolean, Optional ByVal newSurfaceIndex As Integer = 0 _
                              , Optional ByVal Code As Integer = 0) As System.Collections.ArrayList
        'Denne func inneholder overflødig kode, history tror jeg
        'OBS: Laget nye to parametre som kun selges på 714
        Dim strFlate(2) As String
        Dim aList As New System.Collections.ArrayList

        ' Teeth 14–18 and 54–58: F4 is mesial, F3 occlusal, F2 distal, F1 buccal and F5 palatinal,
        ' and entries come out in the order M, O, D, B, P. For example, tooth 16 with F1 and F3
        ' set gives an O entry followed by a B entry.
        If ((tNr >= 14) And (tNr <= 18)) Or ((tNr >= 54) And (tNr <= 58)) Then
            'Kindtenner
            If F4 Then
                ' ReDim creates a new array for every entry. If one array were reused and
                ' refilled, every list item would point at the same object and show only the last
                ' surface written.
                ReDim strFlate(2)
                strFlate(0) = CStr(tNr)
                strFlate(1) = "M"
                strFlate(2) = "Mesial flate"
                aList.Add(strFlate)
            End If
            If F3 Then
                ReDim strFlate(2)
                strFlate(0) = CStr(tNr)
                strFlate(1) = "O"
                strFlate(2) = "Occlusal flate"
                aList.Add(strFlate)
            End If
            If F2 Then
                ReDim strFlate(2)
                strFlate(0) = CStr(tNr)
                strFlate(1) = "D"
                strFlate(2) = "Distal flate"
                aList.Add(strFlate)
            End If
            If F1 Then
                ReDim strFlate(2)
                strFlate(0) = CStr(tNr)
                strFlate(1) = "B"
                strFlate(2) = "Buccal flate"
                aList.Add(strFlate)
            End If
            If F5 Then
                ReDim strFlate(2)
                strFlate(0) = CStr(tNr)
                strFlate(1) = "P"
                strFlate(2) = "Palatinal flate"
                aList.Add(strFlate)
            End If
            ' Placeholder entry used when no flag is set; it keeps the tooth number with blank
            ' surface fields.
            If (Not F1) And (Not F2) And (Not F3) And (Not F4) And (Not F5) Then
                ReDim strFlate(2)
                strFlate(0) = CStr(tNr)
                strFlate(1) = ""
                strFlate(2) = ""
                aList.Add(strFlate)
            End If
        ElseIf ((tNr >= 11) And (tNr <= 13)) Or ((tNr >= 51) And (tNr <= 53)) Then
            'Fortenner
            If F4 Then
                ReDim strFlate(2)
                strFlate(0) = CStr(tNr)
                strFlate(1) = "M"
                strFlate(2) = "Mesial flate"
                aList.Add(strFlate)
            End If
            If F2 Then
                ReDim strFlate(2)
                strFlate(0) = CStr(tNr)
                strFlate(1) = "D"
                strFlate(2) = "Distal flate"
                aList.Add(strFlate)
            End If
            If F1 Then
                ReDim strFlate(2)
                strFlate(0) = CStr(tNr)
                strFlate(1) = "B"
                strFlate(2) = "Buccal flate"
                aList.Add(strFlate)
            End If
            If F3 Then
                ReDim strFlate(2)
                strFlate(0) = CStr(tNr)
                strFlate(1) = "I"
                strFlate(2) = "Incisal flate"
                aList.Add(strFlate)
            End If
            If F5 Then
                ReDim strFlate(2)
                strFlate(0) = CStr(tNr)
                strFlate(1) = "P"
                strFlate(2) = "Palatinal flate"
                aList.Add(strFlate)
            End If
            If (Not F1) And (Not F2) And (Not F3) And (Not F4) And (Not F5) Then
                ReDim strFlate(2)
                strFlate(0) = CStr(tNr)
                strFlate(1) = ""
                strFlate(2) = ""
                aList.Add(strFlate)
            End If
        ElseIf ((tNr >= 21) And (tNr <= 23)) Or ((tNr >= 61) And (tNr <= 63)) Then
            'Fortenner
            If F2 Then
                ReDim strFlate(2)
                strFlate(0) = CStr(tNr)
                strFlate(1) = "M"
                strFlate(2) = "Mesial flate"
                aList.Add(strFlate)
            End If
            If F4 Then
                ReDim strFlate(2)
                strFlate(0) = CStr(tNr)
                strFlate(1) = "D"
                strFlate(2) = "Distal flate"
                aList.Add(strFlate)
            End If
            If F3 Then
                ReDim strFlate(2)
                strFlate(0) = CStr(tNr)
                strFlate(1) = "I"
                strFlate(2) = "Incisal flate"
                aList.Add(strFlate)
            End If
            If F1 Then
                ReDim strFlate(2)
                strFlate(0) = CStr(tNr)
                strFlate(1) = "B"
                strFlate(2) = "Buccal flate"
                aList.Add(strFlate)
            End If
            If F5 Then
                ReDim strFlate(2)
                strFlate(0) = CStr(tNr)
                strFlate(1) = "P"
                strFlate(2) = "Palatinal flate"
                aList.Add(strFlate)
            End If
            If (Not F1) And (Not F2) And (Not F3) And (Not F4) And (Not F5) Then
                ReDim strFlate(2)
                strFlate(0) = CStr(tNr)
                strFlate(1) = ""
                strFlate(2) = ""
                aList.Add(strFlate)
            End If
        ElseIf ((tNr >= 24) And (tNr <= 28)) Or ((tNr >= 64) And (tNr <= 68)) Then
            'Kindtenner
            If F2 Then
                ReDim strFlate(2)
                strFlate(0) = CStr(tNr)
                strFlate(1) = "M"
                strFlate(2) = "Mesial flate"
                aList.Add(strFlate)
            End If
            If F3 Then
                ReDim strFlate(2)
                strFlate(0) = CStr(tNr)
                strFlate(1) = "O"
                strFlate(2) = "Occlusal flate"
                aList.Add(strFlate)
            End If
            If F4 Then
                ReDim strFlate(2)
                strFlate(0) = CStr(tNr)
                strFlate(1) = "D"
                strFlate(2) = "Distal flate"
                aList.Add(strFlate)
            End If
            If F1 Then
                ReDim strFlate(2)
                strFlate(0) = CStr(tNr)
                strFlate(1) = "B"
                strFlate(2) = "Buccal flate"
                aList.Add(strFlate)
            End If
            If F5 Then
                ReDim strFlate(2)
                strFlate(0) = CStr(tNr)
                strFlate(1) = "P"
                strFlate(2) = "Palatinal flate"
                aList.Add(strFlate)
            End If
            If (Not F1) And (Not F2) And (Not F3) And (Not F4) And (Not F5) Then
                ReDim strFlate(2)
                strFlate(0) = CStr(tNr)
                strFlate(1) = ""
                strFlate(2) = ""
                aList.Add(strFlate)
            End If
        ElseIf ((tNr >= 44) And (tNr <= 48)) Or ((tNr >= 84) And (tNr <= 88)) Then
            'Kindtenner
            If F4 Then
                ReDim strFlate(2)
                strFlate(0) = CStr(tNr)
                strFlate(1) = "M"
                strFlate(2) = "Mesial flate"
                aList.Add(strFlate)
            End If
            If F3 Then
                ReDim strFlate(2)
                strFlate(0) = CStr(tNr)
                strFlate(1) = "O"
                strFlate(2) = "Occlusal flate"
                aList.Add(strFlate)
            End If
            If F2 Then
                ReDim strFlate(2)
                strFlate(0) = CStr(tNr)
                strFlate(1) = "D"
                strFlate(2) = "Distal flate"
                aList.Add(strFlate)
            End If
            If F1 Then
                ReDim strFlate(2)
                strFlate(0) = CStr(tNr)
                strFlate(1) = "L"
                strFlate(2) = "Lingual flate"
                aList.Add(strFlate)
            End If
            If F5 Then
                ReDim strFlate(2)
                strFlate(0) = CStr(tNr)
                strFlate(1) = "B"
                strFlate(2) = "Buccal flate"
                aList.Add(strFlate)
            End If
            If (Not F1) And (Not F2) And (Not F3) And (Not F4) And (Not F5) Then
                ReDim strFlate(2)
                strFlate(0) = CStr(tNr)
                strFlate(1) = ""
                strFlate(2) = ""
                aList.Add(strFlate)
            End If
        ElseIf ((tNr >= 41) And (tNr <= 43)) Or ((tNr >= 81) And (tNr <= 83)) Then
            'Fortenner
            If F4 Then
                ReDim strFlate(2)
                strFlate(0) = CStr(tNr)
                strFlate(1) = "M"
                strFlate(2) = "Mesial flate"
                aList.Add(strFlate)
            End If
            If F2 Then
                ReDim strFlate(2)
                strFlate(0) = CStr(tNr)
                strFlate(1) = "D"
                strFlate(2) = "Distal flate"
                aList.Add(strFlate)
            End If
            If F3 Then
                ReDim strFlate(2)
                strFlate(0) = CStr(tNr)
                strFlate(1) = "I"
                strFlate(2) = "Incisal flate"
                aList.Add(strFlate)
            End If
            If F1 Then
                ReDim strFlate(2)
                strFlate(0) = CStr(tNr)
                strFlate(1) = "L"
                strFlate(2) = "Lingual flate"
                aList.Add(strFlate)
            End If
            If F5 Then
                ReDim strFlate(2)
                strFlate(0) = CStr(tNr)
                strFlate(1) = "B"
                strFlate(2) = "Buccal flate"
                aList.Add(strFlate)
            End If
            If (Not F1) And (Not F2) And (Not F3) And (Not F4) And (Not F5) Then
                ReDim strFlate(2)
                strFlate(0) = CStr(tNr)
                strFlate(1) = ""
                strFlate(2) = ""
                aList.Add(strFlate)
            End If
        ElseIf ((tNr >= 31) And (tNr <= 33)) Or ((tNr >= 71) And (tNr <= 73)) Then
            'Fortenner
            If F2 Then
                ReDim strFlate(2)
                strFlate(0) = CStr(tNr)
                strFlate(1) = "M"
                strFlate(2) = "Mesial flate"
                aList.Add(strFlate)
            End If
            If F4 Then
                ReDim strFlate(2)
                strFlate(0) = CStr(tNr)
                strFlate(1) = "D"
                strFlate(2) = "Distal flate"
                aList.Add(strFlate)
            End If
            If F3 Then
                ReDim strFlate(2)
                strFlate(0) = CStr(tNr)
                strFlate(1) = "I"
                strFlate(2) = "Incisal flate"
                aList.Add(strFlate)
            End If
            If F1 Then
                ReDim strFlate(2)
                strFlate(0) = CStr(tNr)
                strFlate(1) = "L"
                strFlate(2) = "Lingual flate"
                aList.Add(strFlate)
            End If
            If F5 Then
                ReDim strFlate(2)
                strFlate(0) = CStr(tNr)
                strFlate(1) = "B"
                strFlate(2) = "Buccal flate"
                aList.Add(strFlate)
            End If
            If (Not F1) And (Not F2) And (Not F3) And (Not F4) And (Not F5) Then
                ReDim strFlate(2)
                strFlate(0) = CStr(tNr)
                strFlate(1) = ""
                strFlate(2) = ""
                aList.Add(strFlate)
            End If
        ElseIf ((tNr >= 34) And (tNr <= 38)) Or ((tNr >= 74) And (tNr <= 78)) Then
            'Kindtenner
            If F2 Then
                ReDim strFlate(2)
                strFlate(0) = CStr(tNr)
                strFlate(1) = "M"
                strFlate(2) = "Mesial flate"
                aList.Add(strFlate)
            End If
            If F3 Then
                ReDim strFlate(2)
                strFlate(0) = CStr(tNr)
                strFlate(1) = "O"
                strFlate(2) = "Occlusal flate"
                aList.Add(strFlate)
            End If
            If F4 Then
                ReDim strFlate(2)
                strFlate(0) = CStr(tNr)
                strFlate(1) = "D"
                strFlate(2) = "Distal flate"
                aList.Add(strFlate)
            End If
            If F1 Then
                ReDim strFlate(2)
                strFlate(0) = CStr(tNr)
                strFlate(1) = "L"
                strFlate(2) = "Lingual flate"
                aList.Add(strFlate)
            End If
            If F5 Then
                ReDim strFlate(2)
                strFlate(0) = CStr(tNr)
                strFlate(1) = "B"
                strFlate(2) = "Buccal flate"
                aList.Add(strFlate)
            End If
            If (Not F1) And (Not F2) And (Not F3) And (Not F4) And (Not F5) Then
                ReDim strFlate(2)
                strFlate(0) = CStr(tNr)
                strFlate(1) = ""
                strFlate(2) = ""
                aList.Add(strFlate)
            End If
        End If

        ' Numbers that match no range, such as 10, 19, 29 or 90, return an empty list. They do not
        ' get the placeholder entry.
        Return aList
    End Function

    'Flere om Opus N ref finnes i tblFlereFaktura.Opus_NRef
    Enum OpusNRefusion
        Ref0 = 0
        Ref40 = 1
        Ref75 = 2
        Ref100 = 3
        Ref60 = 4
        Ref90 = 5
        Ref50 = 6
        Ref80 = 7

        Ref30Min = 30 'Krigspensjon
        Ref20Min = 20 'Krigspensjon
        Ref15Min = 15 'Krigspensjon
        Ref10Min = 10 'Krigspensjon
    End Enum
    ''' <summary>
    ''' Values run without gaps from 0 to 15.
    ''' </summary>
    Enum OpusNRefType
        Ingen = 0
        Tak2 = 1
        Stonad = 2
        sMT = 3
        YrkesSkade = 4
        Krigspensjon = 5
        Implantat = 6
        Orto = 7
        Bidrag = 8

        PerioRehab = 9 'Ikke tatt i bruk av offentlige
        PerioRehabImplantat = 10 'Ikke tatt i bruk av offentlige

        Tak2Perio = 11 'Opplæringstakst for Tak2 Periodontologisk behandling (stikkord grunnlegg, rensing og vedlikehold)
        Tak2Kirurgi = 12 'Opplæringstakst for Tak2 Kirurgisk periodontal behandling

        StonadUbet = 13 'Strønad som utelukkende skal gis til tannbehandlere med ubetinget adgang til stønad iht lov om offentlige stønad
        Infeksjonsforebyggende = 14 'Utelukkende sladet for ubetinget offentlig fag og utdanningsgrupper. Går kun på de infeksjonsforebyggende prosedyre, hode og halskreft
        Kreft = 15 'Infeksjonsforebyggende
    End Enum
    ''' <summary>
    ''' The values are not in declaration order: PerioB is 9, PerioA is 11 and Bitt is 7. No member
    ''' has the value 1, 2, 6, 8, 10 or 13. The Is... predicates below compare by these numbers, so
    ''' the values must stay fixed.
    ''' </summary>
    Enum OpusNRefType09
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

        'Fritatt
        Attrisjon = 19
        Hypo = 20
        Allergi = 21
        TannskadeA = 22
        TannskadeB = 23

        'Bruke EOS uansett
        MEvne = 24
        ErklYrkesskade = 25
        RøntgenLege = 26

        TUFKjort = 27
    End Enum
    ''' <summary>
    ''' OpusNRefType10 and OpusNRefType11 have the same members and values as OpusNRefType09; only
    ''' the capitalisation of sMT and YrkesSkade differs.
    ''' </summary>
    Enum OpusNRefType10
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

        'Fritatt
        Attrisjon = 19
        Hypo = 20
        Allergi = 21
        TannskadeA = 22
        TannskadeB = 23

        'Bruke EOS uansett
        MEvne = 24
        ErklYrkesskade = 25
        RøntgenLege = 26

        TUFKjort = 27
    End Enum
    Enum OpusNRefType11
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

        'Fritatt
        Attrisjon = 19
        Hypo = 20
        Allergi = 21
        TannskadeA = 22
        TannskadeB = 23

        'Bruke EOS uansett
        MEvne = 24
        ErklYrkesskade = 25
        RøntgenLege = 26

        TUFKjort = 27
    End Enum

    ''' <summary>
    ''' Same as OpusNRefType11, plus US75år with the value 28.
    ''' </summary>
    Enum OpusNRefType13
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

        'Fritatt
        Attrisjon = 19
        Hypo = 20
        Allergi = 21
        TannskadeA = 22
        TannskadeB = 23

        'Bruke EOS uansett
        MEvne = 24
        ErklYrkesskade = 25
        RøntgenLege = 26

        TUFKjort = 27

        US75år = 28
    End Enum
    ''' <summary>
    ''' Same as OpusNRefType11, plus Tanntap with the value 29. It does not have US75år, so the
    ''' value 28 has no member here. OpusNRefType15 below is identical to this enum.
    ''' </summary>
    Enum OpusNRefType14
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

        'Fritatt
        Attrisjon = 19
        Hypo = 20
        Allergi = 21
        TannskadeA = 22
        TannskadeB = 23

        'Bruke EOS uansett
        MEvne = 24
        ErklYrkesskade = 25
        RøntgenLege = 26

        TUFKjort = 27

        Tanntap = 29
    End Enum
    Enum OpusNRefType15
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

        'Fritatt
        Attrisjon = 19
        Hypo = 20
        Allergi = 21
        TannskadeA = 22
        TannskadeB = 23

        'Bruke EOS uansett
        MEvne = 24
        ErklYrkesskade = 25
        RøntgenLege = 26

        TUFKjort = 27

        Tanntap = 29
    End Enum

    ''' <summary>
    ''' Returns True for exactly four members: PerioB, PerioA, SAMK and BittF. Every other value
    ''' returns False.
    ''' </summary>
    Public Function IsFrikortRef09(ByVal Ref As mod_Misc.OpusNRefType09, Optional ByVal TakstNr As String = "") As Boolean
        Select Case Ref
            Case OpusNRefType09.PerioB, _
                OpusNRefType09.PerioA, OpusNRefType09.SAMK, _
                                    OpusNRefType09.BittF
                Return True
        End Select
        Return False
    End Function
    ''' <summary>
    ''' Returns True for eleven members. The later versions in this family differ only by which
    ''' members they drop or add. TannskadeB, TUF, LKGSpalte, Bitt and the first four members return
    ''' False in every version.
    ''' </summary>
    Public Function IsRefTakst09(ByVal Ref As mod_Misc.OpusNRefType09) As Boolean
        Select Case Ref
            Case OpusNRefType09.IB, _
                OpusNRefType09.PerioA, _
                OpusNRefType09.PerioB, _
                OpusNRefType09.SAMK, _
                OpusNRefType09.BittF, _
                OpusNRefType09.Attrisjon, _
                OpusNRefType09.Hypo, _
                OpusNRefType09.Allergi, _
                OpusNRefType09.TannskadeA, _
                OpusNRefType09.MEvne, _
                OpusNRefType09.RøntgenLege
                Return True
            Case Else
                Return False
        End Select
    End Function

    ''' <summary>
    ''' Unlike the 09 and 15 versions, PerioB is not in this set, so PerioB returns False here.
    ''' </summary>
    Public Function IsFrikortRef14(ByVal Ref As mod_Misc.OpusNRefType14, Optional ByVal TakstNr As String = "") As Boolean
        Select Case Ref
            Case OpusNRefType14.PerioA, OpusNRefType14.SAMK, _
                                    OpusNRefType14.BittF
                Return True
        End Select
        Return False
    End Function

    Public Function IsFrikortRef15(ByVal Ref As mod_Misc.OpusNRefType15, Optional ByVal TakstNr As String = "") As Boolean
        Select Case Ref
            Case OpusNRefType15.PerioB, _
                OpusNRefType15.PerioA, OpusNRefType15.SAMK, _
                                    OpusNRefType15.BittF
                Return True
        End Select
        Return False
    End Function
    ''' <summary>
    ''' Declared with the OpusNRefType09 type. It is the 09 set without MEvne, so MEvne returns
    ''' False here. An OpusNRefType13 value passed by its number is tested the same way, except that
    ''' 28 (US75år) matches no case and returns False.
    ''' </summary>
    Public Function IsRefTakst13(ByVal Ref As mod_Misc.OpusNRefType09) As Boolean
        Select Case Ref
            Case OpusNRefType09.IB, _
                OpusNRefType09.PerioA, _
                OpusNRefType09.PerioB, _
                OpusNRefType09.SAMK, _
                OpusNRefType09.BittF, _
                OpusNRefType09.Attrisjon, _
                OpusNRefType09.Hypo, _
                OpusNRefType09.Allergi, _
                OpusNRefType09.TannskadeA, _
                OpusNRefType09.RøntgenLege
                Return True
            Case Else
                Return False
        End Select
    End Function


    ''' <summary>
    ''' The same set as the 13 version, but without IB, leaving nine members.
    ''' </summary>
    Public Function IsRefTakst14(ByVal Ref As mod_Misc.OpusNRefType14) As Boolean
        Select Case Ref
            Case OpusNRefType14.PerioA, _
                OpusNRefType14.PerioB, _
                OpusNRefType14.SAMK, _
                OpusNRefType14.BittF, _
                OpusNRefType14.Attrisjon, _
                OpusNRefType14.Hypo, _
                OpusNRefType14.Allergi, _
                OpusNRefType14.TannskadeA, _
                OpusNRefType14.RøntgenLege
                Return True
            Case Else
                Return False
        End Select
    End Function
    ''' <summary>
    ''' The same nine members as IsRefTakst14, applied to OpusNRefType15.
    ''' </summary>
    Public Function IsRefTakst15(ByVal Ref As mod_Misc.OpusNRefType15) As Boolean
        Select Case Ref
            Case OpusNRefType15.PerioA, _
                OpusNRefType15.PerioB, _
                OpusNRefType15.SAMK, _
                OpusNRefType15.BittF, _
                OpusNRefType15.Attrisjon, _
                OpusNRefType15.Hypo, _
                OpusNRefType15.Allergi, _
                OpusNRefType15.TannskadeA, _
                OpusNRefType15.RøntgenLege
                Return True
            Case Else
                Return False
        End Select
    End Function
    ''' <summary>
    ''' The IsRefTakst15 set plus MEvne, giving ten members.
    ''' </summary>
    Public Function IsRefTakst16(ByVal Ref As mod_Misc.OpusNRefType15) As Boolean
        Select Case Ref
            Case OpusNRefType15.PerioA, _
                OpusNRefType15.PerioB, _
                OpusNRefType15.SAMK, _
                OpusNRefType15.BittF, _
                OpusNRefType15.Attrisjon, _
                OpusNRefType15.Hypo, _
                OpusNRefType15.Allergi, _
                OpusNRefType15.TannskadeA, _
                OpusNRefType15.MEvne, _
                OpusNRefType15.RøntgenLege

                Return True
            Case Else
                Return False
        End Select
    End Function
    ''' <summary>
    ''' Identical in membership to IsRefTakst15.
    ''' </summary>
    Public Function IsRefTakst17(ByVal Ref As mod_Misc.OpusNRefType15) As Boolean
        Select Case Ref
            Case OpusNRefType15.PerioA, _
                OpusNRefType15.PerioB, _
                OpusNRefType15.SAMK, _
                OpusNRefType15.BittF, _
                OpusNRefType15.Attrisjon, _
                OpusNRefType15.Hypo, _
                OpusNRefType15.Allergi, _
                OpusNRefType15.TannskadeA, _
                OpusNRefType15.RøntgenLege
                Return True
            Case Else
                Return False
        End Select
    End Function
    ''' <summary>
    ''' Returns True for fourteen specific codes. Any other code leaves the Select without a Return,
    ''' so the function returns the default Boolean value, False.
    ''' </summary>
    Function RateUsesNoOf(ByVal lngKode As Integer) As Boolean


        Select Case lngKode
            Case 24100, 25200, 25500, 29330, 29350, 29393, 29394, 29395, 29396
                Return True

            Case 24000, 24001, 24200, 24300, 25000
                Return True

        End Select
    End Function
    ''' <summary>
    ''' Maps 1, 2 and 3 to fixed texts. Every other value, including 0, gives an empty string.
    ''' </summary>
    Function AppRecToText(ByVal _ID As Short) As String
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
    ''' AppRecXmlToList handles only BehandlerKrav and Sykemelding. For All it returns an empty
    ''' list.
    ''' </summary>
    Public Enum AppRecSource
        All = -1
        BehandlerKrav = 0
        Sykemelding = 1
    End Enum
    ''' <summary>
    ''' Walks the path one "/" segment at a time. For each segment it searches the children of the
    ''' current root element, ignoring case, and narrows the document to the first child that
    ''' matches. A segment with no match leaves the document unchanged, and the loop moves on. For
    ''' "A/B" on &lt;R&gt;&lt;A&gt;&lt;B&gt;x&lt;/B&gt;&lt;/A&gt;&lt;/R&gt;, the document becomes
    ''' &lt;A&gt;…&lt;/A&gt;, then &lt;B&gt;x&lt;/B&gt;, and the result is "x". The root element's
    ''' own name is never matched.
    ''' </summary>
    Function GetXmlValue(xDoc As Xml.XmlDocument, xmlPath As String) As String
        Dim i, j As Integer
        GetXmlValue = ""
        Dim aXmlPath() As String = Split(xmlPath, "/")

        Try
            For i = 0 To UBound(aXmlPath)
                With xDoc
                    For j = 0 To .DocumentElement.ChildNodes.Count - 1
                        If .DocumentElement.ChildNodes(j).Name.ToUpper = aXmlPath(i).ToUpper Then
                            ' LoadXml replaces the whole content of xDoc, which is the object the
                            ' caller passed in. After the call, the caller's document holds only
                            ' the last matched subtree.
                            .LoadXml(xDoc.DocumentElement.ChildNodes(j).OuterXml)
                            Exit For
                        End If
                    Next
                End With
            Next
            ' InnerXml returns the markup inside the last node, so a match with child elements
            ' returns their XML, not just text.
            GetXmlValue = xDoc.LastChild.InnerXml
        Catch ex As Exception
            ' Any exception, for example a document that has no root element, turns into an empty
            ' string.
            GetXmlValue = ""
        End Try

    End Function
    ''' <summary>
    ''' For BehandlerKrav, each ERROR child of the root becomes an array of {DN, OT, S, V}; any
    ''' attribute that is missing stays Nothing. For Sykemelding, each DN attribute and each message
    ''' extracted from an OT attribute becomes its own array, with only index 0 filled. Entries
    ''' follow document order and, within an element, attribute order.
    ''' </summary>
    Function AppRecXmlToList(ByVal _xml As String, _tvrid As Long, _apprectype As AppRecSource) As System.Collections.ArrayList
        Dim _node As Xml.XmlNode
        Dim _list(-1) As String
        Dim xDoc As New Xml.XmlDocument
        Dim Cnt As Integer
        ' With no resolver, external resources that the XML refers to are not fetched while the
        ' document loads.
        xDoc.XmlResolver = Nothing
        ' LoadXml has no handler around it, so malformed XML raises an exception to the caller
        ' instead of returning a list.
        xDoc.LoadXml(_xml)
        AppRecXmlToList = New System.Collections.ArrayList
        Select Case _apprectype
            Case AppRecSource.BehandlerKrav
                _node = xDoc.DocumentElement.FirstChild
                Do Until IsNothing(_node)
                    If _node.Name.ToUpper = "ERROR" Then
                        ' A new array for each ERROR element, so every list item is a separate
                        ' object; the same applies to the ReDim calls further down.
                        ReDim _list(3)
                        For Each _atr As Xml.XmlAttribute In _node.Attributes
                            If _atr.Name = "DN" Then
                                _list(0) = _atr.Value
                            ElseIf _atr.Name = "OT" Then
                                _list(1) = _atr.Value
                            ElseIf _atr.Name = "S" Then
                                _list(2) = _atr.Value
                            ElseIf _atr.Name = "V" Then
                                _list(3) = _atr.Value
                            End If
                        Next
                        ' An entry is kept only when OT is a positive number, or when _tvrid is 0.
                        ' For example, OT "12" with _tvrid 5 is kept, OT "" with _tvrid 5 is
                        ' dropped, and OT "" with _tvrid 0 is kept.
                        If BNum(_list(1)) > 0 Or _tvrid = 0 Then
                            If IsNumeric(_list(1)) = False Then
                                ' Only reached when _tvrid is 0 and OT is not numeric. Under
                                ' Option Strict Off the integer is stored as the text "0", so
                                ' index 1 is always numeric for kept entries.
                                _list(1) = 0
                            End If
                            AppRecXmlToList.Add(_list)
                        End If
                    End If
                    _node = _node.NextSibling
                Loop
            Case AppRecSource.Sykemelding
                _node = xDoc.DocumentElement.FirstChild
                Do Until IsNothing(_node)
                    If _node.Name.ToUpper = "ERROR" Then
                        For Each _atr As Xml.XmlAttribute In _node.Attributes
                            If _atr.Name = "DN" Then
                                ' Each DN value gets its own entry, separate from the messages
                                ' taken from OT. The S and V attributes are ignored for this
                                ' source.
                                ReDim _list(3)
                                _list(0) = _atr.Value
                                AppRecXmlToList.Add(_list)
                            ElseIf _atr.Name = "OT" Then
                                ' A single OT attribute can hold several bracketed messages, and
                                ' each one becomes its own entry.
                                Dim aList As System.Collections.ArrayList = SplitAndCleanSykmeldError(_atr.Value.ToString)
                                If Not IsNothing(aList) Then
                                    For Cnt = 0 To aList.Count - 1
                                        ReDim _list(3)
                                        _list(0) = aList.Item(Cnt).ToString
                                        AppRecXmlToList.Add(_list)
                                    Next
                                End If
                            End If
                        Next
                    End If
                    _node = _node.NextSibling
                Loop
        End Select

    End Function

    ''' <summary>
    ''' Removes the literal text "&amp;apos;" and collapses double spaces, then splits on "[". In
    ''' each non-empty piece it looks for a marker, in a fixed order of priority, and keeps the text
    ''' between the 4-character marker and the first "]". Pieces without any marker add nothing.
    ''' </summary>
    Private Function SplitAndCleanSykmeldError(ByVal _str As String) As System.Collections.ArrayList
        Dim mText As String
        Dim Cnt As Integer
        Dim aList As System.Collections.ArrayList = Nothing
        Dim aTxt As String()
        Dim Start As Integer
        Dim EndPos As Integer

        aList = New System.Collections.ArrayList
        'fjærner html-apostrof
        _str = Replace(_str, "&apos;", "")
        'fjærner doble space-tegn
        _str = Replace(_str, "  ", " ")
        aTxt = Split(_str, "[")
        For Cnt = 0 To aTxt.Length - 1
            If aTxt(Cnt).ToString <> "" Then
                mText = aTxt(Cnt).ToString
                ' The markers are tried in priority order, not by position. If a piece contains
                ' both ".a: " and ".3: ", the ".3: " text is used even if it comes later.
                Start = InStr(mText, ".3: ")

                If Start = 0 Then
                    Start = InStr(mText, ".a: ")
                End If
                If Start = 0 Then
                    Start = InStr(mText, ".b: ")
                End If
                If Start = 0 Then
                    Start = InStr(mText, ".4: ")
                End If
                If Start > 0 Then
                    EndPos = InStr(aTxt(Cnt).ToString, "]")
                    ' For the piece "x.3: Missing date]", Start is 2 and the text begins at
                    ' position 6. EndPos is 18, so the length is 18 − 6 = 12, which gives "Missing
                    ' date".
                    mText = Mid(mText, Start + 4, EndPos - (Start + 4))
                    aList.Add(mText)
                End If

            End If
        Next
        Return aList
    End Function

    ''' <summary>
    ''' Formats the date as ddMMyy and adds 4 to the first digit of the day. Days 01–09 start with
    ''' 4, days 10–19 with 5, days 20–29 with 6 and days 30–31 with 7; the other five digits are
    ''' unchanged.
    ''' </summary>
    Public Function BuildDNumber(ByVal _date As Date) As String
        If IsDate(_date) Then
            Dim dateText As String = Format(_date, "ddMMyy")
            Dim dag As String = Left(dateText, 1)
            Dim resten As String = Mid(dateText, 2)
            ' CInt turns the digit into a number, and Option Strict Off converts the sum back to a
            ' String when it is assigned to dag.
            dag = CInt(dag) + 4

            Return dag & resten
        Else
            Return ""
        End If

    End Function
End Module
End Namespace
