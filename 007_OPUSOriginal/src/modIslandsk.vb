Option Strict Off
Option Explicit On
' Written from its caller (PASIENT.CreatePersonalNumber): the Icelandic kennitala, built as the Norwegian number beside
' it (Norsk.CreateNOFnr): the birth date as DDMMYY, then "-" and the control number.
Partial Module modIslandsk
    Public Function CreateIcelandicSSN(ByVal FDato As Date, ByVal PNr As Object) As String
        Dim strSSN As String
        If FDato > Date.MinValue Then
            strSSN = VB6.Format(FDato, "DDMMYY")
            If Not IsDBNull(PNr) AndAlso CStr(PNr) <> "" Then strSSN = strSSN & "-" & CStr(PNr)
            CreateIcelandicSSN = strSSN
        Else
            CreateIcelandicSSN = ""
        End If
    End Function
End Module
