' Builds and rebuilds the gridLagByClinic grid as a fixed first split named Headers, one
' horizontal split per lstBRO entry, and a final Total split. InitializeLagByClinicGrid sets grid
' options and names split 0, then calls UpdateLagByClinicGrid. That method strips the extra
' splits, rows and columns, recreates the splits and tagged columns, and sets visibility and
' widths. It then rebuilds the backing DataTable. Column tags of split name plus ColumnN tie each
' data column to its split, and split names double as DataTable column names, so both structures
' line up by name.
Option Strict On

Imports Microsoft.VisualBasic.Compatibility.VB6

Partial Friend Class frmRptTHD
    Inherits OPUS.UI.General.frmBase

    ''' <summary>
    ''' Returns six header captions chosen by OpusLang: fixed literals for 0, otherwise resource
    ''' strings 4750 to 4755, except that for 1 the fifth entry comes from resource 4759 instead of
    ''' 4754.
    ''' </summary>
    Private Function GetDColumnHeader() As List(Of String)

        Select Case OpusLang
            Case 0
                Return New List(Of String) From {"DS0",
                                            "DS1",
                                            "DS2",
                                            "DS3",
                                            "DS4",
                                            "DS5"}


            Case 1
                Return New List(Of String) From {LoadResString(4750),
                                            LoadResString(4751),
                                            LoadResString(4752),
                                            LoadResString(4753),
                                            LoadResString(4759),
                                            LoadResString(4755)}


            Case Else
                Return New List(Of String) From {LoadResString(4750),
                                            LoadResString(4751),
                                            LoadResString(4752),
                                            LoadResString(4753),
                                            LoadResString(4754),
                                            LoadResString(4755)}

        End Select

    End Function

    ''' <summary>
    ''' Collects indices above 0 first, then removes them highest first, because removing a split
    ''' shifts the ones after it; with splits 0 to 3 the removal order is 3, 2, 1, so each index
    ''' still points at its intended split and split 0 survives.
    ''' </summary>
    Private Sub RemoveSplitsFromLagByClinicGrid()

        Dim split As C1.Win.C1TrueDBGrid.Split
        Dim splitPosition As Int32 = 0, splitsToBeRemoved As New List(Of Int32)

        For Each split In gridLagByClinic.Splits
            splitPosition = gridLagByClinic.Splits.IndexOf(split)
            If splitPosition > 0 Then splitsToBeRemoved.Add(splitPosition)
        Next

        splitsToBeRemoved = (From i In splitsToBeRemoved
                             Order By i Descending
                             Select i).ToList()
        splitsToBeRemoved.ForEach(Sub(i)
                                      gridLagByClinic.RemoveHorizontalSplit(i)
                                  End Sub)

    End Sub



    Private Sub UpdateLagByClinicGrid()
        Dim cnt As Int32
        Dim c As C1.Win.C1TrueDBGrid.C1DataColumn
        Dim displayCol As C1.Win.C1TrueDBGrid.C1DisplayColumn
        Dim split As C1.Win.C1TrueDBGrid.Split
        Dim isFirstSplit As Boolean

        gridLagByClinic.Columns.Clear()

        'Remove all splits except for the first split:
        RemoveSplitsFromLagByClinicGrid()

        ' Deletes every current row so the rebuilt layout starts empty.
        gridLagByClinic.Delete(0, gridLagByClinic.RowCount)

        'Create a split and caption for each employee in list
        Dim gridColIndex As Integer = 1
        If lstBRO.Items.Count > 0 Then
            For cnt = 0 To lstBRO.Items.Count - 1
                ' Each new split takes the next index after split 0; its Name is the item data as
                ' text, which later serves as the column-tag prefix and the DataTable column name.
                gridLagByClinic.InsertHorizontalSplit(gridColIndex)
                gridLagByClinic.Splits(gridColIndex).Caption = GetItemString(lstBRO, cnt)
                gridLagByClinic.Splits(gridColIndex).Name = CStr(GetItemData(lstBRO, cnt))
                gridColIndex += 1
            Next
        End If
        'Make sure row for total is included
        gridLagByClinic.InsertHorizontalSplit(gridColIndex)
        gridLagByClinic.Splits(gridColIndex).Caption = ProjectResources.str10045
        gridLagByClinic.Splits(gridColIndex).Name = "Total"

        'Set style to all but the first split
        isFirstSplit = False
        For Each split In gridLagByClinic.Splits
            'If string IsNot Empty
            If Not String.IsNullOrWhiteSpace(split.Caption) Then

                ' Split 0 has the caption " " from the initializer, so the whitespace test leaves
                ' it unstyled while each other captioned split gets a yellow, centred header.
                split.CaptionStyle.BackColor = System.Drawing.Color.Yellow
                split.CaptionStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center

            End If

            ' Only split 0 contributes the Column1 label column, while every split adds Column2 to
            ' Column4; with two list entries there are four splits and 1 + 4 × 3 = 13 data
            ' columns.
            If gridLagByClinic.Splits.IndexOf(split) = 0 Then
                c = New C1.Win.C1TrueDBGrid.C1DataColumn(LoadResString(4652), GetType(String))
                c.Tag = split.Name + "Column1"
                gridLagByClinic.Columns.Add(c)
            End If

            c = New C1.Win.C1TrueDBGrid.C1DataColumn(LoadResString(35), GetType(String))
            c.Tag = split.Name + "Column2"
            gridLagByClinic.Columns.Add(c)

            c = New C1.Win.C1TrueDBGrid.C1DataColumn(LoadResString(4654), GetType(String))
            c.Tag = split.Name + "Column3"
            gridLagByClinic.Columns.Add(c)

            c = New C1.Win.C1TrueDBGrid.C1DataColumn(" ", GetType(String))
            c.Tag = split.Name + "Column4"
            c.NumberFormat = "0.00"
            gridLagByClinic.Columns.Add(c)

        Next
        gridLagByClinic.SetDataBinding()

        For Each split In gridLagByClinic.Splits

            If gridLagByClinic.Splits.IndexOf(split) = 0 Then
                isFirstSplit = True
            Else
                isFirstSplit = False
            End If

            'The first split is fixed
            If isFirstSplit Then
                split.SplitSizeMode = C1.Win.C1TrueDBGrid.SizeModeEnum.NumberOfColumns
            Else
                split.SplitSizeMode = C1.Win.C1TrueDBGrid.SizeModeEnum.Exact
                ' Non-first splits get a fixed width of 4550 twips converted to pixels; split 0
                ' sizes itself to its number of columns instead.
                split.SplitSize = CInt(TwipsToPixelsX(4550))
            End If

            For Each displayCol In split.DisplayColumns

                'Set visibility
                If displayCol.DataColumn.Tag.ToString().EndsWith("Column1") Then

                    ' Column1 labels are shown only in split 0, and split 0 hides its own Column2
                    ' to Column4 through the final Else.
                    displayCol.Visible = isFirstSplit


                ElseIf Not isFirstSplit And displayCol.DataColumn.Tag.ToString().Length = split.Name.Length + "Column2".Length And displayCol.DataColumn.Tag.ToString().StartsWith(split.Name, StringComparison.Ordinal) Then
                    ' Each split is given display columns for all data columns, so a non-first
                    ' split shows only its own. The length check stops prefix matches: split "1"
                    ' rejects "12Column3" (length 9, not 1 + 7), while split "12" accepts it (2 +
                    ' 7).
                    displayCol.Visible = True


                Else
                    displayCol.Visible = False
                End If

                'Set column width
                If displayCol.DataColumn.Tag.ToString().EndsWith("Column1") Then

                    displayCol.Width = CInt(TwipsToPixelsX(3000))

                ElseIf displayCol.DataColumn.Tag.ToString().EndsWith("Column2") Then

                    displayCol.Width = CInt(TwipsToPixelsX(700))
                    displayCol.Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Far

                ElseIf displayCol.DataColumn.Tag.ToString().EndsWith("Column3") Then

                    displayCol.Width = CInt(TwipsToPixelsX(3200))

                ElseIf displayCol.DataColumn.Tag.ToString().EndsWith("Column4") Then

                    displayCol.Width = CInt(TwipsToPixelsX(600))
                    displayCol.Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Far

                End If

            Next

        Next

        ResizeLagByClinicGrid()

        ' Builds the DataTable after the splits are final, so its columns follow the final split
        ' names.
        CreateLagByClinicDataTable()

    End Sub

    Private Sub InitializeLagByClinicGrid()

        gridLagByClinic.FetchRowStyles = True
        gridLagByClinic.Caption = String.Empty
        gridLagByClinic.ExtendRightColumn = False

        'set column headers
        gridLagByClinic.Splits(0).Caption = " "
        gridLagByClinic.Splits(0).SplitSizeMode = C1.Win.C1TrueDBGrid.SizeModeEnum.NumberOfColumns
        gridLagByClinic.Splits(0).RecordSelectors = False
        ' This name must be set before UpdateLagByClinicGrid runs, because the first split's
        ' Column1 tag is built from it and CreateLagByClinicDataTable skips the split named
        ' Headers.
        gridLagByClinic.Splits(0).Name = "Headers"

        'disable inserts and navigation thro' cells
        gridLagByClinic.AllowAddNew = False
        gridLagByClinic.AllowRowSelect = False
        gridLagByClinic.AllowRowSizing = C1.Win.C1TrueDBGrid.RowSizingEnum.None
        gridLagByClinic.AllowColSelect = False
        gridLagByClinic.AllowColMove = False

        UpdateLagByClinicGrid()

    End Sub

    Private Sub CreateLagByClinicDataTable()

        Dim dt As DataTable = New DataTable("Statistics")

        ' Clears the previous table's rows before the new empty table replaces it.
        If _lagByClinicTable IsNot Nothing Then
            _lagByClinicTable.Clear()
        End If

        _lagByClinicSplitCount = 0

        dt.Columns.Add("Title", GetType(String))
        dt.Columns.Add("WhereOf", GetType(String))
        For Each split As C1.Win.C1TrueDBGrid.Split In gridLagByClinic.Splits
            If Not split.Name.Equals("Headers") Then
                ' Each data split adds a value column named after it plus a Calculation column,
                ' both defaulting to 0; item data 12 yields columns 12 and 12Calculation. Two
                ' entries with the same item data would repeat a name, and DataTable.Columns.Add
                ' throws on duplicates.
                dt.Columns.Add(split.Name, GetType(Double))
                dt.Columns.Add(split.Name + "Calculation", GetType(Double))
                dt.Columns(split.Name).DefaultValue = 0
                dt.Columns(split.Name + "Calculation").DefaultValue = 0
            End If
            ' The count includes the Headers split, so two list entries plus Total give 4.
            _lagByClinicSplitCount += 1
        Next
        _lagByClinicTable = dt

    End Sub

End Class
