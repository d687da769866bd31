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

    ' Written from its caller (frmdeftrygd: the Icelandic price lists' insurance types, as NoRefTypeTekst gives the Norwegian
    ' ones): no text for the two types stands anywhere, so each is shown by its name; Debitering chooses nothing here.
    Public Function IsTreatmentTypeText(ByVal TreatmentType As OPUS.BusinessLogic.Enums.Iceland.OpusIsTreatmentType, Optional ByVal Debitering As String = "") As String
        IsTreatmentTypeText = [Enum].GetName(GetType(OPUS.BusinessLogic.Enums.Iceland.OpusIsTreatmentType), TreatmentType)
        If IsTreatmentTypeText Is Nothing Then IsTreatmentTypeText = ""
    End Function
End Module
