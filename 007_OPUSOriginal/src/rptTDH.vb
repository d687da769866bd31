' Turns a C1 TrueDBGrid into an ActiveReports table report. Assigning Grid builds the layout: for
' each visible column it adds a bound text box, a header label, an optional footer label and
' separator lines, and it records the overall width in PrintWidth. When the columns overflow
' PAGEWIDTH_LSCAPE, the layout is split once into a left block and a second block that starts at
' PAGEWIDTH_LSCAPE. At run time, ReportStart shrinks empty sections and hides the grid. FetchData
' copies one grid row per call into the report fields and advances the grid, Detail_BeforePrint
' stretches the lines to the detail height, and ReportEnd shows the grid again. Grid and the
' visibility properties must be set before the report runs, because ReportStart reads PrintWidth
' and lblSign.Visible.
Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic.Compatibility
Imports System

Partial Public Class rptTDH

    ''' <summary>
    ''' Treats 128 units as one inch, so 256 gives 2.0. Under Option Strict Off a Single argument is
    ''' rounded to the nearest Integer before the division, so a fractional part added by a caller
    ''' can be rounded away.
    ''' </summary>
    Private Function ToInch(ByVal inVal As Integer) As Single
        ToInch = inVal / 128
    End Function

    ''' <summary>
    ''' These write-only switches show or hide the two signature labels and their lines. ReportStart
    ''' later reads lblSign.Visible to decide whether the report footer keeps its height.
    ''' </summary>
    Public WriteOnly Property lblSignVisible() As Boolean
        Set(ByVal Value As Boolean)
            lblSign.Visible = Value
        End Set
    End Property
    Public WriteOnly Property lineSignVisible() As Boolean
        Set(ByVal Value As Boolean)
            lineSign.Visible = Value
        End Set
    End Property
    Public WriteOnly Property lblSign2Visible() As Boolean
        Set(ByVal Value As Boolean)
            lblSign2.Visible = Value
        End Set
    End Property
    Public WriteOnly Property lineSign2Visible() As Boolean
        Set(ByVal Value As Boolean)
            lineSign2.Visible = Value
        End Set
    End Property
    ''' <summary>
    ''' Builds the whole report layout from the grid's first split. Pos is the running x position of
    ''' the next column. Each assignment adds new controls and grows PageHeader again, so it adds to
    ''' whatever layout is already there.
    ''' </summary>
    Public WriteOnly Property Grid() As Object
        Set(ByVal Value As Object)
            Dim txtCell As Object
            Dim Label As Object
            Dim Pos As Single
            Dim blnNewPage As Boolean = True

            bShowTableCaption = True
            If bShowTableCaption Then
                lblPageHeader.Height = 0.3
                ' The caption label is 0.3 high, so the header grows by 0.6: one band for the
                ' caption and one extra band for the column headings below it.
                PageHeader.Height = PageHeader.Height + (2 * lblPageHeader.Height)
                lblPageHeader.Left = 0
                lblPageHeader.Top = 0.03
                lblPageHeader.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
            End If


            m_grid = Value

            ' The grid is rewound so that the first FetchData call reads the first row.
            m_grid.MoveFirst()

            ' The detail row is the grid row height plus 5 grid units. For example, a RowHeight of
            ' 16 gives 21/128, about 0.164.
            Detail.Height = ToInch(m_grid.RowHeight + 5)

            Dim dtSource As DataTable = m_grid.DataSource

            ' Only visible columns with a nonzero width produce controls, so hidden columns take
            ' up no space.
            For Each c_col As C1.Win.C1TrueDBGrid.C1DisplayColumn In m_grid.Splits(0).DisplayColumns
                If c_col.Visible And c_col.Width <> 0 Then
                    setLine(Pos, Pos, 0, Detail.Height, Detail)
                    txtCell = New DataDynamics.ActiveReports.TextBox
                    txtCell.Name = c_col.DataColumn.DataField
                    Detail.Controls.Add(txtCell)
                    txtCell.Left = Pos + 0.001
                    txtCell.Top = 0.025
                    txtCell.Height = Detail.Height - 0.05
                    txtCell.Width = ToInch(c_col.Width + 0.141)
                    ' The Tag holds the column's index in DisplayColumns, and FetchData uses it to
                    ' pick the cell text. Lines never get a Tag, which is how FetchData and
                    ' Detail_BeforePrint tell them apart from the text boxes.
                    txtCell.Tag = m_grid.Splits(0).DisplayColumns.IndexOf(c_col)
                    txtCell.CanGrow = True

                    Select Case c_col.Style.HorizontalAlignment
                        Case Global.C1.Win.C1TrueDBGrid.AlignHorzEnum.Near
                            txtCell.Alignment = DataDynamics.ActiveReports.TextAlignment.Left
                        Case Global.C1.Win.C1TrueDBGrid.AlignHorzEnum.Far
                            txtCell.Alignment = DataDynamics.ActiveReports.TextAlignment.Right
                        Case Global.C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
                            txtCell.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
                        Case Global.C1.Win.C1TrueDBGrid.AlignHorzEnum.Justify
                            txtCell.Alignment = DataDynamics.ActiveReports.TextAlignment.Justify
                        Case Else
                            txtCell.Alignment = DataDynamics.ActiveReports.TextAlignment.Left
                    End Select

                    txtCell.Font = m_grid.Font

                    ' For a grid hosted on frmPrintPrisListe, the first column is printed bold.
                    ' This works together with FetchData, which prints that column only when its
                    ' value changes.
                    If (m_grid.Parent.Name = "frmPrintPrisListe") And (m_grid.Splits(0).DisplayColumns.IndexOf(c_col) = 0) Then
                        txtCell.Font = New Drawing.Font(CType(txtCell.Font, Drawing.Font), FontStyle.Bold)
                    End If

                    ' The text box name doubles as the report field name, and FetchData writes to
                    ' Fields by ctl.Name.
                    Fields.Add(txtCell.Name)
                    txtCell.DataField = txtCell.Name

                    ' Footer labels use PageHeader.Height as read at this point, which already
                    ' includes the 0.6 caption growth.
                    If m_grid.ColumnFooters() Then
                        GroupFooter1.Height = PageHeader.Height - 0.05
                        Label = New DataDynamics.ActiveReports.Label
                        GroupFooter1.Controls.Add(Label)
                        Label.Left = Pos
                        Label.Top = 0.03
                        Label.Alignment = txtCell.Alignment
                        Label.Height = PageHeader.Height - 0.05
                        Label.Width = ToInch(c_col.Width + 0.14)
                        Label.Text = c_col.DataColumn.FooterText
                        Label.Font = c_col.FooterStyle.Font
                    End If

                    Label = New DataDynamics.ActiveReports.Label
                    PageHeader.Controls.Add(Label)

                    Label.Left = Pos
                    ' The heading sits below the caption band. The line drawn next runs from the
                    ' bottom of the header up to the heading top and separates this column from
                    ' the previous one.
                    Label.Top = lblPageHeader.Height + 0.03
                    setLine(Pos, Pos, PageHeader.Height, Label.Top, PageHeader)

                    Select Case c_col.HeadingStyle.HorizontalAlignment
                        Case Global.C1.Win.C1TrueDBGrid.AlignHorzEnum.Near
                            Label.Alignment = DataDynamics.ActiveReports.TextAlignment.Left
                        Case Global.C1.Win.C1TrueDBGrid.AlignHorzEnum.Far
                            Label.Alignment = DataDynamics.ActiveReports.TextAlignment.Right
                        Case Global.C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
                            Label.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
                        Case Global.C1.Win.C1TrueDBGrid.AlignHorzEnum.Justify
                            Label.Alignment = DataDynamics.ActiveReports.TextAlignment.Justify
                        Case Else
                            Label.Alignment = DataDynamics.ActiveReports.TextAlignment.Left
                    End Select

                    Label.Height = PageHeader.Height - lblPageHeader.Height - 0.05
                    Label.Width = ToInch(c_col.Width + 0.14)
                    Label.Text = c_col.DataColumn.Caption
                    Label.Font = New Drawing.Font(c_col.HeadingStyle.Font, FontStyle.Bold)


                    ' Checks whether this column plus one more of the same width, plus both
                    ' margins, would pass the landscape width. Because blnNewPage is cleared
                    ' afterwards, only the first such overflow splits the layout, and later
                    ' columns just keep extending the second block.
                    If (Pos + ToInch(c_col.Width + 0.141) * 2 + PageSettings.Margins.Left + PageSettings.Margins.Right) > PAGEWIDTH_LSCAPE Then
                        If blnNewPage = True Then
                            ' rLeftLastColEnd marks the right edge of the left block. The lines
                            ' drawn here close that block in both sections.
                            rLeftLastColEnd = Pos + ToInch(c_col.Width + 0.141)
                            setLine(rLeftLastColEnd, rLeftLastColEnd, 0, Detail.Height, Detail)
                            setLine(rLeftLastColEnd, rLeftLastColEnd, 0, PageHeader.Height, PageHeader)
                            ' After the addition below, Pos equals PAGEWIDTH_LSCAPE exactly, so
                            ' the next column starts at the second block. The strip between
                            ' rLeftLastColEnd and PAGEWIDTH_LSCAPE stays empty.
                            Pos = PAGEWIDTH_LSCAPE - ToInch(c_col.Width + 0.141)
                            blnNewPage = False
                        End If
                    End If
                    Pos = Pos + ToInch(c_col.Width + 0.141)

                    ' PrintWidth only grows, and it ends up 0.006 past the right edge of the last
                    ' column.
                    If Pos > PrintWidth Then
                        PrintWidth = Pos + 0.006
                    End If
                End If
            Next


            ' This is true once the split has happened, because Pos then reaches at least
            ' PAGEWIDTH_LSCAPE. Every horizontal rule is drawn twice, once per block, so nothing
            ' is drawn across the gap. The rules run along the header top, the header bottom, the
            ' line under the caption and the detail bottom.
            If PrintWidth > PAGEWIDTH_LSCAPE Then
                setLine(0, rLeftLastColEnd, 0.004, 0.004, PageHeader)
                setLine(PAGEWIDTH_LSCAPE, PrintWidth, 0.004, 0.004, PageHeader)

                setLine(0, rLeftLastColEnd, PageHeader.Height - 0.004, PageHeader.Height - 0.004, PageHeader)
                setLine(PAGEWIDTH_LSCAPE, PrintWidth, PageHeader.Height - 0.004, PageHeader.Height - 0.004, PageHeader)

                setLine(0, rLeftLastColEnd, lblPageHeader.Height, lblPageHeader.Height, PageHeader)
                setLine(PAGEWIDTH_LSCAPE, PrintWidth, lblPageHeader.Height, lblPageHeader.Height, PageHeader)

                setLine(0, rLeftLastColEnd, Detail.Height - 0.004, Detail.Height - 0.004, Detail)
                setLine(PAGEWIDTH_LSCAPE, PrintWidth, Detail.Height - 0.004, Detail.Height - 0.004, Detail)
                setLine(0, 0, 0, PageHeader.Height, PageHeader)
                setLine(PAGEWIDTH_LSCAPE, PAGEWIDTH_LSCAPE, 0, PageHeader.Height, PageHeader)

                ' Header and footer controls are fitted to the first block, and the right-aligned
                ' D labels are moved to its right edge. The second page-footer label is placed
                ' over the second block, level with the first one.
                lblPageHeader.Width = PAGEWIDTH_LSCAPE
                lblHeader.Width = PAGEWIDTH_LSCAPE - lblHeader.Left
                D1.Left = PAGEWIDTH_LSCAPE - D1.Width
                D2.Left = PAGEWIDTH_LSCAPE - D2.Width
                D3.Left = PAGEWIDTH_LSCAPE - D3.Width
                D4.Left = PAGEWIDTH_LSCAPE - D4.Width
                D5.Left = PAGEWIDTH_LSCAPE - D5.Width
                D6.Left = PAGEWIDTH_LSCAPE - D6.Width
                A1.Width = PAGEWIDTH_LSCAPE - A1.Left
                A2.Width = PAGEWIDTH_LSCAPE - A2.Left
                txtProviders.Width = PAGEWIDTH_LSCAPE - txtProviders.Left
                lblPageFooter.Width = PAGEWIDTH_LSCAPE
                lblPageFooter2.Width = PrintWidth - PAGEWIDTH_LSCAPE
                lblPageFooter2.Left = PAGEWIDTH_LSCAPE
                lblPageFooter2.Top = lblPageFooter.Top
                lblReportFooter.Width = PAGEWIDTH_LSCAPE
            Else
                ' With no split, one set of rules spans the full PrintWidth, and the second
                ' page-footer label is hidden.
                setLine(0, PrintWidth, 0.004, 0.004, PageHeader)
                setLine(0, PrintWidth, PageHeader.Height - 0.004, PageHeader.Height - 0.004, PageHeader)
                setLine(0, PrintWidth, lblPageHeader.Height, lblPageHeader.Height, PageHeader)

                setLine(0, PrintWidth, Detail.Height - 0.004, Detail.Height - 0.004, Detail)

                setLine(0, 0, 0, PageHeader.Height, PageHeader)

                lblPageHeader.Width = PrintWidth
                lblHeader.Width = PrintWidth - lblHeader.Left
                D1.Left = PrintWidth - D1.Width
                D2.Left = PrintWidth - D2.Width
                D3.Left = PrintWidth - D3.Width
                D4.Left = PrintWidth - D4.Width
                D5.Left = PrintWidth - D5.Width
                D6.Left = PrintWidth - D6.Width
                A1.Width = PrintWidth - A1.Left
                A2.Width = PrintWidth - A2.Left
                txtProviders.Width = PrintWidth - txtProviders.Left
                lblPageFooter.Width = PrintWidth
                lblPageFooter2.Visible = False
                lblReportFooter.Width = PrintWidth
            End If

            ' Closes the right edge of the last column in both sections.
            setLine(Pos, Pos, 0, PageHeader.Height, PageHeader)
            setLine(Pos, Pos, 0, Detail.Height, Detail)

        End Set
    End Property
    ''' <summary>
    ''' bw counts the rows already advanced past and is compared with the grid's RowCount.
    ''' </summary>
    Private bw As Long
    ''' <summary>
    ''' Fills the report fields from the grid's current row and then moves the grid on. For example,
    ''' with RowCount 3, the first three calls fill rows and set EOF False while bw goes 0 to 3. The
    ''' fourth call sets EOF True, so three records print. If m_grid is Nothing, EOF is left
    ''' untouched.
    ''' </summary>
    Public Sub rptTDH_FetchData(ByVal sender As Object, ByVal eArgs As DataDynamics.ActiveReports.ActiveReport.FetchEventArgs) Handles MyBase.FetchData
        Dim ctl As Object
        If Not m_grid Is Nothing Then
            ' Any error while reading a cell or moving the grid ends the data through
            ' CheckForNextRow instead of stopping the report.
            On Error GoTo CheckForNextRow

            For Each ctl In Detail.Controls
                If Not ctl.Tag Is Nothing Then
                    If ctl.Tag.ToString <> "" Then
                        ' For frmPrintPrisListe, the first column prints its text only when it
                        ' differs from the previous row (held in strCategoryText), and otherwise
                        ' prints blank. This shows each category once per run of equal values.
                        If (m_grid.Parent.Name = "frmPrintPrisListe") And ctl.Tag = "0" Then
                            If m_grid.Columns.Item(ctl.Tag).Text <> strCategoryText Then
                                strCategoryText = m_grid.Columns.Item(ctl.Tag).Text
                                Me.Fields.Item(ctl.Name).Value = strCategoryText
                            Else
                                Me.Fields.Item(ctl.Name).Value = ""
                            End If
                        Else
                            ' Every other tagged text box gets the text of the grid column at the
                            ' index stored in its Tag.
                            Me.Fields.Item(ctl.Name).Value = m_grid.Columns.Item(CInt(ctl.Tag)).Text
                        End If
                    End If
                End If
            Next
            ' With bAlternate set, the detail background flips between WhiteSmoke and Transparent
            ' on each fetched row. The first row's colour depends on the section's starting
            ' BackColor.
            If bAlternate Then
                If Detail.BackColor = Color.WhiteSmoke Then
                    Detail.BackColor = Color.Transparent
                Else
                    Detail.BackColor = Color.WhiteSmoke
                End If
            End If
            If m_grid.RowCount > bw Then
                m_grid.MoveNext()
                bw = bw + 1
                eArgs.EOF = False
            Else
                eArgs.EOF = True
            End If
        End If
ExitFetch:
        Exit Sub

' Any error is treated as the end of data, and the error is cleared before leaving.
CheckForNextRow:
        eArgs.EOF = True
        Err.Clear()
        Resume ExitFetch
    End Sub

    ''' <summary>
    ''' Restores the grid that ReportStart hid.
    ''' </summary>
    Public Sub rptTDH_ReportEnd(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.ReportEnd
        If Not m_grid Is Nothing Then
            m_grid.Visible = True
        End If
    End Sub
    ''' <summary>
    ''' Runs only when a grid has been assigned. It loads translated texts and removes the height of
    ''' empty header rows and footers before layout.
    ''' </summary>
    Public Sub rptTDH_ReportStart(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.ReportStart
        If Not m_grid Is Nothing Then

            Translate()

            ' The header shrinks from the bottom up, and each level is checked only if the level
            ' below was empty. For example, if D6, P4 and D5 are empty but P3 has text, the header
            ' loses D6.Height plus D5.Height and nothing more.
            If D6.Text = "" Then
                ReportHeader.Height = ReportHeader.Height - D6.Height
                If (P4.Text = "" And D5.Text = "") Then
                    ReportHeader.Height = ReportHeader.Height - D5.Height
                    If (P3.Text = "" And D4.Text = "") Then
                        ReportHeader.Height = ReportHeader.Height - P3.Height
                        If (P2.Text = "" And D3.Text = "") Then
                            ReportHeader.Height = ReportHeader.Height - P2.Height
                            If (P1.Text = "" And D2.Text = "") Then
                                ReportHeader.Height = ReportHeader.Height - P1.Height
                                If (D1.Text = "") Then
                                    ReportHeader.Height = ReportHeader.Height - D1.Height
                                End If
                            End If
                        End If
                    End If
                End If
            End If

            ' The page footer collapses only when both footer labels are empty and page numbers
            ' are off, since PageFooter_Format would otherwise fill them.
            If (lblPageFooter.Text = "" And lblPageFooter2.Text = "" And bShowPageNo = False) Then
                PageFooter.Height = 0
            End If

            ' The report footer collapses when it has no text and the signature label is hidden
            ' through lblSignVisible.
            If (lblReportFooter.Text = "" And lblSign.Visible = False) Then
                ReportFooter.Height = 0
            End If

            m_grid.Visible = False
            If bOrientationLandscape = True Then
                Document.Printer.Landscape = True
                If bAlignCenter = True Then
                    ' In landscape, a narrow table is centred by splitting the spare width between
                    ' the margins. For example, a PrintWidth of 8.62 leaves 3.0, giving a left
                    ' margin of 1.46 and a right margin of 1.45. Wider tables get a fixed 0.3 left
                    ' margin and no right margin.
                    If PrintWidth < 11.6 Then
                        PageSettings.Margins.Left = (11.62 - PrintWidth) / 2 - 0.04
                        PageSettings.Margins.Right = (11.62 - PrintWidth) / 2 - 0.05
                    Else
                        PageSettings.Margins.Left = 0.3
                        PageSettings.Margins.Right = 0
                    End If
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Adds a Line to the given section. When bDontShowGrid is set, nothing is added, so the report
    ''' has no separators or rules and Detail_BeforePrint finds no lines to adjust. A second
    ''' overload with the same body takes the Detail section.
    ''' </summary>
    Public Sub setLine(ByVal X1 As Single, ByVal X2 As Single, ByVal Y1 As Single, ByVal Y2 As Single, ByRef objAR As DataDynamics.ActiveReports.PageHeader)
        Dim myLine As DataDynamics.ActiveReports.Line
        If bDontShowGrid = False Then
            myLine = New DataDynamics.ActiveReports.Line
            objAR.Controls.Add(myLine)
            myLine.X1 = X1
            myLine.Y1 = Y1
            myLine.X2 = X2
            myLine.Y2 = Y2
        End If

    End Sub
    Public Sub setLine(ByVal X1 As Single, ByVal X2 As Single, ByVal Y1 As Single, ByVal Y2 As Single, ByRef objAR As DataDynamics.ActiveReports.Detail)
        Dim myLine As DataDynamics.ActiveReports.Line
        If bDontShowGrid = False Then
            myLine = New DataDynamics.ActiveReports.Line
            objAR.Controls.Add(myLine)
            myLine.X1 = X1
            myLine.Y1 = Y1
            myLine.X2 = X2
            myLine.Y2 = Y2
        End If

    End Sub

    ''' <summary>
    ''' Adjusts the untagged lines in Detail each time the section prints, reading Detail.Height at
    ''' that moment. Errors on any control are skipped.
    ''' </summary>
    Public Sub Detail_BeforePrint(ByVal sender As Object, ByVal e As EventArgs) Handles Detail.BeforePrint
        Dim ctl As Object
        On Error Resume Next
        For Each ctl In Detail.Controls
            If ctl.Tag = Nothing Then
                If TypeOf ctl Is DataDynamics.ActiveReports.Line Then
                    With ctl
                        If Not .Y1 = .Y2 Then
                            ' A vertical line is set to the current section height. A line
                            ' that already has that height ends the pass.
                            If (.Y2 - .Y1) <> Detail.Height Then
                                .Y2 = Detail.Height
                            Else
                                Exit Sub
                            End If
                        Else
                            ' Horizontal lines that are not at the top are moved to 0.004 above
                            ' the current detail bottom, which keeps the row's bottom rule on the
                            ' section edge.
                            If (.X1 <> .X2) And (.Y1 <> 0) Then
                                .Y2 = Detail.Height - 0.004
                                .Y1 = Detail.Height - 0.004
                            End If
                        End If

                    End With
                End If
            End If
        Next ctl
    End Sub
    ''' <summary>
    ''' When page numbers are on, both footer labels get the same text: a resource string followed
    ''' by the page number.
    ''' </summary>
    Public Sub PageFooter_Format(ByVal sender As Object, ByVal e As EventArgs) Handles PageFooter.Format
        If bShowPageNo = True Then
            lblPageFooter.Text = UpgradeSupport.LoadResString(1757) & " " & PageNumber
            lblPageFooter2.Text = UpgradeSupport.LoadResString(1757) & " " & PageNumber
        End If
    End Sub
    ''' <summary>
    ''' Called from ReportStart. It sets both signature captions from the same resource string.
    ''' </summary>
    Public Sub Translate()

        lblSign.Text = UpgradeSupport.LoadResString(273)
        lblSign2.Text = UpgradeSupport.LoadResString(273)
    End Sub


End Class
