Option Strict Off
Option Explicit On
Imports C1.Win.C1TrueDBGrid

Partial Module modTDBGrid
    Enum tdbColType
        tdbString = 1
        tdbFloat = 2
        tdbDate = 3
        tdbDouble = 4
    End Enum
    '**************************************************
    'Name: TDBAddCol
    '
    'Description:
    'Add a column to a TrueDBGrid
    '
    '**************************************************
    Public Sub TDBAddCol(ByRef TDBGrid As C1TrueDBGrid, ByRef ColHeader As String, ByRef tdbType As tdbColType, ByRef tdbWidth As Integer, ByRef iCol As Short)
        Dim Col As C1.Win.C1TrueDBGrid.C1DisplayColumn
        Dim DataColIndex As Integer

        With TDBGrid
            'Add a new data column to the grid
            DataColIndex = .Columns.Add(New C1.Win.C1TrueDBGrid.C1DataColumn)
            'Get the displaycolumn object
            Col = .Splits(0).DisplayColumns(DataColIndex)
            Col.Visible = True
            Col.Width = tdbWidth
            'Set heading text alignment
            Col.HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Near
            ' Only float and double cells are right-aligned so their digits line up. Dates and
            ' strings keep the grid's default alignment.
            Select Case tdbType
                Case tdbColType.tdbFloat, tdbColType.tdbDouble
                    'Set cell text alignment
                    Col.Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Far
                Case tdbColType.tdbString
            End Select
            With Col.DataColumn
                'Set text for header
                .Caption = ColHeader
                'Set type of column, if applicable
                Select Case tdbType
                    Case tdbColType.tdbFloat
                        .NumberFormat = "General Number"
                    Case tdbColType.tdbDate
                        .NumberFormat = "Short Date"
                    Case tdbColType.tdbDouble
                        .NumberFormat = "Fixed"
                    Case tdbColType.tdbString
                End Select
            End With
        End With
        Col = Nothing
    End Sub

    '**************************************************
    'Name: TDBExportExcel
    '
    'Description:
    'Displays the standard file dialog to select filename
    'Exports the maingrid to Excel file
    '**************************************************


    Public Sub TDBExportExcel(ByRef TDBGrid As C1TrueDBGrid)
        Dim StandardDialog As SaveFileDialog = New SaveFileDialog
        Try
            With StandardDialog
                .FileName = "result"
                .Title = UpgradeSupport.LoadResString("frm_KjOrtBilder_Save")
                .DefaultExt = ".csv"
                .Filter = "Excel CSV|*.csv"
                'Display dialog and save file
                If .ShowDialog = DialogResult.OK Then
                    UI.General.C1TrueDBGridService.ExportToExcel(TDBGrid, True, True, .FileName)
                End If
            End With
        Catch ex As Exception
            VisErr("modTDBGrid, TDBExportExcel")
            Err.Clear()
            'UPGRADE_NOTE: Object StandardDialog may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
        Finally
            StandardDialog = Nothing
        End Try
    End Sub
End Module
