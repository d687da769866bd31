Option Strict Off
Option Explicit On

Imports OPUS.Original
Imports DataDynamics.ActiveReports
Imports DataDynamics.ActiveReports.Document
Imports ADODB
Imports OPUS.UI.General
Imports System.Resources

Namespace Global.OPUS.Original

	''' <summary>
	''' Price-list report that supplies its own rows: the rs recordset is opened in ReportStart,
	''' read one row per FetchData call into the fields declared in DataInitialize, and closed in
	''' ReportEnd, so these events must run in that order around the same rs object.
	''' </summary>
	Public Class rptTimePriser
		Inherits ActiveReport

		''' <summary>
		''' Shared by the report events. It is created with the instance, and no shown code opens it
		''' before ReportStart.
		''' </summary>
		Public rs As New Recordset
        ''' <summary>
        ''' Holds the constructor's header text until ReportStart copies it into txtHeader, and
        ''' stays empty if nothing is passed.
        ''' </summary>
        Private _header As String = ""

		''' <summary>
		''' The header text is kept here and only shown once ReportStart runs.
		''' </summary>
		Public Sub New(ByVal header As String)
			MyBase.new()

			'This call is required by the ActiveReports Designer.
			InitializeComponent()

            'Add any initialization after the InitializeComponent() call
            _header = header

            ' Set the margins of the report settings
            PageSettings.Margins.Left = 0.45F
            ' These values are set after InitializeComponent, so they override the designer
            ' margins of 0.2083333.
            PageSettings.Margins.Top = 0.5F
            ' With left 0.45 and right 0 on 8.27-inch paper, 8.27 - 0.45 - 0 = 7.82 inches remain,
            ' which fits the 7.25-inch PrintWidth set in InitializeComponent.
            PageSettings.Margins.Right = 0.0F
            PageSettings.Margins.Bottom = 0.0F

		End Sub
        Private WithEvents PageHeader As DataDynamics.ActiveReports.PageHeader
        Private WithEvents PageFooter1 As DataDynamics.ActiveReports.PageFooter
        Private WithEvents ReportHeader As DataDynamics.ActiveReports.ReportHeader
        Private WithEvents ReportFooter1 As DataDynamics.ActiveReports.ReportFooter
        Private WithEvents lblText As DataDynamics.ActiveReports.Label
        Private WithEvents lblAmount As DataDynamics.ActiveReports.Label
        Private WithEvents txtText As DataDynamics.ActiveReports.TextBox
        Private WithEvents txtAmount As DataDynamics.ActiveReports.TextBox
        Private WithEvents txtHeader As DataDynamics.ActiveReports.TextBox
        ''' <summary>
        ''' GroupDetail and GroupFooter1 hold no controls, so they print no text. The group header
        ''' only carries the keep-together options.
        ''' </summary>
        Friend WithEvents GroupDetail As DataDynamics.ActiveReports.GroupHeader
        Private WithEvents GroupFooter1 As DataDynamics.ActiveReports.GroupFooter
        Friend WithEvents txtName As DataDynamics.ActiveReports.TextBox
        Friend WithEvents lblName As DataDynamics.ActiveReports.Label
        Friend WithEvents Detail As DataDynamics.ActiveReports.Detail

		Private Sub InitializeComponent()
            Dim resources As ResourceManager = New ResourceManager(GetType(rptTimePriser))
            Me.Detail = New DataDynamics.ActiveReports.Detail
            Me.txtText = New DataDynamics.ActiveReports.TextBox
            Me.txtAmount = New DataDynamics.ActiveReports.TextBox
            Me.lblText = New DataDynamics.ActiveReports.Label
            Me.lblAmount = New DataDynamics.ActiveReports.Label
            Me.PageHeader = New DataDynamics.ActiveReports.PageHeader
            Me.txtHeader = New DataDynamics.ActiveReports.TextBox
            Me.PageFooter1 = New DataDynamics.ActiveReports.PageFooter
            Me.ReportHeader = New DataDynamics.ActiveReports.ReportHeader
            Me.ReportFooter1 = New DataDynamics.ActiveReports.ReportFooter
            Me.GroupDetail = New DataDynamics.ActiveReports.GroupHeader
            Me.GroupFooter1 = New DataDynamics.ActiveReports.GroupFooter
            Me.txtName = New DataDynamics.ActiveReports.TextBox
            Me.lblName = New DataDynamics.ActiveReports.Label
            CType(Me.txtText, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.txtAmount, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.lblText, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.lblAmount, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.txtHeader, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.txtName, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.lblName, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
            '
            'Detail
            '
            Me.Detail.ColumnSpacing = 0.0!
            Me.Detail.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.txtText, Me.txtAmount, Me.txtName})
            Me.Detail.Height = 0.1979167!
            Me.Detail.KeepTogether = True
            Me.Detail.Name = "Detail"
            Me.Detail.RepeatToFill = True
            '
            'txtText
            '
            Me.txtText.Height = 0.1979167!
            Me.txtText.Left = 0.062!
            Me.txtText.Name = "txtText"
            Me.txtText.Text = Nothing
            Me.txtText.Top = 0.0!
            Me.txtText.Width = 2.604!
            '
            'txtAmount
            '
            Me.txtAmount.Height = 0.1979167!
            Me.txtAmount.Left = 2.916!
            Me.txtAmount.Name = "txtAmount"
            Me.txtAmount.Text = Nothing
            Me.txtAmount.Top = 0.0!
            Me.txtAmount.Width = 1.0!
            '
            'lblText
            '
            Me.lblText.Height = 0.1979167!
            Me.lblText.HyperLink = Nothing
            Me.lblText.Left = 0.062!
            Me.lblText.Name = "lblText"
            Me.lblText.Style = "font-weight: bold; font-size: 9.75pt; ddo-char-set: 0"
            Me.lblText.Text = ""
            Me.lblText.Top = 0.0!
            Me.lblText.Width = 2.604!
            '
            'lblAmount
            '
            Me.lblAmount.Height = 0.1979167!
            Me.lblAmount.HyperLink = Nothing
            Me.lblAmount.Left = 2.916!
            Me.lblAmount.Name = "lblAmount"
            Me.lblAmount.Style = "font-weight: bold; font-size: 9.75pt; ddo-char-set: 0"
            Me.lblAmount.Text = ""
            Me.lblAmount.Top = 0.0!
            Me.lblAmount.Width = 1.0!
            '
            'PageHeader
            '
            Me.PageHeader.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.lblText, Me.lblAmount, Me.lblName})
            Me.PageHeader.Height = 0.25!
            Me.PageHeader.Name = "PageHeader"
            '
            'txtHeader
            '
            Me.txtHeader.Height = 0.1979167!
            Me.txtHeader.Left = 0.0619998!
            Me.txtHeader.Name = "txtHeader"
            Me.txtHeader.Style = "font-weight: bold; font-size: 12pt; ddo-char-set: 0"
            Me.txtHeader.Text = Nothing
            Me.txtHeader.Top = 0.0!
            Me.txtHeader.Width = 7.052001!
            '
            'PageFooter1
            '
            Me.PageFooter1.Height = 0.25!
            Me.PageFooter1.Name = "PageFooter1"
            '
            'ReportHeader
            '
            Me.ReportHeader.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.txtHeader})
            Me.ReportHeader.Height = 0.25!
            Me.ReportHeader.Name = "ReportHeader"
            '
            'ReportFooter1
            '
            Me.ReportFooter1.Height = 0.25!
            Me.ReportFooter1.Name = "ReportFooter1"
            '
            'GroupDetail
            '
            Me.GroupDetail.GroupKeepTogether = DataDynamics.ActiveReports.GroupKeepTogether.FirstDetail
            Me.GroupDetail.Height = 0.25!
            Me.GroupDetail.KeepTogether = True
            Me.GroupDetail.Name = "GroupDetail"
            '
            'GroupFooter1
            '
            Me.GroupFooter1.Height = 0.25!
            Me.GroupFooter1.Name = "GroupFooter1"
            '
            'txtName
            '
            Me.txtName.Height = 0.1979167!
            Me.txtName.Left = 4.084!
            Me.txtName.Name = "txtName"
            Me.txtName.Text = Nothing
            Me.txtName.Top = 0.0!
            Me.txtName.Width = 2.937!
            '
            'lblName
            '
            Me.lblName.Height = 0.1979167!
            Me.lblName.HyperLink = Nothing
            Me.lblName.Left = 4.084!
            Me.lblName.Name = "lblName"
            Me.lblName.Style = "font-weight: bold; font-size: 9.75pt; ddo-char-set: 0"
            Me.lblName.Text = ""
            Me.lblName.Top = 0.0!
            Me.lblName.Width = 2.937!
            '
            'rptTimePriser
            '
            Me.MasterReport = False
            Me.PageSettings.Margins.Bottom = 0.0!
            Me.PageSettings.Margins.Left = 0.2083333!
            Me.PageSettings.Margins.Right = 0.2083333!
            Me.PageSettings.Margins.Top = 0.2083333!
            Me.PageSettings.PaperHeight = 11.69!
            Me.PageSettings.PaperWidth = 8.27!
            Me.PrintWidth = 7.25!
            Me.Sections.Add(Me.ReportHeader)
            Me.Sections.Add(Me.PageHeader)
            Me.Sections.Add(Me.GroupDetail)
            Me.Sections.Add(Me.Detail)
            Me.Sections.Add(Me.GroupFooter1)
            Me.Sections.Add(Me.PageFooter1)
            Me.Sections.Add(Me.ReportFooter1)
            Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: normal; f" & _
                        "ont-size: 10pt; color: Black", "Normal"))
            Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 16pt; font-weight: bold", "Heading1", "Normal"))
            Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-weight: bold; font-style: italic", "Heading2", "Normal"))
            Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 13pt; font-weight: bold", "Heading3", "Normal"))
            CType(Me.txtText, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.txtAmount, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.lblText, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.lblAmount, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.txtHeader, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.txtName, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.lblName, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

        End Sub

        Private Sub rptTimePriser_DataInitialize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.DataInitialize

            ' These names must match the DataField bindings set in ReportStart.
            Me.Fields.Add("Tekst")
            ' TimePris receives a preformatted string from FetchData rather than a number.
            Me.Fields.Add("TimePris")
            Me.Fields.Add("DisplayedName")
        End Sub

        Private Sub rptTimePriser_FetchData(ByVal sender As Object, _
                                ByVal eArgs As FetchEventArgs) _
                                Handles MyBase.FetchData

            Try
                ' Each FetchData call copies one row into the report fields and then advances, so
                ' the report ends when the recordset reaches EOF.
                If Not rs.EOF Then

                    ' Each of the three columns turns DBNull into an empty string, so a missing
                    ' value prints as a blank cell instead of being assigned DBNull.
                    If Not IsDBNull(rs.Fields("Tekst").Value) Then
                        Me.Fields("Tekst").Value = rs.Fields("Tekst").Value
                    Else
                        Me.Fields("Tekst").Value = ""
                    End If
                    If Not IsDBNull(rs.Fields("TimePris").Value) Then
                        ' The field holds formatted text, not a number. For example, 1234.5
                        ' becomes "1,234.50", with separators taken from the current culture.
                        Me.Fields("TimePris").Value = Format(rs.Fields("TimePris").Value, "#,##0.00")
                    Else
                        Me.Fields("TimePris").Value = ""
                    End If
                    If Not IsDBNull(rs.Fields("DisplayedName").Value) Then
                        Me.Fields("DisplayedName").Value = rs.Fields("DisplayedName").Value
                    Else
                        Me.Fields("DisplayedName").Value = ""
                    End If

                    ' MoveNext runs only after all three fields are copied, so the values just set
                    ' belong to the current row. The next FetchData call then sees the following
                    ' row, or EOF.
                    eArgs.EOF = False
                    Me.LayoutAction = DataDynamics.ActiveReports.LayoutAction.MoveLayout Or DataDynamics.ActiveReports.LayoutAction.NextRecord
                    rs.MoveNext()

                Else

                    ' An empty recordset reaches this branch on the first call, so the report gets
                    ' no detail rows.
                    eArgs.EOF = True
                    Me.LayoutAction = DataDynamics.ActiveReports.LayoutAction.MoveLayout Or DataDynamics.ActiveReports.LayoutAction.NextRecord Or DataDynamics.ActiveReports.LayoutAction.PrintSection

                End If

            Catch ex As Exception

                ' Any error ends the report quietly, keeping only the rows already printed instead
                ' of raising the exception.
                Me.LayoutAction = DataDynamics.ActiveReports.LayoutAction.MoveLayout Or DataDynamics.ActiveReports.LayoutAction.NextRecord Or DataDynamics.ActiveReports.LayoutAction.PrintSection
                eArgs.EOF = True

            End Try

        End Sub

		Private Sub rptTimePriser_ReportEnd(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.ReportEnd
			' The recordset is opened in ReportStart, so it is closed here when the report
			' finishes.
			rs.Close()
		End Sub

        ''' <summary>
        ''' The Handles clause, not the method name, ties this to ReportStart. The recordset must be
        ''' open here before FetchData reads from it.
        ''' </summary>
        Public Sub rptDokument_ReportStart(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.ReportStart

            ' Set the text of the header field to the header text
            Me.txtHeader.Text = _header

            ' Set the text of the header fields to the text
            Me.lblText.Text = OPUS.UI.General.Properties.Resources.ResText_Text
            ' Column captions come from the shared resources, so they follow whatever culture
            ' those resources resolve to.
            Me.lblAmount.Text = OPUS.UI.General.Properties.Resources.ResText_Amount
            Me.lblName.Text = OPUS.UI.General.Properties.Resources.ResText_Name

            ' Set the repeat properties of the report settings
            Me.GroupDetail.CanShrink = True
            ' KeepTogether and RepeatToFill repeat the designer values, while CanShrink is set
            ' only here. A detail row therefore stays whole on one page, and the rest of the page
            ' is filled after the last row.
            Me.Detail.CanShrink = True
            Me.Detail.KeepTogether = True
            Me.Detail.RepeatToFill = True

            ' Bind the textboxes to the fields in the query
            Me.txtText.DataField = "Tekst"
            ' txtAmount shows the string built by Format in FetchData, so any change to number
            ' formatting belongs there.
            Me.txtAmount.DataField = "TimePris"
            Me.txtName.DataField = "DisplayedName"

            ' Forward-only and read-only, because FetchData reads each row once, in order. The
            ' LEFT JOIN keeps rates with no linked employee, and their DBNull name prints as an
            ' empty cell.
            rs.Open("SELECT BID, Tekst, TimePris, FirstName, LastName, DisplayedName " & _
                    "FROM Pris LEFT JOIN Employee ON EmployeeLicenseID = BID ", _
                    UpgradeSupport.AdoCon, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, -1)

        End Sub

        ''' <summary>
        ''' Empty handler that leaves each detail row as FetchData and the bindings produced it.
        ''' </summary>
        Private Sub Detail_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Detail.Format

        End Sub

        Private Sub PageHeader_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles PageHeader.Format

        End Sub
    End Class

End Namespace
