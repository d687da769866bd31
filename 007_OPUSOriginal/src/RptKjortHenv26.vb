' Keeps a report's header on page one only and a footer text box on page three only, and keeps
' running totals of amounts and VAT split by rate. The report handlers run as each band is laid
' out, and each reads PageNumber to set visibility again. ReportVatSummaryNorway collects amounts
' through AddAmount and SubstractRefund into three buckets: 0, 15 and 25. Its read-only properties
' work out the net and gross totals from those buckets each time they are read.
Imports DataDynamics.ActiveReports

Partial Public Class rptKjortHenv26
    Inherits DataDynamics.ActiveReports.ActiveReport

    Private WithEvents TextBox12 As DataDynamics.ActiveReports.TextBox
    Private WithEvents TextBox71 As DataDynamics.ActiveReports.TextBox
    Private WithEvents TextBox72 As DataDynamics.ActiveReports.TextBox
    Private WithEvents TextBox73 As DataDynamics.ActiveReports.TextBox
    Private WithEvents TextBox74 As DataDynamics.ActiveReports.TextBox
    Private WithEvents TextBox75 As DataDynamics.ActiveReports.TextBox
    Private WithEvents TextBox76 As DataDynamics.ActiveReports.TextBox
    Private WithEvents TextBox77 As DataDynamics.ActiveReports.TextBox
    Private WithEvents Picture13 As DataDynamics.ActiveReports.Picture
    Private WithEvents Picture14 As DataDynamics.ActiveReports.Picture
    Private WithEvents Picture15 As DataDynamics.ActiveReports.Picture
    Private WithEvents Picture16 As DataDynamics.ActiveReports.Picture
    Private WithEvents Picture17 As DataDynamics.ActiveReports.Picture
    Private WithEvents Picture18 As DataDynamics.ActiveReports.Picture
    Private WithEvents Picture19 As DataDynamics.ActiveReports.Picture
    Private WithEvents Picture20 As DataDynamics.ActiveReports.Picture
    Private WithEvents Picture21 As DataDynamics.ActiveReports.Picture
    Private WithEvents Picture22 As DataDynamics.ActiveReports.Picture
    Private WithEvents Line11 As DataDynamics.ActiveReports.Line
    Private WithEvents Line20 As DataDynamics.ActiveReports.Line
    Private WithEvents Shape9 As DataDynamics.ActiveReports.Shape
    Private WithEvents Shape2 As DataDynamics.ActiveReports.Shape
    Private WithEvents TextBox4 As DataDynamics.ActiveReports.TextBox
    Private WithEvents Picture12 As DataDynamics.ActiveReports.Picture
    Private WithEvents Shape5 As DataDynamics.ActiveReports.Shape
    Private WithEvents TextBox14 As DataDynamics.ActiveReports.TextBox
    Private WithEvents Picture23 As DataDynamics.ActiveReports.Picture
    Private WithEvents Shape11 As DataDynamics.ActiveReports.Shape

    Private Sub PageHeader1_Format(ByVal sender As Object, ByVal eArgs As EventArgs) Handles PageHeader1.Format
        ' Visibility is set on every page in both branches, so the header shows on the first page
        ' and is hidden on each page after it.
        If PageNumber = 1 Then

            PageHeader1.Visible = True
        Else
            PageHeader1.Visible = False
        End If
    End Sub

    Private Sub Detail1_Format(ByVal sender As Object, ByVal eArgs As EventArgs) Handles Detail1.Format
    End Sub

    Private Sub PageFooter1_Format(ByVal sender As Object, ByVal eArgs As EventArgs) Handles PageFooter1.Format
        ' Both branches are needed because the text box keeps the last visibility it was given.
        ' The else branch hides it again on every page other than three.
        If PageNumber = 3 Then
            txtHelfoUrl.Visible = True
        Else
            txtHelfoUrl.Visible = False
        End If
    End Sub

End Class

''' <summary>
''' Only the 15 and 25 buckets keep VAT. The 0 bucket holds every amount whose rate is neither of
''' those, plus any refund taken off.
''' </summary>
Public Class ReportVatSummaryNorway

    Private _vat15 As Double
    Private _vat25 As Double


    Public _amount0 As Double
    Public _amount15 As Double
    Public _amount25 As Double

    Public ReadOnly Property Vat15 As Double
        Get
            Return _vat15
        End Get
    End Property

    Public ReadOnly Property Vat25 As Double
        Get
            Return _vat25
        End Get
    End Property

    Public ReadOnly Property Amount0 As Double
        Get
            Return _amount0
        End Get
    End Property

    Public ReadOnly Property Amount15 As Double
        Get
            Return _amount15
        End Get
    End Property

    Public ReadOnly Property Amount25 As Double
        Get
            Return _amount25
        End Get
    End Property

    ''' <summary>
    ''' No VAT is kept for this bucket, so its gross total equals its net amount.
    ''' </summary>
    Public ReadOnly Property TotalAmount0 As Double
        Get
            Return Amount0
        End Get
    End Property

    Public ReadOnly Property TotalAmount15 As Double
        Get
            Return Amount15 + Vat15
        End Get
    End Property

    Public ReadOnly Property TotalAmount25 As Double
        Get
            Return Amount25 + Vat25
        End Get
    End Property

    Public ReadOnly Property TotalVat As Double
        Get
            Return Vat15 + Vat25
        End Get
    End Property

    ''' <summary>
    ''' This is the net sum without VAT, while Total adds each bucket's VAT. For example, 100 at
    ''' rate 25 and 50 at rate 0 give a TotalAmount of 150 and a Total of 175.
    ''' </summary>
    Public ReadOnly Property TotalAmount As Double
        Get
            Return Amount0 + Amount15 + Amount25
        End Get
    End Property

    Public ReadOnly Property Total As Double
        Get
            Return TotalAmount0 + TotalAmount15 + TotalAmount25
        End Get
    End Property


    ''' <summary>
    ''' vatRate is a percentage, so 200 at 25 gives 200 * 25 / 100 = 50. That value goes back to the
    ''' caller through vat, whatever the rate.
    ''' </summary>
    Public Sub AddAmount(amount As Double, vatRate As Double, ByRef vat As Double)
        vat = amount * vatRate / 100.0
        ' The rate is matched by exact Double equality. A rate such as 12 falls to the else
        ' branch: its amount goes to the 0 bucket, and its VAT is returned but not added to any
        ' total.
        If vatRate = 15.0 Then
            _vat15 += vat
            _amount15 += amount
        ElseIf vatRate = 25.0 Then
            _vat25 += vat
            _amount25 += amount
        Else
            _amount0 += amount
        End If
    End Sub

    ''' <summary>
    ''' Only the 0 bucket is reduced, and nothing stops it going below zero. TotalAmount and Total
    ''' fall by the same amount.
    ''' </summary>
    Public Sub SubstractRefund(amount As Double)
        _amount0 -= amount
    End Sub

End Class
