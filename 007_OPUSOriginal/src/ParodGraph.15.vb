Option Strict Off
Option Explicit On

Imports OPUS.Original.clsGraphicTeeth
Imports Microsoft.VisualBasic.Compatibility
Partial Public Class ParodGraph
    Inherits System.Windows.Forms.UserControl


    ''' <summary>
    ''' A tooth is split into cells of equal width with a one-pixel gap between neighbours. All
    ''' values are in twips.
    ''' </summary>
    Private Function GetToothCellWidth(Optional ByVal opEnumExamine As clsGraphicTeeth.EnumExamineType = clsGraphicTeeth.EnumExamineType.opExPocket) As Single
        ' get width for a cell
        Dim intHelp As Single
        On Error Resume Next
        intHelp = VB6.PixelsToTwipsX(1)
        ' Example: tooth width 600 twips, 3 cells and 15 twips per pixel give (600 - 15*2) / 3 =
        ' 190.
        GetToothCellWidth = (Me.sngToothWidth - intHelp * (Me.GetNumberOfCells(opEnumExamine) - 1)) / Me.GetNumberOfCells(opEnumExamine)
    End Function

    End Class
