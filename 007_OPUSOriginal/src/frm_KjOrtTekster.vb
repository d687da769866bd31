' Lets the user tick text rows in a grid and, on OK, joins the ticked texts into shared strings
' picked by the caller-set Kode. On load, the treatment-list combo is filled and the grid columns
' are built. FillList then queries TreatmentView for rows whose TreatmentCode_ID equals Kode,
' narrowed to the chosen treatment list when one is picked, and bFormLoaded is set so later combo
' changes refill the grid. For Kode 12101 the grid holds fixed resource strings instead. Kode must
' be set before the form loads.
Imports System.Windows.Forms
Imports OPUS.UI.General

Friend Class frm_KjOrtTekster
    Inherits OPUS.UI.General.frmBase
    ''' <summary>
    ''' Set by the caller before showing the form. It selects which rows FillList loads, how
    ''' cmdOK_Click joins them and which shared string gets the result. OK and Cancel reset it to 0.
    ''' </summary>
    Public Kode As Integer
    Public CodeX As Short
    Public iIndex As Short

    ''' <summary>
    ''' Stays False during the Load handler, so SelectedIndexChanged raised while the combo is
    ''' filled does not start an extra FillList. FillList sets it early when its first query returns
    ''' nothing.
    ''' </summary>
    Private bFormLoaded As Boolean = False

    Public Sub New()
        MyBase.New()
        InitializeComponent()
        Translate()
    End Sub
    
	Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        ' Cancel assigns no shared string, so the caller gets no new text.
        Kode = 0
        Me.Close()
    End Sub
    Private Sub cboTreatmentlist_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles cboTreatmentlist.SelectedIndexChanged
        If bFormLoaded Then
            FillList()
        End If
    End Sub
	
	Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
		'Fyller inn den valgte kode-teksten i merknadsfelt
        
        Dim s As String = ""
        Dim s2 As String = ""
		
		If Kode > 0 Then
            For Each dr As DataGridViewRow In dgvChooseText.Rows
                Dim Selected As Boolean = False
                ' A checkbox cell that was never set holds Nothing, so TryParse fails and Selected
                ' stays False.
                Boolean.TryParse(dr.Cells("Selected").Value, Selected)
                If Selected Then
                    ' Kode 12101 joins texts on one line with ", " after each, so ticking A and B
                    ' gives "A, B, ". Other codes end each text with vbCrLf.
                    If Kode <> 12101 Then
                        s = s & dr.Cells("Text").Value & vbCrLf
                        ' Only 29221 and 22300 also collect the Name column into s2. 29221 skips
                        ' empty names and ends each with a line break, while 22300 appends names
                        ' with no separator.
                        If Kode = 29221 Then
                            If Not IsDBNull(dr.Cells("Name").Value) AndAlso Not dr.Cells("Name").Value = "" Then
                                s2 = s2 & dr.Cells("Name").Value & vbCrLf
                            End If
                        ElseIf Kode = 22300 Then
                            If Not IsDBNull(dr.Cells("Name").Value) Then
                                s2 = s2 & dr.Cells("Name").Value
                            End If
                        End If
                    Else
                        s = s & dr.Cells("Text").Value & ", "
                    End If
                End If
            Next

            ' Listed codes copy s to kjoStr, except 32100-32104, which copy it to strTekniker.
            ' 29221 and 22300 also copy s2 to kjoStr2. For an unlisted Kode the joined text is
            ' dropped.
            Select Case Kode
                Case 29370
                    kjoStr = s
                Case 29210
                    kjoStr = s
                Case 29211
                    kjoStr = s
                Case 29220
                    kjoStr = s
                Case 29221
                    kjoStr = s
                    kjoStr2 = s2
                Case 29230
                    kjoStr = s
                Case 29240
                    kjoStr = s
                Case 29250
                    kjoStr = s
                Case 29260
                    kjoStr = s
                Case 29270
                    kjoStr = s
                Case 29392
                    kjoStr = s
                Case 12101
                    kjoStr = s
                Case 29399
                    kjoStr = s
                Case 32100, 32101, 32102, 32103, 32104
                    strTekniker = s
                    ' DoEvents lets pending window messages run after strTekniker is set and
                    ' before the form closes.
                    System.Windows.Forms.Application.DoEvents()
                Case 22300
                    kjoStr = s
                    kjoStr2 = s2
                Case 22252
                    kjoStr = s
                Case 22251
                    kjoStr = s
                Case 22253
                    kjoStr = s
                Case 22250
                    kjoStr = s
            End Select
		End If
		' Kode is cleared even when it was 0 or less and nothing was collected.
		Kode = 0
		Me.Close()
    End Sub
    ''' <summary>
    ''' Rebinds the grid for the current Kode. It is called from Load and from combo changes after
    ''' load.
    ''' </summary>
    Private Sub FillList()
        Dim rs As New ADODB.Recordset
        Dim SqlFrom As String = ""
        Dim SqlWhere As String = ""
        Dim SQL2 As String = ""


        Dim valgtDiagnoseTreatmentList As Guid
        ' Every Kode but 12101 reads rows from the database. 12101 skips to the fixed list below.
        If Kode <> 12101 Then
            Dim SqlInner As String = ""

            'Diagnoselisten.
            If Not cboTreatmentlist.SelectedItem Is Nothing Then
                valgtDiagnoseTreatmentList = CType(cboTreatmentlist.SelectedItem, CboItemOpus).GUID
                ' An item with an empty GUID means no list filter: no join, no extra condition,
                ' and rows sorted by Text instead of Priority.
                If valgtDiagnoseTreatmentList <> Guid.Empty Then
                    SqlWhere = SqlWhere & " AND TreatmentLIST_GUID = '" & valgtDiagnoseTreatmentList.ToString & "' "
                    SqlInner = "  INNER JOIN lnkTreatmentList ON TreatmentGUID = Treatment_GUID "
                End If
            End If

            ' For Kode 29210 with no list chosen this gives "SELECT * FROM TreatmentView where
            ' TreatmentCode_ID = 29210 Order by Text".
            SQL2 = "SELECT * " & _
                "FROM TreatmentView " & SqlInner & _
                " where TreatmentCode_ID = " & Kode & SqlWhere
            If valgtDiagnoseTreatmentList <> Guid.Empty Then
                SQL2 = SQL2 & " Order by Priority"
            Else
                SQL2 = SQL2 & " Order by Text "
            End If

            rs.CursorLocation = ADODB.CursorLocationEnum.adUseClient
            rs.Open(SQL2, AdoCon, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)
            ' On an empty first result, if the combo is already at index 0 the user is told and
            ' the form closes. Otherwise bFormLoaded is set first, so moving the combo to index 0
            ' fires SelectedIndexChanged and reruns FillList, and this call returns. Later empty
            ' results just bind an empty grid.
            If rs.EOF Then
                If Not bFormLoaded Then
                    bFormLoaded = True
                    If cboTreatmentlist.SelectedIndex = 0 Then
                        UserMessage.ShowInformation(Me, LoadResString(6042) & vbCrLf & LoadResString(6043))
                        Me.Close()
                    Else
                        cboTreatmentlist.SelectedIndex = 0
                        rs.Close()
                        rs = Nothing
                        Return
                    End If
                End If
            Else
                ' Walking to EOF and back with MoveFirst leaves the cursor on the first record
                ' before the adapter copies the rows.
                Do While Not rs.EOF
                    rs.MoveNext()
                Loop
                rs.MoveFirst()
            End If
            LoadTreatmentText(rs)
            rs.Close()
            rs = Nothing
            Return
        End If

        ' Kode 12101 gets a fixed table of fifteen resource strings. Name stays empty, and
        ' cmdOK_Click uses only Text for this code.
        Dim dt As New DataTable
        dt.Columns.Add("Text")
        dt.Columns.Add("Name")
        dt.Rows.Add(New Object() {LoadResString(6044)})

        dt.Rows.Add(New Object() {LoadResString(6045)})
        dt.Rows.Add(New Object() {LoadResString(6046)})

        dt.Rows.Add(New Object() {LoadResString(6047)})
        dt.Rows.Add(New Object() {LoadResString(6048)})
        dt.Rows.Add(New Object() {LoadResString(6049)})

        dt.Rows.Add(New Object() {LoadResString(6050)})
        dt.Rows.Add(New Object() {LoadResString(6051)})
        dt.Rows.Add(New Object() {LoadResString(6052)})
        dt.Rows.Add(New Object() {LoadResString(6053)})
        dt.Rows.Add(New Object() {LoadResString(6054)})
        dt.Rows.Add(New Object() {LoadResString(6055)})
        dt.Rows.Add(New Object() {LoadResString(6056)})
        dt.Rows.Add(New Object() {LoadResString(6057)})
        dt.Rows.Add(New Object() {LoadResString(6058)})

        dgvChooseText.DataSource = dt

	End Sub
	
    'Get datatable from recordset
    Private Function GetDataTable(ByRef rs As ADODB.Recordset) As System.Data.DataTable
        ' Fill with an ADODB Recordset copies its rows into the DataTable, giving the grid a
        ' source it can bind to.
        Dim oleDataAd As New System.Data.OleDb.OleDbDataAdapter
        Dim dt As New System.Data.DataTable("Table1")
        oleDataAd.Fill(dt, rs)
        Return dt
    End Function

    Private Sub LoadTreatmentText(ByRef rs As ADODB.Recordset)
        Dim dt As New DataTable
        dt = GetDataTable(rs)
        dgvChooseText.DataSource = dt
    End Sub

    Private Sub frm_KjOrtTekster_Load(eventSender As System.Object, eventArgs As System.EventArgs) Handles MyBase.Load
        LoadComboBox.LoadCboTreatmentList(cboTreatmentlist, True)
        ' Columns must exist before FillList binds data, because automatic column creation is
        ' turned off. bFormLoaded is set last so combo events raised while loading do not refill
        ' the grid.
        InitChooseTextGrid()
        FillList()
        bFormLoaded = True
    End Sub
    Private Sub InitChooseTextGrid()
        'Temporaty Column handling of check
        'Hack to get a checkbox in the grid
        dgvChooseText.AutoGenerateColumns = False
        ' Only the columns added here are shown, each bound by DataPropertyName. Extra columns
        ' from the query are ignored.
        dgvChooseText.ReadOnly = False
        dgvChooseText.RowHeadersVisible = False
        dgvChooseText.AllowUserToAddRows = False
        dgvChooseText.BackgroundColor = Color.White


        Dim ph As New DataGridViewCheckBoxCell(False)
        ' Named "Selected" so cmdOK_Click and the click handler can find it. It has no
        ' DataPropertyName, so it is unbound and the ticks are lost when FillList replaces the
        ' DataSource.
        Dim cbc As New DataGridViewCheckBoxColumn(False) ' Disable 3rd selection
        cbc.Name = "Selected"
        cbc.HeaderText = ""
        cbc.CellTemplate = ph
        cbc.ReadOnly = False
        cbc.AutoSizeMode = DataGridViewAutoSizeColumnMode.None
        cbc.Width = 20
        dgvChooseText.Columns.Add(cbc)

        dgvChooseText.Columns.Add("Name", OPUS.UI.Main.Properties.Resources.frmRecordTexts_Col_Header)
        dgvChooseText.Columns.Add("Text", OPUS.UI.Main.Properties.Resources.frmRecordTexts_Col_Text)
        ' Bound but hidden and read-only. Nothing in this form reads it.
        dgvChooseText.Columns.Add("PrintoutText", "PrintoutText")
        dgvChooseText.Columns("PrintoutText").DataPropertyName = "PrintoutText"
        dgvChooseText.Columns("Name").DataPropertyName = "Name"
        dgvChooseText.Columns("Text").DataPropertyName = "Text"

        dgvChooseText.Columns("PrintoutText").ReadOnly = True
        dgvChooseText.Columns("PrintoutText").Visible = False
        dgvChooseText.Columns("Name").Width = 120
        dgvChooseText.Columns("Name").AutoSizeMode = DataGridViewAutoSizeColumnMode.None
        dgvChooseText.Columns("Name").ReadOnly = True
        dgvChooseText.Columns("Text").ReadOnly = True

        dgvChooseText.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill

    End Sub
    Private Sub Translate()
        Me.Text = LoadResString(6041) '"Velg tekster"
        cmdCancel.Text = LoadResString(2) 'Avbryt
        cmdOK.Text = LoadResString(3) 'OK
        lblTreatmentlist.Text = GetString("ResText_TreatmentList", "Treatment list", False)
    End Sub

    Private Sub dgvChooseText_CellMouseClick(sender As Object, e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dgvChooseText.CellMouseClick
        ' A click anywhere in a data row toggles its checkbox; RowIndex -1 is the header. A
        ' never-set cell holds Nothing, which compares equal to False, so the first click sets it
        ' True.
        If e.RowIndex > -1 Then
            If dgvChooseText.Rows(e.RowIndex).Cells("Selected").Value = True Then
                dgvChooseText.Rows(e.RowIndex).Cells("Selected").Value = False
            ElseIf dgvChooseText.Rows(e.RowIndex).Cells("Selected").Value = False Then
                dgvChooseText.Rows(e.RowIndex).Cells("Selected").Value = True
            End If
            ' Also makes the clicked row the grid's selected row.
            dgvChooseText.Rows(e.RowIndex).Selected = True
        End If
    End Sub

End Class
