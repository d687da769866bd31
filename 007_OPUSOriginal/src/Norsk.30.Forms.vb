Option Strict Off
Option Explicit On
' Left out: members moved unchanged out of Norsk.30.vb; they wait for the left-out code they call.
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Module Norsk
    ''' <summary>
    ''' Expects sFDato in DDMMYY form and sPersNr as five digits, so that together they make 11
    ''' digits. Any other input returns the default "19".
    ''' </summary>
    Public Function CenturyFromNoFNr(ByVal sFDato As String, ByVal sPersNr As String) As String
        '********************************************************************************************
        On Error GoTo ErrLine
        Const CDEFCERTURY = "19"
        Dim lPersNr As Short
        Dim lMonth As Short
        Dim sNOFnr As String

        sNOFnr = sFDato & sPersNr

        ' The default is set before any conversion, so the error path also returns "19".
        CenturyFromNoFNr = CDEFCERTURY
        If Not (Len(sNOFnr) = 11) Or Not (IsNumeric(sNOFnr)) Then
            Exit Function
        End If

        ' Takes the first three digits of sPersNr.
        lPersNr = CShort(Mid(sNOFnr, 7, 3))   '//personNr
        ' Positions 5-6 are the two-digit year when sFDato is DDMMYY, as CreateNOFnr builds it.
        lMonth = CShort(Mid(sNOFnr, 5, 2))    '//Month

        '//Sjekker 19xx eller 18xx
        If ((Val(CStr(lPersNr)) >= 500) And (Val(CStr(lPersNr)) <= 749)) And (Val(CStr(lMonth)) > 54) Then
            ' Example: 612 with 60 gives "18", and 612 with 10 gives "20". Values 750-999 with 55
            ' or more, and anything below 500, keep "19".
            CenturyFromNoFNr = "18"
        ElseIf ((Val(CStr(lPersNr)) >= 500) And (Val(CStr(lPersNr)) <= 999)) And (Val(CStr(lMonth)) < 55) Then
            CenturyFromNoFNr = "20"
        End If
        '//Default Value just in case
        Exit Function
ErrLine:
        VisErr("Norsk.CenturyFromNoFNr")
    End Function
End Module
