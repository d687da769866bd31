Imports DataDynamics.ActiveReports
Imports DataDynamics.ActiveReports.Document

''' <summary>
''' Prints sheets of labels two to a row on a zero-margin 8.27 by 11.69 inch page. The left label
''' uses the Field boxes and the right label uses the TextBox boxes. Rows do not follow data
''' records: Detail_Format fills and reprints the one detail section until _rowCount rows are done.
''' Every label reads the current objPasRS record, and nothing in this class moves it.
''' </summary>
Public Class rptJourLabel
    Inherits DataDynamics.ActiveReports.ActiveReport
    Private WithEvents PageHeader As DataDynamics.ActiveReports.PageHeader = Nothing
    Private WithEvents Detail As DataDynamics.ActiveReports.Detail = Nothing
    Private WithEvents PageFooter As DataDynamics.ActiveReports.PageFooter = Nothing
    Private Field0_0 As DataDynamics.ActiveReports.TextBox = Nothing
    Private Field1_0 As DataDynamics.ActiveReports.TextBox = Nothing
    Private Field2_0 As DataDynamics.ActiveReports.TextBox = Nothing
    Private WithEvents Field3_0 As DataDynamics.ActiveReports.TextBox
    Private WithEvents Field4_0 As DataDynamics.ActiveReports.TextBox
    Private WithEvents Field5_0 As DataDynamics.ActiveReports.TextBox
    Private WithEvents Field6_0 As DataDynamics.ActiveReports.TextBox
    Private WithEvents Field7_0 As DataDynamics.ActiveReports.TextBox
    Private WithEvents Field8_0 As DataDynamics.ActiveReports.TextBox
    Private WithEvents Field9_0 As DataDynamics.ActiveReports.TextBox
    ''' <summary>
    ''' The TextBox boxes make up the right label at Left 4.229. Each has the same Top, height and
    ''' style as the Field box with the same digit, so the order of these declarations has no effect
    ''' on layout.
    ''' </summary>
    Private WithEvents TextBox9_1 As DataDynamics.ActiveReports.TextBox
    Private WithEvents TextBox7_1 As DataDynamics.ActiveReports.TextBox
    Private WithEvents TextBox8_1 As DataDynamics.ActiveReports.TextBox
    Private WithEvents TextBox1_1 As DataDynamics.ActiveReports.TextBox
    Private WithEvents TextBox2_1 As DataDynamics.ActiveReports.TextBox
    Private WithEvents TextBox0_1 As DataDynamics.ActiveReports.TextBox
    Private WithEvents TextBox5_1 As DataDynamics.ActiveReports.TextBox
    Private WithEvents TextBox6_1 As DataDynamics.ActiveReports.TextBox
    Private WithEvents TextBox3_1 As DataDynamics.ActiveReports.TextBox
    Private WithEvents TextBox4_1 As DataDynamics.ActiveReports.TextBox
    Private ReadOnly _labelType As Integer
    Private ReadOnly _labelText As String
    ''' <summary>
    ''' Counts the rows formatted so far and is compared with _rowCount after each row. Nothing in
    ''' this class resets it.
    ''' </summary>
    Private _currentRowNumber As Integer = 0
    Private ReadOnly _rowCount As Integer

    Public Sub New(ByVal labelType As Integer, ByVal labelText As String, ByVal numberOfPages As Integer)
        MyBase.New()
        _labelType = labelType
        _labelText = labelText
        _rowCount = DetermineRowCount(numberOfPages)
        '
        ' Required for ActiveReports Designer support
        '
        InitializeComponent()

    End Sub


    ''' <summary>
    ''' Zero or negative pages still print one row, because the first row is formatted before the
    ''' count is checked.
    ''' </summary>
    Private Function DetermineRowCount(ByVal numberOfPages As Integer) As Integer
        ' Five rows per page matches the 1.95-inch kept-together detail section: 2 pages give 10
        ' rows and 20 labels.
        Return numberOfPages * 5
    End Function


    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(rptJourLabel))
        Me.Detail = New DataDynamics.ActiveReports.Detail
        Field0_0 = New DataDynamics.ActiveReports.TextBox
        Field1_0 = New DataDynamics.ActiveReports.TextBox
        Field2_0 = New DataDynamics.ActiveReports.TextBox
        Me.Field3_0 = New DataDynamics.ActiveReports.TextBox
        Me.Field4_0 = New DataDynamics.ActiveReports.TextBox
        Me.Field5_0 = New DataDynamics.ActiveReports.TextBox
        Me.Field6_0 = New DataDynamics.ActiveReports.TextBox
        Me.Field7_0 = New DataDynamics.ActiveReports.TextBox
        Me.Field8_0 = New DataDynamics.ActiveReports.TextBox
        Me.Field9_0 = New DataDynamics.ActiveReports.TextBox
        Me.TextBox9_1 = New DataDynamics.ActiveReports.TextBox
        Me.TextBox7_1 = New DataDynamics.ActiveReports.TextBox
        Me.TextBox8_1 = New DataDynamics.ActiveReports.TextBox
        Me.TextBox1_1 = New DataDynamics.ActiveReports.TextBox
        Me.TextBox2_1 = New DataDynamics.ActiveReports.TextBox
        Me.TextBox0_1 = New DataDynamics.ActiveReports.TextBox
        Me.TextBox5_1 = New DataDynamics.ActiveReports.TextBox
        Me.TextBox6_1 = New DataDynamics.ActiveReports.TextBox
        Me.TextBox3_1 = New DataDynamics.ActiveReports.TextBox
        Me.TextBox4_1 = New DataDynamics.ActiveReports.TextBox
        Me.PageHeader = New DataDynamics.ActiveReports.PageHeader
        Me.PageFooter = New DataDynamics.ActiveReports.PageFooter
        CType(Field0_0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Field1_0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Field2_0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Field3_0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Field4_0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Field5_0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Field6_0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Field7_0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Field8_0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Field9_0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox9_1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox7_1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox8_1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox1_1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox2_1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox0_1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox5_1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox6_1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox3_1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox4_1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Detail
        '
        Me.Detail.ColumnSpacing = 0.0!
        Me.Detail.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Field0_0, Field1_0, Field2_0, Me.Field3_0, Me.Field4_0, Me.Field5_0, Me.Field6_0, Me.Field7_0, Me.Field8_0, Me.Field9_0, Me.TextBox9_1, Me.TextBox7_1, Me.TextBox8_1, Me.TextBox1_1, Me.TextBox2_1, Me.TextBox0_1, Me.TextBox5_1, Me.TextBox6_1, Me.TextBox3_1, Me.TextBox4_1})
        Me.Detail.Height = 1.95!
        Me.Detail.KeepTogether = True
        Me.Detail.Name = "Detail"
        '
        'Field0_0
        '
        Field0_0.CanGrow = False
        Field0_0.Height = 0.1965278!
        Field0_0.Left = 0.2951389!
        Field0_0.MultiLine = False
        Field0_0.Name = "Field0_0"
        Field0_0.Style = "font-family: Times New Roman; font-size: 11.5pt; ddo-char-set: 0"
        Field0_0.Text = Nothing
        Field0_0.Top = 0.12!
        Field0_0.Width = 3.641667!
        '
        'Field1_0
        '
        Field1_0.CanGrow = False
        Field1_0.Height = 0.165!
        Field1_0.Left = 0.2951389!
        Field1_0.MultiLine = False
        Field1_0.Name = "Field1_0"
        Field1_0.Style = "font-family: Times New Roman; ddo-char-set: 0"
        Field1_0.Text = Nothing
        Field1_0.Top = 0.3291358!
        Field1_0.Width = 3.641667!
        '
        'Field2_0
        '
        Field2_0.CanGrow = False
        Field2_0.Height = 0.165!
        Field2_0.Left = 0.2951389!
        Field2_0.MultiLine = False
        Field2_0.Name = "Field2_0"
        Field2_0.Style = "font-family: Times New Roman; ddo-char-set: 0"
        Field2_0.Text = Nothing
        Field2_0.Top = 0.5067438!
        Field2_0.Width = 3.641667!
        '
        'Field3_0
        '
        Me.Field3_0.CanGrow = False
        Me.Field3_0.Height = 0.165!
        Me.Field3_0.Left = 0.2951389!
        Me.Field3_0.MultiLine = False
        Me.Field3_0.Name = "Field3_0"
        Me.Field3_0.Style = "font-family: Times New Roman; ddo-char-set: 0"
        Me.Field3_0.Text = Nothing
        Me.Field3_0.Top = 0.6843519!
        Me.Field3_0.Width = 3.641667!
        '
        'Field4_0
        '
        Me.Field4_0.CanGrow = False
        Me.Field4_0.Height = 0.165!
        Me.Field4_0.Left = 0.2951389!
        Me.Field4_0.MultiLine = False
        Me.Field4_0.Name = "Field4_0"
        Me.Field4_0.Style = "font-family: Times New Roman; ddo-char-set: 0"
        Me.Field4_0.Text = Nothing
        Me.Field4_0.Top = 0.8619598!
        Me.Field4_0.Width = 3.641667!
        '
        'Field5_0
        '
        Me.Field5_0.CanGrow = False
        Me.Field5_0.Height = 0.165!
        Me.Field5_0.Left = 0.2951389!
        Me.Field5_0.MultiLine = False
        Me.Field5_0.Name = "Field5_0"
        Me.Field5_0.Style = "font-family: Times New Roman; ddo-char-set: 0"
        Me.Field5_0.Text = Nothing
        Me.Field5_0.Top = 1.039568!
        Me.Field5_0.Width = 3.641667!
        '
        'Field6_0
        '
        Me.Field6_0.CanGrow = False
        Me.Field6_0.Height = 0.165!
        Me.Field6_0.Left = 0.2951389!
        Me.Field6_0.MultiLine = False
        Me.Field6_0.Name = "Field6_0"
        Me.Field6_0.Style = "font-family: Times New Roman; ddo-char-set: 0"
        Me.Field6_0.Text = Nothing
        Me.Field6_0.Top = 1.217176!
        Me.Field6_0.Width = 3.641667!
        '
        'Field7_0
        '
        Me.Field7_0.CanGrow = False
        Me.Field7_0.Height = 0.165!
        Me.Field7_0.Left = 0.2951389!
        Me.Field7_0.MultiLine = False
        Me.Field7_0.Name = "Field7_0"
        Me.Field7_0.Style = "font-family: Times New Roman; ddo-char-set: 0"
        Me.Field7_0.Text = Nothing
        Me.Field7_0.Top = 1.394784!
        Me.Field7_0.Width = 3.641667!
        '
        'Field8_0
        '
        Me.Field8_0.CanGrow = False
        Me.Field8_0.Height = 0.165!
        Me.Field8_0.Left = 0.2951389!
        Me.Field8_0.MultiLine = False
        Me.Field8_0.Name = "Field8_0"
        Me.Field8_0.Style = "font-family: Times New Roman; ddo-char-set: 0"
        Me.Field8_0.Text = Nothing
        Me.Field8_0.Top = 1.572392!
        Me.Field8_0.Width = 3.641667!
        '
        'Field9_0
        '
        Me.Field9_0.CanGrow = False
        Me.Field9_0.Height = 0.165!
        Me.Field9_0.Left = 0.2951389!
        Me.Field9_0.MultiLine = False
        Me.Field9_0.Name = "Field9_0"
        Me.Field9_0.Style = "font-family: Times New Roman; ddo-char-set: 0"
        Me.Field9_0.Text = Nothing
        Me.Field9_0.Top = 1.75!
        Me.Field9_0.Width = 3.641667!
        '
        'TextBox9_1
        '
        Me.TextBox9_1.CanGrow = False
        Me.TextBox9_1.Height = 0.165!
        Me.TextBox9_1.Left = 4.229134!
        Me.TextBox9_1.MultiLine = False
        Me.TextBox9_1.Name = "TextBox9_1"
        Me.TextBox9_1.Style = "font-family: Times New Roman; ddo-char-set: 0"
        Me.TextBox9_1.Text = Nothing
        Me.TextBox9_1.Top = 1.75!
        Me.TextBox9_1.Width = 3.641667!
        '
        'TextBox7_1
        '
        Me.TextBox7_1.CanGrow = False
        Me.TextBox7_1.Height = 0.165!
        Me.TextBox7_1.Left = 4.229134!
        Me.TextBox7_1.MultiLine = False
        Me.TextBox7_1.Name = "TextBox7_1"
        Me.TextBox7_1.Style = "font-family: Times New Roman; ddo-char-set: 0"
        Me.TextBox7_1.Text = Nothing
        Me.TextBox7_1.Top = 1.394784!
        Me.TextBox7_1.Width = 3.641667!
        '
        'TextBox8_1
        '
        Me.TextBox8_1.CanGrow = False
        Me.TextBox8_1.Height = 0.165!
        Me.TextBox8_1.Left = 4.229134!
        Me.TextBox8_1.MultiLine = False
        Me.TextBox8_1.Name = "TextBox8_1"
        Me.TextBox8_1.Style = "font-family: Times New Roman; ddo-char-set: 0"
        Me.TextBox8_1.Text = Nothing
        Me.TextBox8_1.Top = 1.572392!
        Me.TextBox8_1.Width = 3.641667!
        '
        'TextBox1_1
        '
        Me.TextBox1_1.CanGrow = False
        Me.TextBox1_1.Height = 0.165!
        Me.TextBox1_1.Left = 4.229134!
        Me.TextBox1_1.MultiLine = False
        Me.TextBox1_1.Name = "TextBox1_1"
        Me.TextBox1_1.Style = "font-family: Times New Roman; ddo-char-set: 0"
        Me.TextBox1_1.Text = Nothing
        Me.TextBox1_1.Top = 0.3291358!
        Me.TextBox1_1.Width = 3.641667!
        '
        'TextBox2_1
        '
        Me.TextBox2_1.CanGrow = False
        Me.TextBox2_1.Height = 0.165!
        Me.TextBox2_1.Left = 4.229134!
        Me.TextBox2_1.MultiLine = False
        Me.TextBox2_1.Name = "TextBox2_1"
        Me.TextBox2_1.Style = "font-family: Times New Roman; ddo-char-set: 0"
        Me.TextBox2_1.Text = Nothing
        Me.TextBox2_1.Top = 0.5067438!
        Me.TextBox2_1.Width = 3.641667!
        '
        'TextBox0_1
        '
        Me.TextBox0_1.CanGrow = False
        Me.TextBox0_1.Height = 0.1965278!
        Me.TextBox0_1.Left = 4.229134!
        Me.TextBox0_1.MultiLine = False
        Me.TextBox0_1.Name = "TextBox0_1"
        Me.TextBox0_1.Style = "font-family: Times New Roman; font-size: 11.5pt; ddo-char-set: 0"
        Me.TextBox0_1.Text = Nothing
        Me.TextBox0_1.Top = 0.12!
        Me.TextBox0_1.Width = 3.641667!
        '
        'TextBox5_1
        '
        Me.TextBox5_1.CanGrow = False
        Me.TextBox5_1.Height = 0.165!
        Me.TextBox5_1.Left = 4.229134!
        Me.TextBox5_1.MultiLine = False
        Me.TextBox5_1.Name = "TextBox5_1"
        Me.TextBox5_1.Style = "font-family: Times New Roman; ddo-char-set: 0"
        Me.TextBox5_1.Text = Nothing
        Me.TextBox5_1.Top = 1.039568!
        Me.TextBox5_1.Width = 3.641667!
        '
        'TextBox6_1
        '
        Me.TextBox6_1.CanGrow = False
        Me.TextBox6_1.Height = 0.165!
        Me.TextBox6_1.Left = 4.229134!
        Me.TextBox6_1.MultiLine = False
        Me.TextBox6_1.Name = "TextBox6_1"
        Me.TextBox6_1.Style = "font-family: Times New Roman; ddo-char-set: 0"
        Me.TextBox6_1.Text = Nothing
        Me.TextBox6_1.Top = 1.217176!
        Me.TextBox6_1.Width = 3.641667!
        '
        'TextBox3_1
        '
        Me.TextBox3_1.CanGrow = False
        Me.TextBox3_1.Height = 0.165!
        Me.TextBox3_1.Left = 4.229134!
        Me.TextBox3_1.MultiLine = False
        Me.TextBox3_1.Name = "TextBox3_1"
        Me.TextBox3_1.Style = "font-family: Times New Roman; ddo-char-set: 0"
        Me.TextBox3_1.Text = Nothing
        Me.TextBox3_1.Top = 0.6843519!
        Me.TextBox3_1.Width = 3.641667!
        '
        'TextBox4_1
        '
        Me.TextBox4_1.CanGrow = False
        Me.TextBox4_1.Height = 0.165!
        Me.TextBox4_1.Left = 4.229134!
        Me.TextBox4_1.MultiLine = False
        Me.TextBox4_1.Name = "TextBox4_1"
        Me.TextBox4_1.Style = "font-family: Times New Roman; ddo-char-set: 0"
        Me.TextBox4_1.Text = Nothing
        Me.TextBox4_1.Top = 0.8619598!
        Me.TextBox4_1.Width = 3.641667!
        '
        'PageHeader
        '
        Me.PageHeader.Height = 0.0!
        Me.PageHeader.Name = "PageHeader"
        '
        'PageFooter
        '
        Me.PageFooter.Height = 0.0!
        Me.PageFooter.Name = "PageFooter"
        '
        'rptJourLabel
        '
        Me.MasterReport = False
        Me.PageSettings.Margins.Bottom = 0.0!
        Me.PageSettings.Margins.Left = 0.0!
        Me.PageSettings.Margins.Right = 0.0!
        Me.PageSettings.Margins.Top = 0.0!
        Me.PageSettings.PaperHeight = 11.69!
        Me.PageSettings.PaperWidth = 8.27!
        Me.PrintWidth = 8.267716!
        Me.Sections.Add(Me.PageHeader)
        Me.Sections.Add(Me.Detail)
        Me.Sections.Add(Me.PageFooter)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: normal;" & _
                    " font-size: 10pt; color: Black", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 16pt; font-weight: bold", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-weight: bold; font-style: ita" & _
                    "lic", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 13pt; font-weight: bold", "Heading3", "Normal"))
        CType(Field0_0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Field1_0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Field2_0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Field3_0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Field4_0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Field5_0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Field6_0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Field7_0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Field8_0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Field9_0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox9_1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox7_1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox8_1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox1_1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox2_1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox0_1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox5_1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox6_1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox3_1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox4_1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub

    ''' <summary>
    ''' Empty, so nothing is prepared at report start and _currentRowNumber keeps its constructed
    ''' value of zero.
    ''' </summary>
    Private Sub rptJourLabel_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.ReportStart

    End Sub

    ''' <summary>
    ''' Column 0 fills the Field boxes on the left and any other number fills the TextBox boxes on
    ''' the right. Both read the current objPasRS record.
    ''' </summary>
    Private Sub AddJournalLabelToDetail(ByVal columnNumber As Integer)
        If columnNumber = 0 Then
            ' Surname first, then given name, joined by a comma. The & operator turns the record
            ' values into text.
            Field0_0.Text = objPasRS.PasENavn & ", " & objPasRS.PasFNavn
            Field1_0.Text = objPasRS.PasAdr1
            Field2_0.Text = objPasRS.PasAdr2
            Field3_0.Text = objPasRS.PasPostNr & " " & objPasRS.PasPostSted
            Field4_0.Text = ""
            Field5_0.Text = "Reg.nr. : " & objPasRS.Code1 & " F.nr. " & objPasRS.PasFDato & "-" & objPasRS.PasPersNr
            Field6_0.Text = "Tlf. p/a: " & objPasRS.PasTlfPrivat & " / " & objPasRS.PasTlfArbeid
            Field7_0.Text = "NAV kont: " & FinnTKNavn(objPasRS.PasFKNr)
            Field8_0.Text = "Foresatt: " & objPasRS.Foresatt1
            Field9_0.Text = "Tekst   : " & DataKonv.IkkeNull(_labelText).ToString()
        Else
            TextBox0_1.Text = objPasRS.PasENavn & ", " & objPasRS.PasFNavn
            TextBox1_1.Text = objPasRS.PasAdr1
            TextBox2_1.Text = objPasRS.PasAdr2
            TextBox3_1.Text = objPasRS.PasPostNr & " " & objPasRS.PasPostSted
            TextBox4_1.Text = ""
            TextBox5_1.Text = "Reg.nr. : " & objPasRS.Code1 & " F.nr. " & objPasRS.PasFDato & "-" & objPasRS.PasPersNr
            TextBox6_1.Text = "Tlf. p/a: " & objPasRS.PasTlfPrivat & " / " & objPasRS.PasTlfArbeid
            TextBox7_1.Text = "NAV kont: " & FinnTKNavn(objPasRS.PasFKNr)
            TextBox8_1.Text = "Foresatt: " & objPasRS.Foresatt1
            TextBox9_1.Text = "Tekst   : " & DataKonv.IkkeNull(_labelText).ToString()
        End If
    End Sub

    ''' <summary>
    ''' The first two lines are blanked so the name starts on the third line.
    ''' </summary>
    Private Sub AddAdressLabelToDetail(ByVal columnNumber As Integer)
        If columnNumber = 0 Then
            Field0_0.Text = ""
            Field1_0.Text = ""
            Field2_0.Text = objPasRS.PasENavn + ", " + objPasRS.PasFNavn
            Field3_0.Text = objPasRS.PasAdr1
            Field4_0.Text = objPasRS.PasAdr2
            Field5_0.Text = objPasRS.PasPostNr + " " + objPasRS.PasPostSted
            Field6_0.Text = ""
            Field7_0.Text = ""
            Field8_0.Text = ""
            Field9_0.Text = ""
        Else
            TextBox0_1.Text = ""
            TextBox1_1.Text = ""
            TextBox2_1.Text = objPasRS.PasENavn + ", " + objPasRS.PasFNavn
            TextBox3_1.Text = objPasRS.PasAdr1
            TextBox4_1.Text = objPasRS.PasAdr2
            TextBox5_1.Text = objPasRS.PasPostNr + " " + objPasRS.PasPostSted
            TextBox6_1.Text = ""
            TextBox7_1.Text = ""
            TextBox8_1.Text = ""
            TextBox9_1.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Fills one row, a left and a right label, each time the detail section is formatted. The
    ''' section is 1.95 inches high and kept together, so five rows (9.75 inches) fit on the
    ''' zero-margin 11.69-inch page.
    ''' </summary>
    Private Sub Detail_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Detail.Format
        ' A failing statement is skipped. Its box keeps the text from the previous row, and the
        ' row is still counted.
        On Error Resume Next
        ' 1 gives journal labels in both columns, 2 gives address labels, and 3 gives a journal
        ' label on the left and an address label on the right. Any other value leaves the boxes
        ' empty but still counts rows.
        Select Case _labelType
            Case 1
                AddJournalLabelToDetail(0)
                ' Both calls read the same record, so the left and right labels of a row carry the
                ' same data.
                AddJournalLabelToDetail(1)

            Case 2
                AddAdressLabelToDetail(0)
                AddAdressLabelToDetail(1)
            Case 3
                AddJournalLabelToDetail(0)
                AddAdressLabelToDetail(1)
        End Select

        ' The count goes up before the check, so it is 1 after the first row. With _rowCount 10,
        ' the check passes for rows 1 to 9 and fails after row 10.
        _currentRowNumber += 1
        ' The layout action is changed only while rows remain, so printing stops after _rowCount
        ' rows. With 3 pages that is 15 rows, or 30 labels.
        If _currentRowNumber < _rowCount Then
            ' NextRecord is left out, so the same record stays current. MoveLayout and
            ' PrintSection print this row and move down, and the engine formats the detail section
            ' again for the next row.
            LayoutAction = LayoutAction.MoveLayout Or LayoutAction.PrintSection
        End If
    End Sub
End Class
