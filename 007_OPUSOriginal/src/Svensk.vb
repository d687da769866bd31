' Works out compensation amounts for one patient's journal from carence, income and band totals.
' TVRHelpSumJTOT reads three sets of journal rows in turn and adds their amounts into running
' totals. It then splits the income across fixed bands with TVRHelpFordel4, reconciles the
' incoming carence through TVRTypeOfCalculation, and combines the results with GetCompensationSum
' into one reimbursement figure. GetCompensationSumTVR2008 is a separate banded calculation
' between the lower and upper limits, and CalculateTotalHighCostAmount applies it to one record.
' Module fields hold the starting journal ID and the latest dates found, and TVRHelpSumJTOT reads
' the ID before its queries and rewrites the dates.
Option Strict Off
Option Explicit On

Imports OPUS.UI.General
Imports OPUS.[Global]

Partial Public Module Svensk

    ''' <summary>
    ''' Lowest journal ID included by every query in TVRHelpSumJTOT; when nonzero it also makes that
    ''' method seed the latest dates from the newest Kode 32000 row.
    ''' </summary>
    Public GlbPasBehStartLinjeId As Integer
    ''' <summary>
    ''' Set by TVRHelpSumJTOT to the date of the last journal row it processed that moves the date,
    ''' or to the OLE Automation zero date when none is found.
    ''' </summary>
    Public gdatSenasteSpecialare As Date
    ''' <summary>
    ''' Changed only by Kode 32000 rows, or reset together with gdatSenasteSpecialare at the start
    ''' of TVRHelpSumJTOT.
    ''' </summary>
    Public glbSenasteSlutTVR As Date
    ''' <summary>
    ''' The parameters of TVRTypeOfCalculation have these same names and hide these fields inside
    ''' that method, so its writes go to its ByRef arguments and not here.
    ''' </summary>
    Public Total99N_InKarens As Double
    Public Total99N_InKarens65 As Double

#Region "TVR99 help functions"

    ''' <summary>
    ''' Returns how much of karens lies above CompLimit once the incoming carence ingKarens is
    ''' counted first. Example with ingKarens 2000, karens 3000 and CompLimit 3500: the overflow is
    ''' 0, ovr is 1500, temp is 1500, and 1500 is returned. The result is never below minus the part
    ''' of ingKarens above the limit, so with ingKarens at or under the limit the result is never
    ''' negative.
    ''' </summary>
    Public Function GetCompensationSum(ByVal ingKarens As Double, ByVal karens As Double, ByVal CompLimit As Double) As Double

        If ingKarens < 0 Then ingKarens = 0

        ' Part of the incoming carence already above the limit, clamped at zero; resterandeBeloeb
        ' is the part at or under it.
        Dim overByggBeloeb As Double = ingKarens - CompLimit
        If overByggBeloeb < 0 Then overByggBeloeb = 0
        Dim resterandeBeloeb As Double = ingKarens - overByggBeloeb

        Dim EffektivKarens As Double = karens
        Dim temp As Double 'Lagring för att minska effektiv karens, ej lik ers TVR
        ' Only when the incoming amount leaves room under the limit is karens reduced by the part
        ' that fills that room.
        If resterandeBeloeb < CompLimit Then
            Dim ovr As Double = karens + resterandeBeloeb - CompLimit
            If ovr > 0 Then
                temp = karens - ovr
            Else
                ' If a negative karens cancels more than the remaining incoming amount, only the
                ' remaining amount is removed, so EffektivKarens becomes karens plus
                ' resterandeBeloeb.
                If resterandeBeloeb + karens < 0 Then
                    temp = resterandeBeloeb * -1 'samma behandling som resterande
                Else
                    ' karens fits wholly under the limit, so EffektivKarens ends at zero and the
                    ' result stays zero.
                    temp = karens
                End If
            End If
            EffektivKarens = EffektivKarens - temp
        End If

        'Mellan
        Dim effektivOverByggBeloeb As Double 'Hamnar beloeb ovan!
        ' The expression reduces to EffektivKarens itself, because overByggBeloeb is added and
        ' then subtracted.
        If EffektivKarens <> 0 Then effektivOverByggBeloeb = overByggBeloeb + EffektivKarens - overByggBeloeb

        ' A negative result may remove at most the amount already above the limit. Example: with
        ' overflow 1500 and EffektivKarens -2000, the result is -1500.
        If overByggBeloeb * -1 > effektivOverByggBeloeb Then effektivOverByggBeloeb = overByggBeloeb * -1

        Return effektivOverByggBeloeb
    End Function


    ''' <summary>
    ''' Gets the lower compensation limit. Hard coded for now.
    ''' </summary>
    ''' <returns>Current lower compensation limit</returns>
    Public Function GetLowerCompensationLimit() As Double
        ' Fixed value; GetCompensationSumTVR2008 reads it as the lower band boundary.
        Return 3000
    End Function

    ''' <summary>
    '''    Gets the Upper compensation limit.
    ''' </summary>
    ''' <returns></returns>
    ''' <seealso cref="OPUS.Original.Svensk.GetLowerCompensationLimit"></seealso>
    Public Function GetUpperCompensationLimit() As Double
        ' Fixed value; GetCompensationSumTVR2008 reads it as the upper band boundary, so the
        ' middle band is 12000 wide.
        Dim upperLimit As Double = 15000

        Return upperLimit
    End Function




    ''' <summary>
    ''' Splits the span from dStart to dStart plus dJTOT98N into the bands 0–1300, 1300–13500 and
    ''' above 13500, and returns each band's share in fixed proportions through the ByRef outputs.
    ''' Example with Delsum 1000, InHK 0 and dJTOT98N 2000: the span is 1000–3000, so d1 is 300 and
    ''' d2 is 1700, giving P1 300, P2 1105, FK2 595, and P3 and FK3 both 0.
    ''' </summary>
    Public Sub TVRHelpFordel4(ByVal dJTOT98N As Double, ByVal dJTOT98N_InHK As Double, ByVal dJTOT98N_Delsum As Double, ByRef dP1 As Double, ByRef dP2 As Double, ByRef dP3 As Double, ByRef dFK2 As Double, ByRef dFK3 As Double)

        Dim dStart As Double = dJTOT98N_Delsum + dJTOT98N_InHK

        Dim d1 As Double
        Dim d2 As Double
        Dim d3 As Double

        Dim dWhatsLeft As Double = dStart + dJTOT98N

        d1 = TVRHelpGetSum(dStart, dWhatsLeft, 0, 1300)
        d2 = TVRHelpGetSum(dStart, dWhatsLeft, 1300, 13500)
        d3 = TVRHelpGetSum(dStart, dWhatsLeft, 13500, 100000000)

        dP1 = d1  'P1
        dP2 = d2 * 0.65  'P2
        dFK2 = d2 * 0.35
        dP3 = d3 * 0.3
        dFK3 = d3 * 0.7
    End Sub

    ''' <summary>
    ''' Returns the length of the overlap between the range from dLowerHon to dUpperHon and the area
    ''' from dLowerArea to dUpperArea. Each end is clamped into the area and the ends are
    ''' subtracted, so the result is negative when dUpperHon is below dLowerHon.
    ''' </summary>
    Private Function TVRHelpGetSum(ByVal dLowerHon As Double, ByVal dUpperHon As Double, ByVal dLowerArea As Double, Optional ByVal dUpperArea As Double = 0) As Double

        Dim tmp As Double
        Dim lower As Double
        Dim upper As Double

        'Lower
        If dLowerHon > dLowerArea And dLowerHon < dUpperArea Then
            lower = dLowerHon
        Else
            If dLowerHon <= dLowerArea Then
                lower = dLowerArea
            ElseIf dLowerHon >= dUpperArea Then
                lower = dUpperArea
            End If
        End If

        'Upper
        If dUpperHon > dLowerArea And dUpperHon < dUpperArea Then
            upper = dUpperHon
        Else
            If dUpperHon <= dLowerArea Then
                upper = dLowerArea
            ElseIf dUpperHon >= dUpperArea Then
                upper = dUpperArea
            End If
        End If

        tmp = upper - lower

        TVRHelpGetSum = tmp

    End Function

    ''' <summary>
    ''' Compares each element, converted with CInt, to lID. The scan continues after a match, and an
    ''' empty collection gives False.
    ''' </summary>
    Private Function TVRHelpInCollection(ByVal lID As Integer, ByVal colExclude As Collection) As Boolean
        Dim objColExc As Object

        TVRHelpInCollection = False

        For Each objColExc In colExclude
            If CInt(objColExc) = lID Then
                TVRHelpInCollection = True
            End If
        Next
    End Function
#End Region


    ''' <summary>
    ''' Totals one patient's journal for PID and RID and writes the compensation total to dblFKErs.
    ''' The outgoing carence sums go to dblUppArKarens and dblUppArKarens65. The method returns True
    ''' when it reaches its end; ADO and database errors are not caught here.
    ''' </summary>
    Public Function TVRHelpSumJTOT(ByRef dblFKErs As Double, ByVal PID As Integer, ByVal RID As Integer, ByVal SQL1 As String, ByVal SQL2 As String, ByVal SQL3 As String, ByVal jStatus As String, Optional ByRef dblUppArKarens As Double = 0, Optional ByRef dblUppArKarens65 As Double = 0) As Boolean

        Dim dblInkomstTaxi99N As Double
        Dim dblTotalAvdrag99N As Double
        Dim dblTotalErsAttning99N As Double
        Dim dblInKarens99N As Double
        Dim dblAvgiftsFritt99N As Double
        Dim dblNegCurCarence As Double
        Dim dblSumAvgiftsFritt99N As Double
        Dim dblDebBehovInKarens99N As Double
        Dim dblIngSekTva As Double
        Dim blnProt65Kod9999 As Boolean
        Dim dblTempATB As Double

        Dim dblFordelP1 As Double
        Dim dblFordelP2 As Double
        Dim dblFordelP3 As Double
        Dim dblFordelFK2 As Double
        Dim dblFordelFK3 As Double

        Dim dblLngHon As Double

        Dim dblSumHonNedrGr As Double
        Dim dblTempSumNedrGr As Double
        Dim dblMin1300 As Double
        Dim dblMin13500 As Double

        Dim dblSumata99N As Double
        Dim dblLngAta As Double

        Dim dblHon1000 As Double

        Dim dblSek4Pat65 As Double
        Dim dblSek3 As Double
        Dim dblDebBehovArSek2 As Double
        Dim dblDebBehovTandSek2 As Double
        Dim dblDebBehovAP99N As Double
        Dim dblDebBehovSekTva As Double
        Dim dblDebBehovArSekFyra As Double

        Dim strJTOT99N As String
        Dim rsJTOT99N As ADODB.Recordset

        Dim TempInkomstTaxi99N As Object = Nothing
        Dim TempDebBehovInKarens99N As Object = Nothing
        Dim TempInkarens99N As Object = Nothing
        Dim TempDebBehovCarence99N As Object = Nothing

        Dim TempAvgiftsFritt99N As Object = Nothing

        ' Rows with status D are read as status U in all three queries.
        If jStatus = "D" Then jStatus = "U"

        rsJTOT99N = New ADODB.Recordset

        dblUppArKarens65 = 0 'Initiera

        ' With a starting line set, the latest date begins at the newest Kode 32000 row, so the
        ' first query's rows can only move it later.
        If GlbPasBehStartLinjeId <> 0 Then
            Dim datTemp As Object = DataKonv.IkkeNullDato(modODBC.sqlGet("Select max(Dato) from journal where PID=" & PID & " And RID=" & RID & " And KODE = 32000", True, Nothing))
            If datTemp > Date.MinValue Then
                gdatSenasteSpecialare = datTemp
            Else
                gdatSenasteSpecialare = Date.FromOADate(0)
            End If
            glbSenasteSlutTVR = gdatSenasteSpecialare
        Else
            gdatSenasteSpecialare = Date.FromOADate(0)
            glbSenasteSlutTVR = Date.FromOADate(0)
        End If

        'Nu ingen ny datum funnen, sök senaste specialdatum arbete gjort i journalen
        strJTOT99N = "Select CodeX, Fordeling, Kode,TVRID,Dato,RefHon,Hon, ForhojdErs From Journal Where PID=" & PID & " And RID=" & RID & " And (Kode=32001 or Kode=1200 or Kode=1500 Or Kode=1100 or Kode = 1000 Or Kode = 1400 OR Kode = 1401) And Skjult=0 And ID>=" & GlbPasBehStartLinjeId & " AND (InsuranceSystem IS NULL or InsuranceSystem <> 200807)  And Status='" & Replace(jStatus, "'", "''") & "' Order by Dato"
        rsJTOT99N.Open(strJTOT99N, UpgradeSupport.AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
        While Not rsJTOT99N.EOF
            Select Case rsJTOT99N.Fields("Kode").Value
                ' After TVRHentFraFKasse is called, the first Temp value is added to income.
                Case CType(32001, Short)
                    'inkomst aktiv specialbehandling
                    TVRHentFraFKasse(CInt(rsJTOT99N.Fields("TVRID").Value), TempInkomstTaxi99N, TempDebBehovInKarens99N, TempAvgiftsFritt99N)
                    dblInkomstTaxi99N += DataKonv.IkkeNullTall(TempInkomstTaxi99N)

                    ' VB evaluates And before Or, so this reads as (Fordeling N and not raised
                    ' compensation) or Fordeling Ä.
                    If DataKonv.IkkeNull(rsJTOT99N.Fields("Fordeling").Value) = "N" And Not DataKonv.IkkeNullBool(rsJTOT99N.Fields("ForhojdErs").Value) _
                    Or DataKonv.IkkeNull(rsJTOT99N.Fields("Fordeling").Value) = "Ä" Then
                        'inkarens aktiv specialbehandling
                        TVRHentKarensFraFKasse(CInt(rsJTOT99N.Fields("TVRID").Value), TempInkarens99N, TempDebBehovCarence99N, dblInKarens99N)
                        dblAvgiftsFritt99N += dblInKarens99N
                        ' Ä rows feed the second carence total, and other qualifying rows feed the
                        ' main incoming carence.
                        If DataKonv.IkkeNull(rsJTOT99N.Fields("Fordeling").Value) = "Ä" Then
                            dblDebBehovSekTva += DataKonv.IkkeNullTall(TempDebBehovCarence99N)
                        Else
                            dblDebBehovInKarens99N += DataKonv.IkkeNullTall(TempInkarens99N)
                        End If
                    Else
                        TempDebBehovCarence99N = 0
                        TempInkarens99N = 0
                    End If

                    gdatSenasteSpecialare = rsJTOT99N.Fields("Dato").Value

                ' Kode 32000 moves both dates together and adds no amount.
                Case CType(32000, Short)
                    gdatSenasteSpecialare = rsJTOT99N.Fields("Dato").Value
                    glbSenasteSlutTVR = gdatSenasteSpecialare
                Case CType(1200, Short)
                    dblInkomstTaxi99N += DataKonv.IkkeNullTall(rsJTOT99N.Fields("RefHon").Value)
                    gdatSenasteSpecialare = rsJTOT99N.Fields("Dato").Value
                Case CType(1500, Short)
                    If DataKonv.IkkeNull(rsJTOT99N.Fields("Fordeling").Value) = "Ä" Then
                        dblDebBehovSekTva += DataKonv.IkkeNullTall(rsJTOT99N.Fields("RefHon").Value)
                    Else
                        dblDebBehovInKarens99N += DataKonv.IkkeNullTall(rsJTOT99N.Fields("RefHon").Value)
                    End If

                    gdatSenasteSpecialare = rsJTOT99N.Fields("Dato").Value
                ' These RefHon amounts are later passed to TVRHelpFordel4 as dJTOT98N_InHK, which
                ' moves the start of the band split.
                Case 1100
                    dblNegCurCarence = dblNegCurCarence + DataKonv.IkkeNullTall(rsJTOT99N.Fields("RefHon").Value)
                    gdatSenasteSpecialare = rsJTOT99N.Fields("Dato").Value
                ' Reads Hon rather than RefHon and does not move the latest date.
                Case 1000
                    dblHon1000 += DataKonv.IkkeNullTall(rsJTOT99N.Fields("Hon").Value)
                Case CType(1400, Short)
                    dblDebBehovInKarens99N += DataKonv.IkkeNullTall(rsJTOT99N.Fields("RefHon").Value)
                    gdatSenasteSpecialare = rsJTOT99N.Fields("Dato").Value
                Case CType(1401, Short) 'Blandad med Ingen ersattning, fr o m 200807
                    dblDebBehovSekTva += DataKonv.IkkeNullTall(rsJTOT99N.Fields("RefHon").Value)
                    gdatSenasteSpecialare = rsJTOT99N.Fields("Dato").Value
            End Select

            rsJTOT99N.MoveNext()
        End While
        rsJTOT99N.Close()

        'Debiteringsbehovet (mat ej med patientens tidigare bidrag)
        'Fakturera endast okomp debb
        strJTOT99N = "Select Kode, CodeX, Hon,fordeling,Debitering, TakstID, Dato, FkHon2 From Journal Where PID=" & PID & " And RID=" & RID & " And (Fordeling='N' or Fordeling='Ä' or Fordeling='F' or Fordeling = 'P' or Fordeling = 'B') And TVRID Is Null And Kode Between 24000 And 29999 And Skjult=0 And ID>=" & GlbPasBehStartLinjeId & " And TVR99=0 AND InsuranceSystem <> 200807 And Status='" & Replace(jStatus, "'", "''") & "'"
        rsJTOT99N.Open(strJTOT99N, UpgradeSupport.AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
        While Not rsJTOT99N.EOF
            dblLngHon = DataKonv.IkkeNullTall(rsJTOT99N.Fields("Hon").Value)
            Select Case rsJTOT99N.Fields("Fordeling").Value
                Case "N", "Ä" 'Fördelning
                    'Debitera inte tidigare fakturerad debiteringsbehov
                    Select Case DataKonv.IkkeNull(rsJTOT99N.Fields("Debitering").Value)
                        ' Rows whose Debitering is M or G are not added to the deduction total.
                        Case "M", "G"
                        Case Else
                            dblTotalAvdrag99N += dblLngHon
                    End Select
                Case "F"
                    ' Added into dblSumAvgiftsFritt99N below together with the FK band shares.
                    dblSek4Pat65 += dblLngHon
                Case "P"
                    dblDebBehovArSek2 += dblLngHon
                Case "B"
                    dblDebBehovAP99N += dblLngHon

            End Select
            rsJTOT99N.MoveNext()
        End While
        rsJTOT99N.Close()

        'Debiteringsbehovet (mat med patientens tidigare bidrag)
        'Fakturera endast okumpade debiteringar
        strJTOT99N = "Select Kode, OrgKode, CodeX, Hon,fordeling,FKHon,FKHon2,ForhojdErs,TakstID,Dato From Journal Where PID=" & PID & " And RID=" & RID & " And Fordeling in ('N','Ä', 'F','P','B') And TVRID Is Null And Kode Between 24000 And 29999 And Skjult=0 And ID>=" & GlbPasBehStartLinjeId & " And TVR99 <> 0 AND InsuranceSystem <> 200807 And Status='" & Replace(jStatus, "'", "''") & "'"
        rsJTOT99N.Open(strJTOT99N, UpgradeSupport.AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
        While Not rsJTOT99N.EOF
            dblLngHon = DataKonv.IkkeNullTall(rsJTOT99N.Fields("Hon").Value)
            Select Case rsJTOT99N.Fields("Fordeling").Value
                Case "N" 'Fördelning
                    dblSumata99N += DataKonv.IkkeNullTall(rsJTOT99N.Fields("Hon").Value)
                    TVRBasProtProt65(UpgradeSupport.objPas.PasFDato, rsJTOT99N.Fields("Hon").Value, rsJTOT99N.Fields("FKHon").Value, rsJTOT99N.Fields("FKHon2").Value, CBool(rsJTOT99N.Fields("ForhojdErs").Value), rsJTOT99N.Fields("TakstID").Value, True, dblMin13500, dblMin1300, dblTempATB, rsJTOT99N.Fields("Dato").Value, rsJTOT99N.Fields("Fordeling").Value, DataKonv.IkkeNullTall(rsJTOT99N.Fields("Kode").Value), DataKonv.IkkeNullTall(rsJTOT99N.Fields("CodeX").Value), DataKonv.IkkeNullTall(rsJTOT99N.Fields("OrgKode").Value), blnProt65Kod9999)
                    dblSumHonNedrGr += dblMin1300
                    dblTempSumNedrGr += dblMin13500
                Case "Ä" 'Ändring
                    dblSumata99N += DataKonv.IkkeNullTall(rsJTOT99N.Fields("Hon").Value)
                    TVRBasProtProt65(UpgradeSupport.objPas.PasFDato, rsJTOT99N.Fields("Hon").Value, rsJTOT99N.Fields("FKHon").Value, rsJTOT99N.Fields("FKHon2").Value, CBool(rsJTOT99N.Fields("ForhojdErs").Value), rsJTOT99N.Fields("TakstID").Value, True, dblMin13500, dblMin1300, dblTempATB, rsJTOT99N.Fields("Dato").Value, rsJTOT99N.Fields("Fordeling").Value, DataKonv.IkkeNullTall(rsJTOT99N.Fields("Kode").Value), DataKonv.IkkeNullTall(rsJTOT99N.Fields("CodeX").Value), DataKonv.IkkeNullTall(rsJTOT99N.Fields("OrgKode").Value), blnProt65Kod9999)
                    dblSumHonNedrGr += dblMin1300
                    dblTempSumNedrGr += dblMin13500
                    ' Only Ä rows add their ATB amount, and that total later becomes the karens
                    ' argument of the second GetCompensationSum with limit 7700.
                    dblLngAta += dblTempATB
                Case "F"
                    ' Added to the total only when bAllowNewCalculation holds.
                    dblSek3 += dblLngHon
                Case "P"
                    dblDebBehovArSekFyra += dblLngHon
                Case "B"
                    dblDebBehovTandSek2 += dblLngHon
            End Select
            rsJTOT99N.MoveNext()
        End While
        'Slut inläsning

        'Patientens inkomst
        Call TVRHelpFordel4(dblTotalAvdrag99N, dblNegCurCarence, dblInkomstTaxi99N, dblFordelP1, dblFordelP2, dblFordelP3, dblFordelFK2, dblFordelFK3)
        Call TVRHelpHentBetalingJTOT()

        dblSumAvgiftsFritt99N = dblFordelFK2 + dblFordelFK3 + dblSek4Pat65

        ' Format with Fixed rounds the sum to two decimals before it is turned back into a Double.
        dblTotalErsAttning99N = CDbl(Microsoft.VisualBasic.Compatibility.VB6.Format(dblSumAvgiftsFritt99N, "Fixed"))

        Dim bAllowNewCalculation As Boolean
        'Gör samma beräkning som ovan som skulle använts vid beälkning av det nya
        'programmet och låt detta styra se'n
        bAllowNewCalculation = TVRTypeOfCalculation(dblDebBehovInKarens99N, dblDebBehovSekTva, dblAvgiftsFritt99N, 3, OpusSVFordelning.Normal)


        If bAllowNewCalculation Then
            ' The incoming carence is checked against 3500 and the second carence against 7700,
            ' and the summed 13500 amounts are added between them.
            dblIngSekTva = GetCompensationSum(dblDebBehovInKarens99N, dblSumHonNedrGr, 3500) + dblTempSumNedrGr + GetCompensationSum(dblDebBehovSekTva, dblLngAta, 7700)
            dblTotalErsAttning99N += dblIngSekTva + dblSek3
        End If

        ' Outgoing carence is the incoming amount plus what this journal added, for the caller's
        ' next calculation.
        dblUppArKarens = dblDebBehovInKarens99N + dblSumHonNedrGr
        dblUppArKarens65 = dblDebBehovSekTva + dblLngAta

        TVRHelpSumJTOT = True
        dblFKErs = dblTotalErsAttning99N
        ' Closes the recordset that is still open from the third query.
        rsJTOT99N.Close()
        rsJTOT99N = Nothing

    End Function

    ''' <summary>
    ''' Recomputes incoming carence with SkapaIngaendeHKFakt and compares it, with no tolerance, to
    ''' the totals passed in, or to the first total less dblProtetikASBasTotal. If neither matches
    ''' and intType is not 3, the user must confirm with a day code. The method returns False only
    ''' when the dialog is cancelled or a wrong or empty code is entered. True means go on, and the
    ''' ByRef totals are replaced by the new values only on a match, a Yes answer or intType 3.
    ''' </summary>
    Private Function TVRTypeOfCalculation(ByRef Total99N_InKarens As Double, ByRef Total99N_InKarens65 As Double, ByVal dblProtetikASBasTotal As Double, ByVal intType As Integer, ByVal Fordelning As OpusSVFordelning) As Boolean
        Dim dCalcInKarens As Double
        Dim dCalcInKarens65 As Double
        Dim result As Boolean

        SkapaIngaendeHKFakt(dCalcInKarens, dCalcInKarens65, intType, Fordelning)
        If dCalcInKarens = Total99N_InKarens And dCalcInKarens65 = Total99N_InKarens65 Then
            result = True
        ElseIf dCalcInKarens = Total99N_InKarens - dblProtetikASBasTotal And dCalcInKarens65 = Total99N_InKarens65 Then
            result = True
        ElseIf intType <> 3 Then
            Dim dlgResult As DialogResult = UserMessage.ShowWarningQuestionCancel("OPUS Dental har gjort om beräkningen för ingående karens för att underlätta vissa typer av delräkningar och sluträkningar." & vbNewLine & _
                   "Opus Dental har funnit en differens mellan tidigare beräkning av" & vbNewLine & _
                   "ingående karens och en omarbetad beräkning av ingående karens." & vbNewLine & vbNewLine & _
                   "Tidigare beräkning ger en ingående karens på " & Total99N_InKarens & ", och ingående 65+ på " & Total99N_InKarens65 & vbNewLine & _
                   "Ny beräkning ger en ingående karens på " & dCalcInKarens & ", och ingående 65+ på " & dCalcInKarens65 & vbNewLine & vbNewLine & _
                   "För att kunna gå vidare kontakta Opus Support för att få Dagens kod. Vill du välja ny beräkning?")

            ' The expected code is pubCID times 2 times today's OLE Automation date serial, with
            ' the time part removed through the short-date round trip. The prompt shows pubCID
            ' times 2.
            Dim dCode As Double = UpgradeSupport.pubCID * 2 * Microsoft.VisualBasic.DateAndTime.DateValue(Microsoft.VisualBasic.Compatibility.VB6.Format(Microsoft.VisualBasic.DateAndTime.Now, "Short Date")).ToOADate
            If dlgResult = System.Windows.Forms.DialogResult.Yes Then
                Dim strInput As String
                strInput = InputBox(UpgradeSupport.LoadResString(2486) & vbLf & vbLf & UpgradeSupport.LoadResString(2487) & (UpgradeSupport.pubCID * 2))
                If strInput.Length = 0 OrElse Convert.ToDouble(strInput) <> dCode Then Return False
                result = True
            ElseIf dlgResult = System.Windows.Forms.DialogResult.No Then
                ' No with a correct code continues but keeps the old totals, because result stays
                ' False.
                Dim strInput As String
                strInput = InputBox(UpgradeSupport.LoadResString(2486) & vbLf & vbLf & UpgradeSupport.LoadResString(2487) & (UpgradeSupport.pubCID * 2))
                If strInput.Length = 0 OrElse Convert.ToDouble(strInput) <> dCode Then Return False
            Else
                Return False
            End If

        End If
        If result Or intType = 3 Then
            'Behandla ny
            Total99N_InKarens = dCalcInKarens
            Total99N_InKarens65 = dCalcInKarens65
        End If
        Return True

    End Function

    ''' <summary>
    ''' Lowers karens by the ATB amount already used, then applies the two-argument calculation.
    ''' </summary>
    Public Function GetCompensationSumTVR2008(ByVal ingKarens As Double, ByVal karens As Double, ByVal ATBUsageAmount As Double) As Double
        Return GetCompensationSumTVR2008(ingKarens, karens - ATBUsageAmount)
    End Function

    ''' <summary>
    ''' Gets the specified journal record and calculates the high cost amount. Loops all previous journal record
    ''' and finds the last high cost compensation. Returns the total sum of the journal to save in the FKHon2, used
    ''' in both TVRBas and TVRBasProt65.
    ''' </summary>
    ''' <param name="_dsRecord">The _ds record.</param>
    ''' <param name="recordID">The record ID.</param>
    ''' <returns></returns>
    ''' <remarks>Calculation from MDS</remarks>
    Public Function CalculateTotalHighCostAmount(ByVal _dsRecord As DataSet, ByVal recordID As Integer) As Decimal
        ' Walks the Journal table in its row order, so the result depends on how rows were loaded.
        ' It returns 0 when no row has recordID.
        Dim result As Decimal
        Dim totalValue As Decimal = 0
        Dim totalHighCostCompensation As Decimal = 0

        Dim kod As Integer = 0
        For Each row As DataRow In _dsRecord.Tables("Journal").Rows
            If recordID = DataKonv.IkkeNullTall(row("ID")) Then
                ' Rows before the target make up the incoming carence, and the target's own FKHon2
                ' is the karens added to it.
                totalHighCostCompensation = Convert.ToDecimal(GetCompensationSumTVR2008(CDbl(totalValue), OPUS.General.Functions.NotDBNullDouble(row("FKHon2"))))
                result = totalHighCostCompensation
                Exit For
            End If

            kod = CInt(DataKonv.IkkeNullTall(row("Kode")))
            Select Case kod
                ' Kode 1300 starts the running total again from zero, so only rows after the last
                ' such row count.
                Case 1300
                    totalValue = 0
                Case 1402
                    'ta refhon
                    totalValue += OPUS.General.Functions.NotDBNullDecimal(row("RefHon"))
                Case Else
                    totalValue += OPUS.General.Functions.NotDBNullDecimal(row("FKHon2"))
            End Select
        Next
        Return totalHighCostCompensation
    End Function

    ''' <summary>
    ''' Returns the sum in compensation the patient is entitled to for given carence (egenavgift) and Delsumma.
    ''' First carence (ingående karens) is checked to see if any of it should be filled until na nedre ersankningsgrans, then
    ''' the incoming carence is checked against the upper compensationgrans and finally the rest of the incoming 
    ''' and/or outgoing carence is checked to see if both should be filled against each other.
    ''' </summary>
    ''' <param name="ingKarens"></param>
    ''' <param name="karens"></param>
    ''' <returns></returns>
    Public Function GetCompensationSumTVR2008(ByVal ingKarens As Double, ByVal karens As Double) As Double
        ' Splits incoming carence into three bands: up to the lower limit, between the limits, and
        ' above the upper limit. It then places karens into the bands from the bottom up when
        ' positive, or removes it from the top down when negative. The middle band pays 50
        ' percent, the top band pays 85 percent, and the bottom band pays nothing.
        Dim nedreErsankningsGrans As Double = -1
        Dim ovreErsankningsGrans As Double = -1

        Dim objpat As PatientHandler = OpusGlobal.Instance.ActiveCustomerHandler()
        Dim objfkpat = objpat.FkPatientData

        nedreErsankningsGrans = GetLowerCompensationLimit()

        ovreErsankningsGrans = GetUpperCompensationLimit()

        If ingKarens < 0 Then ingKarens = 0

        ' Calculate how much of the patients carence are over the upper limit.
        Dim minafakturerasOvreGrans As Double = ingKarens - ovreErsankningsGrans
        If minafakturerasOvreGrans < 0 Then minafakturerasOvreGrans = 0
        ' Part of ingKarens in the middle band, clamped at zero; fulltErsattningsBar is then the
        ' part at or under the lower limit.
        Dim förErsattningsBar As Double = ingKarens - nedreErsankningsGrans - minafakturerasOvreGrans
        If förErsattningsBar < 0 Then förErsattningsBar = 0
        ' Fullt ersättningsbart carens är det som blir kvar av inkommande carens
        Dim fulltErsattningsBar As Double = ingKarens - förErsattningsBar - minafakturerasOvreGrans

        Dim fulltErsAntal As Double = 0
        Dim fulltErsAvdrag As Double
        Dim fulltErsErsattning As Double
        Dim outgoingFörErsattningsBar As Double
        Dim outgoingFulltErsDelta As Double
        Dim ersattningsGillandeKarens As Double = karens
        ' Example with ingKarens 2000 and karens 20000: 1000 fills the bottom band, 12000 fills
        ' the middle band and 7000 is left above, so the result is 12000 × 0.5 + 7000 × 0.85 =
        ' 11950.
        If karens >= 0 Then

            ' Start with checking nedre ersankningsgrans
            If fulltErsattningsBar < nedreErsankningsGrans Then
                ' Amount of karens that passes the lower limit. Whatever does not pass is removed
                ' from ersattningsGillandeKarens and earns nothing.
                outgoingFörErsattningsBar = karens + fulltErsattningsBar - nedreErsankningsGrans

                If outgoingFörErsattningsBar > 0 Then
                    fulltErsAvdrag = karens - outgoingFörErsattningsBar
                Else
                    fulltErsAvdrag = karens
                End If

                ersattningsGillandeKarens = ersattningsGillandeKarens - fulltErsAvdrag
            End If

            ' Now check upper ersankningsgrans
            If förErsattningsBar < ovreErsankningsGrans - nedreErsankningsGrans Then
                ' Room left in the middle band is its width less what ingKarens already fills
                ' there; karens up to that room goes into fulltErsAntal.
                outgoingFulltErsDelta = ersattningsGillandeKarens + förErsattningsBar - (ovreErsankningsGrans - nedreErsankningsGrans)

                If outgoingFulltErsDelta > 0 Then
                    fulltErsAntal = ersattningsGillandeKarens - outgoingFulltErsDelta
                Else
                    fulltErsAntal = ersattningsGillandeKarens
                End If

                ersattningsGillandeKarens = ersattningsGillandeKarens - fulltErsAntal
            End If

            If ersattningsGillandeKarens <> 0 Then
                fulltErsErsattning = ersattningsGillandeKarens
            End If

            If minafakturerasOvreGrans * -1 > fulltErsErsattning Then
                fulltErsErsattning = minafakturerasOvreGrans * -1
            End If

        Else ' These should not happen, but just in case.
            ' Example with ingKarens 16000 and karens -2000: 1000 is removed from the top band,
            ' then 1000 from the middle band, giving -1000 × 0.5 + -1000 × 0.85 = -1350.
            If minafakturerasOvreGrans > 0 Then ' första karensdelen över den övre gränsen
                If minafakturerasOvreGrans < ersattningsGillandeKarens * -1 Then
                    fulltErsErsattning = minafakturerasOvreGrans * -1
                Else
                    fulltErsErsattning = ersattningsGillandeKarens
                End If

                ersattningsGillandeKarens = ersattningsGillandeKarens - fulltErsErsattning
            End If
            If förErsattningsBar > 0 And ersattningsGillandeKarens < 0 Then ' fullt ers karens
                If förErsattningsBar < ersattningsGillandeKarens * -1 Then
                    fulltErsAntal = förErsattningsBar * -1
                Else
                    fulltErsAntal = ersattningsGillandeKarens
                End If

                ersattningsGillandeKarens = ersattningsGillandeKarens - fulltErsAntal
            End If

            ' Reductions in the bottom band go into fulltErsAvdrag, which does not enter the
            ' result.
            If fulltErsattningsBar > 0 And ersattningsGillandeKarens < 0 Then ' förersätts - gällande karens
                If fulltErsattningsBar < ersattningsGillandeKarens * -1 Then
                    fulltErsAvdrag = fulltErsattningsBar * -1
                Else
                    fulltErsAvdrag = ersattningsGillandeKarens
                End If

                ersattningsGillandeKarens = ersattningsGillandeKarens - fulltErsAvdrag
            End If
        End If

        Dim result As Double = fulltErsAntal * 0.5 + fulltErsErsattning * 0.85

        ' Math.Round with two digits uses banker's rounding by default, so a value exactly halfway
        ' rounds to the even cent.
        Return Math.Round(result, 2)
    End Function

End Module
