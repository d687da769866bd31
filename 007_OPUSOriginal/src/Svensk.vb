Option Strict Off
Option Explicit On

Imports OPUS.UI.General
Imports OPUS.[Global]

Partial Public Module Svensk

    ''' <summary>
    ''' When not 0, journal rows with a lower ID are left out of the totals in TVRHelpSumJTOT.
    ''' </summary>
    Public GlbPasBehStartLinjeId As Integer
    Public gdatSenasteSpecialare As Date
    Public glbSenasteSlutTVR As Date
    Public Total99N_InKarens As Double
    Public Total99N_InKarens65 As Double

#Region "TVR99 help functions"

    ''' <summary>
    ''' Returns the part of karens that lands above CompLimit, given that ingKarens has already been
    ''' counted. Example: ingKarens 3000, karens 1000, CompLimit 3500 gives 500. Negative karens can
    ''' lower the result only down to minus the part of ingKarens already above the limit. Example:
    ''' ingKarens 4000, karens -1000, CompLimit 3500 gives -500.
    ''' </summary>
    Public Function GetCompensationSum(ByVal ingKarens As Double, ByVal karens As Double, ByVal CompLimit As Double) As Double

        If ingKarens < 0 Then ingKarens = 0

        Dim overByggBeloeb As Double = ingKarens - CompLimit
        If overByggBeloeb < 0 Then overByggBeloeb = 0
        Dim resterandeBeloeb As Double = ingKarens - overByggBeloeb

        Dim EffektivKarens As Double = karens
        Dim temp As Double 'Lagring för att minska effektiv karens, ej lik ers TVR
        If resterandeBeloeb < CompLimit Then
            Dim ovr As Double = karens + resterandeBeloeb - CompLimit
            If ovr > 0 Then
                temp = karens - ovr
            Else
                If resterandeBeloeb + karens < 0 Then
                    temp = resterandeBeloeb * -1 'samma behandling som resterande
                Else
                    temp = karens
                End If
            End If
            EffektivKarens = EffektivKarens - temp
        End If

        'Mellan
        Dim effektivOverByggBeloeb As Double 'Hamnar beloeb ovan!
        ' overByggBeloeb cancels out, so this is EffektivKarens. A zero EffektivKarens leaves the
        ' value at 0.
        If EffektivKarens <> 0 Then effektivOverByggBeloeb = overByggBeloeb + EffektivKarens - overByggBeloeb

        If overByggBeloeb * -1 > effektivOverByggBeloeb Then effektivOverByggBeloeb = overByggBeloeb * -1

        Return effektivOverByggBeloeb
    End Function


    ''' <summary>
    ''' Gets the lower compensation limit. Hard coded for now.
    ''' </summary>
    ''' <returns>Current lower compensation limit</returns>
    Public Function GetLowerCompensationLimit() As Double
        Return 3000
    End Function

    ''' <summary>
    '''    Gets the Upper compensation limit.
    ''' </summary>
    ''' <returns></returns>
    ''' <seealso cref="OPUS.Original.Svensk.GetLowerCompensationLimit"></seealso>
    Public Function GetUpperCompensationLimit() As Double
        Dim upperLimit As Double = 15000

        Return upperLimit
    End Function




    ''' <summary>
    ''' Places dJTOT98N on the scale that starts at Delsum plus InHK, then splits it into bands
    ''' 0–1300, 1300–13500 and above 13500. Example: start 1000 and dJTOT98N 2000 give d1 300, d2
    ''' 1700 and d3 0. That is P2 1105 and FK2 595.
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
    ''' Clamps both ends to the band and returns the overlap. If dUpperHon is below dLowerHon, the
    ''' result is negative.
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
    ''' An empty collection gives False. Each item must convert with CInt, or the loop throws.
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

End Module
