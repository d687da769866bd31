' Keeps the rows of the Skolekretser table, each with a Nr, a name in Tekst, a code in Kretskode
' and a municipality code stored as a four-digit string. On Shown the form loads the municipality
' register, then calls SettData. SettData opens a recordset on the table, copies it into a
' DataTable for the grid, and rebuilds KommuneLst; both combo boxes are filled from KommuneLst.
' Clicking a grid row switches to edit mode through NyReg and editNr, and New and Cancel switch
' back to add mode. Save writes through the recordset and then reloads everything with SettData.
Imports OPUS.UI.General
Imports DA = OPUS.BusinessLogic.DA
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Friend Class CfgSkolekrets
    Inherits OPUS.UI.General.frmBase

    ''' <summary>
    ''' Shared default instance; DefInstance creates a new form whenever this is Nothing or already
    ''' disposed.
    ''' </summary>
    Private Shared m_vb6FormDefInstance As CfgSkolekrets
    ''' <summary>
    ''' True only while DefInstance is constructing the form.
    ''' </summary>
    Private Shared m_InitializingDefInstance As Boolean
    ''' <summary>
    ''' Keyset, optimistic recordset on Skolekretser. SettData reopens it on every reload, Save adds
    ''' to or edits through it, and Closing closes it.
    ''' </summary>
    Private rs As ADODB.Recordset
    ''' <summary>
    ''' True makes Save add a row. False with editNr &gt;= 0 makes Save update row Nr = editNr.
    ''' False with editNr -1 makes Save return without writing.
    ''' </summary>
    Private NyReg As Boolean = True
    ''' <summary>
    ''' Nr of the row picked in the grid, or -1 when none is picked.
    ''' </summary>
    Private editNr As Integer = -1
    ''' <summary>
    ''' Unfiltered copy of the whole table plus a Kommune name column; the filter builds its subsets
    ''' from this table.
    ''' </summary>
    Dim tempTable As DataTable
    ''' <summary>
    ''' The whole municipality register, loaded once in Shown and read by GetKommuneName.
    ''' </summary>
    Dim dsMunicipalities As DataSet

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Public Shared Property DefInstance() As CfgSkolekrets
        Get
            ' A closed form is disposed and cannot be shown again, so a fresh one replaces it.
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                m_InitializingDefInstance = True
                m_vb6FormDefInstance = New CfgSkolekrets()
                m_InitializingDefInstance = False
            End If
            DefInstance = m_vb6FormDefInstance
        End Get
        Set(ByVal Value As CfgSkolekrets)
            m_vb6FormDefInstance = Value
        End Set
    End Property

#Region "Form Handlers"


    ''' <summary>
    ''' Reloading through SettData throws away whatever was typed and returns to add mode.
    ''' </summary>
    Private Sub AvbrytPB_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles AvbrytPB.Click
        SettData()
        NyReg = True
        editNr = -1
    End Sub


    Private Sub cmdNyKommune_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdNyKommune.Click
        Dim f As frmSelect = New frmSelect
        f.Text = "Hent kommune"
        f.ShowDialog()

        ' Read the selection before Dispose; an ID of 0 or less means nothing was chosen.
        Dim ID As Integer = f.SelectedID
        Dim Name As String = f.SelectedName
        f.Dispose()

        If ID > 0 Then
            Dim sqlTmp As String
            Dim hcID As String

            ' Pads the code to four digits, e.g. 301 becomes "0301", to match the register's
            ' codes.
            hcID = VB6.Format(CStr(ID), "0000")
            sqlTmp = "SELECT DISTINCT Kommunenavn FROM Postadresseregister WHERE Kommunekode LIKE '" & hcID & "'"
            Name = modODBC.sqlGet(sqlTmp, True, Nothing)
            ' Adds the municipality to KommuneLst if it is missing, then rebuilds both combos with
            ' it selected. Selecting it in cboFilter also filters the grid to it.
            SettKommuneLst(ID, Name)
            SettcboKommune(ID)
            SettcboFilter(ID)

        End If
    End Sub


    Private Sub CfgSkolekrets_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Activated
        OppsettLst.Focus()
    End Sub


    Private Sub CfgSkolekrets_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Translate()
    End Sub

    Private Sub CfgSkolekrets_Shown(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Shown
        ' Lets the form paint before the blocking database load starts.
        Application.DoEvents()
        Me.Cursor = Cursors.WaitCursor
        ' Must come before SettData, whose GetKommuneName calls read dsMunicipalities.
        dsMunicipalities = GetMunicipalities()
        SettData()
        Me.Cursor = Cursors.Default
    End Sub


    Private Sub CfgSkolekrets_Closing(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        Dim Cancel As Short = eventArgs.Cancel
        ' Cancels any pending operation when rows exist, then closes the recordset so its
        ' connection resources are released.
        If rs.State <> ADODB.ObjectStateEnum.adStateClosed Then
            If rs.RecordCount > 0 Then rs.Cancel()
            rs.Close()
        End If
        rs = Nothing
        eventArgs.Cancel = Cancel
    End Sub

    ''' <summary>
    ''' Checks run in order; the first failure shows its message and returns False.
    ''' </summary>
    Private Function Validation() As Boolean
        ' Index 0 is this combo's own placeholder, and index 1 is KommuneLst's placeholder with
        ' data 0, so both count as no municipality.
        If cboKommune.SelectedIndex <= 1 Then
            UserMessage.ShowError("Ingen kommune valgt!")
            Validation = False
        ElseIf NrT.Text.Length <> 4 OrElse Not IsNumeric(NrT.Text) Then
            UserMessage.ShowError("Kretsnr må ha 4 tall!")
            Validation = False
        ElseIf NrT.Text.Length = 4 AndAlso NrT.Text.Contains("e") Then
            UserMessage.ShowError("Kretsnr må ha 4 tall!")
            Validation = False
        ElseIf String.IsNullOrWhiteSpace(NavnT.Text) Then
            UserMessage.ShowError("Skriv inn kretsnavn!")
            Validation = False
        Else
            Validation = True
        End If
    End Function

    Private Sub LagrePB_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles LagrePB.Click

        On Error GoTo LagrePB_Error
        If Not Validation() Then Exit Sub

        Dim KommuneNr As String
        Dim NextNr As Integer

        If NyReg = True Then
            'Nytt nummer
            NextNr = CInt(DataKonv.IkkeNullTall(modODBC.sqlGet("SELECT MAX(Nr) FROM Skolekretser", True, Nothing)))
            Call rs.AddNew()
            rs.Fields("Nr").Value = NextNr + 1
        ElseIf Not NyReg And editNr >= 0 Then
            ' Find searches forward from the current row, so the cursor is reset to the first row
            ' before searching.
            rs.MoveFirst()
            rs.Find("Nr= " & editNr)
        Else
            ' Edit mode with no row picked: nothing is written.
            Exit Sub
        End If

        ' A chosen filter municipality takes precedence over cboKommune. The ItemData code is
        ' padded back to four digits, e.g. 301 becomes "0301".
        If cboFilter.SelectedIndex > 0 Then
            KommuneNr = VB6.Format(CStr(VB6.GetItemData(cboFilter, cboFilter.SelectedIndex)), "0000")
        Else
            KommuneNr = VB6.Format(CStr(VB6.GetItemData(cboKommune, cboKommune.SelectedIndex)), "0000")
        End If

        rs.Fields("Tekst").Value = NavnT.Text
        rs.Fields("Kommunekode").Value = KommuneNr
        rs.Fields("Kretskode").Value = NrT.Text
        rs.Update()

        ' Reloads from the database so the grid and lists show the saved row.
        SettData()
        NyReg = True
        editNr = -1

        Exit Sub
LagrePB_Error:
        UserMessage.ShowWarning(Me, "Feil ved registrering av ny krets")
        ' After a failed save the pending change is cancelled, and NyReg follows editNr so the
        ' next save adds or updates as before.
        If rs IsNot Nothing AndAlso rs.State <> ADODB.ObjectStateEnum.adStateClosed AndAlso rs.EditMode <> ADODB.EditModeEnum.adEditNone Then rs.CancelUpdate()
        NyReg = (editNr < 0)
    End Sub


    Private Sub LukkPB_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles LukkPB.Click
        ' Calls MainOpus.SettKretser before the form closes.
        MainOpus.SettKretser()
        Me.Close()
    End Sub


    Private Sub NyPB_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles NyPB.Click
        NrT.Text = ""
        NavnT.Text = ""
        NrT.Focus()
        ' editNr keeps its value, but NyReg True alone makes Save add a row.
        NyReg = True
    End Sub

    Private Sub OppsettLst_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OppsettLst.SelectedIndexChanged
        Dim i As Integer
        ' An empty recordset jumps into the Else branch and shows the same message as a failed
        ' Find.
        If rs.EOF And rs.BOF Then GoTo NoData
        rs.MoveFirst()
        rs.Find("Nr= " & VB6.GetItemData(OppsettLst, OppsettLst.SelectedIndex))
        If Not rs.EOF Then
            NrT.Text = DataKonv.IkkeNull(rs.Fields("Kretskode").Value)
            NavnT.Text = DataKonv.IkkeNull(rs.Fields("Tekst").Value)
            With cboKommune
                ' Falls back to the placeholder when the stored code is null or not in the list.
                .SelectedIndex = 0
                If Not IsDBNull(rs.Fields("Kommunekode").Value) Then
                    For i = 0 To .Items.Count - 1
                        ' CInt turns a stored code such as "0301" into 301 to compare with
                        ' ItemData.
                        If VB6.GetItemData(cboKommune, i) = CInt(rs.Fields("Kommunekode").Value) Then
                            .SelectedIndex = i
                            Exit For
                        End If
                    Next
                End If
            End With
        Else
NoData:
            UserMessage.ShowError(Me, UpgradeSupport.LoadResString(5054))
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds every list, combo and the grid from the database, and clears the text fields.
    ''' </summary>
    Private Sub SettData()

        Dim cboIndex As Integer

        NrT.Text = ""
        NavnT.Text = ""

        OppsettLst.Items.Clear()
        KommuneLst.Items.Clear()
        cboKommune.Items.Clear()

        ' Rows without a Kretskode get their Nr copied into it and the code '0000' for
        ' municipality.
        Dim sqlString As String = "UPDATE Skolekretser SET Kretskode = Nr, Kommunekode = '0000' WHERE Kretskode IS NULL"
        modODBC.sqlExecute(sqlString, cboIndex, False)

        ' Endret dette fordi index er satt i felleskomponentene, CreateTable i cncode.AddTable...
        If rs IsNot Nothing AndAlso rs.State <> ADODB.ObjectStateEnum.adStateClosed Then rs.Close()
        rs = New ADODB.Recordset
        ' Opened directly on the table so the provider index can be set when it is supported.
        rs.Open("Skolekretser", UpgradeSupport.AdoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
        If rs.Supports(ADODB.CursorOptionEnum.adIndex) Then
            rs.Index = "PK_Skolekretser"
        End If

        ' With no rows, KommuneLst is still empty here, so the filter is left with only its "all"
        ' entry.
        If rs.EOF Then
            cboIndex = 0
            SettcboFilter(cboIndex)
        End If

        ' The grid's data is copied before KommuneLst is refilled from the municipality codes in
        ' use.
        tempTable = GetDataTable(rs)
        UpdateKommuneList()

        cboIndex = 0
        ' With ID 0 the match is KommuneLst's own placeholder, so index 1 ends up selected.
        SettcboKommune(cboIndex)

        dgvOppsett.DataSource = tempTable

        ' Positions count the Kommune column that GetDataTable adds as column 0, so the table's
        ' own fields start at 1.
        dgvOppsett.Columns(1).Visible = False
        dgvOppsett.Columns(3).Visible = False

        dgvOppsett.Columns(2).HeaderText = "Kretsnavn"
        dgvOppsett.Columns(4).HeaderText = "Kretsnr"
        For Each row As DataRow In tempTable.Rows
            'Legg til kommunenavn
            row("Kommune") = GetKommuneName(row("Kommunekode"))
        Next

        ' The selected filter municipality is kept across the rebuild. Selecting it again raises
        ' SelectedIndexChanged, which filters the grid once more.
        If cboFilter.SelectedIndex > 0 Then
            With cboFilter
                ' The filter is reselected by municipality code, because the rebuilt list may put
                ' that code at another index.
                cboIndex = VB6.GetItemData(cboFilter, .SelectedIndex)
                SettcboFilter(cboIndex)
                ' If the code is gone from the list, no item is selected after the rebuild, so the
                ' filter falls back to "all".
                If .SelectedIndex < 0 Then .SelectedIndex = 0
            End With
        Else
            cboIndex = 0
            SettcboFilter(cboIndex)
        End If

        ' Leaves no row looking picked after a reload.
        dgvOppsett.ClearSelection()

    End Sub

    Private Function GetDataTable(ByRef rs As ADODB.Recordset) As DataTable
        Dim da As New OleDb.OleDbDataAdapter
        Dim dt As New DataTable("Kretser")
        ' Added before Fill, so Kommune becomes the first column and the recordset's fields follow
        ' it.
        dt.Columns.Add("Kommune", GetType(String))
        da.Fill(dt, rs)
        Return dt
    End Function

    ''' <summary>
    ''' Puts a placeholder at index 0, then copies KommuneLst, selecting the last entry whose data
    ''' equals ID; when none matches, lJ stays 0 and the placeholder is selected.
    ''' </summary>
    Private Sub SettcboKommune(ByRef ID As Integer)
        Dim I As Integer, J As Integer, lJ As Integer
        With cboKommune
            .Items.Clear()
            .Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem(UpgradeSupport.LoadResString(5039), 0))
            Do While I < KommuneLst.Items.Count
                J = .Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem(Trim(VB6.GetItemString(KommuneLst, I)), VB6.GetItemData(KommuneLst, I)))
                If VB6.GetItemData(KommuneLst, I) = ID Then lJ = J
                I = I + 1
            Loop
            .SelectedIndex = lJ
        End With
    End Sub

    ''' <summary>
    ''' Built like cboKommune but with an "all" entry first. With no match, lJ is 0 and no item is
    ''' selected, since Items.Clear left the selection empty.
    ''' </summary>
    Private Sub SettcboFilter(ByRef ID As Integer)

        Dim I As Integer, J As Integer, lJ As Integer

        With cboFilter
            .Items.Clear()
            .Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem(ProjectResources.CFGKRETS_FilterAll, 0))
            Do While I < KommuneLst.Items.Count
                J = .Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem(Trim(VB6.GetItemString(KommuneLst, I)), VB6.GetItemData(KommuneLst, I)))
                If VB6.GetItemData(KommuneLst, I) = ID Then lJ = J
                I = I + 1
            Loop
            If lJ Then .SelectedIndex = lJ
        End With

    End Sub

    Private Sub cboFilter_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboFilter.SelectedIndexChanged
        Dim ID As Integer
        Dim hcID As String
        Dim Name As String

        If cboFilter.SelectedIndex > 0 Then
            Name = cboFilter.SelectedItem.ToString
            Dim sqlTmp As String = "SELECT DISTINCT Kommunekode FROM Postadresseregister WHERE Kommunenavn LIKE '" & Name.Replace("'", "''") & "'"
            hcID = VB6.Format(CStr(ID), "0000")
            ' The code is looked up by the selected municipality name; the query result replaces
            ' the formatted value.
            hcID = modODBC.sqlGet(sqlTmp, True, Nothing)

            ' Both combos are built from KommuneLst behind one leading entry, so equal indexes
            ' point to the same municipality.
            Me.cboKommune.SelectedIndex = cboFilter.SelectedIndex

            ' Gives tmptable the same columns as tempTable; the matching rows are then imported
            ' from tempTable.
            Dim tmptable As DataTable = GetDataTable(rs)
            For Each row As DataRow In tempTable.Rows
                ' Compares the stored code string with the looked-up code, e.g. "0301".
                If row("Kommunekode") = hcID Then
                    row("Kommune") = GetKommuneName(row("Kommunekode"))
                    tmptable.ImportRow(row)
                End If
            Next

            dgvOppsett.DataSource = tmptable
            dgvOppsett.Columns(1).Visible = False
            dgvOppsett.Columns(3).Visible = False
            dgvOppsett.Columns(2).HeaderText = "Kretsnavn"
            dgvOppsett.Columns(4).HeaderText = "Kretsnr"
        Else
            Me.cboKommune.SelectedIndex = 0
            dgvOppsett.DataSource = tempTable
        End If

        dgvOppsett.ClearSelection()

        ' Slett Textboksene
        NrT.Text = ""
        NavnT.Text = ""
        NrT.Focus()

        ' Changing the filter ends any edit in progress.
        NyReg = True
        editNr = -1
    End Sub

    Private Sub UpdateKommuneList()
        ' Only municipalities that occur in Skolekretser, ordered by name. The caller clears
        ' KommuneLst first, because this method only appends.
        Dim ds As DataSet = DA.DatabaseFactory.ExecuteDataSet("SELECT DISTINCT P.Kommunenavn, P.Kommunekode FROM Postadresseregister P WHERE P.Kommunekode IN (SELECT Kommunekode FROM Skolekretser) ORDER BY P.Kommunenavn", Nothing, Nothing, Nothing, 30, CommandType.Text)
        With KommuneLst
            ' Placeholder entry with data 0, which SettcboKommune and Validation rely on.
            .Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem(UpgradeSupport.LoadResString(5039), 0))

            For Each row As DataRow In ds.Tables(0).Rows
                .Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem(row("Kommunenavn").ToString(), CInt(row("Kommunekode"))))
            Next

        End With
    End Sub

    ''' <summary>
    ''' Returns the name of an existing KommuneLst entry for ID, or adds a new entry. When the
    ''' caller passes an empty name, the name is looked up in the register and written back through
    ''' ByRef.
    ''' </summary>
    Private Function SettKommuneLst(ByRef ID As Integer, ByRef Name_Renamed As String) As String
        'UPGRADE_NOTE: Str was upgraded to Str_Renamed.
        Dim Str_Renamed As String = ""
        Dim sqlTmp As String
        Dim hcID As String
        Dim I As Integer
        Dim ExistingKommune As Boolean

        With KommuneLst
            Do While I < .Items.Count
                'Finn evt eksisterende kommune
                If VB6.GetItemData(KommuneLst, I) = ID Then
                    ExistingKommune = True
                    Str_Renamed = VB6.GetItemString(KommuneLst, I)
                    Exit Do 'Item finnes allerede
                End If
                I = I + 1
            Loop

            If Not ExistingKommune Then
                ' Ingen eksisterende kommune, legg til ny
                If Name_Renamed = "" Then
                    'Henter kommunenavn hvis ikke bestemt
                    hcID = VB6.Format(CStr(ID), "0000")

                    sqlTmp = "SELECT DISTINCT Kommunenavn FROM Postadresseregister WHERE Kommunekode LIKE '" & hcID & "'"

                    Name_Renamed = modODBC.sqlGet(sqlTmp, True, Nothing)
                End If
                .Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem(Name_Renamed, ID))
                Str_Renamed = Name_Renamed
            End If
        End With

        Return Str_Renamed
    End Function

    Private Sub SlettPB_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles SlettPB.Click

        Dim PasientAnt As Integer

        Dim Resp As String

        Dim sqlTmp As String
        Dim cboIndex As Integer

        On Error GoTo SlettPB_Error
        ' Does nothing when the grid has no rows.
        If dgvOppsett.Rows.Count <= 0 OrElse Not CBool(DataKonv.IkkeNull(dgvOppsett.CurrentRow.Index) Or DataKonv.IkkeNull(dgvOppsett.CurrentRow.Cells("Nr").Value)) Then Exit Sub

        Resp = UpgradeSupport.LoadResString(5046) & " '" & dgvOppsett.Item(2, dgvOppsett.CurrentRow.Index).Value & "'?"
        ' Counts patients linked to this Nr so the confirmation can show how many will be
        ' affected.
        PasientAnt = CInt(DataKonv.IkkeNullTall(modODBC.sqlGet("SELECT Count(*) FROM Patient WHERE School_ID = " & dgvOppsett.CurrentRow.Cells("Nr").Value, True, Nothing)))
        If PasientAnt > 0 Then Resp = Resp & vbCrLf & vbCrLf & UpgradeSupport.LoadResString(5047) & " (" & PasientAnt & ") " & UpgradeSupport.LoadResString(5048)
        If UserMessage.ShowWarningQuestion(Me, Resp) <> Windows.Forms.DialogResult.Yes Then
            Exit Sub

        End If

        ' Patients are detached before the row is deleted, so no Patient keeps a School_ID
        ' pointing at a removed Nr.
        sqlTmp = "UPDATE Patient SET School_ID = NULL WHERE School_ID = " & dgvOppsett.CurrentRow.Cells("Nr").Value
        cboIndex = 0
        modODBC.sqlExecute(sqlTmp, cboIndex, True)
        sqlTmp = "DELETE FROM Skolekretser WHERE Nr = " & dgvOppsett.CurrentRow.Cells("Nr").Value
        cboIndex = 0
        modODBC.sqlExecute(sqlTmp, cboIndex, True)

        SettData()
        NyReg = True
        editNr = -1
        Exit Sub

SlettPB_Error:
        ' On failure the error is shown and cleared; SettData does not run, so the form keeps its
        ' previous data.
        ErrMod.VisErr("SlettPB_Click,CfgSkolekrets")
        Call Err.Clear()
    End Sub

    Private Sub Translate()
        ' A failing assignment skips to the next one, so the remaining captions are still set.
        On Error Resume Next

        Me.Text = UpgradeSupport.LoadResString(5051)
        SlettPB.Text = UpgradeSupport.LoadResString(15)
        LukkPB.Text = UpgradeSupport.LoadResString(4)
        AvbrytPB.Text = UpgradeSupport.LoadResString(2)
        LagrePB.Text = UpgradeSupport.LoadResString(42)
        NyPB.Text = UpgradeSupport.LoadResString(51)
        Label1.Text = UpgradeSupport.LoadResString(5052)
        fraKommune.Text = UpgradeSupport.LoadResString(5056)
        fraKrets.Text = UpgradeSupport.LoadResString(5057)
        lblKommune.Text = UpgradeSupport.LoadResString(4830)
        lblKretsnr.Text = UpgradeSupport.LoadResString(5058)
        lblKretsnavn.Text = UpgradeSupport.LoadResString(5059)
        cmdNyKommune.Text = "..."
    End Sub

#End Region

#Region "Private functions"
    ''' <summary>
    ''' kode is an Integer, so a code string such as "0301" arrives as 301 and matches the register
    ''' by number. Returns an empty string when there is no match.
    ''' </summary>
    Private Function GetKommuneName(ByVal kode As Integer) As Object
        Dim kommunename As String = String.Empty
        Dim row As DataRow = dsMunicipalities.Tables(0).Select("Kommunekode = " & kode).FirstOrDefault()
        If row IsNot Nothing Then
            kommunename = row("KommuneNavn").ToString()
        End If

        Return kommunename
    End Function

    Private Function GetMunicipalities() As DataSet
        ' Loads the whole register without a filter; GetKommuneName searches it in memory.
        Return DA.DatabaseFactory.ExecuteDataSet("SELECT * FROM Postadresseregister", Nothing, Nothing, Nothing, 30, CommandType.Text)
    End Function

#End Region

    Private Sub dgvOppsett_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvOppsett.CellClick
        ' Header clicks have RowIndex -1 and are ignored.
        If dgvOppsett.Rows.Count > 0 AndAlso e.RowIndex >= 0 Then
            ' Switches to edit mode for the clicked row's Nr.
            NyReg = False
            editNr = dgvOppsett.Rows(e.RowIndex).Cells("Nr").Value
            NrT.Text = dgvOppsett.Rows(e.RowIndex).Cells("Kretskode").Value
            NavnT.Text = dgvOppsett.Rows(e.RowIndex).Cells("Tekst").Value

            Dim kommune As String = dgvOppsett.Rows(e.RowIndex).Cells("Kommunekode").Value
            For i As Integer = 0 To Me.cboKommune.Items.Count - 1
                ' CDbl turns a code such as "0301" into 301 for comparison with ItemData. With no
                ' match, cboKommune keeps its previous selection.
                If CDbl(kommune) = VB6.GetItemData(Me.cboKommune, i) Then
                    Me.cboKommune.SelectedIndex = i
                    Exit For
                End If
            Next
        End If
    End Sub
End Class
