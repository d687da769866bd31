' Loads SNOMED status rows for a chosen date range into the statistics grid. It builds a query on
' SnomedStatView, fills a DataSet over OLE DB, rebinds the grid, autosizes the columns and can
' hide the patient identity columns.
Imports System.Data.OleDb

Partial Friend Class frmSnomedToothHealthStatus
    Inherits OPUS.UI.General.frmBase

    Private Sub HentData()
        Dim SQL, PerioSQL As String
        Dim i As Integer

        PerioSQL = ""
        Try
            ' When unchecked, only rows with no SubID are returned.
            If chkPerioUtvStat.Checked = False Then
                PerioSQL = " AND SubID Is Null "
            End If
            SQL = "SELECT OrgNo, Firmanavn, Pasientnr, Personnr, Etternavn, Fornavn, (CONVERT(VARCHAR, Dato, 104) + ' ' + CONVERT(VARCHAR, Dato, 108)) as Dato, HPRNr, SnomedStat_ID, SCTID_Bodysite, "
            SQL = SQL & "SCTText_Bodysite, SCTID_Surface, SCTText_Surface, SCTID, SCTText, SCTID_DueTo, SCTText_DueTo, SCTID_DueToAttribute, "
            SQL = SQL & "SCTText_DueToAttribute, SCTID_Procedure, SCTText_Procedure, SCTID_Attribute, SCTText_Attribute, Value, Journal_ID, "
            SQL = SQL & "SubID, Kode, CodeX, CodeY, Status, ECLm, ECLh, ExportedID "
            SQL = SQL & "FROM SnomedStatView WHERE "
            ' The start is midnight of the first date and the end is midnight after the last date,
            ' so the whole last day is included; an end date of 5 March gives Dato < 6 March
            ' 00:00.
            SQL = SQL & "(Dato >= CONVERT(DATETIME, '" & MainOpus.JrsqlDato2(_cboDato_0.Value) & " 00:00:00', 102) AND "
            SQL = SQL & "Dato < CONVERT(DATETIME, '" & MainOpus.JrsqlDato2(DateAdd(DateInterval.Day, 1, _cboDato_1.Value)) & " 00:00:00', 102))"
            SQL = SQL & PerioSQL
            SQL = SQL & " Order By SnomedStatView.Dato, SnomedStat_ID"

            Dim dta As New OleDbDataAdapter(SQL, UpgradeSupport.AdoCon.ConnectionString)
            Dim dts As New DataSet
            dta.Fill(dts, "SnomedStatView")
            ' SnomedStat_ID is needed only for ordering and is dropped before binding, so the grid
            ' never shows it.
            dts.Tables("SnomedStatView").Columns.Remove(dts.Tables("SnomedStatView").Columns("SnomedStat_ID"))
            ' Clearing the old binding and fields lets the grid rebuild its columns from the new
            ' table.
            gridSNOMEDStatistics.DataSource = Nothing
            gridSNOMEDStatistics.ClearFields()
            gridSNOMEDStatistics.SetDataBinding(dts.Tables("SnomedStatView"), "", False)
            For i = 0 To dts.Tables("SnomedStatView").Columns.Count - 1
                If dts.Tables("SnomedStatView").Columns(i).ColumnName.ToUpper = "dato".ToUpper Then

                End If
            Next
            For i = 0 To gridSNOMEDStatistics.Splits(0).DisplayColumns.Count - 1
                gridSNOMEDStatistics.Splits(0).DisplayColumns(i).AutoSize()
            Next
            If chkNavn.Checked = False Then
                ' Indexes 0 to 5 are OrgNo through Fornavn in SELECT order, so changing that order
                ' changes what is hidden.
                For i = 0 To 5
                    gridSNOMEDStatistics.Splits(0).DisplayColumns(i).Visible = False
                Next
            End If
        Catch ex As Exception
            MessageBox.Show("Error in SQL" & vbCrLf & ex.Message)
        End Try

    End Sub

End Class
