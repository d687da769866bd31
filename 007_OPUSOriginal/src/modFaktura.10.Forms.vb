Option Strict Off
Option Explicit On
' Left out: members moved unchanged out of modFaktura.10.vb; PrintTVRLines waits for JOURNAL1.GetJawText/GetToothNoJaw (JOURNAL1.7.Gaps.vb).
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility

Partial Module modFaktura

    Private Sub PrintTVRLines(ByRef lngFKID As Integer, ByRef iRec As Short, ByRef strOtherInfo As String)
        Dim strSQL As String = ""
        Dim r As ADODB.Recordset = New ADODB.Recordset
        Dim strTann As String = ""
        Dim sKodeFilter As String = ""
        Dim r_jrDate As Date, r_Belop As Double
        Dim sText As String = ""
        strSQL = GetSQLTVRLines(lngFKID)

        ' 3 is a client-side cursor, which the Filter, Sort and filtered RecordCount below depend
        ' on.
        r.CursorLocation = 3
        r.Open(strSQL, AdoCon, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)

        ' finn kodene (Operation) første gang

        If Not r.EOF Then
            r.Filter = "Kode = 34"
            If Not r.EOF Then
                r.Sort = "JrDate ASC, Belop DESC, Jaw ASC, Tann ASC"
                sKodeFilter = ""
                r_Belop = 0
                ' Nothing sets the date to its minimum value, so the first dated row of each code
                ' always prints.
                r_jrDate = Nothing
                ' Each row is compared with the row just before it, not with the last printed one.
                ' A row is printed only when its date differs, its amount differs and is not zero,
                ' or its jaw text differs. The sort keeps repeats next to each other. Example: two
                ' rows on one date for the upper jaw at 500 and 0 give one line.
                Do While Not r.EOF
                    ' With the filter set, RecordCount counts only matching rows. The tooth number
                    ' is used only when this code has a single row that names a tooth; otherwise
                    ' the line is written per jaw.
                    If r.RecordCount = 1 And IkkeNullStringTall(r.Fields("Tann").Value) <> 0 Then
                        strTann = IkkeNull(r.Fields("Tann").Value)

                        PrintTVRLinesToFile(r, strTann, iRec)
                    Else
                        Select Case IkkeNullTall(r.Fields("Jaw").Value)
                            Case 1
                                strTann = JOURNAL1.GetJawText(JOURNAL1.Jaw.UpperJaw)
                            Case 2
                                strTann = JOURNAL1.GetJawText(JOURNAL1.Jaw.LowerJaw)
                        End Select
                        'avgjør om vi skal legge til to forsk ben, ikke nødven grup kode
                        If r_jrDate <> r.Fields("JrDate").Value Then  'forskjellig tanntype ?
                            PrintTVRLinesToFile(r, strTann, iRec)
                            r_jrDate = r.Fields("JrDate").Value
                            r_Belop = r.Fields("Belop").Value
                            sKodeFilter = strTann
                        ElseIf r_Belop <> r.Fields("Belop").Value And r.Fields("Belop").Value <> 0 Then ' forsk pris ..
                            PrintTVRLinesToFile(r, strTann, iRec)
                            r_jrDate = r.Fields("JrDate").Value
                            r_Belop = r.Fields("Belop").Value
                            sKodeFilter = strTann
                        Else
                            If sKodeFilter <> strTann Then
                                PrintTVRLinesToFile(r, strTann, iRec)
                                r_jrDate = r.Fields("JrDate").Value
                                r_Belop = r.Fields("Belop").Value
                                sKodeFilter = strTann
                            Else
                                r_jrDate = r.Fields("JrDate").Value
                                r_Belop = r.Fields("Belop").Value
                                sKodeFilter = strTann
                            End If
                        End If
                    End If
                    r.MoveNext()
                Loop
            End If
            ' This filter replaces the Kode 34 filter on the same recordset, so the sort is set
            ' again.
            r.Filter = "Kode = 35"
            If Not r.EOF Then
                r.Sort = "JrDate ASC, Belop DESC, Jaw ASC, Tann ASC"
                sKodeFilter = ""
                r_Belop = 0
                r_jrDate = Nothing
                Do While Not r.EOF
                    If r.RecordCount = 1 And IkkeNullStringTall(r.Fields("Tann").Value) <> 0 Then
                        strTann = IkkeNull(r.Fields("Tann").Value)

                        PrintTVRLinesToFile(r, strTann, iRec)
                    Else
                        Select Case IkkeNullTall(r.Fields("Jaw").Value)
                            Case 1
                                strTann = JOURNAL1.GetJawText(JOURNAL1.Jaw.UpperJaw)
                            Case 2
                                strTann = JOURNAL1.GetJawText(JOURNAL1.Jaw.LowerJaw)
                        End Select
                        'avgjør om vi skal legge til to forsk ben, ikke nødven grup kode
                        If r_jrDate <> r.Fields("JrDate").Value Then  'forskjellig tanntype ?
                            PrintTVRLinesToFile(r, strTann, iRec)
                            r_jrDate = r.Fields("JrDate").Value
                            r_Belop = r.Fields("Belop").Value
                            sKodeFilter = strTann
                        ElseIf r_Belop <> r.Fields("Belop").Value And r.Fields("Belop").Value <> 0 Then ' forsk pris ..
                            PrintTVRLinesToFile(r, strTann, iRec)
                            r_jrDate = r.Fields("JrDate").Value
                            r_Belop = r.Fields("Belop").Value
                            sKodeFilter = strTann
                        Else
                            If sKodeFilter <> strTann Then
                                PrintTVRLinesToFile(r, strTann, iRec)
                                r_jrDate = r.Fields("JrDate").Value
                                r_Belop = r.Fields("Belop").Value
                                sKodeFilter = strTann
                            Else
                                r_jrDate = r.Fields("JrDate").Value
                                r_Belop = r.Fields("Belop").Value
                                sKodeFilter = strTann
                            End If
                        End If
                    End If
                    r.MoveNext()
                Loop
            End If
        End If
        r.Close()
        r = Nothing


        ' In the second pass, rows come in the query's own order. Codes 34 and 35 were written
        ' above and are skipped, and rows without a date are not written.
        strSQL = GetSQLTVRLines(lngFKID)
        r = New ADODB.Recordset
        ' lagt til ekstra sjekk dato siste 03.10.2017
        r.Open(strSQL, AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
        If Not r.EOF Then
            Do Until r.EOF
                If Not IsDBNull(r.Fields("JrDate").Value) Then
                    If Not IsDBNull(r.Fields("Tann").Value) Then
                        If r.Fields("Tann").Value <> "" Then
                            strTann = JOURNAL1.GetToothNoJaw(IkkeNullTall(r.Fields("Kode").Value), IkkeNullTall(r.Fields("Jaw").Value), IkkeNullStringTall(r.Fields("Tann").Value))
                        Else
                            strTann = JOURNAL1.GetToothNoJaw(IkkeNullTall(r.Fields("Kode").Value), IkkeNullTall(r.Fields("Jaw").Value), 0)
                        End If
                    Else
                        strTann = JOURNAL1.GetToothNoJaw(IkkeNullTall(r.Fields("Kode").Value), IkkeNullTall(r.Fields("Jaw").Value), 0)
                    End If
                    Select Case IkkeNullTall(r.Fields("Kode").Value)
                        Case 34, 35
                        Case Else
                            PrintTVRLinesToFile(r, strTann, iRec)
                    End Select
                End If
                r.MoveNext()
            Loop
        End If
        r.Close()
        r = Nothing

        ' From here on, any error is skipped and the next statement runs.
        On Error Resume Next

        ' Line breaks become spaces so a note cannot break a TX record; CR LF becomes two spaces.
        strOtherInfo = Replace(strOtherInfo, Chr(10), " ")
        strOtherInfo = Replace(strOtherInfo, Chr(13), " ")

        If strOtherInfo <> "" Then
            ' Notes are cut into 40-character pieces, each written as its own TX record and
            ' counted in iRec. Example: 95 characters give records of 40, 40 and 15.
            If Len(strOtherInfo) > 40 Then
                Do While strOtherInfo <> ""
                    sText = "TX" & Left(strOtherInfo, 40)

                    ' Each record goes through the Windows CharToOemBuff call, with the same
                    ' variable as source and target, before it is written.
                    WINApi.CharToOemBuff(sText, sText, Len(sText))

                    fileWriterSE.WriteLine(sText)
                    iRec = iRec + 1

                    If Len(strOtherInfo) > 40 Then
                        strOtherInfo = Mid(strOtherInfo, 41, Len(strOtherInfo) - 1)
                    Else
                        strOtherInfo = ""
                    End If
                Loop
            Else
                sText = "TX" & strOtherInfo
                WINApi.CharToOemBuff(sText, sText, Len(sText))

                fileWriterSE.WriteLine(sText)
                iRec = iRec + 1
            End If
        End If
    End Sub
End Module
