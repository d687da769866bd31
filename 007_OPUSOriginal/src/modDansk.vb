Option Strict Off
Option Explicit On
' The Danish CPR number (PASIENT.CreatePersonalNumber, frmDKdanmark, Reseptutskrift), built
' as the Norwegian one beside it (Norsk.CreateNOFnr): the birth date as DDMMYY, then "-" and the control number.
Partial Module modDansk
    Public Function DKCreateCPR(ByVal FDato As Date, ByVal PNr As Object) As String
        Dim strCPR As String
        If FDato > Date.MinValue Then
            strCPR = VB6.Format(FDato, "DDMMYY")
            If Not IsDBNull(PNr) AndAlso CStr(PNr) <> "" Then strCPR = strCPR & "-" & CStr(PNr)
            DKCreateCPR = strCPR
        Else
            DKCreateCPR = ""
        End If
    End Function
End Module
