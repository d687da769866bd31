' Sums journal amounts for one PID under a fixed InsuranceSystem value, and routes a journal
' entry's linked application to the writer procedure that matches its type. The BelopTDelRegninger
' functions are identical except for the InsuranceSystem constant each one filters on. Each builds
' optional AND clauses and sums FKHon1 over Journal rows with Kode 22400. SkrivNoTrygdSoknad goes
' from a journal ID to its TSID and loads that TSoknad row. It then finds the journal row with
' code 22301 or 22304 for the same TSID and calls one of three writer procedures, chosen from
' SoknadType and SkjemaType.
Imports OPUS.UI.General
Imports ActiveReports
Imports Opus.EDISkjema25
Imports Opus.DuoEDI

Partial Public Module Norsk
#Region "Beløp for egenandel i NOKK tannpref regninger"
    ''' <summary>
    ''' Returns the FKHon1 sum for PID limited to InsuranceSystem 201901; the optional arguments
    ''' narrow the rows further, and at their defaults only PID, Kode and InsuranceSystem filter.
    ''' </summary>
    Public Function BelopTDelRegninger19(ByVal PID As Integer, _
     Optional ByVal RID As Integer = 0, _
     Optional ByVal BID As Integer = 0, _
     Optional ByVal RegnType As OpusNRefType15 = OpusNRefType15.Ingen, _
     Optional ByVal Refusjon As OpusNRefusion = OpusNRefusion.Ref0) As Double

        ' strSQL1 collects extra conditions that start with " AND ", so it can be appended
        ' straight after the fixed WHERE clause; left empty, the query keeps only the fixed
        ' filters.
        Dim strSQL1 As String = ""
        ' A filter is added only for a positive argument, so 0 or a negative value leaves that
        ' column unfiltered rather than matching zero.
        If RID > 0 Then strSQL1 = strSQL1 & " AND RID = " & RID
        If BID > 0 Then strSQL1 = strSQL1 & " AND BID = " & BID
        ' LIKE with no wildcard in the pattern behaves as an equality test on Fordeling.
        If RegnType > 0 Then strSQL1 = strSQL1 & " AND Fordeling LIKE '" & RegnType & "'"
        If Refusjon > 0 Then strSQL1 = strSQL1 & " AND Refusjon = " & Refusjon

        ' Always appended last, so the InsuranceSystem filter applies whatever the optional
        ' arguments are.
        strSQL1 = strSQL1 & " AND Journal.InsuranceSystem=" & 201901
        ' Example: PID 12, RID 3, others at default gives "...WHERE Journal.Kode IN (22400) AND
        ' Journal.PID = 12 AND RID = 3 AND Journal.InsuranceSystem=201901".
        BelopTDelRegninger19 = IkkeNullTall(sqlGetNumber("SELECT SUM(Journal.FKHon1) FROM Journal WHERE Journal.Kode IN (22400) AND Journal.PID = " & PID & strSQL1, True, Nothing))
    End Function
    ''' <summary>
    ''' Same query as BelopTDelRegninger19, but filtered on InsuranceSystem 202001.
    ''' </summary>
    Public Function BelopTDelRegninger20(ByVal PID As Integer, _
    Optional ByVal RID As Integer = 0, _
    Optional ByVal BID As Integer = 0, _
    Optional ByVal RegnType As OpusNRefType15 = OpusNRefType15.Ingen, _
    Optional ByVal Refusjon As OpusNRefusion = OpusNRefusion.Ref0) As Double

        Dim strSQL1 As String = ""
        If RID > 0 Then strSQL1 = strSQL1 & " AND RID = " & RID
        If BID > 0 Then strSQL1 = strSQL1 & " AND BID = " & BID
        If RegnType > 0 Then strSQL1 = strSQL1 & " AND Fordeling LIKE '" & RegnType & "'"
        If Refusjon > 0 Then strSQL1 = strSQL1 & " AND Refusjon = " & Refusjon

        strSQL1 = strSQL1 & " AND Journal.InsuranceSystem=" & 202001
        BelopTDelRegninger20 = IkkeNullTall(sqlGetNumber("SELECT SUM(Journal.FKHon1) FROM Journal WHERE Journal.Kode IN (22400) AND Journal.PID = " & PID & strSQL1, True, Nothing))
    End Function
    ''' <summary>
    ''' Same query, filtered on InsuranceSystem 202101.
    ''' </summary>
    Public Function BelopTDelRegninger21(ByVal PID As Integer, _
    Optional ByVal RID As Integer = 0, _
    Optional ByVal BID As Integer = 0, _
    Optional ByVal RegnType As OpusNRefType15 = OpusNRefType15.Ingen, _
    Optional ByVal Refusjon As OpusNRefusion = OpusNRefusion.Ref0) As Double

        Dim strSQL1 As String = ""
        If RID > 0 Then strSQL1 = strSQL1 & " AND RID = " & RID
        If BID > 0 Then strSQL1 = strSQL1 & " AND BID = " & BID
        If RegnType > 0 Then strSQL1 = strSQL1 & " AND Fordeling LIKE '" & RegnType & "'"
        If Refusjon > 0 Then strSQL1 = strSQL1 & " AND Refusjon = " & Refusjon

        strSQL1 = strSQL1 & " AND Journal.InsuranceSystem=" & 202101
        BelopTDelRegninger21 = IkkeNullTall(sqlGetNumber("SELECT SUM(Journal.FKHon1) FROM Journal WHERE Journal.Kode IN (22400) AND Journal.PID = " & PID & strSQL1, True, Nothing))
    End Function
    ''' <summary>
    ''' Same query, filtered on InsuranceSystem 202201.
    ''' </summary>
    Public Function BelopTDelRegninger22(ByVal PID As Integer, _
     Optional ByVal RID As Integer = 0, _
     Optional ByVal BID As Integer = 0, _
     Optional ByVal RegnType As OpusNRefType15 = OpusNRefType15.Ingen, _
     Optional ByVal Refusjon As OpusNRefusion = OpusNRefusion.Ref0) As Double

        Dim strSQL1 As String = ""
        If RID > 0 Then strSQL1 = strSQL1 & " AND RID = " & RID
        If BID > 0 Then strSQL1 = strSQL1 & " AND BID = " & BID
        If RegnType > 0 Then strSQL1 = strSQL1 & " AND Fordeling LIKE '" & RegnType & "'"
        If Refusjon > 0 Then strSQL1 = strSQL1 & " AND Refusjon = " & Refusjon

        strSQL1 = strSQL1 & " AND Journal.InsuranceSystem=" & 202201
        BelopTDelRegninger22 = IkkeNullTall(sqlGetNumber("SELECT SUM(Journal.FKHon1) FROM Journal WHERE Journal.Kode IN (22400) AND Journal.PID = " & PID & strSQL1, True, Nothing))
    End Function
    ''' <summary>
    ''' Same query, filtered on InsuranceSystem 202301.
    ''' </summary>
    Public Function BelopTDelRegninger23(ByVal PID As Integer, _
    Optional ByVal RID As Integer = 0, _
    Optional ByVal BID As Integer = 0, _
    Optional ByVal RegnType As OpusNRefType15 = OpusNRefType15.Ingen, _
    Optional ByVal Refusjon As OpusNRefusion = OpusNRefusion.Ref0) As Double

        Dim strSQL1 As String = ""
        If RID > 0 Then strSQL1 = strSQL1 & " AND RID = " & RID
        If BID > 0 Then strSQL1 = strSQL1 & " AND BID = " & BID
        If RegnType > 0 Then strSQL1 = strSQL1 & " AND Fordeling LIKE '" & RegnType & "'"
        If Refusjon > 0 Then strSQL1 = strSQL1 & " AND Refusjon = " & Refusjon

        strSQL1 = strSQL1 & " AND Journal.InsuranceSystem=" & 202301
        BelopTDelRegninger23 = IkkeNullTall(sqlGetNumber("SELECT SUM(Journal.FKHon1) FROM Journal WHERE Journal.Kode IN (22400) AND Journal.PID = " & PID & strSQL1, True, Nothing))
    End Function
    ''' <summary>
    ''' Same query, filtered on InsuranceSystem 202401.
    ''' </summary>
    Public Function BelopTDelRegninger24(ByVal PID As Integer, _
     Optional ByVal RID As Integer = 0, _
     Optional ByVal BID As Integer = 0, _
     Optional ByVal RegnType As OpusNRefType15 = OpusNRefType15.Ingen, _
     Optional ByVal Refusjon As OpusNRefusion = OpusNRefusion.Ref0) As Double

        Dim strSQL1 As String = ""
        If RID > 0 Then strSQL1 = strSQL1 & " AND RID = " & RID
        If BID > 0 Then strSQL1 = strSQL1 & " AND BID = " & BID
        If RegnType > 0 Then strSQL1 = strSQL1 & " AND Fordeling LIKE '" & RegnType & "'"
        If Refusjon > 0 Then strSQL1 = strSQL1 & " AND Refusjon = " & Refusjon

        strSQL1 = strSQL1 & " AND Journal.InsuranceSystem=" & 202401
        BelopTDelRegninger24 = IkkeNullTall(sqlGetNumber("SELECT SUM(Journal.FKHon1) FROM Journal WHERE Journal.Kode IN (22400) AND Journal.PID = " & PID & strSQL1, True, Nothing))
    End Function
    ''' <summary>
    ''' Same query, filtered on InsuranceSystem 202501.
    ''' </summary>
    Public Function BelopTDelRegninger25(ByVal PID As Integer, _
     Optional ByVal RID As Integer = 0, _
     Optional ByVal BID As Integer = 0, _
     Optional ByVal RegnType As OpusNRefType15 = OpusNRefType15.Ingen, _
     Optional ByVal Refusjon As OpusNRefusion = OpusNRefusion.Ref0) As Double

        Dim strSQL1 As String = ""
        If RID > 0 Then strSQL1 = strSQL1 & " AND RID = " & RID
        If BID > 0 Then strSQL1 = strSQL1 & " AND BID = " & BID
        If RegnType > 0 Then strSQL1 = strSQL1 & " AND Fordeling LIKE '" & RegnType & "'"
        If Refusjon > 0 Then strSQL1 = strSQL1 & " AND Refusjon = " & Refusjon

        strSQL1 = strSQL1 & " AND Journal.InsuranceSystem=" & 202501
        BelopTDelRegninger25 = IkkeNullTall(sqlGetNumber("SELECT SUM(Journal.FKHon1) FROM Journal WHERE Journal.Kode IN (22400) AND Journal.PID = " & PID & strSQL1, True, Nothing))
    End Function

    ''' <summary>
    ''' Same query, filtered on InsuranceSystem 202601; a further system value needs another copy of
    ''' this function with its own constant.
    ''' </summary>
    Public Function BelopTDelRegninger26(ByVal PID As Integer, _
    Optional ByVal RID As Integer = 0, _
    Optional ByVal BID As Integer = 0, _
    Optional ByVal RegnType As OpusNRefType15 = OpusNRefType15.Ingen, _
    Optional ByVal Refusjon As OpusNRefusion = OpusNRefusion.Ref0) As Double

        Dim strSQL1 As String = ""
        If RID > 0 Then strSQL1 = strSQL1 & " AND RID = " & RID
        If BID > 0 Then strSQL1 = strSQL1 & " AND BID = " & BID
        If RegnType > 0 Then strSQL1 = strSQL1 & " AND Fordeling LIKE '" & RegnType & "'"
        If Refusjon > 0 Then strSQL1 = strSQL1 & " AND Refusjon = " & Refusjon

        strSQL1 = strSQL1 & " AND Journal.InsuranceSystem=" & 202601
        BelopTDelRegninger26 = IkkeNullTall(sqlGetNumber("SELECT SUM(Journal.FKHon1) FROM Journal WHERE Journal.Kode IN (22400) AND Journal.PID = " & PID & strSQL1, True, Nothing))
    End Function
#End Region


#Region "Skriv norsk søknad på regning"
#End Region


    ''' <summary>
    ''' jrID is ByVal and is overwritten below, so the journal ID handed to the writer can differ
    ''' from the one passed in, while the caller's variable is unchanged.
    ''' </summary>
    Public Sub SkrivNoTrygdSoknad(ByVal jrID As Integer)
        ' Any runtime error, including one raised inside the called writer procedures, jumps to
        ' ErrHandler.
        On Error GoTo ErrHandler

        Dim rsTmp As ADODB.Recordset = Nothing
        Dim strSQL As String
        Dim NewspecID As Integer
        Dim g_intSoknadType As Integer
        Dim g_llSkjemaType As Long

        strSQL = "SELECT TSID FROM Journal WHERE ID = " & jrID
        ' A journal row with no TSID, or no row at all, yields 0 and stops here with a message.
        NewspecID = CInt(IkkeNullTall(sqlGetNumber(strSQL, True, Nothing)))
        If NewspecID = 0 Then
            Call UserMessage.ShowError("Fant ikke tilhørende søknads-ID ")
            Exit Sub
        End If

        rsTmp = New ADODB.Recordset

        strSQL = "SELECT * FROM TSoknad WHERE ID = " & NewspecID
        ' Forward-only, read-only access is enough, because only two fields of a single row are
        ' read.
        rsTmp.Open(strSQL, AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)

        If Not rsTmp.EOF Then
            ' Looks up the journal row that carries the application itself (code 22301 or 22304);
            ' a different row can hold the same TSID.
            strSQL = "SELECT ID FROM Journal WHERE Kode IN (22301,22304) AND TSID = " & NewspecID
            jrID = CInt(IkkeNullTall(sqlGetNumber(strSQL, True, Nothing)))
            ' If no such row exists, no writer is called and the procedure falls through to close
            ' the recordset without a message.
            If jrID > 0 Then

                g_intSoknadType = CInt(IkkeNullTall(rsTmp.Fields("SoknadType").Value))
                g_llSkjemaType = CLng(IkkeNullTall(rsTmp.Fields("SkjemaType").Value))

                ' Example: SoknadType 4 with SkjemaType 4 goes to the Yrkesskade writer,
                ' SoknadType 4 with any other SkjemaType goes to StonadBidrag, 7 goes to Orto, and
                ' any other non-zero value also goes to StonadBidrag.
                Select Case g_intSoknadType
                    ' Closes the recordset here because Exit Sub skips the shared Close below.
                    Case 0 'Ingen
                        rsTmp.Close()
                        Exit Sub

                    Case 4 'Stønadssøknad
                        ' SkjemaType only matters for SoknadType 4.
                        If g_llSkjemaType = 4 Then
                            SkrivNoTrygdSoknadYrkesskade(jrID)
                        Else
                            SkrivNoTrygdSoknadStonadBidrag(jrID)
                        End If

                    Case 7 'Ortodontisk
                        SkrivNoTrygdSoknadOrto(jrID)


                    Case Else
                        SkrivNoTrygdSoknadStonadBidrag(jrID)
                End Select
            End If
        Else
            ' Shown when the TSID from Journal has no matching TSoknad row.
            Call UserMessage.ShowError("Fant ikke tilhørende søknad")
        End If

        rsTmp.Close()
        rsTmp = Nothing
        Exit Sub


' Reached only through On Error, because the normal path ends with Exit Sub above.
ErrHandler:
        ' The qualified name identifies where the error was raised when it is reported.
        Call ErrMod.VisErr("Norsk.SkrivNoTrygdSoknad")
        ' The recordset may still be Nothing, or not yet open, if the error came before or during
        ' Open, so both are checked before Close.
        If rsTmp IsNot Nothing AndAlso rsTmp.State = ADODB.ObjectStateEnum.adStateOpen Then rsTmp.Close()
    End Sub

End Module
