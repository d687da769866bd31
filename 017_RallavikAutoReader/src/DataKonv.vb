' Converts database field values into plain .NET values with fallbacks instead of errors, builds
' quoted date and escaped text pieces for SQL strings, and finds a currency symbol. The IkkeNull
' helpers turn DBNull, empty text and failed conversions into 0, False or "", so callers do not
' see those errors. GetCurrencyString picks a fixed text from the shared OpusLang setting and asks
' Windows, through GetCurrencySymbol and the kernel32 locale calls, only for other language
' values.
Imports System.Windows.Forms
Imports ADODB
Imports System.Resources
Imports System.Reflection
Imports System.Data.SqlClient
Imports OPUS.BusinessLogic.Entities
Imports OPUS.BusinessLogic.Enums

Module DataKonv

    Public Const LOCALE_SCURRENCY As Short = &H14

#Region " API Declarations"
    Declare Function GetUserDefaultLCID Lib "kernel32" () As Short
    Declare Function GetLocaleInfo Lib "kernel32" Alias "GetLocaleInfoA" (ByVal Locale As Integer, ByVal LCType As Integer, ByVal lpLCData As String, ByVal cchData As Integer) As Integer
#End Region

#Region "Date Methods"

    ''' <summary>
    ''' A failed conversion or an impossible date, such as month 13 or day 30 of month 2, jumps to
    ''' Feil and returns the default Date value, because the result is never assigned there.
    ''' </summary>
    Public Function MakeDate(ByVal sYear As String, ByVal sMonth As String, ByVal sDay As String) As Date
        On Error GoTo Feil
        MakeDate = New Date(CInt(sYear), CInt(sMonth), CInt(sDay))
        Exit Function
Feil:
        Err.Clear()
    End Function

#End Region

#Region " Ikke Null Methods"

    ''' <summary>
    ''' A Nothing argument skips both inner Returns and leaves through Exit Function with the
    ''' default 0. Text goes through CInt, so "3.7" gives 4, while "abc" fails into Feil and gives
    ''' 0.
    ''' </summary>
    Public Function IkkeNullInteger(ByVal Felt As Object) As Integer
        On Error GoTo Feil
        If Not IsDBNull(Felt) Then
            If Not Felt Is Nothing Then
                If Felt.ToString = "" Then
                    Return 0
                Else
                    Return CInt(Felt)
                End If
            End If
        Else
            Return 0
        End If
        Exit Function
Feil:
        IkkeNullInteger = 0
        Err.Clear()
    End Function

    Public Function IkkeNull(ByVal Felt As Object) As Object
        If Not IsDBNull(Felt) Then Return Felt Else Return ""
    End Function

    ''' <summary>
    ''' With noUs the date uses its default string form for the current culture. Otherwise it is
    ''' fixed as month-day-year, so strTime "14:30" yields 'MM-dd-yyyy 14:30', with the surrounding
    ''' quotes included.
    ''' </summary>
    Public Function sqlDato(ByVal Dato As DateTime, Optional ByVal noUs As Boolean = False, Optional ByVal strTime As String = "") As String
        sqlDato = ""
        If strTime <> "" Then strTime = " " & strTime
        If noUs Then
            sqlDato = "'" & Dato & strTime & "'"
        Else
            sqlDato = "'" & Dato.ToString("MM-dd-yyyy") & strTime & "'"
        End If
    End Function

    <System.Diagnostics.DebuggerStepThrough()> _
    Public Function IkkeNullTall(ByVal Felt As Object) As Double
        On Error GoTo Feil
        If Not IsDBNull(Felt) And Felt IsNot Nothing Then
            If Felt.ToString = "" Then
                Return 0
            Else
                Return CDbl(Felt)
            End If
        Else
            Return 0
        End If
        Exit Function
Feil:
        IkkeNullTall = 0
        Err.Clear()
    End Function

    ''' <summary>
    ''' Doubles every single quote, so it's becomes it''s. Each pipe is then replaced with the text
    ''' ' &amp; Chr(124) &amp; ' .
    ''' </summary>
    Public Function SQLFix(ByVal sSQL As String) As String
        Dim sStr1 As String

        sStr1 = Replace(sSQL, "'", "''")
        SQLFix = Replace(sStr1, "|", "' & Chr(124) & '")
    End Function

    Public Function GetCurrencyString() As String
        Select Case OpusLang
            Case 0, 2 'norwegian
                Return "kr"
            Case 1 'swedish
                Return "kr"
            Case 3 'finish
                Return "€"
            Case 4 'english
                Return "kr"
            Case Else
                Return GetCurrencySymbol()
        End Select
    End Function

    ''' <summary>
    ''' The first GetLocaleInfo call, with a zero buffer length, only returns the size needed. The
    ''' second call fills a buffer of that many null characters, and the result is cut at the first
    ''' remaining null.
    ''' </summary>
    Public Function GetCurrencySymbol() As String
        Dim schrCur As String = ""
        Dim j As Integer
        Dim i As Integer
        Dim st As String = ""
        Dim currencyPos As Short
        Dim ThisLCID As Integer
        ' Retrieve system default LCID.
        ThisLCID = GetUserDefaultLCID()
        ' Get the length of the string.
        j = GetLocaleInfo(ThisLCID, LOCALE_SCURRENCY, st, 0)
        ' Initialize buffer with zero.
        schrCur = New String(vbNullChar, j)
        ' Return LCID information to schrCur.
        i = GetLocaleInfo(ThisLCID, LOCALE_SCURRENCY, schrCur, j)
        ' Strip off vbNullChar.
        currencyPos = CShort(InStr(schrCur, vbNullChar))
        If currencyPos > 0 Then
            schrCur = Microsoft.VisualBasic.Left(schrCur, currencyPos - 1)
        End If
        Return schrCur
    End Function

    ''' <summary>
    ''' Unlike IkkeNullInteger there is no Nothing check, so Felt.ToString fails into Feil. Text
    ''' that CBool cannot read also fails there, and both cases give False.
    ''' </summary>
    Public Function IkkeNullBool(ByVal Felt As Object) As Boolean
        On Error GoTo Feil
        If Not IsDBNull(Felt) Then
            If Felt.ToString = "" Then
                Return False
            Else
                Return CBool(Felt)
            End If
        Else
            Return False
        End If
        Exit Function
Feil:
        IkkeNullBool = False
        Err.Clear()
    End Function

#End Region

End Module
