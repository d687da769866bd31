' Computes compensation amounts from journal rows. TVRHelpSumJTOT is the main path: it reads three
' filtered Journal queries for one PID and RID and sums fees into buckets by code and Fordeling.
' It then splits the ordinary total into price bands with TVRHelpFordel4, replaces the incoming
' karens figures through TVRTypeOfCalculation, and adds GetCompensationSum results for two limits.
' GetCompensationSumTVR2008 applies fixed 3000 and 15000 limits at 50 and 85 percent rates, and
' CalculateTotalHighCostAmount feeds it a running total built from a DataSet. TVRHelpSumJTOT
' writes the globals gdatSenasteSpecialare and glbSenasteSlutTVR, so anything that reads them
' depends on it having run first.
Partial Public Module Svensk

    ''' <summary>
    ''' Recomputes the incoming karens totals with SkapaIngaendeHKFakt and decides whether the new
    ''' pair replaces the caller's ByRef values. Returns True when processing may continue. Returns
    ''' False, the Boolean default reached through Exit Function, when the user cancels or enters a
    ''' wrong code; both ByRef totals are then left untouched. With intType 3 no dialog is shown and
    ''' the new values are always adopted.
    ''' </summary>
    Private Function TVRTypeOfCalculation(ByRef Total99N_InKarens As Double, ByRef Total99N_InKarens65 As Double, ByVal dblProtetikASBasTotal As Double, ByVal intType As Integer, ByVal Fordelning As OpusSVFordelning) As Boolean
        Dim Total99N_InKarensX As Double
        Dim Total99N_InKarens65X As Double
        Dim kollad As Boolean

        Svensk.SkapaIngaendeHKFakt(Total99N_InKarensX, Total99N_InKarens65X, intType, Fordelning)

        ' Exact Double equality: any rounding difference between the old and new calculation
        ' counts as a mismatch and leads on to the dialog below.
        If Total99N_InKarensX = Total99N_InKarens And Total99N_InKarens65X = Total99N_InKarens65 Then
            kollad = True
        ElseIf Total99N_InKarensX = Total99N_InKarens - dblProtetikASBasTotal And Total99N_InKarens65X = Total99N_InKarens65 Then
            kollad = True
        ElseIf intType <> 3 Then 'Beräkning av Age Shift får inte ske mot föregående helfaktura
            Dim retDlg As DialogResult

            'Frågan om man vill använda nya beräkningen av ingående karens eller använda den gamla.
            retDlg = UI.General.UserMessage.ShowWarningQuestionCancel("OPUS Dental har gjort om beräkningen för ingående karens för att underlätta vissa typer av delräkningar och sluträkningar." & vbCrLf & _
                "Opus Dental har funnit en differens mellan tidigare beräkning av" & vbCrLf & _
                "ingående karens och en omarbetad beräkning av ingående karens." & vbCrLf & _
                vbCrLf & "Tidigare beräkning ger en ingående karens på " & CStr(Total99N_InKarens) & ", och ingående 65+ på " & CStr(Total99N_InKarens65) & vbCrLf & _
                "Ny beräkning ger en ingående karens på " & CStr(Total99N_InKarensX) & ", och ingående 65+ på " & CStr(Total99N_InKarens65X) & vbCrLf & vbCrLf & _
                       "För att kunna gå vidare kontakta Opus Support för att få Dagens kod. Vill du välja ny beräkning?")

            Dim dblpasscode As Double
            ' The expected code is pubCID * 2 multiplied by today's OLE Automation date value. The
            ' round trip of Now through a short-date string drops the time of day, so the code
            ' stays fixed for the whole day. The prompt shows only pubCID * 2.
            dblpasscode = UpgradeSupport.pubCID * 2 * DateValue(Microsoft.VisualBasic.Compatibility.VB6.Format(Now, "Short Date")).ToOADate

            ' Yes and No both demand the code, but only Yes sets kollad. No with a valid code
            ' therefore keeps the old totals and still returns True. Cancel, or any other result,
            ' returns False.
            Select Case retDlg
                Case DialogResult.Yes
                    Dim ret As String
                    ret = InputBox(LoadResString(2486) & vbLf & vbLf & LoadResString(2487) & CStr(UpgradeSupport.pubCID * 2))

                    If ret.Length = 0 OrElse Not IsNumeric(ret) OrElse Convert.ToDouble(ret) <> dblpasscode Then
                        Exit Function
                    End If
                    kollad = True
                Case DialogResult.No
                    Dim ret As String
                    ret = InputBox(LoadResString(2486) & vbLf & vbLf & LoadResString(2487) & CStr(UpgradeSupport.pubCID * 2))

                    If ret.Length = 0 OrElse Not IsNumeric(ret) OrElse Convert.ToDouble(ret) <> dblpasscode Then
                        Exit Function
                    End If
                Case Else
                    Exit Function
            End Select

        End If

        ' kollad is True after either equality match or after a confirmed Yes; type 3 adopts the
        ' new values whatever kollad holds.
        If kollad = True Or intType = 3 Then
            'den nya beräkningen vill man använda
            Total99N_InKarens = Total99N_InKarensX
            Total99N_InKarens65 = Total99N_InKarens65X
        End If

        TVRTypeOfCalculation = True

    End Function

    ''' <summary>
    ''' Returns the part of karens that lies above CompLimit, given that ingKarens has already used
    ''' some of the room under it. A negative karens yields a credit floored at minus the amount by
    ''' which ingKarens exceeded the limit. Examples with CompLimit 3500: ingKarens 3000 and karens
    ''' 1000 give 500; ingKarens 5000 and karens -2000 give -1500.
    ''' </summary>
    Public Function GetCompensationSum(ByVal ingKarens As Double, ByVal karens As Double, ByVal CompLimit As Double) As Double
        'All amounts used must be positive
        If ingKarens < 0 Then ingKarens = 0

        Dim protKompNedre, KompProt As Double
        ' protKompNedre is how far ingKarens already exceeds the limit, floored at 0. KompProt is
        ' then ingKarens capped at CompLimit, that is the room under the limit that is already
        ' used.
        protKompNedre = ingKarens - CompLimit
        If protKompNedre < 0 Then protKompNedre = 0
        KompProt = ingKarens - protKompNedre

        Dim compProtPart, eg35 As Double
        Dim tot As Double = karens
        ' When the limit is not yet filled, compProtPart is the share of karens that fits under
        ' it, and that share is removed from tot. If karens would pull the used room below zero,
        ' only -KompProt is taken.
        If KompProt < CompLimit Then
            Dim tmpProtRest As Double = karens + KompProt - CompLimit
            If tmpProtRest > 0 Then
                compProtPart = karens - tmpProtRest
            ElseIf KompProt + karens < 0 Then
                compProtPart = KompProt * -1
            Else
                compProtPart = karens
            End If
            tot -= compProtPart
        End If

        If tot <> 0 Then
            ' protKompNedre cancels out, so eg35 equals tot; it stays 0 when tot is 0.
            eg35 = protKompNedre + tot - protKompNedre
        End If

        ' Floors a credit: with ingKarens 5000 and limit 3500 the result can go no lower than
        ' -1500.
        If protKompNedre * -1 > eg35 Then
            eg35 = protKompNedre * -1
        End If

        GetCompensationSum = eg35
    End Function

    ''' <summary>
    ''' Walks the Journal table in its row order, building a running base up to the row whose ID
    ''' equals recordID. That row's FKHon2 is then priced against the base with
    ''' GetCompensationSumTVR2008. Returns 0 when no row matches. Rows after the target are never
    ''' read, so the DataSet's row order decides which earlier rows count.
    ''' </summary>
    Public Function CalculateTotalHighCostAmount(ByVal _dsRecord As DataSet, ByVal recordID As Integer) As Decimal
        Dim dRowBefore As DataRow
        Dim dblFKCurrent As Decimal = 0.0
        Dim dblFKPrevious As Decimal = 0.0
        Dim kod As Integer = 0
        Dim dblResult As Decimal = 0.0

        For Each dRowBefore In _dsRecord.Tables("Journal").Rows
            If recordID = DataKonv.IkkeNullTall(dRowBefore.Item("ID")) Then
                ' dblFKCurrent holds only what earlier rows added; the target row itself is not
                ' added to the base.
                dblResult = GetCompensationSumTVR2008(CDbl(dblFKCurrent), CDbl(OPUS.General.Functions.NotDBNullDouble(dRowBefore.Item("FKHon2"))))
                Return dblResult
            Else
                kod = CInt(DataKonv.IkkeNullTall(dRowBefore("Kode")))
                Select Case kod
                    ' Code 1300 resets the running base, so only rows after the last such row
                    ' contribute. Code 1402 contributes RefHon instead of FKHon2.
                    Case 1300
                        dblFKCurrent = 0.0
                    Case 1402
                        dblFKCurrent += OPUS.General.Functions.NotDBNullDecimal(dRowBefore.Item("RefHon"))
                    Case Else
                        dblFKCurrent += OPUS.General.Functions.NotDBNullDecimal(dRowBefore.Item("FKHon2"))
                End Select
            End If
        Next

        Return dblResult
    End Function

    Public Function GetLowerCompensationLimit() As Double
        Return 3000
    End Function

    Public Function GetUpperCompensationLimit() As Double
        Return 15000
    End Function

    ''' <summary>
    ''' Given the room ingKarens has already used, splits karens into three parts: a part under the
    ''' lower limit that earns nothing, a part in the band up to the upper limit paid at 50 percent,
    ''' and the remainder paid at 85 percent. Example: ingKarens 2000 and karens 20000 give 1000
    ''' uncompensated, eg50 12000 and eg35 7000, so 6000 + 5950 = 11950.
    ''' </summary>
    Public Function GetCompensationSumTVR2008(ByVal ingKarens As Double, ByVal karens As Double) As Double
        Dim compLowerLimit As Double = GetLowerCompensationLimit()
        Dim compUpperLimit As Double = GetUpperCompensationLimit()

        Dim protKompNedre, protKompOvre, KompProt As Double
        Dim eg35, eg50, compProtPart As Double

        Dim tot As Double

        'All amounts used must be positive, which they sometimes are not. Convert them to positive amounts to break the subtraction chain
        If ingKarens < 0 Then ingKarens = 0

        ' protKompNedre is the excess of ingKarens over 3000, and KompProt works out as ingKarens
        ' capped at 3000; for example 4000 gives 1000 and 3000.
        protKompNedre = ingKarens - compLowerLimit
        If protKompNedre < 0 Then protKompNedre = 0
        protKompOvre = ingKarens - compUpperLimit - protKompNedre
        If protKompOvre < 0 Then protKompOvre = 0
        KompProt = ingKarens - protKompOvre - protKompNedre

        'Calculate credit from the net of the previous bills karens part
        tot = karens
        If karens >= 0 Then
            ' The room left under the lower limit is consumed first; that slice earns nothing and
            ' is only subtracted from tot.
            If KompProt < compLowerLimit Then
                Dim tmpProtRest As Double = karens + KompProt - compLowerLimit
                If tmpProtRest > 0 Then
                    compProtPart = karens - tmpProtRest
                Else
                    compProtPart = karens
                End If
                tot -= compProtPart
            End If

            ' The next slice, at most the 12000 width of the band between the limits, goes to
            ' eg50.
            If protKompOvre < compUpperLimit - compLowerLimit Then
                Dim tmpProtRest As Double = tot + protKompOvre - (compUpperLimit - compLowerLimit)
                If tmpProtRest > 0 Then
                    eg50 = tot - tmpProtRest
                Else
                    eg50 = tot
                End If
                tot -= eg50
            End If

            ' Whatever remains above the band becomes eg35.
            If tot <> 0 Then
                eg35 = tot
            End If

            'Check for Age Shift
            If protKompNedre * -1 > eg35 Then
                eg35 = protKompNedre * -1
            End If
        Else
            'Karensen is negativt
            'Siffran skall vara en credit så om det finns något utrymme på karensen
            'använder man det. Om inte är utrymmet bortkastat.

            'Calculate credit from the current bill by removing the current bill's karens
            If protKompNedre > 0 Then
                ' Each step takes at most the size of its bucket as a credit, in the order eg35,
                ' eg50, compProtPart, and the later steps stop once tot reaches 0. Example:
                ' ingKarens 4000 and karens -1500 give eg35 -1000 and compProtPart -500, so the
                ' result is -850.
                If protKompNedre < tot * -1 Then
                    eg35 = protKompNedre * -1
                Else
                    eg35 = tot
                End If

                tot -= eg35
            End If

            'Calculate credit from the current bill by removing the current bill's "karens protetik"
            If protKompOvre > 0 And tot < 0 Then
                If protKompOvre < tot * -1 Then
                    eg50 = protKompOvre * -1
                Else
                    eg50 = tot
                End If

                tot -= eg50
            End If

            'Calculate credit from the net of the currents bill's karens "kompletterande protetik"
            If KompProt > 0 And tot < 0 Then
                If KompProt < tot * -1 Then
                    compProtPart = KompProt * -1
                Else
                    compProtPart = tot
                End If

                tot -= compProtPart
            End If
        End If

        '0,5 från gräns till karensgräns
        Return Math.Round(eg50 * 0.5 + eg35 * 0.85, 2)

    End Function

    Public Function GetCompensationSumTVR2008(ByVal ingKarens As Double, ByVal karens As Double, ByVal ATBUsageAmount As Double) As Double
        ' Reduces karens by ATBUsageAmount first; for example karens 5000 with 1000 already used
        ' prices 4000.
        Return GetCompensationSumTVR2008(ingKarens, karens - ATBUsageAmount)
    End Function

    'Används bara av Svensk
    Public Function TVRHelpSumJTOT(ByRef dblFKErs As Double, ByVal PID As Integer, ByVal RID As Integer, ByVal SQL1 As String, ByVal SQL2 As String, ByVal SQL3 As String, ByVal jStatus As String, Optional ByRef dblUppArKarens As Double = 0, Optional ByRef dblUppArKarens65 As Double = 0) As Boolean
        '-----------------------------------------------
        'Get Data 

        Dim jRsSumJ As ADODB.Recordset
        ' Sums the journal rows of one PID and RID, from GlbPasBehStartLinjeId on and with status
        ' jStatus. The compensation amount comes back through dblFKErs, and the carried karens
        ' totals through dblUppArKarens and dblUppArKarens65. Three recordsets are read in turn
        ' through the single jRsSumJ object, each closed before the next Open.
        Dim strSQLsumJ As String
        Dim varMyRes, varTVR, varKarens, varEvilTVR, VarSpec, varEvilKarens As Object
        Dim jtot98N, dFK2, dFK3, dP1, dP2, dP3, dInsatta, dFKErs As Double
        Dim jtot99N_RE, dJTOT99N_AS, dJTOT99N, dJTOT98N_Delsum, dJTOT98N_RE, dJTOT98NKorDelsum, dJTOT98NKorPer50, dJTOT98NPPLab, dJTOT98NBI As Double
        Dim dJTOT98N_Jus, dJTOT99N_InHK, dJTOT99N_Utred, dJTOT98NKeP, dJTOT98NKaP, dJTOT98NKaP65, dJTOT98NSpec, dJTOT98NKorPer99, dJTOT98NPPLab99 As Double
        Dim jEg65LimitReached As Boolean

        Dim kdiff As Double = 0
        Dim SumOverHok As Double = 0

        ' Status D is queried as U. Doubling single quotes keeps jStatus inside the quoted SQL
        ' literal.
        If jStatus = "D" Then jStatus = "U"
        jStatus = Replace(jStatus, "'", "''")

        jRsSumJ = New ADODB.Recordset


        ' Only the 65 output is reset here; dblUppArKarens is assigned at the end.
        dblUppArKarens65 = 0
        '-----------------------------------------------------------
        'Hämtar sista datum för special/kaffea. Lagras i global variabeln gdatSenasteSpecialare.

        If GlbPasBehStartLinjeId <> 0 Then

            Dim datTemp As Object
            ' With a start line set, the latest code 32000 date seeds both date globals; otherwise
            ' both fall back to the OLE Automation zero date.
            datTemp = DataKonv.IkkeNullDato(modODBC.sqlGet("Select max(Dato) from journal where PID=" & PID & " And RID=" & RID & " And KODE = " & 32000, True, Nothing))
            If datTemp > CDate(System.DateTime.MinValue) Then
                gdatSenasteSpecialare = CDate(datTemp)
            Else
                gdatSenasteSpecialare = CDate(System.DateTime.FromOADate(0))
            End If
            glbSenasteSlutTVR = gdatSenasteSpecialare
        Else
            gdatSenasteSpecialare = CDate(System.DateTime.FromOADate(0))
            glbSenasteSlutTVR = CDate(System.DateTime.FromOADate(0))
        End If

        ' First pass reads the summary code rows. They are ordered by Dato, so
        ' gdatSenasteSpecialare ends at the date of the last row that sets it.
        strSQLsumJ = "Select CodeX, Fordeling, Kode,TVRID,Dato,RefHon,Hon, ForhojdErs" & " " & "From Journal Where PID=" & PID & " And RID=" & RID & " And (Kode=" & 32001 & " or Kode=" & 1200 & " or Kode=" & 1500 & " Or Kode=1100 or Kode = 1000 Or Kode = " & 1400 & " OR Kode = " & 1401 & ")" & " " & "And Skjult=0 And ID>=" & GlbPasBehStartLinjeId & " AND (InsuranceSystem IS NULL or InsuranceSystem <> 200807) " & _
        " And Status='" & jStatus & "' Order by Dato"

        jRsSumJ.Open(strSQLsumJ, UpgradeSupport.AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)

        Do While Not jRsSumJ.EOF
            varMyRes = jRsSumJ.Fields("Kode").Value
            Select Case varMyRes

                Case 32001 'TVR
                    ' Fetches varTVR, varEvilTVR and VarSpec for the TVRID; only varTVR is summed
                    ' below.
                    TVRHentFraFKasse(CInt(jRsSumJ.Fields("TVRID").Value), varTVR, varEvilTVR, VarSpec)

                    'Ta förhöjd ersättning med takst 85
                    dJTOT98N_Delsum = dJTOT98N_Delsum + DataKonv.IkkeNullTall(varTVR)

                    'Debet 31 oförhöjd ersättning med takst 85
                    If ((DataKonv.IkkeNull(jRsSumJ.Fields("Fordeling").Value) = "N" And DataKonv.IkkeNullBool(jRsSumJ.Fields("ForhojdErs").Value) = False)) _
                    Or DataKonv.IkkeNull(jRsSumJ.Fields("Fordeling").Value) = "Ä" Then
                        ' Karens is fetched only for Fordeling N without ForhojdErs, or for Ä.
                        ' jtot99N_RE goes to the AS total, while the karens goes to Utred for Ä
                        ' and to InHK for N.
                        TVRHentKarensFraFKasse(CInt(jRsSumJ.Fields("TVRID").Value), varKarens, varEvilKarens, jtot99N_RE)
                        dJTOT99N_AS = dJTOT99N_AS + jtot99N_RE
                        If DataKonv.IkkeNull(jRsSumJ.Fields("Fordeling").Value) = "Ä" Then
                            dJTOT99N_Utred = dJTOT99N_Utred + DataKonv.IkkeNullTall(varEvilKarens)
                        Else
                            dJTOT99N_InHK = dJTOT99N_InHK + DataKonv.IkkeNullTall(varKarens)
                        End If
                    Else

                        varEvilKarens = 0
                        varKarens = 0
                    End If

                    gdatSenasteSpecialare = CDate(jRsSumJ.Fields("Dato").Value)

                Case 32000

                    ' Code 32000 moves both date globals.
                    gdatSenasteSpecialare = CDate(jRsSumJ.Fields("Dato").Value)
                    glbSenasteSlutTVR = gdatSenasteSpecialare

                Case 1200 'Ev påslag med fabrikat

                    'Ta förhöjd ersättning med takst 85
                    dJTOT98N_Delsum = dJTOT98N_Delsum + DataKonv.IkkeNullTall(jRsSumJ.Fields("RefHon").Value)

                    gdatSenasteSpecialare = CDate(jRsSumJ.Fields("Dato").Value)

                Case 1500 'Ev påslag med alla
                    ' Same Ä-versus-other split as for the TVR karens, but using RefHon.
                    If DataKonv.IkkeNull(jRsSumJ.Fields("Fordeling").Value) = "Ä" Then
                        dJTOT99N_Utred = dJTOT99N_Utred + DataKonv.IkkeNullTall(jRsSumJ.Fields("RefHon").Value)
                    Else
                        dJTOT99N_InHK = dJTOT99N_InHK + DataKonv.IkkeNullTall(jRsSumJ.Fields("RefHon").Value)
                    End If
                    gdatSenasteSpecialare = CDate(jRsSumJ.Fields("Dato").Value)

                Case 1100

                    dJTOT98N_RE = dJTOT98N_RE + DataKonv.IkkeNullTall(jRsSumJ.Fields("RefHon").Value)

                    gdatSenasteSpecialare = CDate(jRsSumJ.Fields("Dato").Value)

                Case 1000 'Pseudoraden för diagnoskostnader

                    ' Unlike the other codes, 1000 does not move gdatSenasteSpecialare.
                    dJTOT98NBI = dJTOT98NBI + DataKonv.IkkeNullTall(jRsSumJ.Fields("Hon").Value)

                Case 1400

                    dJTOT99N_InHK = dJTOT99N_InHK + DataKonv.IkkeNullTall(jRsSumJ.Fields("RefHon").Value)

                    gdatSenasteSpecialare = CDate(jRsSumJ.Fields("Dato").Value)

                Case 1401

                    dJTOT99N_Utred = dJTOT99N_Utred + DataKonv.IkkeNullTall(jRsSumJ.Fields("RefHon").Value)

                    gdatSenasteSpecialare = CDate(jRsSumJ.Fields("Dato").Value)

            End Select

            jRsSumJ.MoveNext()

        Loop


        jRsSumJ.Close()

        ' Second pass: fee rows with codes 24000 to 29999, no TVRID and TVR99 = 0, summed by
        ' Fordeling.
        strSQLsumJ = "Select Kode, CodeX, Hon,fordeling,Debitering, TakstID, Dato, FkHon2" & " " & "From Journal Where PID=" & PID & " And RID=" & RID & " And (Fordeling='N' or Fordeling='Ä' or Fordeling='F' or Fordeling = 'P' or Fordeling = 'B') And TVRID Is Null And Kode Between 24000 And 29999 " & "And Skjult=0 And ID>=" & GlbPasBehStartLinjeId & " And TVR99=0 AND InsuranceSystem <> 200807" & _
        " And Status='" & jStatus & "'"


        jRsSumJ.Open(strSQLsumJ, UpgradeSupport.AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)

        Do While Not jRsSumJ.EOF

            jtot98N = DataKonv.IkkeNullTall(jRsSumJ.Fields("Hon").Value)

            Select Case jRsSumJ.Fields("Fordeling").Value

                Case "N"
                    'Debet 31

                    Select Case DataKonv.IkkeNull(jRsSumJ.Fields("Debitering").Value)
                        Case "M", "G"
                            'Extramaterial and laboratory az does not recide in total and in compensationable amount
                        Case Else
                            dJTOT99N = dJTOT99N + jtot98N
                    End Select

                Case "Ä"
                    'Debet 31
                    'Akuttandvård
                    Select Case DataKonv.IkkeNull(jRsSumJ.Fields("Debitering").Value)
                        Case "M", "G"
                            'Extramaterial and laboratory az does not recide in total and in compensationable amount
                        Case Else
                            dJTOT99N = dJTOT99N + jtot98N
                    End Select

                Case "F"
                    dJTOT98NKorDelsum = dJTOT98NKorDelsum + jtot98N

                Case "P"
                    dJTOT98NKorPer50 = dJTOT98NKorPer50 + jtot98N

                Case "B"
                    dJTOT98NPPLab = dJTOT98NPPLab + jtot98N

            End Select

            jRsSumJ.MoveNext()

        Loop


        jRsSumJ.Close()


        ' Third pass: the same fee range but with TVR99 <> 0. Here N and Ä rows are priced one at
        ' a time through TVRBasProtProt65.
        strSQLsumJ = "Select Kode, OrgKode, CodeX, Hon,fordeling,FKHon,FKHon2,ForhojdErs,TakstID,Dato" & " " & "From Journal Where PID=" & PID & " And RID=" & RID & " And Fordeling in ('N','Ä', 'F','P','B') And TVRID Is Null And Kode Between 24000 And 29999 " & _
        "And Skjult=0 And ID>=" & GlbPasBehStartLinjeId & " And TVR99 <> 0 AND InsuranceSystem <> 200807" & _
        " And Status='" & jStatus & "'"

        jRsSumJ.Open(strSQLsumJ, UpgradeSupport.AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)


        Do While Not jRsSumJ.EOF
            jtot98N = DataKonv.IkkeNullTall(jRsSumJ.Fields("Hon").Value)

            Select Case jRsSumJ.Fields("Fordeling").Value
                Case "N"
                    'Debet 31
                    dJTOT98N_Jus = dJTOT98N_Jus + DataKonv.IkkeNullTall(jRsSumJ.Fields("Hon").Value)

                    ' kdiff, SumOverHok and dInsatta are read right after this call and added into
                    ' the totals. The same jEg65LimitReached variable is passed for every row.
                    TVRBasProtProt65(objPas.PasFDato, jRsSumJ.Fields("Hon").Value, jRsSumJ.Fields("FKHon").Value, jRsSumJ.Fields("FKHon2").Value, jRsSumJ.Fields("ForhojdErs").Value, jRsSumJ.Fields("TakstID").Value, _
                                      True, kdiff, SumOverHok, dInsatta, jRsSumJ.Fields("Dato").Value, jRsSumJ.Fields("Fordeling").Value, DataKonv.IkkeNullTall(jRsSumJ.Fields("Kode").Value), _
                                    DataKonv.IkkeNullTall(jRsSumJ.Fields("CodeX").Value), DataKonv.IkkeNullTall(jRsSumJ.Fields("OrgKode").Value), jEg65LimitReached)

                    dJTOT98NKeP = dJTOT98NKeP + kdiff

                    dJTOT98NKaP = dJTOT98NKaP + SumOverHok

                Case "Ä"
                    'Debet 31

                    dJTOT98N_Jus = dJTOT98N_Jus + DataKonv.IkkeNullTall(jRsSumJ.Fields("Hon").Value)

                    TVRBasProtProt65(objPas.PasFDato, jRsSumJ.Fields("Hon").Value, jRsSumJ.Fields("FKHon").Value, jRsSumJ.Fields("FKHon2").Value, jRsSumJ.Fields("ForhojdErs").Value, jRsSumJ.Fields("TakstID").Value, _
                        True, kdiff, SumOverHok, dInsatta, jRsSumJ.Fields("Dato").Value, jRsSumJ.Fields("Fordeling").Value, DataKonv.IkkeNullTall(jRsSumJ.Fields("Kode").Value), _
                        DataKonv.IkkeNullTall(jRsSumJ.Fields("CodeX").Value), DataKonv.IkkeNullTall(jRsSumJ.Fields("OrgKode").Value), jEg65LimitReached)


                    dJTOT98NKeP = dJTOT98NKeP + kdiff

                    dJTOT98NKaP = dJTOT98NKaP + SumOverHok
                    ' Only Ä rows add dInsatta to the 65 total.
                    dJTOT98NKaP65 = dJTOT98NKaP65 + dInsatta

                Case "F"
                    dJTOT98NSpec = dJTOT98NSpec + jtot98N

                Case "P"
                    dJTOT98NKorPer99 = dJTOT98NKorPer99 + jtot98N


                Case "B"
                    dJTOT98NPPLab99 = dJTOT98NPPLab99 + jtot98N

            End Select

            jRsSumJ.MoveNext()

        Loop

        ' The parentheses pass copies of the three totals. dJTOT98N_RE and dJTOT98N_Delsum form
        ' the already-used base, and dJTOT99N is placed on top of it; dFK2 and dFK3 feed dFKErs.
        TVRHelpFordel4((dJTOT99N), (dJTOT98N_RE), (dJTOT98N_Delsum), dP1, dP2, dP3, dFK2, dFK3)

        TVRHelpHentBetalingJTOT()

        ' Format Fixed rounds to two decimals as text, and CDbl turns the text back into a Double.
        dFKErs = CDbl(Microsoft.VisualBasic.Compatibility.VB6.Format(dFK2 + dFK3 + dJTOT98NKorDelsum, "Fixed"))

        ' With intType 3 no dialog appears, so InHK and Utred are replaced by the
        ' SkapaIngaendeHKFakt values before they are used below. dJTOT99N_AS serves as the
        ' protetik base.
        TVRHelpSumJTOT = TVRTypeOfCalculation(dJTOT99N_InHK, dJTOT99N_Utred, dJTOT99N_AS, 3, OpusSVFordelning.Normal)
        If TVRHelpSumJTOT Then
            ' Uses two separate limits: InHK against KaP with 3500, and Utred against KaP65 with
            ' 7700. KeP and Spec are added in full.
            Dim dTmp As Double = GetCompensationSum(dJTOT99N_InHK, dJTOT98NKaP, 3500) + dJTOT98NKeP + GetCompensationSum(dJTOT99N_Utred, dJTOT98NKaP65, 7700)
            dFKErs += dTmp + dJTOT98NSpec
        End If

        'DEBITERA MED INGAENDE KARENS
        dblUppArKarens = dJTOT99N_InHK + dJTOT98NKaP
        ' The carried-over karens is the incoming amount plus what this bill added.
        dblUppArKarens65 = dJTOT99N_Utred + dJTOT98NKaP65

        ' Overwrites the earlier result, so the caller sees True whatever TVRTypeOfCalculation
        ' returned.
        TVRHelpSumJTOT = True

        dblFKErs = dFKErs

        ' Closes the third recordset; the first two were closed after their loops.
        jRsSumJ.Close()

        jRsSumJ = Nothing

    End Function

    ''' <summary>
    ''' Splits dJTOT98N, which sits on top of the used base dJTOT98N_InHK + dJTOT98N_Delsum, across
    ''' three bands. Up to 1300 goes entirely to dP1; 1300 to 13500 is split 65/35 into dP2 and
    ''' dFK2; above 13500 is split 30/70 into dP3 and dFK3. Example: base 1000 and amount 5000 give
    ''' dP1 300, dP2 3055 and dFK2 1645, with nothing above 13500.
    ''' </summary>
    Public Sub TVRHelpFordel4(ByVal dJTOT98N As Double, ByVal dJTOT98N_InHK As Double, ByVal dJTOT98N_Delsum As Double, ByRef dP1 As Double, ByRef dP2 As Double, ByRef dP3 As Double, ByRef dFK2 As Double, ByRef dFK3 As Double)

        Dim amountUsedForTruncation4 As Double = dJTOT98N_Delsum + dJTOT98N_InHK
        Dim totalAmount As Double = amountUsedForTruncation4 + dJTOT98N

        Dim p2Diff As Double = TVRHelpGetSum(amountUsedForTruncation4, totalAmount, 0, 1300)
        Dim p3Diff As Double = TVRHelpGetSum(amountUsedForTruncation4, totalAmount, 1300, 13500)
        Dim p4Diff As Double = TVRHelpGetSum(amountUsedForTruncation4, totalAmount, 13500, 100000000)

        dP1 = p2Diff
        dP2 = p3Diff * 0.65
        dFK2 = p3Diff * 0.35

        dP3 = p4Diff * 0.3
        dFK3 = p4Diff * 0.7

    End Sub

    ''' <summary>
    ''' Returns the length of the overlap between dLowerHon..dUpperHon and the band
    ''' dLowerArea..dUpperArea. It clamps both ends into the band and subtracts. Example: 1000 to
    ''' 6000 in band 1300 to 13500 clamps to 1300 and 6000, giving 4700. A range wholly below or
    ''' wholly above the band gives 0.
    ''' </summary>
    Private Function TVRHelpGetSum(ByVal dLowerHon As Double, ByVal dUpperHon As Double, ByVal dLowerArea As Double, Optional ByVal dUpperArea As Double = 0) As Double
        Dim kalkHon As Double
        If dLowerHon > dLowerArea And dLowerHon < dUpperArea Then
            kalkHon = dLowerHon
        ElseIf dLowerHon <= dLowerArea Then
            kalkHon = dLowerArea
        ElseIf dLowerHon >= dUpperArea Then
            kalkHon = dUpperArea 'Här skulle man kunna komma att räkna med jtot97N..
        End If

        Dim kalkHon2 As Double
        If dUpperHon > dLowerArea And dUpperHon < dUpperArea Then
            kalkHon2 = dUpperHon
        ElseIf dUpperHon <= dLowerArea Then
            kalkHon2 = dLowerArea
        ElseIf dUpperHon >= dUpperArea Then
            kalkHon2 = dUpperArea 'Här skulle man kunna komma att räkna med jtot97N..
        End If

        TVRHelpGetSum = kalkHon2 - kalkHon
    End Function


    ''' <summary>
    ''' Linear scan that returns True if any item equals lID. It reads the whole collection even
    ''' after a match and returns False for an empty one. For Each converts each item to Integer.
    ''' </summary>
    Private Function TVRHelpInCollection(ByVal lID As Integer, ByVal colExclude As Collection) As Boolean

        Dim retval As Boolean = False

        For Each i As Integer In colExclude
            If lID = i Then
                retval = True
            End If
        Next

        Return retval

    End Function

End Module
