' Looks up Norwegian postal and municipality data from the Postadresseregister table and fills a
' county-name array from the Fylke table. Most lookups build a query with the key as a quoted
' string literal and pass it to sqlGet. FinnPoststed instead seeks on the shared RSpost recordset
' when that recordset supports seeking, and uses sqlGet otherwise. On error, most functions report
' through VisErr, clear the error and return an empty string. FylkeArr holds data only after
' SettFylkeArr has run.
Partial Module POST
    Public FylkeArr() As String
    Function FinnKommKode(ByVal KommNavn As String) As String
        On Error GoTo errFinnKommKode

        ' Single quotes in the name are doubled so the name stays inside the SQL literal; any
        ' error returns "" without showing a message.
        FinnKommKode = sqlGet("select Kommunekode from Postadresseregister" & " where Kommunenavn = '" & Replace(KommNavn, "'", "''") & "'", True, Nothing)
        Exit Function

errFinnKommKode:
        FinnKommKode = ""
        Err.Clear()

    End Function


    Sub SettFylkeArr()
        On Error GoTo errPost
        Dim RS As New ADODB.Recordset
        ' The slots run from 0 to 23 and are indexed directly by FylkeNr, so a FylkeNr above 23
        ' jumps to errPost. A row with a null FylkeNavn leaves its slot unset.
        ReDim FylkeArr(23)
        RS.Open("Fylke", AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
        Do While Not RS.EOF

            If Not IsDBNull(RS.Fields("FylkeNavn").Value) Then
                FylkeArr(CShort(RS.Fields("FylkeNr").Value)) = RS.Fields("FylkeNavn").Value
            End If
            RS.MoveNext()
        Loop
        RS.Close()
        RS = Nothing

        Exit Sub
errPost:
        VisErr("Post, SettFylkeArr")
        Err.Clear()
        ' The recordset may still be open if the error came during the loop, so it is closed here.
        If RS.State = ADODB.ObjectStateEnum.adStateOpen Then RS.Close()
    End Sub

    Function KommNavnAvKommnr(ByVal Kommnr As Object) As String
        On Error GoTo errKommNavnAvKommnr
        KommNavnAvKommnr = ""
        If IsDBNull(Kommnr) Then
            Exit Function
        End If
        KommNavnAvKommnr = IkkeNull(sqlGet("SELECT Kommunenavn FROM Postadresseregister WHERE Kommunekode = '" & Replace(CStr(Kommnr), "'", "''") & "'", True, Nothing))
        Exit Function

errKommNavnAvKommnr:
        VisErr("POST, KommNavnAvKommnr")
        Err.Clear()
    End Function

    Function KommNavnAvPostnr(ByVal Postnr As Object) As String
        On Error GoTo errkommnamnid
        KommNavnAvPostnr = ""

        If IsDBNull(Postnr) Then Exit Function
        ' Only exactly four characters pass, so "0150" is queried while "150" returns "".
        If Len(CStr(Postnr)) <> 4 Then
            KommNavnAvPostnr = ""
            Exit Function
        End If
        If Not IsNumeric(Postnr) Then
            KommNavnAvPostnr = ""
            Exit Function
        End If

        KommNavnAvPostnr = sqlGet("select KommuneNavn from Postadresseregister" & " where Postnr = '" & CStr(Postnr) & "'", True, Nothing)
        Exit Function
errkommnamnid:
        VisErr("POST, KommNavnAvPostnr")
        Err.Clear()
    End Function

    Function FinnPoststed(ByVal Postnr As Object) As String
        On Error GoTo errFinnPoststed
        FinnPoststed = ""

        If IsDBNull(Postnr) Then Exit Function
        ' Values of up to five characters that are numeric go on to the lookup.
        If Len(Postnr.ToString) >= 6 Then Exit Function
        If Not IsNumeric(Postnr.ToString) Then Exit Function

        If RSpost.Supports(ADODB.CursorOptionEnum.adSeek) Then
            If (Not (RSpost.EOF And RSpost.BOF)) Then
                ' Seek needs the "Postnr" index to be active, which is set only when it differs. A
                ' miss leaves EOF true, so the result stays "".
                RSpost.MoveFirst()
                If RSpost.Index <> "Postnr" Then
                    RSpost.Index = "Postnr"
                End If
                RSpost.Seek(Postnr, ADODB.SeekEnum.adSeekFirstEQ)
            End If
            ' An empty recordset skips the seek but is also at EOF, so it returns "".
            If (Not RSpost.EOF) Then
                FinnPoststed = IkkeNull(RSpost.Fields("Poststedsnavn").Value)
            Else
                FinnPoststed = ""
            End If
        Else
            FinnPoststed = sqlGet("Select Poststedsnavn from Postadresseregister where Postnr = '" & CStr(Postnr) & "'", True, Nothing)
        End If

        Exit Function
errFinnPoststed:
        VisErr("FinnPoststed, Post")
        Err.Clear()
    End Function
End Module
