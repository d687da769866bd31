Option Strict Off
Option Explicit On
' Left out: members moved unchanged out of modTDBGrid.vb; they wait for the left-out code they call.
Imports C1.Win.C1TrueDBGrid

Partial Module modTDBGrid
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
