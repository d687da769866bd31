''' <summary>
''' Splits one table of dated SIE rows into two financial-year tables and shows the original and
''' both splits in three grids for the user to check. The constructor copies the caller's rows into
''' dsSIEData, binds the grids and seeds four date pickers, and GenerateData then fills the two year
''' tables on load, on Apply and after each confirmed date change. The four date fields hold the
''' current ranges and are read back through the Get functions once the dialog closes with OK. The
''' loading and formLoading flags stop date changes made in code from asking the user or
''' regenerating data.
''' </summary>
Public Class frmSplitSIEView
    Inherits OPUS.UI.General.frmBase


    ''' <summary>
    ''' Inclusive bounds of the first year's range, used by the Datum filter in GenerateData and by
    ''' the date pickers.
    ''' </summary>
    Private currentFinancialYearStart As DateTime
    Private currentFinancialYearEnd As DateTime
    ''' <summary>
    ''' Inclusive bounds of the second year's range, which may lie before or after the first.
    ''' </summary>
    Private otherFinancialYearStart As DateTime
    Private otherFinancialYearEnd As DateTime
    ''' <summary>
    ''' While True, CheckChangeDate returns Abort without asking, so setting a picker's value in
    ''' code is neither confirmed nor acted on.
    ''' </summary>
    Private loading As Boolean
    ''' <summary>
    ''' True only inside the constructor, so the picker handlers leave loading set until the
    ''' constructor clears it itself.
    ''' </summary>
    Private formLoading As Boolean


#Region "Constructor"
    ''' <summary>
    ''' Data is first split here, after the constructor has built the year tables that GenerateData
    ''' fills.
    ''' </summary>
    Private Sub frmSplitSIEView_Load(sender As Object, e As EventArgs) Handles Me.Load
        GenerateData()
    End Sub

    ''' <summary>
    ''' Table 0 of the given DataSet must be named Table1 and have at least 32 columns, since the
    ''' grids bind to that name and hide columns up to index 31.
    ''' </summary>
    Public Sub New(_dsOriginal As DataSet, financialYear1Start As DateTime, financialYear1End As DateTime, financialYear2Start As DateTime, financialYear2End As DateTime)

        ' Llamada necesaria para el diseñador.
        formLoading = True
        InitializeComponent()

        Me.Text = ProjectResources.frmSplitSIEView_Text

        Me.lblLoadingBar.Text = ""
        Me.grpOriginalData.Text = ""
        btnGenerate.Text = OPUS.UI.General.Properties.Resources.cmdApply_Text
        btnAcceptFiles.Text = OPUS.UI.General.Properties.Resources.cmdOK_Text
        btnClose.Text = OPUS.UI.General.Properties.Resources.cmdClose_Text

        btnAcceptFiles.Enabled = True


        dsSIEData = New DataSet
        dsYear1 = New DataSet
        dsYear2 = New DataSet
        ' Clone copies only the schema, table name included; the loop below imports the rows, so
        ' the form works on its own copy rather than on the caller's table.
        Dim dtOriginal As DataTable = _dsOriginal.Tables(0).Clone

        For Each row As DataRow In _dsOriginal.Tables(0).Rows
            dtOriginal.ImportRow(row)
        Next

        dsSIEData.Tables.Add(dtOriginal)

        Dim name1, name2 As String

        name2 = ""

        currentFinancialYearStart = financialYear1Start
        currentFinancialYearEnd = financialYear1End
        otherFinancialYearStart = financialYear2Start
        otherFinancialYearEnd = financialYear2End
        name1 = ProjectResources.frmSplitSIEView_Split_Information_Current
        ' The second group is labelled Previous only when year 1 starts after year 2; equal start
        ' dates get the Next label.
        If financialYear1Start > financialYear2Start Then
            name2 = ProjectResources.frmSplitSIEView_Split_Information_Previous
        Else
            name2 = ProjectResources.frmSplitSIEView_Split_Information_Next
        End If

        Me.grpFinancialYear1.Text = name1
        Me.grpFinancialYear2.Text = name2

        ' Must run before Load, because it adds to dsYear1 and dsYear2 the tables that
        ' GenerateData clears and fills.
        InitDataSources()

        Me.lblInformation.Text = String.Format(ProjectResources.frmSplitSIEView_Split_Information, _
                                           currentFinancialYearStart.ToShortDateString & "-" & currentFinancialYearEnd.ToShortDateString, _
                                               name1.ToLower, _
                                               otherFinancialYearStart.ToShortDateString & "-" & otherFinancialYearEnd.ToShortDateString, _
                                               name2.ToLower)
        ' Setting each picker raises its ValueChanged handler; with loading set, that handler
        ' takes its Else branch and sets the same value again instead of asking or regenerating.
        loading = True
        Me.dtpYear1Start.Value = currentFinancialYearStart
        Me.dtpYear1End.Value = currentFinancialYearEnd
        Me.dtpYear2Start.Value = otherFinancialYearStart
        Me.dtpYear2End.Value = otherFinancialYearEnd
        loading = False
        formLoading = False
    End Sub
#End Region
    Private Sub btnGenerate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGenerate.Click
        Try
            GenerateData()
        Catch ex As Exception
            HandleError(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Rebuilds both year tables from dsSIEData, keeping rows whose Datum lies within each
    ''' inclusive range; a row in both ranges lands in both tables.
    ''' </summary>
    Private Sub GenerateData()
        ' Disabled while the tables are rebuilt; if an exception escapes before the end, it stays
        ' disabled.
        btnAcceptFiles.Enabled = False

        Dim validDates = False
        ' Clear removes rows but keeps each table's schema, so ImportRow below has matching
        ' columns.
        dsYear1.Clear()
        dsYear2.Clear()
        progressBarLoading.Value = 0
        Dim filterSelect As String = "Datum >= '" & currentFinancialYearStart & "' AND Datum <= '" & currentFinancialYearEnd & "'"
        Dim rows As DataRow() = dsSIEData.Tables(0).Select(filterSelect)
        Dim max As Integer = rows.Length
        Dim index As Integer = 0
        For Each row As DataRow In rows
            index += 1
            dsYear1.Tables(0).ImportRow(row)
            ' Percent done for this range; for 3 rows the bar reads 33, 67, 100. With no rows the
            ' loop never runs, so max = 0 is never divided by.
            progressBarLoading.Value = CInt((index / max) * 100)
        Next

        ' validDates becomes True if either range found at least one row.
        If max > 0 Then
            validDates = True
        End If

        ' The same filter and import for the second range, restarting the progress bar count.
        filterSelect = "Datum >= '" & otherFinancialYearStart & "' AND Datum <= '" & otherFinancialYearEnd & "'"
        rows = dsSIEData.Tables(0).Select(filterSelect)
        max = rows.Length
        index = 0
        For Each row As DataRow In rows
            index += 1
            dsYear2.Tables(0).ImportRow(row)
            progressBarLoading.Value = CInt((index / max) * 100)
        Next

        If max > 0 Then
            validDates = True
        End If

        btnAcceptFiles.Enabled = True

        ' The warning shows only when both ranges are empty.
        If Not validDates Then
            lblLoadingBar.Text = String.Format(ProjectResources.frmSplitSIEView_Split_No_Dates, UpgradeSupport.LoadResString(3366))
        Else
            lblLoadingBar.Text = ""
        End If

    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        ' Closing asks for confirmation first; answering No leaves the dialog open.
        If MsgBox(ProjectResources.frmSplitSIEView_Split_Information_Closing, MsgBoxStyle.YesNo Or MsgBoxStyle.Exclamation, "") = MsgBoxResult.Yes Then
            DialogResult = Windows.Forms.DialogResult.Cancel
            Close()
        End If

    End Sub

    Private Sub btnAcceptFiles_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAcceptFiles.Click
        Try
            ' OK tells the caller to read the chosen ranges through the Get functions below.
            DialogResult = Windows.Forms.DialogResult.OK
            Close()
        Catch ex As Exception
            HandleError(ex)
        End Try

    End Sub

    ''' <summary>
    ''' These return the ranges as last confirmed by the user, or the constructor's values if none
    ''' were changed.
    ''' </summary>
    Public Function GetCurrentFinancialYearStart() As DateTime
        Return currentFinancialYearStart
    End Function
    Public Function GetCurrentFinancialYearEnd() As DateTime
        Return currentFinancialYearEnd
    End Function
    Public Function GetOtherFinancialYearStart() As DateTime
        Return otherFinancialYearStart
    End Function
    Public Function GetOtherFinancialYearEnd() As DateTime
        Return otherFinancialYearEnd
    End Function
    Private Sub InitDataSources()
        Try
            ' Binding needs the cloned table to keep the name Table1.
            Me.dgvOriginal.DataSource = Me.dsSIEData
            Me.dgvOriginal.DataMember = "Table1"
            Me.dgvOriginal.AutoGenerateColumns = True
            Me.dgvOriginal.AutoSizeColumnsMode = Windows.Forms.DataGridViewAutoSizeColumnsMode.DisplayedCells
            ' These column indexes must match the SIE table's layout; the year grids below hide
            ' the same set.
            Me.dgvOriginal.Columns(0).Visible = False 'serienummer
            Me.dgvOriginal.Columns(1).Visible = False 'radnummer
            Me.dgvOriginal.Columns(3).Visible = False 'referenstp
            Me.dgvOriginal.Columns(5).Visible = False 'benamningtp
            Me.dgvOriginal.Columns(28).Visible = False
            Me.dgvOriginal.Columns(29).Visible = False
            Me.dgvOriginal.Columns(31).Visible = False
            GenerateYearDataViews()


        Catch ex As Exception
            HandleError(ex)
        End Try
    End Sub
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    ' Generate dataview according two financial years
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Private Sub GenerateYearDataViews()


        Me.dgvYear1.AutoGenerateColumns = True
        Me.dgvYear2.AutoGenerateColumns = True

        ' Each year DataSet gets an empty copy of the SIE schema, so both tables are also named
        ' Table1 and share its column order.
        Me.dsYear1.Tables.Add(Me.dsSIEData.Tables(0).Clone)
        Me.dsYear2.Tables.Add(Me.dsSIEData.Tables(0).Clone)

        Me.dgvYear1.DataSource = Me.dsYear1
        Me.dgvYear2.DataSource = Me.dsYear2
        Me.dgvYear1.DataMember = "Table1"
        Me.dgvYear2.DataMember = "Table1"
        Me.dgvYear1.AutoSizeColumnsMode = Windows.Forms.DataGridViewAutoSizeColumnsMode.DisplayedCells
        Me.dgvYear1.Columns(0).Visible = False 'serienummer
        Me.dgvYear1.Columns(1).Visible = False 'radnummer
        Me.dgvYear1.Columns(3).Visible = False 'referenstp
        Me.dgvYear1.Columns(5).Visible = False 'benamningtp
        Me.dgvYear1.Columns(28).Visible = False
        Me.dgvYear1.Columns(29).Visible = False
        Me.dgvYear1.Columns(31).Visible = False


        Me.dgvYear2.AutoSizeColumnsMode = Windows.Forms.DataGridViewAutoSizeColumnsMode.DisplayedCells

        Me.dgvYear2.Columns(0).Visible = False 'serienummer
        Me.dgvYear2.Columns(1).Visible = False 'radnummer
        Me.dgvYear2.Columns(3).Visible = False 'referenstp
        Me.dgvYear2.Columns(5).Visible = False 'benamningtp
        Me.dgvYear2.Columns(28).Visible = False
        Me.dgvYear2.Columns(29).Visible = False
        Me.dgvYear2.Columns(31).Visible = False

    End Sub

#Region "Datechanged"
    ''' <summary>
    ''' When confirmed, the new date is stored and both tables are rebuilt. When declined, the old
    ''' date is put back under loading, so the ValueChanged raised by that reset skips the prompt.
    ''' </summary>
    Private Sub dtpYear1Start_ValueChanged(sender As System.Object, e As System.EventArgs) Handles dtpYear1Start.ValueChanged
        If CheckChangeDate() = MsgBoxResult.Yes Then
            currentFinancialYearStart = Me.dtpYear1Start.Value
            GenerateData()
        Else
            loading = True
            Me.dtpYear1Start.Value = currentFinancialYearStart
            ' During construction loading must stay True until the constructor has set all four
            ' pickers.
            If Not formLoading Then
                loading = False
            End If
        End If

    End Sub

    ''' <summary>
    ''' Same confirm-or-revert pattern for the end of year 1.
    ''' </summary>
    Private Sub dtpYear1End_ValueChanged(sender As System.Object, e As System.EventArgs) Handles dtpYear1End.ValueChanged
        If CheckChangeDate() = MsgBoxResult.Yes Then
            currentFinancialYearEnd = Me.dtpYear1End.Value
            GenerateData()
        Else
            loading = True
            Me.dtpYear1End.Value = currentFinancialYearEnd
            If Not formLoading Then
                loading = False
            End If
        End If

    End Sub

    ''' <summary>
    ''' Same pattern for the start of year 2, which feeds the second filter in GenerateData.
    ''' </summary>
    Private Sub dtpYear2Start_ValueChanged(sender As System.Object, e As System.EventArgs) Handles dtpYear2Start.ValueChanged
        If CheckChangeDate() = MsgBoxResult.Yes Then
            otherFinancialYearStart = Me.dtpYear2Start.Value
            GenerateData()
        Else
            loading = True
            Me.dtpYear2Start.Value = otherFinancialYearStart
            If Not formLoading Then
                loading = False
            End If
        End If

    End Sub

    ''' <summary>
    ''' Same pattern for the end of year 2.
    ''' </summary>
    Private Sub dtpYear2End_ValueChanged(sender As System.Object, e As System.EventArgs) Handles dtpYear2End.ValueChanged
        If CheckChangeDate() = MsgBoxResult.Yes Then
            otherFinancialYearEnd = Me.dtpYear2End.Value
            GenerateData()
        Else
            loading = True
            Me.dtpYear2End.Value = otherFinancialYearEnd
            If Not formLoading Then
                loading = False
            End If
        End If

    End Sub

    ''' <summary>
    ''' Any result other than Yes, Abort included, makes the handlers revert the picker.
    ''' </summary>
    Private Function CheckChangeDate() As MsgBoxResult
        If loading Then
            Return MsgBoxResult.Abort
        End If

        Return MsgBox(ProjectResources.frmSplitSIEView_Split_Change_Dates, vbExclamation Or vbYesNo)
    End Function
#End Region

End Class
