Option Strict Off
Option Explicit On

Imports OPUS.BLL.Converter
Imports OPUS.UI.General
Imports Rallavik.ERecept
Imports OPUS.[Global]
Imports OPUS.BusinessLogic.DA
Imports OPUS.BusinessLogic.DomainModels
Imports OPUS.BusinessLogic.Controllers

Partial Public Class frmOmsetn
    Inherits UI.General.frmBase



    ''' <summary>
    ''' In day view only column 2 of the left split is shown, at width 85. The split is then sized
    ''' to the sum of its visible column widths plus 18. With column 2 alone this gives 85 + 18 =
    ''' 103.
    ''' </summary>
    Private Sub SetLeftSplitAndColumnsWidth()
        Dim sn As Single
        Dim col As C1.Win.C1TrueDBGrid.C1DisplayColumn
        If chkVisDag.Checked Then
            SS.Splits(0).DisplayColumns(0).Visible = False
            SS.Splits(0).DisplayColumns(1).Visible = False
            SS.Splits(0).DisplayColumns(2).Visible = True
            SS.Splits(0).DisplayColumns(3).Visible = False
            SS.Splits(0).DisplayColumns(2).Width = 85
            For Each col In SS.Splits(0).DisplayColumns
                If col.Visible Then sn = sn + col.Width
            Next
            SS.Splits(0).SplitSize = CInt(sn + 18)
        End If
    End Sub
End Class
