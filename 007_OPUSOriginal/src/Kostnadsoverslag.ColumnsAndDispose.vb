' Holds the grid column positions and row-index state for the cost-estimate form, and releases the
' designer's component container when the form is disposed.
Imports OPUS.UI.General
Imports OPUS.UI.Main
Imports OPUS.Rome.Service
Imports System.ComponentModel
Imports System.Xml.XPath

Partial Friend Class Kostnadsoverslag
    Inherits OPUS.UI.General.frmBase

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents lblInsuranceStartValue2 As OPUS.UI.General.OpusLabel

#Region "Auto-generated variables"

    'Grid columns
    Private Const colID As Short = 0
    ''' <summary>
    ''' Column indexes run contiguously from 0 to 8, so inserting a column means shifting every
    ''' later constant.
    ''' </summary>
    Private Const colTn As Short = 1
    Private Const colFlate As Short = 2
    Private Const colTakst As Short = 3
    Private Const colT As Short = 4
    Private Const colMin As Short = 5
    Private Const colAntal As Short = 6
    Private Const colTekst As Short = 7
    Private Const colInsurance1 As Short = 8

    Private ATBRowIndex As Short
    Private EstimatedCostRowIndex As Short

    Private selectedATBAmount As Integer

#End Region
' The query SwedishCostCalculationQuery1 stands once, in Kostnadsoverslag.vb (the same text stood here too).

    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        ' Managed components are released only on explicit disposal, and only if a container
        ' exists.
        If Disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' Runs on every path so that frmBase can release its own resources.
        MyBase.Dispose(Disposing)
    End Sub

End Class
