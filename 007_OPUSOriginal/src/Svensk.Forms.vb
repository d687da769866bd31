Option Strict Off
Option Explicit On
' Left out: members moved unchanged out of Svensk.vb; they wait for the two-argument GetCompensationSumTVR2008 (Svensk.Gaps.vb: FkPatientData stands nowhere).
Imports OPUS.UI.General
Imports OPUS.[Global]

Partial Module Svensk

    ''' <summary>
    ''' The ATB amount is taken off karens before the bands are applied.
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
        Dim result As Decimal
        Dim totalValue As Decimal = 0
        Dim totalHighCostCompensation As Decimal = 0

        Dim kod As Integer = 0
        For Each row As DataRow In _dsRecord.Tables("Journal").Rows
            If recordID = DataKonv.IkkeNullTall(row("ID")) Then
                totalHighCostCompensation = Convert.ToDecimal(GetCompensationSumTVR2008(CDbl(totalValue), OPUS.General.Functions.NotDBNullDouble(row("FKHon2"))))
                result = totalHighCostCompensation
                Exit For
            End If

            kod = CInt(DataKonv.IkkeNullTall(row("Kode")))
            Select Case kod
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
End Module
