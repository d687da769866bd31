' Looks up part-invoice figures for one PID in the Journal table, always limited to rows whose
' Kode is 22400. Every function builds the same optional filter string from RID, BID, RegnType and
' Refusjon. Each filter is added only when its value is above zero. Most variants then append a
' fixed InsuranceSystem condition, and that condition is the only thing that separates the
' numbered copies. The date functions return the latest Dato as a short date string,
' AntallTDelRegninger counts rows, and the number functions read DelOppgjorNr from TKassen through
' Journal.TVRID. No state is kept between calls.
Imports Microsoft.VisualBasic.Compatibility

Partial Public Module Norsk

#Region "Delregning"
    ''' <summary>
    ''' Returns the newest Dato among Journal rows with Kode 22400 for this PID, filtered by the
    ''' optional arguments and by InsuranceSystem 201801. The raw MAX value passes through
    ''' DataKonv.IkkeNull and is then formatted with VB6.Format's "Short Date". The text therefore
    ''' follows the current culture's short date pattern rather than a fixed layout.
    ''' </summary>
    Function DatoTSisteDelRegning18(ByVal PID As Integer, Optional ByVal RID As Integer = 0, Optional ByVal BID As Integer = 0, Optional ByVal RegnType As OpusNRefType15 = OpusNRefType15.Ingen, Optional ByVal Refusjon As OpusNRefusion = OpusNRefusion.Ref0) As String
        ' Starts empty so that, with every optional argument left at its default, the query
        ' filters only on Kode, PID and InsuranceSystem. Each clause begins with " AND" so it can
        ' be glued directly after the PID condition.
        Dim xSqlTilForbiRef As String = ""
        ' Zero or a negative RID leaves the RID filter out. For example, RID = 5 and BID = 0 give
        ' " AND RID = 5", and the fixed clause later extends this to " AND RID = 5 AND
        ' Journal.InsuranceSystem=201801".
        If RID > 0 Then
            xSqlTilForbiRef = xSqlTilForbiRef & " AND RID = " & RID
        End If
        If BID > 0 Then
            xSqlTilForbiRef = xSqlTilForbiRef & " AND BID = " & BID
        End If
        ' Concatenating the enum with & inserts its numeric value, so a RegnType of 2 yields " AND
        ' Fordeling LIKE '2'". With no wildcard in the pattern, LIKE behaves as an exact text
        ' match on Fordeling. A value of zero or below adds no clause.
        If RegnType > 0 Then
            xSqlTilForbiRef = xSqlTilForbiRef & " AND Fordeling LIKE '" & RegnType & "'"
        End If
        ' Refusjon is compared numerically, without quotes. Only values above zero restrict the
        ' query.
        If Refusjon > 0 Then
            xSqlTilForbiRef = xSqlTilForbiRef & " AND Refusjon = " & Refusjon
        End If

        ' Appended after the optional filters and always present, so this function never returns
        ' dates from rows with another InsuranceSystem value.
        xSqlTilForbiRef &= " AND Journal.InsuranceSystem=201801"
        ' The PID condition comes right before the filter string, which is why every filter clause
        ' must start with " AND". MAX picks the latest Dato across all matching rows.
        Return VB6.Format(DataKonv.IkkeNull(modODBC.sqlGet("SELECT MAX(Dato) FROM Journal WHERE Journal.Kode IN (22400) AND Journal.PID = " & PID & xSqlTilForbiRef, True, Nothing)), "Short Date")
    End Function
    ''' <summary>
    ''' Same query and formatting as DatoTSisteDelRegning18; the only difference is that rows are
    ''' limited to InsuranceSystem 201901.
    ''' </summary>
    Function DatoTSisteDelRegning19(ByVal PID As Integer, Optional ByVal RID As Integer = 0, Optional ByVal BID As Integer = 0, Optional ByVal RegnType As OpusNRefType15 = OpusNRefType15.Ingen, Optional ByVal Refusjon As OpusNRefusion = OpusNRefusion.Ref0) As String
        Dim xSqlTilForbiRef As String = ""
        If RID > 0 Then
            xSqlTilForbiRef = xSqlTilForbiRef & " AND RID = " & RID
        End If
        If BID > 0 Then
            xSqlTilForbiRef = xSqlTilForbiRef & " AND BID = " & BID
        End If
        If RegnType > 0 Then
            xSqlTilForbiRef = xSqlTilForbiRef & " AND Fordeling LIKE '" & RegnType & "'"
        End If
        If Refusjon > 0 Then
            xSqlTilForbiRef = xSqlTilForbiRef & " AND Refusjon = " & Refusjon
        End If
        ' This constant is the only line that differs from the neighbouring date functions, so
        ' changing filter logic means editing every copy.
        xSqlTilForbiRef &= " AND Journal.InsuranceSystem=201901"
        Return VB6.Format(DataKonv.IkkeNull(modODBC.sqlGet("SELECT MAX(Dato) FROM Journal WHERE Journal.Kode IN (22400) AND Journal.PID = " & PID & xSqlTilForbiRef, True, Nothing)), "Short Date")
    End Function
    ''' <summary>
    ''' Identical to the other date lookups except that the fixed InsuranceSystem condition is
    ''' 202001.
    ''' </summary>
    Function DatoTSisteDelRegning20(ByVal PID As Integer, Optional ByVal RID As Integer = 0, Optional ByVal BID As Integer = 0, Optional ByVal RegnType As OpusNRefType15 = OpusNRefType15.Ingen, Optional ByVal Refusjon As OpusNRefusion = OpusNRefusion.Ref0) As String
        Dim xSqlTilForbiRef As String = ""
        If RID > 0 Then
            xSqlTilForbiRef = xSqlTilForbiRef & " AND RID = " & RID
        End If
        If BID > 0 Then
            xSqlTilForbiRef = xSqlTilForbiRef & " AND BID = " & BID
        End If
        If RegnType > 0 Then
            xSqlTilForbiRef = xSqlTilForbiRef & " AND Fordeling LIKE '" & RegnType & "'"
        End If
        If Refusjon > 0 Then
            xSqlTilForbiRef = xSqlTilForbiRef & " AND Refusjon = " & Refusjon
        End If
        xSqlTilForbiRef &= " AND Journal.InsuranceSystem=202001"
        Return VB6.Format(DataKonv.IkkeNull(modODBC.sqlGet("SELECT MAX(Dato) FROM Journal WHERE Journal.Kode IN (22400) AND Journal.PID = " & PID & xSqlTilForbiRef, True, Nothing)), "Short Date")
    End Function
    ''' <summary>
    ''' Identical to the other date lookups except that the fixed InsuranceSystem condition is
    ''' 202101.
    ''' </summary>
    Function DatoTSisteDelRegning21(ByVal PID As Integer, Optional ByVal RID As Integer = 0, Optional ByVal BID As Integer = 0, Optional ByVal RegnType As OpusNRefType15 = OpusNRefType15.Ingen, Optional ByVal Refusjon As OpusNRefusion = OpusNRefusion.Ref0) As String
        Dim xSqlTilForbiRef As String = ""
        If RID > 0 Then
            xSqlTilForbiRef = xSqlTilForbiRef & " AND RID = " & RID
        End If
        If BID > 0 Then
            xSqlTilForbiRef = xSqlTilForbiRef & " AND BID = " & BID
        End If
        If RegnType > 0 Then
            xSqlTilForbiRef = xSqlTilForbiRef & " AND Fordeling LIKE '" & RegnType & "'"
        End If
        If Refusjon > 0 Then
            xSqlTilForbiRef = xSqlTilForbiRef & " AND Refusjon = " & Refusjon
        End If
        xSqlTilForbiRef &= " AND Journal.InsuranceSystem=202101"
        Return VB6.Format(DataKonv.IkkeNull(modODBC.sqlGet("SELECT MAX(Dato) FROM Journal WHERE Journal.Kode IN (22400) AND Journal.PID = " & PID & xSqlTilForbiRef, True, Nothing)), "Short Date")
    End Function
    ''' <summary>
    ''' Identical to the other date lookups except that the fixed InsuranceSystem condition is
    ''' 202201.
    ''' </summary>
    Function DatoTSisteDelRegning22(ByVal PID As Integer, Optional ByVal RID As Integer = 0, Optional ByVal BID As Integer = 0, Optional ByVal RegnType As OpusNRefType15 = OpusNRefType15.Ingen, Optional ByVal Refusjon As OpusNRefusion = OpusNRefusion.Ref0) As String
        Dim xSqlTilForbiRef As String = ""
        If RID > 0 Then
            xSqlTilForbiRef = xSqlTilForbiRef & " AND RID = " & RID
        End If
        If BID > 0 Then
            xSqlTilForbiRef = xSqlTilForbiRef & " AND BID = " & BID
        End If
        If RegnType > 0 Then
            xSqlTilForbiRef = xSqlTilForbiRef & " AND Fordeling LIKE '" & RegnType & "'"
        End If
        If Refusjon > 0 Then
            xSqlTilForbiRef = xSqlTilForbiRef & " AND Refusjon = " & Refusjon
        End If
        xSqlTilForbiRef &= " AND Journal.InsuranceSystem=202201"
        Return VB6.Format(DataKonv.IkkeNull(modODBC.sqlGet("SELECT MAX(Dato) FROM Journal WHERE Journal.Kode IN (22400) AND Journal.PID = " & PID & xSqlTilForbiRef, True, Nothing)), "Short Date")
    End Function
    ''' <summary>
    ''' Identical to the other date lookups except that the fixed InsuranceSystem condition is
    ''' 202301.
    ''' </summary>
    Function DatoTSisteDelRegning23(ByVal PID As Integer, Optional ByVal RID As Integer = 0, Optional ByVal BID As Integer = 0, Optional ByVal RegnType As OpusNRefType15 = OpusNRefType15.Ingen, Optional ByVal Refusjon As OpusNRefusion = OpusNRefusion.Ref0) As String
        Dim xSqlTilForbiRef As String = ""
        If RID > 0 Then
            xSqlTilForbiRef = xSqlTilForbiRef & " AND RID = " & RID
        End If
        If BID > 0 Then
            xSqlTilForbiRef = xSqlTilForbiRef & " AND BID = " & BID
        End If
        If RegnType > 0 Then
            xSqlTilForbiRef = xSqlTilForbiRef & " AND Fordeling LIKE '" & RegnType & "'"
        End If
        If Refusjon > 0 Then
            xSqlTilForbiRef = xSqlTilForbiRef & " AND Refusjon = " & Refusjon
        End If
        xSqlTilForbiRef &= " AND Journal.InsuranceSystem=202301"
        Return VB6.Format(DataKonv.IkkeNull(modODBC.sqlGet("SELECT MAX(Dato) FROM Journal WHERE Journal.Kode IN (22400) AND Journal.PID = " & PID & xSqlTilForbiRef, True, Nothing)), "Short Date")
    End Function
    ''' <summary>
    ''' Identical to the other date lookups except that the fixed InsuranceSystem condition is
    ''' 202401.
    ''' </summary>
    Function DatoTSisteDelRegning24(ByVal PID As Integer, Optional ByVal RID As Integer = 0, Optional ByVal BID As Integer = 0, Optional ByVal RegnType As OpusNRefType15 = OpusNRefType15.Ingen, Optional ByVal Refusjon As OpusNRefusion = OpusNRefusion.Ref0) As String
        Dim xSqlTilForbiRef As String = ""
        If RID > 0 Then
            xSqlTilForbiRef = xSqlTilForbiRef & " AND RID = " & RID
        End If
        If BID > 0 Then
            xSqlTilForbiRef = xSqlTilForbiRef & " AND BID = " & BID
        End If
        If RegnType > 0 Then
            xSqlTilForbiRef = xSqlTilForbiRef & " AND Fordeling LIKE '" & RegnType & "'"
        End If
        If Refusjon > 0 Then
            xSqlTilForbiRef = xSqlTilForbiRef & " AND Refusjon = " & Refusjon
        End If
        xSqlTilForbiRef &= " AND Journal.InsuranceSystem=202401"
        Return VB6.Format(DataKonv.IkkeNull(modODBC.sqlGet("SELECT MAX(Dato) FROM Journal WHERE Journal.Kode IN (22400) AND Journal.PID = " & PID & xSqlTilForbiRef, True, Nothing)), "Short Date")
    End Function
    ''' <summary>
    ''' Identical to the other date lookups except that the fixed InsuranceSystem condition is
    ''' 202501.
    ''' </summary>
    Function DatoTSisteDelRegning25(ByVal PID As Integer, Optional ByVal RID As Integer = 0, Optional ByVal BID As Integer = 0, Optional ByVal RegnType As OpusNRefType15 = OpusNRefType15.Ingen, Optional ByVal Refusjon As OpusNRefusion = OpusNRefusion.Ref0) As String
        Dim xSqlTilForbiRef As String = ""
        If RID > 0 Then
            xSqlTilForbiRef = xSqlTilForbiRef & " AND RID = " & RID
        End If
        If BID > 0 Then
            xSqlTilForbiRef = xSqlTilForbiRef & " AND BID = " & BID
        End If
        If RegnType > 0 Then
            xSqlTilForbiRef = xSqlTilForbiRef & " AND Fordeling LIKE '" & RegnType & "'"
        End If
        If Refusjon > 0 Then
            xSqlTilForbiRef = xSqlTilForbiRef & " AND Refusjon = " & Refusjon
        End If
        xSqlTilForbiRef &= " AND Journal.InsuranceSystem=202501"
        Return VB6.Format(DataKonv.IkkeNull(modODBC.sqlGet("SELECT MAX(Dato) FROM Journal WHERE Journal.Kode IN (22400) AND Journal.PID = " & PID & xSqlTilForbiRef, True, Nothing)), "Short Date")
    End Function
    ''' <summary>
    ''' Identical to the other date lookups except that the fixed InsuranceSystem condition is
    ''' 202601. It is the last of the dated variants in this region.
    ''' </summary>
    Function DatoTSisteDelRegning26(ByVal PID As Integer, Optional ByVal RID As Integer = 0, Optional ByVal BID As Integer = 0, Optional ByVal RegnType As OpusNRefType15 = OpusNRefType15.Ingen, Optional ByVal Refusjon As OpusNRefusion = OpusNRefusion.Ref0) As String
        Dim xSqlTilForbiRef As String = ""
        If RID > 0 Then
            xSqlTilForbiRef = xSqlTilForbiRef & " AND RID = " & RID
        End If
        If BID > 0 Then
            xSqlTilForbiRef = xSqlTilForbiRef & " AND BID = " & BID
        End If
        If RegnType > 0 Then
            xSqlTilForbiRef = xSqlTilForbiRef & " AND Fordeling LIKE '" & RegnType & "'"
        End If
        If Refusjon > 0 Then
            xSqlTilForbiRef = xSqlTilForbiRef & " AND Refusjon = " & Refusjon
        End If
        xSqlTilForbiRef &= " AND Journal.InsuranceSystem=202601"
        Return VB6.Format(DataKonv.IkkeNull(modODBC.sqlGet("SELECT MAX(Dato) FROM Journal WHERE Journal.Kode IN (22400) AND Journal.PID = " & PID & xSqlTilForbiRef, True, Nothing)), "Short Date")
    End Function
    ''' <summary>
    ''' Counts Journal rows with Kode 22400 for this PID under the same optional filters. Unlike the
    ''' date and number lookups, it adds no InsuranceSystem condition, so rows of every
    ''' InsuranceSystem value are counted together. RegnType here uses the OpusNRefType enum rather
    ''' than OpusNRefType15 or OpusNRefType08.
    ''' </summary>
    Function AntallTDelRegninger(ByVal PID As Integer, Optional ByVal RID As Integer = 0, Optional ByVal BID As Integer = 0, Optional ByVal RegnType As OpusNRefType = OpusNRefType.Ingen, Optional ByVal Refusjon As OpusNRefusion = OpusNRefusion.Ref0) As Double
        Dim AsAntallTDelRegninger As Double
        Dim xSqlTilForbiRef As String = ""
        If RID > 0 Then
            ' Assigns rather than appends, which gives the same result because the string is still
            ' empty at this point.
            xSqlTilForbiRef = " AND RID = " & RID
        End If
        If BID > 0 Then
            xSqlTilForbiRef = xSqlTilForbiRef & " AND BID = " & BID
        End If
        If RegnType > 0 Then
            xSqlTilForbiRef = xSqlTilForbiRef & " AND Fordeling LIKE '" & RegnType & "'"
        End If
        If Refusjon > 0 Then
            xSqlTilForbiRef = xSqlTilForbiRef & " AND Refusjon = " & Refusjon
        End If
        ' COUNT(*) returns a number even when no row matches, so with no matches the result is 0.
        ' The value passes through DataKonv.IkkeNullTall before being returned as a Double.
        AsAntallTDelRegninger = DataKonv.IkkeNullTall(modODBC.sqlGetNumber("SELECT COUNT(*) FROM Journal WHERE Journal.Kode IN (22400) AND Journal.PID = " & PID & xSqlTilForbiRef, True, Nothing))
        Return AsAntallTDelRegninger
    End Function
    ''' <summary>
    ''' Returns the highest TKassen.DelOppgjorNr linked to this PID's Kode 22400 rows, limited to
    ''' InsuranceSystem 0 or 200701.
    ''' </summary>
    Function SisteTDelRegningNummer(ByVal PID As Integer, Optional ByVal RID As Integer = 0, Optional ByVal BID As Integer = 0, Optional ByVal RegnType As OpusNRefType = OpusNRefType.Ingen, Optional ByVal Refusjon As OpusNRefusion = OpusNRefusion.Ref0) As Double
        'Henter nummeret til siste del regning. 
        Dim xSqlTilForbiRef As String = ""
        If RID > 0 Then
            xSqlTilForbiRef = " AND RID = " & RID
        End If
        If BID > 0 Then
            xSqlTilForbiRef = xSqlTilForbiRef & " AND BID = " & BID
        End If
        If RegnType > 0 Then
            xSqlTilForbiRef = xSqlTilForbiRef & " AND Fordeling LIKE '" & RegnType & "'"
        End If
        If Refusjon > 0 Then
            xSqlTilForbiRef = xSqlTilForbiRef & " AND Refusjon = " & Refusjon
        End If
        ' The parentheses keep the OR inside this clause. Without them, the OR would split the
        ' whole WHERE clause, and rows with InsuranceSystem 200701 would match regardless of PID
        ' and Kode.
        xSqlTilForbiRef &= " AND (Journal.InsuranceSystem = 0 or Journal.InsuranceSystem=200701)"

        ' The LEFT JOIN keeps Journal rows that have no TKassen match. Their DelOppgjorNr is NULL,
        ' and MAX ignores NULL values. If nothing matches, the NULL result goes through
        ' IkkeNullTall.
        Return DataKonv.IkkeNullTall(modODBC.sqlGetNumber("SELECT MAX(TKassen.DelOppgjorNr) FROM Journal LEFT JOIN TKassen ON Journal.TVRID = TKassen.ID  WHERE Journal.Kode IN (22400) AND Journal.PID = " & PID & xSqlTilForbiRef, True, Nothing))
    End Function
    ''' <summary>
    ''' Same lookup as SisteTDelRegningNummer, but it accepts an OpusNRefType08 and limits rows to
    ''' InsuranceSystem 200801 alone, so it does not see rows tagged 0 or 200701.
    ''' </summary>
    Function SisteTDelRegningNummer08(ByVal PID As Integer, Optional ByVal RID As Integer = 0, Optional ByVal BID As Integer = 0, Optional ByVal RegnType As OpusNRefType08 = OpusNRefType08.Ingen, Optional ByVal Refusjon As OpusNRefusion = OpusNRefusion.Ref0) As Double
        'Henter nummeret til siste del regning. 
        Dim xSqlTilForbiRef As String = ""
        If RID > 0 Then
            xSqlTilForbiRef = " AND RID = " & RID
        End If
        If BID > 0 Then
            xSqlTilForbiRef = xSqlTilForbiRef & " AND BID = " & BID
        End If
        If RegnType > 0 Then
            xSqlTilForbiRef = xSqlTilForbiRef & " AND Fordeling LIKE '" & RegnType & "'"
        End If
        If Refusjon > 0 Then
            xSqlTilForbiRef = xSqlTilForbiRef & " AND Refusjon = " & Refusjon
        End If
        xSqlTilForbiRef &= " AND Journal.InsuranceSystem=200801"
        Return DataKonv.IkkeNullTall(modODBC.sqlGetNumber("SELECT MAX(TKassen.DelOppgjorNr) FROM Journal LEFT JOIN TKassen ON Journal.TVRID = TKassen.ID  WHERE Journal.Kode IN (22400) AND Journal.PID = " & PID & xSqlTilForbiRef, True, Nothing))
    End Function
    ''' <summary>
    ''' Returns the DelOppgjorNr of the single TKassen row with the highest ID among matching
    ''' Journal rows, or 0 when there is no such row or that row has SluttRegning set. It reads the
    ''' row a second time instead of taking MAX(DelOppgjorNr). This ties the SluttRegning check and
    ''' the returned number to the same record.
    ''' </summary>
    Function SisteTDelRegningNummer09(ByVal PID As Integer, Optional ByVal RID As Integer = 0, Optional ByVal BID As Integer = 0, Optional ByVal RegnType As OpusNRefType08 = OpusNRefType08.Ingen, Optional ByVal Refusjon As OpusNRefusion = OpusNRefusion.Ref0) As Double
        Dim xSqlTilForbiRef As String = ""
        Dim RsTavle As ADODB.Recordset
        Dim asTKassenID As Long
        Dim xForbiRef As Long = 0

        If RID > 0 Then
            xSqlTilForbiRef = " AND RID = " & RID
        End If
        If BID > 0 Then
            xSqlTilForbiRef = xSqlTilForbiRef & " AND BID = " & BID
        End If
        If RegnType > 0 Then
            xSqlTilForbiRef = xSqlTilForbiRef & " AND Fordeling LIKE '" & RegnType & "'"
        End If
        If Refusjon > 0 Then
            xSqlTilForbiRef = xSqlTilForbiRef & " AND Refusjon = " & Refusjon
        End If
        'Sjekker om det fins DelRegning i dette kvartalet. TFORB.Ref til forrige konsultasjon
        asTKassenID = DataKonv.IkkeNullTall(modODBC.sqlGetNumber("SELECT MAX(TKassen.ID) FROM Journal LEFT JOIN TKassen ON Journal.TVRID = TKassen.ID  WHERE Journal.Kode IN (22400) AND Journal.PID = " & PID & " AND (Journal.InsuranceSystem = 0 or Journal.InsuranceSystem=200701 or Journal.InsuranceSystem=200801 or Journal.InsuranceSystem=200901)" & xSqlTilForbiRef, True, Nothing))

        ' The ID query accepts InsuranceSystem 0, 200701, 200801 and 200901 inside one
        ' parenthesised OR group, followed by the optional filters. A result of 0 or less means no
        ' linked TKassen row was found, and the function returns 0 without opening a recordset.
        If asTKassenID > 0 Then
            'et gammelt delregningsnummer
            RsTavle = New ADODB.Recordset
            ' The row is opened by the ID found above, keyset and optimistic, on the shared
            ' UpgradeSupport.AdoCon connection. The code only reads its fields and never updates
            ' them.
            RsTavle.Open("Select * From TKassen Where ID=" & asTKassenID, UpgradeSupport.AdoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
            If Not RsTavle.EOF Then
                ' A nonzero SluttRegning makes the function return 0, the same value as when
                ' nothing is found. Callers therefore cannot tell these two cases apart.
                If RsTavle.Fields("SluttRegning").Value <> 0 Then
                    xForbiRef = 0
                Else
                    ' BNum converts the field value before it is stored in the Long, so the result
                    ' is a whole number.
                    xForbiRef = BNum(RsTavle.Fields("DelOppgjorNr").Value)
                End If
            Else
                ' EOF can occur if the TKassen row disappears between the MAX query and this read.
                ' That case also yields 0.
                xForbiRef = 0
            End If
            ' Closed on every path that opened it, before the function returns.
            RsTavle.Close()
        Else
            xForbiRef = 0
        End If

        ' The Long is widened to the declared Double return type, so for example a DelOppgjorNr of
        ' 3 is returned as 3.0.
        Return xForbiRef
    End Function
    ''' <summary>
    ''' Same logic as SisteTDelRegningNummer09, with 201001 added to the InsuranceSystem values
    ''' searched for the highest TKassen.ID.
    ''' </summary>
    Function SisteTDelRegningNummer10(ByVal PID As Integer, Optional ByVal RID As Integer = 0, Optional ByVal BID As Integer = 0, Optional ByVal RegnType As OpusNRefType08 = OpusNRefType08.Ingen, Optional ByVal Refusjon As OpusNRefusion = OpusNRefusion.Ref0) As Double
        Dim xSqlTilForbiRef As String = ""
        Dim RsTavle As ADODB.Recordset
        Dim asTKassenID As Long
        Dim xForbiRef As Long = 0

        If RID > 0 Then
            xSqlTilForbiRef = " AND RID = " & RID
        End If
        If BID > 0 Then
            xSqlTilForbiRef = xSqlTilForbiRef & " AND BID = " & BID
        End If
        If RegnType > 0 Then
            xSqlTilForbiRef = xSqlTilForbiRef & " AND Fordeling LIKE '" & RegnType & "'"
        End If
        If Refusjon > 0 Then
            xSqlTilForbiRef = xSqlTilForbiRef & " AND Refusjon = " & Refusjon
        End If
        'Sjekker om det fins DelRegning i dette kvartalet. TFORB.Ref til forrige konsultasjon
        asTKassenID = DataKonv.IkkeNullTall(modODBC.sqlGetNumber("SELECT MAX(TKassen.ID) FROM Journal LEFT JOIN TKassen ON Journal.TVRID = TKassen.ID  WHERE Journal.Kode IN (22400) AND Journal.PID = " & PID & " AND (Journal.InsuranceSystem = 0 or Journal.InsuranceSystem=200701 or Journal.InsuranceSystem=200801 or Journal.InsuranceSystem=200901 or Journal.InsuranceSystem=201001)" & xSqlTilForbiRef, True, Nothing))
        ' Zero or below means no matching TKassen row was linked, which leads straight to a return
        ' value of 0.
        If asTKassenID > 0 Then
            'et gammelt delregningsnummer
            RsTavle = New ADODB.Recordset
            ' The lookup and read are the same as in the 09 variant: fetch by ID, then check
            ' SluttRegning before reading DelOppgjorNr.
            RsTavle.Open("Select * From TKassen Where ID=" & asTKassenID, UpgradeSupport.AdoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
            If Not RsTavle.EOF Then
                If RsTavle.Fields("SluttRegning").Value <> 0 Then
                    xForbiRef = 0
                Else
                    xForbiRef = BNum(RsTavle.Fields("DelOppgjorNr").Value)
                End If
            Else
                xForbiRef = 0
            End If
            RsTavle.Close()
        Else
            'et nytt delgregningsnummer
            xForbiRef = 0
        End If

        Return xForbiRef

    End Function
    ''' <summary>
    ''' Same logic as SisteTDelRegningNummer10, with 201101 also accepted. Each later variant's
    ''' InsuranceSystem list is a superset of the earlier one's.
    ''' </summary>
    Function SisteTDelRegningNummer11(ByVal PID As Integer, Optional ByVal RID As Integer = 0, Optional ByVal BID As Integer = 0, Optional ByVal RegnType As OpusNRefType08 = OpusNRefType08.Ingen, Optional ByVal Refusjon As OpusNRefusion = OpusNRefusion.Ref0) As Double
        Dim xSqlTilForbiRef As String = ""
        Dim RsTavle As ADODB.Recordset
        Dim asTKassenID As Long
        Dim xForbiRef As Long = 0

        If RID > 0 Then
            xSqlTilForbiRef = " AND RID = " & RID
        End If
        If BID > 0 Then
            xSqlTilForbiRef = xSqlTilForbiRef & " AND BID = " & BID
        End If
        If RegnType > 0 Then
            xSqlTilForbiRef = xSqlTilForbiRef & " AND Fordeling LIKE '" & RegnType & "'"
        End If
        If Refusjon > 0 Then
            xSqlTilForbiRef = xSqlTilForbiRef & " AND Refusjon = " & Refusjon
        End If
        'Sjekker om det fins DelRegning i dette kvartalet. TFORB.Ref til forrige konsultasjon
        asTKassenID = DataKonv.IkkeNullTall(modODBC.sqlGetNumber("SELECT MAX(TKassen.ID) FROM Journal LEFT JOIN TKassen ON Journal.TVRID = TKassen.ID  WHERE Journal.Kode IN (22400) AND Journal.PID = " & PID & " AND (Journal.InsuranceSystem = 0 or Journal.InsuranceSystem=200701 or Journal.InsuranceSystem=200801 or Journal.InsuranceSystem=200901 or Journal.InsuranceSystem=201001 or Journal.InsuranceSystem=201101)" & xSqlTilForbiRef, True, Nothing))
        ' Only the highest ID across all six accepted InsuranceSystem values is inspected, so an
        ' older open row is ignored if a newer one exists.
        If asTKassenID > 0 Then
            'et gammelt delregningsnummer
            RsTavle = New ADODB.Recordset
            ' The fetched row decides the result: SluttRegning set gives 0, otherwise DelOppgjorNr
            ' is converted through BNum.
            RsTavle.Open("Select * From TKassen Where ID=" & asTKassenID, UpgradeSupport.AdoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
            If Not RsTavle.EOF Then
                If RsTavle.Fields("SluttRegning").Value <> 0 Then
                    xForbiRef = 0
                Else
                    xForbiRef = BNum(RsTavle.Fields("DelOppgjorNr").Value)
                End If
            Else
                xForbiRef = 0
            End If
            RsTavle.Close()
        Else
            'et nytt delgregningsnummer
            xForbiRef = 0
        End If

        ' Returns 0 whenever no open TKassen row was found, otherwise the converted DelOppgjorNr
        ' as a Double.
        Return xForbiRef

    End Function
#End Region

End Module
