' Finds, for a patient-like key PID, the part-settlement number of the most recent TKassen record
' linked to Journal rows with Kode 22400, and counts Journal rows with Kode 32001. Each
' SisteTDelRegningNummer variant builds the same optional WHERE fragment from RID, BID, RegnType
' and Refusjon. It then asks modODBC.sqlGetNumber for the highest TKassen.ID and opens that single
' record through UpgradeSupport.AdoCon. The variants differ only in how many InsuranceSystem
' values they accept, each adding one more. AntallTDelOppgjorOverfort reuses the same filter logic
' for a plain COUNT.
Partial Public Module Norsk


    ''' <summary>
    ''' Returns DelOppgjorNr of the highest matching TKassen ID, or 0 when no record matches or that
    ''' record has a nonzero SluttRegning. InsuranceSystem must be 0 or one of the 14 listed values.
    ''' The result is computed as Long and widened to Double on return.
    ''' </summary>
    Public Function SisteTDelRegningNummer20(ByVal PID As Integer, Optional ByVal RID As Integer = 0, Optional ByVal BID As Integer = 0, Optional ByVal RegnType As OpusNRefType08 = OpusNRefType08.Ingen, Optional ByVal Refusjon As OpusNRefusion = OpusNRefusion.Ref0) As Double
        ' Read the extra string:
        Dim where_sql As String = ""
        Dim rsTKassen As ADODB.Recordset
        Dim TKassenID As Long
        Dim TDelOppgjor As Long

        ' Every branch below assigns TDelOppgjor again, so this start value only guarantees 0 if a
        ' new path is added.
        TDelOppgjor = 0

        ' Each filter is added only when its argument is above zero, so the defaults add nothing.
        ' RID uses plain assignment rather than +=, which is correct only because it is the first
        ' clause built.
        If RID > 0 Then
            where_sql = " AND RID = " & RID
        End If

        If BID > 0 Then
            where_sql += " AND BID = " & BID
        End If

        ' RegnType is concatenated as its numeric enum value inside quotes with no wildcard, so
        ' this LIKE acts as an exact text match on Fordeling.
        If RegnType > 0 Then
            where_sql += " AND Fordeling LIKE '" & RegnType & "'"
        End If

        ' Example: RID = 3, BID = 8 and the other two left at their defaults give where_sql = "
        ' AND RID = 3 AND BID = 8".
        If Refusjon > 0 Then
            where_sql += " AND Refusjon = " & Refusjon
        End If

        ' Read data:
        TKassenID = IkkeNullTall(modODBC.sqlGetNumber("SELECT MAX(TKassen.ID) FROM Journal LEFT JOIN TKassen ON Journal.TVRID = TKassen.ID  WHERE Journal.Kode IN (22400) AND Journal.PID = " & PID & " AND (Journal.InsuranceSystem = 0 or Journal.InsuranceSystem=" & 200701 & " or Journal.InsuranceSystem=" & 200801 & " or Journal.InsuranceSystem=" & 200901 & " or Journal.InsuranceSystem=" & 201001 & " or Journal.InsuranceSystem=" & 201101 & " or Journal.InsuranceSystem=" & 201201 & " or Journal.InsuranceSystem=" & 201301 & " or Journal.InsuranceSystem=" & 201401 & " or Journal.InsuranceSystem=" & 201501 & " or Journal.InsuranceSystem=" & 201601 & " or Journal.InsuranceSystem=" & 201701 & " or Journal.InsuranceSystem=" & 201801 & " or Journal.InsuranceSystem=" & 201901 & " or Journal.InsuranceSystem=" & 202001 & ")" & where_sql, True, Nothing))
        ' The query ORs the InsuranceSystem values inside parentheses, so the appended where_sql
        ' clauses apply to every row and not just the last OR term. MAX skips NULL IDs from
        ' unmatched LEFT JOIN rows, so journal rows 7, 15 and one unmatched give 15. When nothing
        ' matches, this test sends control to the Else branch and 0 is returned.
        If TKassenID > 0 Then
            rsTKassen = New ADODB.Recordset
            ' The record is opened by its ID alone, so the RID/BID/filters have already been
            ' applied by the MAX query above.
            rsTKassen.Open("Select * From TKassen Where ID=" & TKassenID, UpgradeSupport.AdoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
            If Not rsTKassen.EOF Then
                ' A nonzero SluttRegning marks the latest record as final, and then no
                ' part-settlement number is reported even if DelOppgjorNr is set.
                If rsTKassen.Fields("SluttRegning").Value <> 0 Then
                    TDelOppgjor = 0
                Else
                    ' DelOppgjorNr is read through BNum before it is stored in the Long result.
                    TDelOppgjor = BNum(rsTKassen.Fields("DelOppgjorNr").Value)
                End If
            Else
                TDelOppgjor = 0
            End If
            ' Close is reached only inside the branch that opened the recordset, so the Else path
            ' never touches an unopened object.
            rsTKassen.Close()
        Else
            TDelOppgjor = 0
        End If

        ' Returns 0 for every not-found or final case. Callers cannot tell those cases apart from
        ' a stored DelOppgjorNr of 0.
        Return TDelOppgjor
    End Function


    ''' <summary>
    ''' Same as SisteTDelRegningNummer20, but the accepted InsuranceSystem list also includes
    ''' 202101, giving 15 values besides 0.
    ''' </summary>
    Public Function SisteTDelRegningNummer21(ByVal PID As Integer, Optional ByVal RID As Integer = 0, Optional ByVal BID As Integer = 0, Optional ByVal RegnType As OpusNRefType08 = OpusNRefType08.Ingen, Optional ByVal Refusjon As OpusNRefusion = OpusNRefusion.Ref0) As Double
        ' Read the extra string:
        Dim where_sql As String = ""
        Dim rsTKassen As ADODB.Recordset
        Dim TKassenID As Long
        Dim TDelOppgjor As Long

        TDelOppgjor = 0

        If RID > 0 Then
            where_sql = " AND RID = " & RID
        End If

        If BID > 0 Then
            where_sql += " AND BID = " & BID
        End If

        If RegnType > 0 Then
            where_sql += " AND Fordeling LIKE '" & RegnType & "'"
        End If

        If Refusjon > 0 Then
            where_sql += " AND Refusjon = " & Refusjon
        End If

        ' Read data:
        TKassenID = IkkeNullTall(modODBC.sqlGetNumber("SELECT MAX(TKassen.ID) FROM Journal LEFT JOIN TKassen ON Journal.TVRID = TKassen.ID  WHERE Journal.Kode IN (22400) AND Journal.PID = " & PID & " AND (Journal.InsuranceSystem = 0 or Journal.InsuranceSystem=" & 200701 & " or Journal.InsuranceSystem=" & 200801 & " or Journal.InsuranceSystem=" & 200901 & " or Journal.InsuranceSystem=" & 201001 & " or Journal.InsuranceSystem=" & 201101 & " or Journal.InsuranceSystem=" & 201201 & " or Journal.InsuranceSystem=" & 201301 & " or Journal.InsuranceSystem=" & 201401 & " or Journal.InsuranceSystem=" & 201501 & " or Journal.InsuranceSystem=" & 201601 & " or Journal.InsuranceSystem=" & 201701 & " or Journal.InsuranceSystem=" & 201801 & " or Journal.InsuranceSystem=" & 201901 & " or Journal.InsuranceSystem=" & 202001 & " or Journal.InsuranceSystem=" & 202101 & ")" & where_sql, True, Nothing))
        ' A TKassen ID above zero means at least one matching journal row had a linked TKassen
        ' record.
        If TKassenID > 0 Then
            rsTKassen = New ADODB.Recordset
            rsTKassen.Open("Select * From TKassen Where ID=" & TKassenID, UpgradeSupport.AdoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
            If Not rsTKassen.EOF Then
                If rsTKassen.Fields("SluttRegning").Value <> 0 Then
                    TDelOppgjor = 0
                Else
                    TDelOppgjor = BNum(rsTKassen.Fields("DelOppgjorNr").Value)
                End If
            Else
                TDelOppgjor = 0
            End If
            rsTKassen.Close()
        Else
            TDelOppgjor = 0
        End If

        Return TDelOppgjor
    End Function

    ''' <summary>
    ''' Same as the previous variants, but the InsuranceSystem condition is an IN list with 202201
    ''' added. The filters are appended after the closing parenthesis of that list, so they bind to
    ''' the whole condition.
    ''' </summary>
    Public Function SisteTDelRegningNummer22(ByVal PID As Integer, Optional ByVal RID As Integer = 0, Optional ByVal BID As Integer = 0, Optional ByVal RegnType As OpusNRefType08 = OpusNRefType08.Ingen, Optional ByVal Refusjon As OpusNRefusion = OpusNRefusion.Ref0) As Double
        ' Read the extra string:
        Dim where_sql As String = ""
        Dim rsTKassen As ADODB.Recordset
        Dim TKassenID As Long
        ' Unlike variants 20 and 21, TDelOppgjor gets no start value here. Each branch of the
        ' If/Else below assigns it before the Return.
        Dim TDelOppgjor As Long


        If RID > 0 Then
            where_sql = " AND RID = " & RID
        End If

        If BID > 0 Then
            where_sql += " AND BID = " & BID
        End If

        If RegnType > 0 Then
            where_sql += " AND Fordeling LIKE '" & RegnType & "'"
        End If

        If Refusjon > 0 Then
            where_sql += " AND Refusjon = " & Refusjon
        End If

        ' Read data:
        TKassenID = IkkeNullTall(modODBC.sqlGetNumber("SELECT MAX(TKassen.ID) FROM Journal LEFT JOIN TKassen ON Journal.TVRID = TKassen.ID  WHERE Journal.Kode IN (22400) AND Journal.PID = " & PID & " AND Journal.InsuranceSystem IN(0," & 200701 & "," & 200801 & "," & 200901 & "," & 201001 & "," & 201101 & "," & 201201 & "," & 201301 & "," & 201401 & "," & 201501 & "," & 201601 & "," & 201701 & "," & 201801 & "," & 201901 & "," & 202001 & "," & 202101 & "," & 202201 & ")" & where_sql, True, Nothing))
        ' The MAX result decides between reading one TKassen row and returning 0 directly.
        If TKassenID > 0 Then
            rsTKassen = New ADODB.Recordset
            rsTKassen.Open("Select * From TKassen Where ID=" & TKassenID, UpgradeSupport.AdoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
            If Not rsTKassen.EOF Then
                ' A final record yields 0 and a part record yields its DelOppgjorNr, just as in
                ' the earlier variants.
                If rsTKassen.Fields("SluttRegning").Value <> 0 Then
                    TDelOppgjor = 0
                Else
                    TDelOppgjor = BNum(rsTKassen.Fields("DelOppgjorNr").Value)
                End If
            Else
                TDelOppgjor = 0
            End If
            rsTKassen.Close()
        Else
            TDelOppgjor = 0
        End If

        Return TDelOppgjor
    End Function

    ''' <summary>
    ''' Same lookup with the InsuranceSystem IN list extended by 202301, so records tied to that
    ''' value now count toward the maximum.
    ''' </summary>
    Public Function SisteTDelRegningNummer23(ByVal PID As Integer, Optional ByVal RID As Integer = 0, Optional ByVal BID As Integer = 0, Optional ByVal RegnType As OpusNRefType08 = OpusNRefType08.Ingen, Optional ByVal Refusjon As OpusNRefusion = OpusNRefusion.Ref0) As Double
        ' Read the extra string:
        Dim where_sql As String = ""
        Dim rsTKassen As ADODB.Recordset
        Dim TKassenID As Long
        Dim TDelOppgjor As Long


        If RID > 0 Then
            where_sql = " AND RID = " & RID
        End If

        If BID > 0 Then
            where_sql += " AND BID = " & BID
        End If

        If RegnType > 0 Then
            where_sql += " AND Fordeling LIKE '" & RegnType & "'"
        End If

        If Refusjon > 0 Then
            where_sql += " AND Refusjon = " & Refusjon
        End If

        ' Read data:
        TKassenID = IkkeNullTall(modODBC.sqlGetNumber("SELECT MAX(TKassen.ID) FROM Journal LEFT JOIN TKassen ON Journal.TVRID = TKassen.ID  WHERE Journal.Kode IN (22400) AND Journal.PID = " & PID & " AND Journal.InsuranceSystem IN(0," & 200701 & "," & 200801 & "," & 200901 & "," & 201001 & "," & 201101 & "," & 201201 & "," & 201301 & "," & 201401 & "," & 201501 & "," & 201601 & "," & 201701 & "," & 201801 & "," & 201901 & "," & 202001 & "," & 202101 & "," & 202201 & "," & 202301 & ")" & where_sql, True, Nothing))
        ' Because MAX is taken over all accepted InsuranceSystem values at once, a newly added
        ' value can replace the result whenever its TKassen ID is higher.
        If TKassenID > 0 Then
            rsTKassen = New ADODB.Recordset
            rsTKassen.Open("Select * From TKassen Where ID=" & TKassenID, UpgradeSupport.AdoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
            If Not rsTKassen.EOF Then
                If rsTKassen.Fields("SluttRegning").Value <> 0 Then
                    TDelOppgjor = 0
                Else
                    TDelOppgjor = BNum(rsTKassen.Fields("DelOppgjorNr").Value)
                End If
            Else
                TDelOppgjor = 0
            End If
            rsTKassen.Close()
        Else
            TDelOppgjor = 0
        End If

        Return TDelOppgjor
    End Function

    ''' <summary>
    ''' Same lookup with 202401 added to the InsuranceSystem IN list. The filter building and record
    ''' handling are unchanged.
    ''' </summary>
    Public Function SisteTDelRegningNummer24(ByVal PID As Integer, Optional ByVal RID As Integer = 0, Optional ByVal BID As Integer = 0, Optional ByVal RegnType As OpusNRefType08 = OpusNRefType08.Ingen, Optional ByVal Refusjon As OpusNRefusion = OpusNRefusion.Ref0) As Double
        ' Read the extra string:
        Dim where_sql As String = ""
        Dim rsTKassen As ADODB.Recordset
        Dim TKassenID As Long
        Dim TDelOppgjor As Long


        If RID > 0 Then
            where_sql = " AND RID = " & RID
        End If

        If BID > 0 Then
            where_sql += " AND BID = " & BID
        End If

        If RegnType > 0 Then
            where_sql += " AND Fordeling LIKE '" & RegnType & "'"
        End If

        If Refusjon > 0 Then
            where_sql += " AND Refusjon = " & Refusjon
        End If

        ' Read data:
        TKassenID = IkkeNullTall(modODBC.sqlGetNumber("SELECT MAX(TKassen.ID) FROM Journal LEFT JOIN TKassen ON Journal.TVRID = TKassen.ID  WHERE Journal.Kode IN (22400) AND Journal.PID = " & PID & " AND Journal.InsuranceSystem IN(0," & 200701 & "," & 200801 & "," & 200901 & "," & 201001 & "," & 201101 & "," & 201201 & "," & 201301 & "," & 201401 & "," & 201501 & "," & 201601 & "," & 201701 & "," & 201801 & "," & 201901 & "," & 202001 & "," & 202101 & "," & 202201 & "," & 202301 & "," & 202401 & ")" & where_sql, True, Nothing))
        ' If only journal rows without a linked TKassen record match, MAX gives no ID and this
        ' branch is skipped.
        If TKassenID > 0 Then
            rsTKassen = New ADODB.Recordset
            rsTKassen.Open("Select * From TKassen Where ID=" & TKassenID, UpgradeSupport.AdoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
            If Not rsTKassen.EOF Then
                If rsTKassen.Fields("SluttRegning").Value <> 0 Then
                    TDelOppgjor = 0
                Else
                    TDelOppgjor = BNum(rsTKassen.Fields("DelOppgjorNr").Value)
                End If
            Else
                TDelOppgjor = 0
            End If
            rsTKassen.Close()
        Else
            TDelOppgjor = 0
        End If

        Return TDelOppgjor
    End Function

    ''' <summary>
    ''' Same lookup with 202501 added to the InsuranceSystem IN list.
    ''' </summary>
    Public Function SisteTDelRegningNummer25(ByVal PID As Integer, Optional ByVal RID As Integer = 0, Optional ByVal BID As Integer = 0, Optional ByVal RegnType As OpusNRefType08 = OpusNRefType08.Ingen, Optional ByVal Refusjon As OpusNRefusion = OpusNRefusion.Ref0) As Double
        ' Read the extra string:
        Dim where_sql As String = ""
        Dim rsTKassen As ADODB.Recordset
        Dim TKassenID As Long
        Dim TDelOppgjor As Long


        If RID > 0 Then
            where_sql = " AND RID = " & RID
        End If

        If BID > 0 Then
            where_sql += " AND BID = " & BID
        End If

        If RegnType > 0 Then
            where_sql += " AND Fordeling LIKE '" & RegnType & "'"
        End If

        If Refusjon > 0 Then
            where_sql += " AND Refusjon = " & Refusjon
        End If

        ' Read data:
        TKassenID = IkkeNullTall(modODBC.sqlGetNumber("SELECT MAX(TKassen.ID) FROM Journal LEFT JOIN TKassen ON Journal.TVRID = TKassen.ID  WHERE Journal.Kode IN (22400) AND Journal.PID = " & PID & " AND Journal.InsuranceSystem IN(0," & 200701 & "," & 200801 & "," & 200901 & "," & 201001 & "," & 201101 & "," & 201201 & "," & 201301 & "," & 201401 & "," & 201501 & "," & 201601 & "," & 201701 & "," & 201801 & "," & 201901 & "," & 202001 & "," & 202101 & "," & 202201 & "," & 202301 & "," & 202401 & "," & 202501 & ")" & where_sql, True, Nothing))
        ' The selected row is the single highest ID. Earlier part settlements for the same PID
        ' never affect the result.
        If TKassenID > 0 Then
            rsTKassen = New ADODB.Recordset
            rsTKassen.Open("Select * From TKassen Where ID=" & TKassenID, UpgradeSupport.AdoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
            If Not rsTKassen.EOF Then
                If rsTKassen.Fields("SluttRegning").Value <> 0 Then
                    TDelOppgjor = 0
                Else
                    TDelOppgjor = BNum(rsTKassen.Fields("DelOppgjorNr").Value)
                End If
            Else
                TDelOppgjor = 0
            End If
            rsTKassen.Close()
        Else
            TDelOppgjor = 0
        End If

        Return TDelOppgjor
    End Function

    ''' <summary>
    ''' Latest variant, accepting 0 and every listed InsuranceSystem value up to 202601. Its
    ''' behaviour otherwise matches SisteTDelRegningNummer22.
    ''' </summary>
    Public Function SisteTDelRegningNummer26(ByVal PID As Integer, Optional ByVal RID As Integer = 0, Optional ByVal BID As Integer = 0, Optional ByVal RegnType As OpusNRefType08 = OpusNRefType08.Ingen, Optional ByVal Refusjon As OpusNRefusion = OpusNRefusion.Ref0) As Double
        ' Read the extra string:
        Dim where_sql As String = ""
        Dim rsTKassen As ADODB.Recordset
        Dim TKassenID As Long
        Dim TDelOppgjor As Long


        If RID > 0 Then
            where_sql = " AND RID = " & RID
        End If

        If BID > 0 Then
            where_sql += " AND BID = " & BID
        End If

        If RegnType > 0 Then
            where_sql += " AND Fordeling LIKE '" & RegnType & "'"
        End If

        If Refusjon > 0 Then
            where_sql += " AND Refusjon = " & Refusjon
        End If

        ' Read data:
        TKassenID = IkkeNullTall(modODBC.sqlGetNumber("SELECT MAX(TKassen.ID) FROM Journal LEFT JOIN TKassen ON Journal.TVRID = TKassen.ID  WHERE Journal.Kode IN (22400) AND Journal.PID = " & PID & " AND Journal.InsuranceSystem IN(0," & 200701 & "," & 200801 & "," & 200901 & "," & 201001 & "," & 201101 & "," & 201201 & "," & 201301 & "," & 201401 & "," & 201501 & "," & 201601 & "," & 201701 & "," & 201801 & "," & 201901 & "," & 202001 & "," & 202101 & "," & 202201 & "," & 202301 & "," & 202401 & "," & 202501 & "," & 202601 & ")" & where_sql, True, Nothing))
        ' Only a positive ID leads to a database read, so an empty result costs a single query.
        If TKassenID > 0 Then
            rsTKassen = New ADODB.Recordset
            rsTKassen.Open("Select * From TKassen Where ID=" & TKassenID, UpgradeSupport.AdoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
            If Not rsTKassen.EOF Then
                If rsTKassen.Fields("SluttRegning").Value <> 0 Then
                    TDelOppgjor = 0
                Else
                    TDelOppgjor = BNum(rsTKassen.Fields("DelOppgjorNr").Value)
                End If
            Else
                TDelOppgjor = 0
            End If
            rsTKassen.Close()
        Else
            TDelOppgjor = 0
        End If

        ' The Long result is widened to Double to match the declared return type shared by all
        ' variants.
        Return TDelOppgjor
    End Function

    ''' <summary>
    ''' Counts Journal rows with Kode 32001 for PID under the same optional filters. RegnType here
    ''' is of type OpusNRefType rather than OpusNRefType08, and no InsuranceSystem restriction is
    ''' applied.
    ''' </summary>
    Public Function AntallTDelOppgjorOverfort(ByVal PID As Integer, Optional ByVal RID As Integer = 0, Optional ByVal BID As Integer = 0, Optional ByVal RegnType As OpusNRefType = OpusNRefType.Ingen, Optional ByVal Refusjon As OpusNRefusion = OpusNRefusion.Ref0) As Double
        Dim where_sql As String = ""

        If RID > 0 Then
            where_sql = " AND RID = " & RID
        End If

        If BID > 0 Then
            where_sql += " AND BID = " & BID
        End If

        ' As above, the enum's numeric value is compared to Fordeling as quoted text without
        ' wildcards.
        If RegnType > 0 Then
            where_sql += " AND Fordeling LIKE '" & RegnType & "'"
        End If

        If Refusjon > 0 Then
            where_sql += " AND Refusjon = " & Refusjon
        End If

        ' With no join here, the filter columns are resolved against Journal alone. Example: PID =
        ' 12 and BID = 4 count rows where Kode is 32001, PID is 12 and BID is 4.
        Return IkkeNullTall(modODBC.sqlGetNumber("SELECT COUNT(*) FROM Journal WHERE Journal.Kode IN (32001) AND Journal.PID = " & PID & where_sql, True, Nothing))

    End Function

End Module
