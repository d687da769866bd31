Option Strict Off
Option Explicit On
Imports ADODB
Imports OPUS.ERecept
Imports OPUS.BusinessLogic
Imports OPUS.BusinessLogic.Helpers
Imports Microsoft.VisualBasic.Compatibility

Partial Friend Class InngGiro2
    Inherits OPUS.UI.General.frmBase

    Public bCancel As Boolean
    Dim objReminders As clsReminders
    ''' <summary>
    ''' Must be assigned before IniDV runs, because column 4 reads its App.Country to pick a header,
    ''' and IniDV does not catch the NullReferenceException that Nothing here would raise.
    ''' </summary>
    Public _opusGlobal As OPUS.[Global].OpusGlobal



    ''' <summary>
    ''' Closes the form. Any exception raised while closing is caught and passed to ErrMod.VisErr
    ''' with this form and a method tag, so it does not escape the click.
    ''' </summary>
    Private Sub LukkPB_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Try
            Me.Close()
        Catch ex As Exception
            ErrMod.VisErr(Me, ex, "InngGiro2.LukkPB_Click")
        End Try
    End Sub

    ''' <summary>
    ''' Lays out the DV grid. It sets grid-wide behaviour first, then gives each of the first 27
    ''' columns a width, header, alignment, format and visibility by index. Headers come from
    ''' LoadResString lookups by number or key. Errors from a missing column or an unset _opusGlobal
    ''' reach the caller.
    ''' </summary>
    Private Sub IniDV()
        With DV
            .ReadOnly = True
            ' Clears only the rows and keeps the columns, so calling IniDV again reapplies the
            ' layout to the same columns on an empty grid.
            .Rows.Clear()
            ' Clicks select single cells rather than whole rows. With ReadOnly set, the grid only
            ' displays data.
            .SelectionMode = DataGridViewSelectionMode.CellSelect
            .RowHeadersVisible = True
            .RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.DisableResizing
            .AllowUserToResizeRows = False

            .ColumnHeadersVisible = True
            ' Header height is fixed at 22 pixels, and the next line stops anyone from changing
            ' it.
            .ColumnHeadersHeight = 22
            .ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing
            .AllowUserToOrderColumns = False
            ' Users may widen or narrow columns but cannot drag them into a new display order.
            .AllowUserToResizeColumns = True
            .DefaultCellStyle.WrapMode = DataGridViewTriState.False

            ' Configures fixed indexes 0 to 26, so the grid must already hold at least 27 columns.
            ' Any index without its own case below falls to Case Else and stays hidden with zero
            ' width.
            For k As Integer = 0 To 26
                With .Columns(k)
                    ' Resets auto-sizing first so the explicit Width in each case takes effect.
                    ' Cases 5 and 13 then switch to Fill and ColumnHeader instead.
                    .AutoSizeMode = DataGridViewAutoSizeColumnMode.None
                    ' Header clicks do not sort on their own. Rows are sorted only when code calls
                    ' Sort.
                    .SortMode = DataGridViewColumnSortMode.Programmatic

                    ' Select Case matches by value, so the order of the cases below does not
                    ' matter, even with 10 and 6 after 22. Indexes 11, 15 to 21 and 23 to 25 have
                    ' no case and reach Case Else.
                    Select Case k
                        Case 0 'Fakt. No-navn
                            .Width = 0
                            .HeaderText = ""
                            .Visible = False
                        Case 1
                            'Nummerering
                            .Width = VB6.TwipsToPixelsX(500)
                            .HeaderText = LoadResString(38)

                            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                        Case 2 ' Fakt.-Nr
                            ' Widths are given in twips and converted at the screen's horizontal
                            ' resolution. At 96 DPI, 15 twips make a pixel, so 850 twips become
                            ' about 57 pixels.
                            .Width = VB6.TwipsToPixelsX(850)
                            .HeaderText = LoadResString(4423)
                            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                        Case 3 ' Purre-Nr
                            .Width = VB6.TwipsToPixelsX(750)
                            .HeaderText = LoadResString(11)
                            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                        Case 4 ' KID - nummer
                            ' The reference column shows only when OCR is in use. Its width
                            ' depends on the language code, and unknown codes get the same width
                            ' as Danish.
                            If GlbUseOCR Then
                                Select Case OpusLang
                                    Case 1 'norsk
                                        .Width = VB6.TwipsToPixelsX(2250)
                                    Case 3 'sv
                                        .Width = VB6.TwipsToPixelsX(2000)
                                    Case 4 'dk
                                        .Width = VB6.TwipsToPixelsX(1500)
                                    Case Else
                                        .Width = VB6.TwipsToPixelsX(1500)
                                End Select
                            Else
                                .Width = VB6.TwipsToPixelsX(0)
                                .Visible = False
                            End If
                            ' The header is set whether or not the column is visible. Denmark gets
                            ' a dedicated resource, and every other country gets resource 5173.
                            If _opusGlobal.App.Country = Main.OpusCountry.Denmark Then
                                .HeaderText = My.Resources.frmAutoRead_KIDID
                            Else
                                .HeaderText = LoadResString(5173)
                            End If
                            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                        Case 5 ' Navn
                            .HeaderText = LoadResString(29)
                            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                            ' This column takes whatever width the fixed-width visible columns
                            ' leave over.
                            .AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                        Case 7 ' Dato
                            .Width = VB6.TwipsToPixelsX(1000)
                            .HeaderText = LoadResString(4424)
                            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                            ' The "d" format shows the current culture's short date without the
                            ' time part.
                            .DefaultCellStyle.Format = "d"

                        Case 8 'Betalt
                            .Width = VB6.TwipsToPixelsX(1000)
                            .HeaderText = LoadResString(4425)
                            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                            ' The "n" format uses the culture's number pattern with group
                            ' separators, so in en-US 1234.5 shows as 1,234.50.
                            .DefaultCellStyle.Format = "n"

                        Case 9 'Purregebyr
                            ' At 300 twips, about 20 pixels at 96 DPI, this column has room only
                            ' for a very short value, which is centred.
                            .Width = VB6.TwipsToPixelsX(300)
                            .HeaderText = LoadResString(4426)
                            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

                        Case 12 'Status-forfall
                            .Width = VB6.TwipsToPixelsX(1000)
                            .HeaderText = LoadResString(4427)
                            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                            .DefaultCellStyle.Format = "d"
                        Case 13 ' PastDueDate
                            .HeaderText = LoadResString("FaktBet_PastDueDate") '"Forfall"
                            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                            .DefaultCellStyle.Format = "d"
                            ' No Width is set here. ColumnHeader sizing makes the column just wide
                            ' enough for its header text, so its width changes with the language
                            ' of that text.
                            .AutoSizeMode = DataGridViewAutoSizeColumnMode.ColumnHeader
                        Case 14
                            .Width = VB6.TwipsToPixelsX(1000)
                            .HeaderText = LoadResString(41)
                            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                            .DefaultCellStyle.Format = "d"
                        Case 22
                            .Width = VB6.TwipsToPixelsX(1000)
                            .HeaderText = LoadResString(4428)
                            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                            .DefaultCellStyle.Format = "n"
                        Case 10
                            .Width = VB6.TwipsToPixelsX(1000)
                            .HeaderText = LoadResString("FaktBet_Export")
                            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                            .DefaultCellStyle.Format = "n"
                            ' Visibility is set explicitly, so the column shows whatever state it
                            ' had before.
                            .Visible = True
                        Case 6 'Alternativ
                            .Width = VB6.TwipsToPixelsX(300)
                            ' The single-letter header is a literal rather than a resource lookup,
                            ' so it is the same in every language.
                            .HeaderText = "A"
                            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                            .DefaultCellStyle.Format = "n"
                            .Visible = True
                        ' This column shares its header text with column 10. The export names
                        ' table columns by header, so it must stay hidden while column 10 is
                        ' visible, or adding the second column throws a duplicate-name error.
                        Case 26
                            .Width = VB6.TwipsToPixelsX(1500)
                            .HeaderText = LoadResString("FaktBet_Export")
                            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                            .DefaultCellStyle.Format = "n"
                            .Visible = False
                        Case Else
                            ' Columns without their own case are hidden and unlabelled, yet they
                            ' can still hold cell values that code reads by index.
                            .Width = 0
                            .HeaderText = ""
                            .Visible = False
                            .AutoSizeMode = DataGridViewAutoSizeColumnMode.None
                    End Select
                End With
            Next k

        End With
    End Sub

End Class
