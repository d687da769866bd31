Partial Module POST
    Public FylkeArr() As String
    Function FinnKommKode(ByVal KommNavn As String) As String
        On Error GoTo errFinnKommKode

        ' Apostrophes in the name are doubled so the SQL string literal stays intact.
        FinnKommKode = sqlGet("select Kommunekode from Postadresseregister" & " where Kommunenavn = '" & Replace(KommNavn, "'", "''") & "'", True, Nothing)
        Exit Function

errFinnKommKode:
        ' Any failure here returns an empty string without reporting, unlike the other lookups,
        ' which call VisErr.
        FinnKommKode = ""
        Err.Clear()

    End Function

End Module
