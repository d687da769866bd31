' Lays out the form's TDBGrid columns in two variants. Each method titles the first three columns
' by index and hides column 0, then walks the later columns giving each a Norwegian caption, an
' alignment and a fixed pixel width. The 13 variant covers indexes 0 to 12 and hides index 12,
' while the 08 variant stops at index 11. A later call overwrites the layout an earlier call set.
Partial Friend Class frmNOTrygdRegning
	Inherits OPUS.UI.General.frmBase

    ''' <summary>
    ''' The grid must have at least 13 columns, because display columns are addressed by index up to
    ''' 12. All widths are constants and are not scaled to the grid's width.
    ''' </summary>
    Private Sub ResizeGridCols13(ByVal RefType As Norsk.OpusNRefType08)
        With TDBGrid
            Dim vwidth As Integer = .Width - 50
            .Columns(0).Caption = "ID"
            .Splits(0).DisplayColumns(0).DataColumn.Caption = "ID"
            ' Column 0 holds the ID. Width 0 plus Visible False keeps it out of view while its
            ' data column stays bound.
            .Splits(0).DisplayColumns(0).Width = 0
            .Splits(0).DisplayColumns(0).Visible = False
            ' Columns 1 and 2 are narrow 10-pixel columns, one untitled and one titled "#".
            .Columns(1).Caption = ""
            .Splits(0).DisplayColumns(1).DataColumn.Caption = ""
            .Splits(0).DisplayColumns(1).Width = 10
            .Columns(2).Caption = "#"
            .Splits(0).DisplayColumns(2).DataColumn.Caption = "#"
            .Splits(0).DisplayColumns(2).Width = 10
            ' Indexes 3 to 11 total 689 pixels (28+62+34+50+34+270+76+55+80). With columns 1 and 2
            ' added, the visible layout is 709 pixels wide.
            For i As Integer = 3 To 12
                With .Splits(0).DisplayColumns(i)
                    Select Case i
                        ' Far pushes values to the cell's right edge in a left-to-right layout.
                        ' Only the date and the service text use Near.
                        Case 3 : .DataColumn.Caption = "Beh" : .Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Far : .Width = 28
                        Case 4 : .DataColumn.Caption = "Dato" : .Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Near : .Width = 62
                        Case 5 : .DataColumn.Caption = "Tann" : .Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Far : .Width = 34
                        Case 6 : .DataColumn.Caption = "Takstnr." : .Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Far : .Width = 50
                        Case 7 : .DataColumn.Caption = "Antall" : .Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Far : .Width = 34
                        Case 8 : .DataColumn.Caption = "Tjeneste/behandling" : .Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Near : .Width = 270
                        Case 9 : .DataColumn.Caption = "Honorartakst" : .Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Far : .Width = 76
                        Case 10 : .DataColumn.Caption = "Refusjon" : .Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Far : .Width = 55
                        Case 11 : .DataColumn.Caption = "Godkj. egenandel" : .Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Far : .Width = 80
                        ' Index 12 is the only data column that this variant hides. Its caption,
                        ' alignment and width are left untouched.
                        Case 12 : .Visible = False
                    End Select
                End With
            Next
        End With
    End Sub

    ''' <summary>
    ''' Matches the 13 variant for indexes 0 to 11 but never touches index 12, so a column there
    ''' keeps its earlier state. For example, it stays hidden after a previous ResizeGridCols13
    ''' call.
    ''' </summary>
    Private Sub ResizeGridCols08(ByVal RefType As Norsk.OpusNRefType08)
        With TDBGrid
            Dim vwidth As Integer = .Width - 50
            .Columns(0).Caption = "ID"
            .Splits(0).DisplayColumns(0).DataColumn.Caption = "ID"
            .Splits(0).DisplayColumns(0).Width = 0
            .Splits(0).DisplayColumns(0).Visible = False
            .Columns(1).Caption = ""
            .Splits(0).DisplayColumns(1).DataColumn.Caption = ""
            .Splits(0).DisplayColumns(1).Width = 10
            .Columns(2).Caption = "#"
            .Splits(0).DisplayColumns(2).DataColumn.Caption = "#"
            .Splits(0).DisplayColumns(2).Width = 10
            For i As Integer = 3 To 11
                With .Splits(0).DisplayColumns(i)
                    Select Case i
                        Case 3 : .DataColumn.Caption = "Beh" : .Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Far : .Width = 28
                        Case 4 : .DataColumn.Caption = "Dato" : .Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Near : .Width = 62
                        Case 5 : .DataColumn.Caption = "Tann" : .Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Far : .Width = 34
                        Case 6 : .DataColumn.Caption = "Takstnr." : .Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Far : .Width = 50
                        Case 7 : .DataColumn.Caption = "Antall" : .Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Far : .Width = 34
                        Case 8 : .DataColumn.Caption = "Tjeneste/behandling" : .Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Near : .Width = 270
                        Case 9 : .DataColumn.Caption = "Honorartakst" : .Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Far : .Width = 76
                        Case 10 : .DataColumn.Caption = "Refusjon" : .Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Far : .Width = 55
                        Case 11 : .DataColumn.Caption = "Godkj. egenandel" : .Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Far : .Width = 80
                    End Select
                End With
            Next
        End With
    End Sub

End Class
