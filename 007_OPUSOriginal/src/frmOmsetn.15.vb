Imports Infragistics.Win.Printing
Imports Rallavik.BusinessLogic.Controllers
Imports Rallavik.BusinessLogic.Mapping.Units
Imports Rallavik.BusinessLogic.Mapping
Imports System.Linq
Imports Rallavik.BusinessLogic.Models


Partial Public Class frmOmsetn

    Inherits OPUS.UI.General.frmBase





    ''' <summary>
    ''' Returns the fee part of one journal row, net of technician work. Rows of customers -32000
    ''' and -32001 add nothing unless the code is 24100. The technician part is still subtracted for
    ''' them.
    ''' </summary>
    Private Function GetFeeAmount(ByVal lngCustomerNo As Long, ByVal lngKode As Long, ByVal dblAmount As Double, ByVal lngCodeX As Long, ByVal dblTechnicanAmount As Double) As Double
        Dim dblSumFraXls As Double
        If (lngCustomerNo <> -32000 And _
        lngCustomerNo <> -32001) _
        Or lngKode = 24100 Then
            Select Case lngKode
                ' These codes add nothing to the fee. VAT, material sales and the other codes
                ' listed here are booked on their own accounts.
                Case 2400, 3000, 7500, 7501, _
                25200, 29387, 32003, 32004
                Case Else
                    If ((lngKode = 32001 Or lngKode = 32000) And _
                    (lngCodeX <> -1)) Then
                        ' Subtracting the negated amount adds dblAmount. A code 32000/32001 row
                        ' whose CodeX is not -1 therefore counts its full Hon.
                        dblSumFraXls = dblSumFraXls - (dblAmount * -1)
                    ElseIf (lngKode >= 23000) Or _
                    ((lngKode >= 3000) And (lngKode < 3200)) Or _
                    ((lngKode >= 21000) And (lngKode < 21100)) Or _
                    (lngKode = 22100) Or _
                    (lngKode = 22850) Then
                        dblSumFraXls = dblSumFraXls + dblAmount
                    End If
            End Select

        End If

        ' Example: code 23500, Hon 1000 and TechnicanAmount 300 give 1000 - 300 = 700. With code
        ' 27500, Hon is both added and subtracted, so the fee is 0.
        dblSumFraXls = dblSumFraXls - GetTechnicanAmount(lngKode, dblAmount, dblTechnicanAmount)

        GetFeeAmount = dblSumFraXls

    End Function

    ''' <summary>
    ''' Returns 0 for any customer or code not matched below. The same holds for
    ''' GetSFUNotInvoicedAmount.
    ''' </summary>
    Private Function GetSFUAmount(ByVal customerNo As Long, ByVal kode As Long, ByVal hon As Double, ByVal faktHon As Double) As Double

        If customerNo = -32000 OrElse customerNo = -32001 Then
            Select Case kode
                Case 2200, 2300
                    Return -hon
                Case 22000
                    Return -faktHon
            End Select
        End If
    End Function

    Private Function GetSFUNotInvoicedAmount(ByVal customerNo As Long, ByVal kode As Long, ByVal hon As Double, ByVal faktHon As Double) As Double

        If customerNo = -32000 OrElse customerNo = -32001 Then
            Select Case kode
                Case 22000
                    Return faktHon
                Case 32001, 32005, 32010
                    Return -hon
            End Select
        End If
    End Function

    ''' <summary>
    ''' Codes 27500 and 29397 count the whole Hon as technician work. Other codes from 10000 to
    ''' 29999 count the TechnicanAmount column, and all remaining codes give 0.
    ''' </summary>
    Private Function GetTechnicanAmount(ByVal lngKode As Long, ByVal dblAmount As Double, ByVal dblTechnicanAmount As Double) As Double
        Dim dblSumTekXls As Double
        If lngKode = 27500 Or lngKode = 29397 Then
            dblSumTekXls = dblSumTekXls + dblAmount
        ElseIf lngKode > 9999 And lngKode < 30000 Then
            dblSumTekXls = dblSumTekXls + dblTechnicanAmount
        End If
        GetTechnicanAmount = dblSumTekXls
    End Function

    ''' <summary>
    ''' Only code 25200 is material sales, and only rows whose MvaSats equals soughtMvaSats count. A
    ''' sought rate of 0 picks sales without VAT.
    ''' </summary>
    Private Function GetSalesAmount(ByVal lngKode As Long, ByVal dblAmount As Double, ByVal dataRowMvaSats As Double, ByVal soughtMvaSats As Double) As Double
        Dim dblSumSalgGXls As Double
        If lngKode = 25200 Then
            If (dataRowMvaSats = soughtMvaSats) Then
                dblSumSalgGXls = dblSumSalgGXls + dblAmount
            End If
        End If
        GetSalesAmount = dblSumSalgGXls
    End Function

    ''' <summary>
    ''' VAT rows are identified by their code alone (7500 or 7501 as passed by the caller), and
    ''' their whole Hon is the VAT amount.
    ''' </summary>
    Private Function GetVatAmount(ByVal lngKode As Long, ByVal dblAmount As Double, ByVal soughtKode As Integer) As Double
        Dim dblSumMVAXLS As Double
        If lngKode = soughtKode Then
            dblSumMVAXLS = dblSumMVAXLS + dblAmount
        End If
        GetVatAmount = dblSumMVAXLS
    End Function


    ''' <summary>
    ''' Unlisted type numbers, including 0 from a NULL EmployeeType, map to "Övrigt".
    ''' </summary>
    Private Function GetEmployeeType(ByVal intEmployeeType As Integer) As String

        Select Case intEmployeeType
            Case 5
                GetEmployeeType = "Administratör"
            Case 3
                GetEmployeeType = "Tandhygienist"
            Case 2
                GetEmployeeType = "Tandsköterska"
            Case 1
                GetEmployeeType = "Tandläkare"
            Case 7
                GetEmployeeType = "Ortodontist"
            Case 4
                GetEmployeeType = "Receptionist"
            Case 6
                GetEmployeeType = "Specialist"
            Case Else
                GetEmployeeType = "Övrigt"
        End Select

    End Function





End Class
