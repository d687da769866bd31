' Builds a printable landscape report at run time from the columns and rows of a C1 TrueDBGrid.
' When the report starts, each visible grid column becomes a header label, a detail text box and,
' when the grid shows column footers, a footer total, placed left to right. Once a column would
' cross the page width, the layout jumps to the next horizontal page and widens PrintWidth; when
' the grid has two splits, the first split's columns are repeated at the start of that page.
' During data fetching the grid cursor is walked row by row, and each detail text box is filled
' from the grid column whose DataField it was mapped to. ReportStart must run before FetchData,
' because FetchData relies on the text box array and DataField map that the layout fills.
Imports C1.Win.C1TrueDBGrid
Imports DataDynamics.ActiveReports.Document
Imports DataDynamics.ActiveReports.DataSources
Imports OPUS.UI.General

#Region "rptTurnover - Code"
''' <summary>
''' Report with no designed detail columns; all column controls are created in code from the grid
''' passed to the constructor, so the designer sections only hold the header texts and the page
''' footer.
''' </summary>
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Public Class rptTurnover
    Inherits DataDynamics.ActiveReports.ActiveReport

    'Required by the Active Reports Designer
    Private components As System.ComponentModel.IContainer

    Private WithEvents PageHeader1 As DataDynamics.ActiveReports.PageHeader
    Private WithEvents Detail1 As DataDynamics.ActiveReports.Detail
    Private WithEvents PageFooter1 As DataDynamics.ActiveReports.PageFooter
    Friend WithEvents ReportHeader1 As DataDynamics.ActiveReports.ReportHeader
    Friend WithEvents ReportFooter1 As DataDynamics.ActiveReports.ReportFooter
    Friend WithEvents arlblPrintDate As DataDynamics.ActiveReports.Label
    Friend WithEvents arlblPage As DataDynamics.ActiveReports.Label
    Friend WithEvents artxtPageNumber As DataDynamics.ActiveReports.TextBox
    Friend WithEvents footerLabel As DataDynamics.ActiveReports.Label
    Friend WithEvents footerLabel2 As DataDynamics.ActiveReports.Label
    Friend WithEvents footerLabel3 As DataDynamics.ActiveReports.Label
    Public WithEvents arlblHeaderText2 As DataDynamics.ActiveReports.Label
    Public WithEvents arlblHeaderText4 As DataDynamics.ActiveReports.Label
    Public WithEvents arlblHeaderText1 As DataDynamics.ActiveReports.Label
    Public WithEvents arlblHeaderText3 As DataDynamics.ActiveReports.Label
    ''' <summary>
    ''' Grid supplying both the column layout and the row data; its current row position is moved by
    ''' ReportStart and FetchData.
    ''' </summary>
    Private _grid As C1.Win.C1TrueDBGrid.C1TrueDBGrid
    ''' <summary>
    ''' Toggled after each fetched row so detail rows alternate between White and WhiteSmoke,
    ''' starting with White.
    ''' </summary>
    Private _alternate As Boolean = False
    ''' <summary>
    ''' Detail text boxes created for split 0, in creation order; repeatFirstColumns copies them,
    ''' reading the grid column index from each Tag.
    ''' </summary>
    Private _textBoxes0() As DataDynamics.ActiveReports.TextBox
    Private _labels0() As DataDynamics.ActiveReports.Label
    ''' <summary>
    ''' Every detail text box, including repeated ones, indexed by creation order; it has 41 slots,
    ''' indices 0 to 40.
    ''' </summary>
    Private _reportTextBoxes() As DataDynamics.ActiveReports.TextBox
    ''' <summary>
    ''' Maps each index in _reportTextBoxes to the DataField whose current value FetchData copies
    ''' into that text box.
    ''' </summary>
    Private _dicHeadersDataCols As New Dictionary(Of Integer, String)

    ''' <summary>
    ''' Width in inches of one horizontal page; page n spans from (n-1)*11.3 to n*11.3 in report
    ''' coordinates.
    ''' </summary>
    Private Const PAGEWIDTH_LSCAPE As Single = 11.3
    Private Const MAXNUMOFCHARSHOWN As Integer = 32

    ''' <summary>
    ''' Left edge, in report coordinates, where the next column will be placed.
    ''' </summary>
    Private _xPos As Single
    ''' <summary>
    ''' Number of horizontal pages the columns occupy so far.
    ''' </summary>
    Private _intPages As Integer
    Private _printWidthSingle As Single 'Width that should be printed on 1 page
    ''' <summary>
    ''' Columns placed since the last page break; zero tells createReportColumn to repeat the split
    ''' 0 columns before a split 1 column.
    ''' </summary>
    Private _columnsOnPage As Short
    Private _columnsTotal As Short
    Private _columns0 As Short
    ''' <summary>
    ''' Rows already advanced past in FetchData; compared with the grid RowCount to end the data.
    ''' </summary>
    Private _rowCount As Integer
    Private _columnWidth As Single 'Calculated width of each column (on the report = this must be bigger than screen width)
    Private _nameColWidth As Single
    Private _honRedColWidth As Single
    Private _nrColWidth As Single
    Private _fontType As Font
    Private _frmToPrint As String

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Active Reports Designer
    'Do not modify with the code editor
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(rptTurnover))
        Me.PageHeader1 = New DataDynamics.ActiveReports.PageHeader()
        Me.arlblHeaderText1 = New DataDynamics.ActiveReports.Label()
        Me.Detail1 = New DataDynamics.ActiveReports.Detail()
        Me.PageFooter1 = New DataDynamics.ActiveReports.PageFooter()
        Me.arlblPrintDate = New DataDynamics.ActiveReports.Label()
        Me.arlblPage = New DataDynamics.ActiveReports.Label()
        Me.artxtPageNumber = New DataDynamics.ActiveReports.TextBox()
        Me.footerLabel = New DataDynamics.ActiveReports.Label()
        Me.footerLabel2 = New DataDynamics.ActiveReports.Label()
        Me.footerLabel3 = New DataDynamics.ActiveReports.Label()
        Me.ReportHeader1 = New DataDynamics.ActiveReports.ReportHeader()
        Me.ReportFooter1 = New DataDynamics.ActiveReports.ReportFooter()
        Me.arlblHeaderText2 = New DataDynamics.ActiveReports.Label()
        Me.arlblHeaderText3 = New DataDynamics.ActiveReports.Label()
        Me.arlblHeaderText4 = New DataDynamics.ActiveReports.Label()
        CType(Me.arlblHeaderText1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.arlblPrintDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.arlblPage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.artxtPageNumber, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.footerLabel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.footerLabel2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.footerLabel3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.arlblHeaderText2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.arlblHeaderText3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.arlblHeaderText4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'PageHeader1
        '
        Me.PageHeader1.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.arlblHeaderText1, Me.arlblHeaderText2, Me.arlblHeaderText3, Me.arlblHeaderText4})
        Me.PageHeader1.Height = 1.177083!
        Me.PageHeader1.Name = "PageHeader1"
        '
        'arlblHeaderText1
        '
        Me.arlblHeaderText1.Height = 0.1979167!
        Me.arlblHeaderText1.HyperLink = Nothing
        Me.arlblHeaderText1.Left = 0.01!
        Me.arlblHeaderText1.Name = "arlblHeaderText1"
        Me.arlblHeaderText1.Style = "font-size: 9pt; ddo-char-set: 0"
        Me.arlblHeaderText1.Text = ""
        Me.arlblHeaderText1.Top = 0.055!
        Me.arlblHeaderText1.Width = 9.604167!
        '
        'Detail1
        '
        Me.Detail1.CanGrow = False
        Me.Detail1.ColumnSpacing = 0.0!
        Me.Detail1.Height = 0.33!
        Me.Detail1.Name = "Detail1"
        '
        'PageFooter1
        '
        Me.PageFooter1.CanShrink = True
        Me.PageFooter1.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.arlblPrintDate, Me.arlblPage, Me.artxtPageNumber, Me.footerLabel, Me.footerLabel2, Me.footerLabel3})
        Me.PageFooter1.Height = 0.3333333!
        Me.PageFooter1.Name = "PageFooter1"
        '
        'arlblPrintDate
        '
        Me.arlblPrintDate.Height = 0.1979167!
        Me.arlblPrintDate.HyperLink = Nothing
        Me.arlblPrintDate.Left = 0.01041667!
        Me.arlblPrintDate.Name = "arlblPrintDate"
        Me.arlblPrintDate.Style = "font-size: 9pt; ddo-char-set: 0"
        Me.arlblPrintDate.Text = ""
        Me.arlblPrintDate.Top = 0.04166667!
        Me.arlblPrintDate.Width = 5.739583!
        '
        'arlblPage
        '
        Me.arlblPage.Height = 0.1979167!
        Me.arlblPage.HyperLink = Nothing
        Me.arlblPage.Left = 10.09375!
        Me.arlblPage.Name = "arlblPage"
        Me.arlblPage.Style = "text-align: right"
        Me.arlblPage.Text = "Page:"
        Me.arlblPage.Top = 0.04166667!
        Me.arlblPage.Width = 0.4479167!
        '
        'artxtPageNumber
        '
        Me.artxtPageNumber.Height = 0.1979167!
        Me.artxtPageNumber.Left = 10.5625!
        Me.artxtPageNumber.Name = "artxtPageNumber"
        Me.artxtPageNumber.Style = "text-align: right"
        Me.artxtPageNumber.SummaryRunning = DataDynamics.ActiveReports.SummaryRunning.All
        Me.artxtPageNumber.SummaryType = DataDynamics.ActiveReports.SummaryType.PageCount
        Me.artxtPageNumber.Text = "10"
        Me.artxtPageNumber.Top = 0.04166667!
        Me.artxtPageNumber.Width = 0.1979167!
        '
        'footerLabel
        '
        Me.footerLabel.Height = 0.1979167!
        Me.footerLabel.HyperLink = Nothing
        Me.footerLabel.Left = 9.75!
        Me.footerLabel.Name = "footerLabel"
        Me.footerLabel.Style = ""
        Me.footerLabel.Text = ""
        Me.footerLabel.Top = 0.04!
        Me.footerLabel.Width = 1.0!
        '
        'footerLabel2
        '
        Me.footerLabel2.Height = 0.1979167!
        Me.footerLabel2.HyperLink = Nothing
        Me.footerLabel2.Left = 9.75!
        Me.footerLabel2.Name = "footerLabel2"
        Me.footerLabel2.Style = ""
        Me.footerLabel2.Text = ""
        Me.footerLabel2.Top = 0.04!
        Me.footerLabel2.Visible = False
        Me.footerLabel2.Width = 1.0!
        '
        'footerLabel3
        '
        Me.footerLabel3.Height = 0.1979167!
        Me.footerLabel3.HyperLink = Nothing
        Me.footerLabel3.Left = 9.75!
        Me.footerLabel3.Name = "footerLabel3"
        Me.footerLabel3.Style = ""
        Me.footerLabel3.Text = ""
        Me.footerLabel3.Top = 0.04!
        Me.footerLabel3.Visible = False
        Me.footerLabel3.Width = 1.0!
        '
        'ReportHeader1
        '
        Me.ReportHeader1.Height = 0.3541667!
        Me.ReportHeader1.Name = "ReportHeader1"
        Me.ReportHeader1.Visible = False
        '
        'ReportFooter1
        '
        Me.ReportFooter1.CanGrow = False
        Me.ReportFooter1.Height = 0.1770833!
        Me.ReportFooter1.Name = "ReportFooter1"
        '
        'arlblHeaderText2
        '
        Me.arlblHeaderText2.Height = 0.1979167!
        Me.arlblHeaderText2.HyperLink = Nothing
        Me.arlblHeaderText2.Left = 0.01!
        Me.arlblHeaderText2.Name = "arlblHeaderText2"
        Me.arlblHeaderText2.Style = "font-size: 9pt; ddo-char-set: 0"
        Me.arlblHeaderText2.Text = ""
        Me.arlblHeaderText2.Top = 0.2540002!
        Me.arlblHeaderText2.Width = 9.604167!
        '
        'arlblHeaderText3
        '
        Me.arlblHeaderText3.Height = 0.1979167!
        Me.arlblHeaderText3.HyperLink = Nothing
        Me.arlblHeaderText3.Left = 0.01!
        Me.arlblHeaderText3.Name = "arlblHeaderText3"
        Me.arlblHeaderText3.Style = "font-size: 9pt; ddo-char-set: 0"
        Me.arlblHeaderText3.Text = ""
        Me.arlblHeaderText3.Top = 0.4520003!
        Me.arlblHeaderText3.Width = 9.604167!
        '
        'arlblHeaderText4
        '
        Me.arlblHeaderText4.Height = 0.1979167!
        Me.arlblHeaderText4.HyperLink = Nothing
        Me.arlblHeaderText4.Left = 0.01!
        Me.arlblHeaderText4.Name = "arlblHeaderText4"
        Me.arlblHeaderText4.Style = "font-size: 9pt; ddo-char-set: 0"
        Me.arlblHeaderText4.Text = ""
        Me.arlblHeaderText4.Top = 0.6490003!
        Me.arlblHeaderText4.Width = 9.604167!
        '
        'rptTurnover
        '
        Me.MasterReport = False
        Me.PageSettings.Margins.Bottom = 0.0!
        Me.PageSettings.Margins.Left = 0.3937008!
        Me.PageSettings.Margins.Right = 0.3937008!
        Me.PageSettings.Margins.Top = 0.9055118!
        Me.PageSettings.Orientation = DataDynamics.ActiveReports.Document.PageOrientation.Landscape
        Me.PageSettings.PaperHeight = 11.69!
        Me.PageSettings.PaperWidth = 8.27!
        Me.PrintWidth = 11.01041!
        Me.Sections.Add(Me.ReportHeader1)
        Me.Sections.Add(Me.PageHeader1)
        Me.Sections.Add(Me.Detail1)
        Me.Sections.Add(Me.PageFooter1)
        Me.Sections.Add(Me.ReportFooter1)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: norm" & _
                    "al; font-size: 10pt; color: Black", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 16pt; font-weight: bold", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-weight: bold; font-style: ita" & _
                    "lic", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 13pt; font-weight: bold", "Heading3", "Normal"))
        CType(Me.arlblHeaderText1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.arlblPrintDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.arlblPage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.artxtPageNumber, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.footerLabel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.footerLabel2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.footerLabel3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.arlblHeaderText2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.arlblHeaderText3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.arlblHeaderText4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub

    ''' <summary>
    ''' Sets up fixed column widths and landscape page settings; the grid is only stored here, and
    ''' the layout itself is built later in ReportStart.
    ''' </summary>
    Public Sub New(ByRef grid As C1.Win.C1TrueDBGrid.C1TrueDBGrid, ByVal headerText1 As String)
        Call MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Must be set before any column is created, because each header label takes its height
        ' from this property.
        Me.HeaderHeight = 0.2F

        'Add any initialization after the InitializeComponent() call
        Me._columnWidth = 0.8F
        Me._fontType = New Font("Arial", 8)

        'Landscape!
        Document.Printer.Landscape = True
        Me.PageSettings.Margins.Left = 0.4F
        Me.PageSettings.Margins.Right = 0F
        Me.PageSettings.Margins.Bottom = 0.45F

        Me._intPages = 1
        Me._grid = grid
        Me._xPos = 0
        Me._columnsOnPage = 0
        Me._columnsTotal = 0
        Me._rowCount = 0
        ' With a base width of 0.8 inch this gives 1.44 for the name column, 0.8 for the Hon/Red
        ' width and 0.64 for the number column.
        Me._nameColWidth = Me._columnWidth * 1.8
        Me._honRedColWidth = Me._columnWidth * 1
        Me._nrColWidth = Me._columnWidth - Me._columnWidth * 0.2

        ' The built-in page count field is hidden; page numbers are shown instead by the footer
        ' labels filled in PageFooter1_Format.
        Me.artxtPageNumber.Visible = False
        Me.arlblPage.Visible = False

        Me.arlblHeaderText1.Text = headerText1
        Me.arlblPage.Text = LoadResString(27) & ": "
    End Sub

    ''' <summary>
    ''' Same as the other constructor, and also records the form name, which createReportColumn
    ''' checks to apply number formatting to data columns past index 2.
    ''' </summary>
    Public Sub New(ByRef grid As C1.Win.C1TrueDBGrid.C1TrueDBGrid, ByVal headerText1 As String, ByVal frmToPrint As String)
        Me.New(grid, headerText1)
        Me._frmToPrint = frmToPrint
    End Sub

    Private Sub rptTurnover_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.ReportStart
        ' Positions the grid on its first row so the first FetchData call reads row 0.
        Me._grid.MoveFirst()

        ' Sized by the same visible-and-positive-width test that createReportColumn applies, so
        ' every split 0 column created has a slot.
        Me._textBoxes0 = New DataDynamics.ActiveReports.TextBox(Me.getVisibleColumns(0) - 1) {}
        Me._labels0 = New DataDynamics.ActiveReports.Label(Me.getVisibleColumns(0) - 1) {}

        Me._reportTextBoxes = New DataDynamics.ActiveReports.TextBox(40) {}

        ' Matches the 0.2 inch height of the generated text boxes so rows are packed without gaps.
        Me.Detail1.Height = 0.2F

        'The three pagefooter labels will overlap each other, if we dont put the labels at the same
        'location.
        Me.footerLabel.Top = 0
        Me.footerLabel2.Top = 0
        Me.footerLabel3.Top = 0

        Try
            Dim i As Integer
            ' Walks grid columns by index; in a two-split grid the same index is looked up in both
            ' splits, and a column is created once per split where it is visible.
            For i = 0 To Me._grid.Columns.Count - 1

                If Me._grid.Splits.ColCount = 2 Then
                    ' Breaks before the column when its left edge plus margin has passed one
                    ' column width short of the page end. Example on page 1 with margin 0.4 and
                    ' width 0.8: xPos 10.2 gives 10.6 > 10.5, so the column moves to the next
                    ' page.
                    If ((Me._grid.Splits.Item(0).DisplayColumns(i).Visible Or Me._grid.Splits.Item(1).DisplayColumns(i).Visible) AndAlso (Me._xPos + Me.PageSettings.Margins.Left) > (Me._intPages * PAGEWIDTH_LSCAPE - Me._columnWidth * 1)) Then
                        'last cell printed on page, dont print this collumn, go to new page, start printing collumn at top (x,y=0,0)
                        Me._xPos = (Me._intPages * PAGEWIDTH_LSCAPE) + Me.PageSettings.Margins.Left
                        Me._intPages += 1
                        Me._columnsOnPage = 0
                        ' The report is one wide page whose PrintWidth grows by 11.3 inches per
                        ' horizontal page; page 2 sets it to 22.6.
                        Me.PrintWidth = Me._intPages * PAGEWIDTH_LSCAPE
                        ' Called after PrintWidth is widened so the page's footer label is placed
                        ' at the new right edge.
                        Me.ShowFooterLabel(Me._intPages)
                    End If

                    If Me._grid.Splits.Item(0).DisplayColumns(i).Visible And Me._grid.Splits.Item(0).DisplayColumns(i).Width > 0 Then
                        Me.createReportColumn(0, i)
                    End If
                    ' The first split 1 column after a page break triggers repeatFirstColumns
                    ' inside createReportColumn.
                    If Me._grid.Splits.Item(1).DisplayColumns(i).Visible And Me._grid.Splits.Item(1).DisplayColumns(i).Width > 0 Then
                        Me.createReportColumn(1, i)
                    End If
                Else
                    'one split
                    If Me._grid.Splits.Item(0).DisplayColumns(i).Visible AndAlso (Me._xPos + Me._columnWidth + Me.PageSettings.Margins.Left) > (Me._intPages * PAGEWIDTH_LSCAPE) Then
                        'last cell printed on page, dont print this collumn, go to new page, start printing collumn at top (x,y=0,0)
                        Me._xPos = (Me._intPages * PAGEWIDTH_LSCAPE) + Me.PageSettings.Margins.Left
                        ' Reached when the column's right edge plus margin would pass the page
                        ' end: on page 1 with xPos 10.2, 10.2 + 0.8 + 0.4 = 11.4 > 11.3, so the
                        ' column restarts at 11.3 + 0.4 = 11.7 on page 2.
                        Me._intPages += 1
                        Me._columnsOnPage = 0
                        Me.PrintWidth = Me._intPages * PAGEWIDTH_LSCAPE
                        Me.ShowFooterLabel(Me._intPages)
                    End If

                    If Me._grid.Splits.Item(0).DisplayColumns(i).Visible And Me._grid.Splits.Item(0).DisplayColumns(i).Width > 0 Then
                        Me.createReportColumn(0, i)
                    End If
                End If
            Next
            ' The print date text is set only when the layout loop finished without an exception.
            Me.arlblPrintDate.Text = LoadResString(777) & " " & Today.ToShortDateString

        Catch ex As Exception
            ' A layout error is shown to the user and the report still runs with whatever columns
            ' were created before it.
            UserMessage.ShowError(Me, ex.Message)

        End Try
    End Sub

    ''' <summary>
    ''' Called once per detail record; fills the shared detail text boxes from the grid's current
    ''' row, then advances the grid or signals the end of data.
    ''' </summary>
    Private Sub rptTurnover_FetchData(ByVal sender As Object, ByVal eArgs As DataDynamics.ActiveReports.ActiveReport.FetchEventArgs) Handles MyBase.FetchData
        Try
            Dim backColor As Drawing.Color = Nothing
            If Me._alternate Then
                backColor = Drawing.Color.WhiteSmoke
            Else
                backColor = Drawing.Color.White
            End If

            Dim i As Integer
            ' For each report column, searches the grid columns for the DataField recorded at
            ' creation; repeated split 0 columns get the same value as their originals.
            For i = 0 To Me._dicHeadersDataCols.Count - 1
                Dim col As C1.Win.C1TrueDBGrid.C1DataColumn
                For Each col In Me._grid.Columns
                    If col.DataField = Me._dicHeadersDataCols(i) Then
                        Me._reportTextBoxes(i).Value = col.Value
                        Me._reportTextBoxes(i).BackColor = backColor
                        Exit For
                    End If
                Next
            Next

            'Stay in while loop until we have written to last row
            If Me._grid.RowCount > Me._rowCount Then

                ' Example with RowCount 3: calls one to three read rows 0 to 2 and advance
                ' _rowCount to 3; the fourth call finds 3 > 3 false and sets EOF, so three rows
                ' print.
                Me._grid.MoveNext()
                Me._rowCount += 1
                eArgs.EOF = False
            Else
                ' With EOF set the record is not printed, and the early return skips the colour
                ' toggle.
                eArgs.EOF = True

                Exit Sub
            End If

            Me._alternate = Not Me._alternate

        Catch ex As Exception
            UserMessage.ShowError(Me, ex.Message)

        End Try
    End Sub

    ''' <summary>
    ''' Runs for each page footer; all three labels show the same page text, but footerLabel2 and
    ''' footerLabel3 are only visible once ShowFooterLabel has moved them to the right edge of the
    ''' second or third horizontal page.
    ''' </summary>
    Private Sub PageFooter1_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles PageFooter1.Format
        Me.footerLabel.Text = LoadResString(27) & ": " & Me.PageNumber.ToString
        Me.footerLabel2.Text = Me.footerLabel.Text
        Me.footerLabel3.Text = Me.footerLabel.Text
    End Sub

#Region "Column layout"

    ''' <summary>
    ''' Height of the column header labels, stored in _HeaderHeight.
    ''' </summary>
    Public Property HeaderHeight() As Single
        Get
            Return Me._HeaderHeight
        End Get
        Set(ByVal Value As Single)
            Me._HeaderHeight = Value
        End Set
    End Property

    ''' <summary>
    ''' Creates the header label, detail text box and optional footer total for one grid column of
    ''' the given split at the current _xPos, then records it for FetchData and advances _xPos by
    ''' its width.
    ''' </summary>
    Private Sub createReportColumn(ByVal splitIndex As Integer, ByVal index As Integer)
        Dim textBox As DataDynamics.ActiveReports.TextBox = Nothing
        Dim label As DataDynamics.ActiveReports.Label = Nothing

        'Hack to repeat columns
        If Me._columnsOnPage = 0 And splitIndex > 0 Then
            ' At the first split 1 column on a new page, the split 0 columns are copied first so
            ' they lead that page; this raises _columnsOnPage, so it happens once per page.
            Call Me.repeatFirstColumns()
        End If

        textBox = New DataDynamics.ActiveReports.TextBox
        label = New DataDynamics.ActiveReports.Label
        'COL WIDTH
        Dim alignment As DataDynamics.ActiveReports.TextAlignment = DataDynamics.ActiveReports.TextAlignment.Center
        ' Header alignment Near gives left-aligned text; every other alignment is centred.
        If Me._grid.Splits.Item(splitIndex).DisplayColumns(index).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Near Then
            alignment = DataDynamics.ActiveReports.TextAlignment.Left
        End If

        ' Known columns get fixed widths, matched by DataField against resource strings; any other
        ' column uses the 0.8 inch default.
        If Me._grid.Splits.Item(splitIndex).DisplayColumns(index).DataColumn.DataField = LoadResString(3316) Then      'Navn
            textBox.Width = Me._nameColWidth
            textBox.WordWrap = False
        ElseIf Me._grid.Splits.Item(splitIndex).DisplayColumns(index).DataColumn.DataField = ProjectResources.frmOmsetn_HonRedGrpG Then     'Hon/Red
            textBox.Width = Me._honRedColWidth + 0.2
        ElseIf Me._grid.Splits.Item(splitIndex).DisplayColumns(index).DataColumn.DataField = LoadResString(3327) Then         'Kon
            textBox.Width = Me._honRedColWidth
        ElseIf Me._grid.Splits.Item(splitIndex).DisplayColumns(index).DataColumn.DataField = LoadResString(3378) Then      'Nr. (Kron.liste)
            textBox.Width = Me._nrColWidth
        Else
            textBox.Width = Me._columnWidth
        End If

        textBox.Height = 0.2F
        textBox.Top = 0

        textBox.Left = Me._xPos
        textBox.Font = Me._fontType
        textBox.MultiLine = False
        textBox.Alignment = alignment
        textBox.Border.Style = DataDynamics.ActiveReports.BorderLineStyle.Solid
        ' Split 1 columns, and columns after index 2 when printing for frmPaymentView, use a
        ' grouped two-decimal number format.
        If splitIndex > 0 Or (Me._frmToPrint = "frmPaymentView" And index > 2) Then
            textBox.OutputFormat = "### ### ##0.00"
        End If

        label.Width = textBox.Width
        label.Height = Me.HeaderHeight
        ' Header labels sit one inch down in the page header, below the four header text lines.
        label.Top = 1
        label.Left = Me._xPos
        label.Alignment = alignment
        label.MultiLine = True
        label.Font = Me._fontType

        label.Text = Me._grid.Splits.Item(splitIndex).DisplayColumns(index).DataColumn.Caption

        ' Holds the grid column index, which repeatFirstColumns reads back to look up width and
        ' caption.
        textBox.Tag = index

        label.Border.Style = DataDynamics.ActiveReports.BorderLineStyle.Solid
        label.Tag = Me._grid.Splits.Item(splitIndex).DisplayColumns(index).DataColumn.DataField.ToString
        label.BackColor = Drawing.Color.LightGray
        Me.PageHeader1.Controls.Add(label)

        Me.Detail1.Controls.Add(textBox)

        'Skal det brukes en funksjonsfot?
        If Me._grid.ColumnFooters = True Then

            ' Footer totals go into the report footer at the same x position, so each sits under
            ' its column.
            Dim txtFooter As New DataDynamics.ActiveReports.TextBox

            'WIDTH
            txtFooter.Width = textBox.Width
            'HEIGHT
            txtFooter.Height = 0.2F
            txtFooter.Top = 0

            txtFooter.Left = Me._xPos
            txtFooter.Font = Me._fontType
            txtFooter.MultiLine = False
            txtFooter.Alignment = alignment
            txtFooter.OutputFormat = "### ### ##0.00"
            txtFooter.Border.Style = DataDynamics.ActiveReports.BorderLineStyle.Solid
            txtFooter.Tag = Me._grid.Splits.Item(splitIndex).DisplayColumns(index).DataColumn.DataField
            txtFooter.BackColor = Drawing.Color.Yellow

            Dim column As C1.Win.C1TrueDBGrid.C1DataColumn
            For Each column In Me._grid.Columns
                If column.DataField = txtFooter.Tag Then
                    ' Copies the grid's footer text with non-breaking spaces removed.
                    txtFooter.Text = column.FooterText.ToString.Replace(ChrW(160), "")
                    Exit For
                End If
            Next

            'Hvis footeren allerede finnes, dersom det finnes en forige footer-tekst, overskrives
            'denne
            Me.ReportFooter1.Height = txtFooter.Height
            Me.ReportFooter1.Controls.Add(txtFooter)
        End If

        'For counting how many to repeat if any
        If splitIndex < 1 Then
            ' Split 0 columns are stored in creation order for repeating on later pages; the
            ' arrays hold as many entries as getVisibleColumns(0) counted.
            Me._textBoxes0(Me._columns0) = textBox
            Me._labels0(Me._columns0) = label
            Me._columns0 += 1S
        End If
        'counters
        Me._reportTextBoxes(Me._columnsTotal) = textBox
        ' Dictionary.Add throws on a duplicate key, but _columnsTotal only increases, so each
        ' index is added once.
        Me._dicHeadersDataCols.Add(Me._columnsTotal, Me._grid.Splits.Item(splitIndex).DisplayColumns(index).DataColumn.DataField)
        Me._columnsTotal += 1S
        Me._columnsOnPage += 1S
        ' The next column starts at this one's right edge, so the widths decide where the page
        ' break check triggers.
        Me._xPos += textBox.Width
    End Sub

    ''' <summary>
    ''' Places the footer page label for horizontal page 2 or 3 at the right edge of the current
    ''' PrintWidth and shows it; other page numbers are ignored. For page 2, PrintWidth 22.6 and
    ''' label width 1.0 give Left 21.6.
    ''' </summary>
    Private Sub ShowFooterLabel(ByVal intPage As Integer)
        If intPage = 2 Then
            Me.footerLabel2.Left = MyBase.PrintWidth - Me.footerLabel2.Width
            Me.footerLabel2.Visible = True

        ElseIf intPage = 3 Then
            Me.footerLabel3.Left = MyBase.PrintWidth - Me.footerLabel3.Width
            Me.footerLabel3.Visible = True

        End If
    End Sub

    ''' <summary>
    ''' Returns the largest trimmed text length among the cells of columns whose caption equals
    ''' inColName, reading rows 1 to RowCount; it stays -1 when no caption matches or no rows are
    ''' read.
    ''' </summary>
    Private Function getLongestString(ByVal inColName As String) As Integer
        Dim intTemp As Integer = -1
        Dim intMax As Integer = -1

        If inColName.Length = 0 Or Me._grid Is Nothing Then getLongestString = -1

        Dim col As C1.Win.C1TrueDBGrid.C1DataColumn
        Try
            For Each col In Me._grid.Columns
                If col.Caption = inColName Then
                    Dim x As Integer
                    For x = 1 To Me._grid.RowCount
                        intTemp = Me._grid.Item(x, inColName).ToString.Trim.Length
                        If intTemp > intMax Then
                            intMax = intTemp
                        End If
                    Next
                End If
            Next

        Catch ex As Exception
            getLongestString = -1
        End Try

        Return intMax
    End Function

    ''' <summary>
    ''' Counts columns in a split that are visible and have a positive width, the same test
    ''' ReportStart uses before creating a column.
    ''' </summary>
    Private Function getVisibleColumns(ByVal splitIndex As Integer) As Integer
        Dim i As Integer
        Dim visible As Integer = 0
        For i = 0 To Me._grid.Splits(splitIndex).DisplayColumns.Count - 1

            If Me._grid.Splits(splitIndex).DisplayColumns(i).Visible And Me._grid.Splits(splitIndex).DisplayColumns(i).Width > 0 Then
                visible += 1
            End If
        Next

        Return visible
    End Function

    ''' <summary>
    ''' Copies each stored split 0 column to the current _xPos on the new page: a new text box,
    ''' header label and optional footer total, with width and caption looked up again from the grid
    ''' column index kept in the original Tag.
    ''' </summary>
    Private Sub repeatFirstColumns()
        Dim i As Integer
        For i = 0 To Me._textBoxes0.Length - 1

            ' Repeated columns are always left-aligned and, unlike createReportColumn, also give
            ' the Id. nr column the narrow number width.
            Dim textBox As DataDynamics.ActiveReports.TextBox = New DataDynamics.ActiveReports.TextBox
            Dim label As DataDynamics.ActiveReports.Label = New DataDynamics.ActiveReports.Label

            Dim tb As DataDynamics.ActiveReports.TextBox
            Dim lbl As DataDynamics.ActiveReports.Label

            'Headers are set before data
            'ALIGNMENT
            textBox.Alignment = DataDynamics.ActiveReports.TextAlignment.Left

            'WIDTH
            If Me._grid.Splits(0).DisplayColumns(Me._textBoxes0(i).Tag).DataColumn.DataField = LoadResString(3316) Then    'Navn
                textBox.Width = Me._nameColWidth
                textBox.WordWrap = False
            ElseIf Me._grid.Splits(0).DisplayColumns(Me._textBoxes0(i).Tag).DataColumn.DataField = ProjectResources.frmOmsetn_HonRedGrpG Then   'Hon/Red
                textBox.Width = Me._honRedColWidth + 0.2
            ElseIf Me._grid.Splits(0).DisplayColumns(Me._textBoxes0(i).Tag).DataColumn.DataField = LoadResString(3327) Then    'Kjønn
                textBox.Width = Me._honRedColWidth
            ElseIf Me._grid.Splits(0).DisplayColumns(Me._textBoxes0(i).Tag).DataColumn.DataField = LoadResString(3378) Then    'Nr (Kron.liste)
                textBox.Width = Me._nrColWidth
            ElseIf Me._grid.Splits(0).DisplayColumns(Me._textBoxes0(i).Tag).DataColumn.DataField = LoadResString(9) Then        'Id. nr
                textBox.Width = Me._nrColWidth
            Else
                textBox.Width = Me._columnWidth
            End If

            'HEIGHT
            textBox.Height = 0.2F
            textBox.Top = 0

            textBox.Left = Me._xPos
            textBox.Font = Me._fontType
            textBox.MultiLine = False
            ' Keeps the grid column index so a repeated column can be traced back to its split 0
            ' column.
            textBox.Tag = Me._textBoxes0(i).Tag
            textBox.Border.Style = DataDynamics.ActiveReports.BorderLineStyle.Solid
            Me.Detail1.Controls.Add(textBox)


            label.Width = textBox.Width
            label.Height = Me.HeaderHeight
            label.Top = 1
            label.Left = Me._xPos
            label.Font = Me._fontType
            label.MultiLine = False
            label.Alignment = DataDynamics.ActiveReports.TextAlignment.Left
            label.Text = Me._grid.Splits(0).DisplayColumns(Integer.Parse(CStr(Me._textBoxes0(i).Tag))).DataColumn.Caption
            label.Tag = textBox.Tag
            label.Border.Style = DataDynamics.ActiveReports.BorderLineStyle.Solid
            label.BackColor = Drawing.Color.LightGray
            Me.PageHeader1.Controls.Add(label)


            'Skal det brukes en funksjonsfot?
            If Me._grid.ColumnFooters = True Then

                Dim txtFooter As New DataDynamics.ActiveReports.TextBox
                'WIDTH
                txtFooter.Width = textBox.Width
                'HEIGHT
                txtFooter.Height = 0.2F
                txtFooter.Top = 0

                txtFooter.Left = Me._xPos
                txtFooter.Font = Me._fontType
                txtFooter.MultiLine = True
                ' Repeated footer totals use a plain two-decimal format and centred text, unlike
                ' the grouped format of the originals.
                txtFooter.OutputFormat = "0.00"
                txtFooter.Border.Style = DataDynamics.ActiveReports.BorderLineStyle.Solid
                txtFooter.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
                txtFooter.Tag = Me._grid.Splits(0).DisplayColumns(Integer.Parse(CStr(Me._textBoxes0(i).Tag))).DataColumn.DataField
                txtFooter.BackColor = Drawing.Color.Yellow

                Dim column As C1.Win.C1TrueDBGrid.C1DataColumn
                For Each column In Me._grid.Columns
                    If column.DataField = txtFooter.Tag Then
                        txtFooter.Text = column.FooterText.ToString.Replace(ChrW(160), "")
                        Exit For
                    End If
                Next

                'Hvis footeren allerede finnes, dersom det finnes en forige footer-tekst, overskrives
                'denne
                Me.ReportFooter1.Height = txtFooter.Height
                Me.ReportFooter1.BackColor = Drawing.Color.White
                Me.ReportFooter1.Controls.Add(txtFooter)

            End If

            'counters
            Me._reportTextBoxes(Me._columnsTotal) = textBox
            Me._dicHeadersDataCols.Add(Me._columnsTotal, Me._grid.Splits(0).DisplayColumns(Integer.Parse(CStr(Me._textBoxes0(i).Tag))).DataColumn.DataField)
            Me._columnsTotal += 1S
            Me._columnsOnPage += 1S
            Me._xPos += textBox.Width
        Next
    End Sub
#End Region

    ''' <summary>
    ''' Backing field for HeaderHeight.
    ''' </summary>
    Private _HeaderHeight As Single
End Class
#End Region
