' Keeps a patient's clinic status entries: it logs status changes to the journal, builds a
' printable list of the patient's lnkKlinikPasient rows, and handles load, cancel, print and
' close. SettPrintDS fills printDS with the raw query result, then adds a second table named
' "lnkKlinikPasient" that holds display text; SetPrintFormat and cmdPrint_Click both find that
' table by name. SetPrintFormat fills the shared rowStyles list that the report uses for its
' columns. iMaxPri, set while SettPrintDS reads rows, is used later by cmdRegret_Click. Load opens
' rsMain and adds the customer-change handlers, and FormClosing closes and removes them.
#Region "Imports"

Imports System.Data.SqlClient
Imports OPUS.WebService

Imports VB = Microsoft.VisualBasic
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Imports OPUS.UI.General
Imports OPUS.Main
Imports OPUS.Global
Imports OPUS.BusinessLogic

#End Region

Partial Public Class frm_StatusAjour
    Inherits System.Windows.Forms.Form

#Region "Private methods"

    ''' <summary>
    ''' Writes one journal entry per call. StatusType 1, 2 and 3 mean new, edit and delete. Any
    ''' other value leaves sKode Nothing, which joins as an empty string.
    ''' </summary>
    Private Sub SkrivJournal(ByRef StatusType As Short)
        ' Errors are skipped rather than raised, so a failed read or web service call ends with no
        ' entry and no message.
        On Error Resume Next
        Dim sKode, sTxt As String
        Dim strPasient, strKlinikk, strDato, strStatus, strWG, strBeh As String, strAnsBeh As String
        Dim strUG, strUG2 As String

        strPasient = Nothing
        strKlinikk = Nothing
        strDato = Nothing
        strWG = Nothing
        strBeh = Nothing
        strAnsBeh = Nothing
        strUG = Nothing
        strUG2 = Nothing

        ' The prefix is joined to the comma-separated fields below. For example, type 3 gives
        ' "Status Slettet - 2, Clinic, ...".
        If StatusType = 1 Then
            sKode = "Status Ny - "
        ElseIf StatusType = 2 Then
            sKode = "Status Endre - "
        ElseIf StatusType = 3 Then
            sKode = "Status Slettet - "
        End If
        ' Joins the texts of the form's combo boxes and date picker in a fixed order. Types 1 and
        ' 2 send this text unchanged.
        sTxt = sKode & cboPR.Text & ", " & cboKlinikk.Text & ", " & VB6.Format(OpusDateTimePicker1.Text, "Short Date") & ", " & cboStatus.Text & ", " & cboBehGruppe.Text & ", " & cboBeh.Text & ", " & cboAnsBeh.Text & ", " & cboHGruppe.Text & ", " & cboUGruppe.Text & ", " & cboUGruppe2.Text & ", " & cboUGruppe3.Text

        ' Or evaluates both sides. An entry is written when gmlDato is a date or differs from the
        ' default Date value #12:00:00 AM#.
        If IsDate(gmlDato) Or gmlDato <> #12:00:00 AM# Then
            If StatusType = 1 Then
                'Status Ny
                OpusGlobal.Instance.DentalWebService.InsertRecord(Nothing, Nothing, pubWID, pubCID, GLBPID, System.DateTime.Now, Nothing, 21000, sTxt, True, "U", Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, False, 0, Nothing, Nothing, Nothing, 0, Nothing, 0, Nothing, Nothing, Nothing, 1)

            ElseIf StatusType = 2 Then
                'Status Endre
                sTxt = sKode & cboPR.Text & ", " & cboKlinikk.Text & ", " & VB6.Format(OpusDateTimePicker1.Text, "Short Date") & ", " & cboStatus.Text & ", " & cboBehGruppe.Text & ", " & cboBeh.Text & ", " & cboAnsBeh.Text & ", " & cboHGruppe.Text & ", " & cboUGruppe.Text & ", " & cboUGruppe2.Text & ", " & cboUGruppe3.Text
                OpusGlobal.Instance.DentalWebService.InsertRecord(Nothing, Nothing, pubWID, pubCID, GLBPID, System.DateTime.Now, Nothing, 21000, sTxt, True, "U", Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, False, 0, Nothing, Nothing, Nothing, 0, Nothing, 0, Nothing, Nothing, Nothing, 1)
            ElseIf StatusType = 3 Then
                ' For a delete, the fields come from the current row, at column indexes 1 to 8.
                ' The clinic name and the date still come from the form controls.
                With SS
                    ' If there is no current row, CurrentRow is Nothing and this line fails. Under
                    ' Resume Next the following reads then yield nothing useful.
                    Dim piCurrentRow As Integer = .CurrentRow.Index
                    If Not IsDBNull(SS(1, piCurrentRow).Value) Then
                        strPasient = CStr(SS(1, piCurrentRow).Value)
                    End If
                    strKlinikk = cboKlinikk.Text
                    If Not IsDBNull(SS(2, piCurrentRow).Value) Then
                        strDato = CStr(SS(2, piCurrentRow).Value)
                    End If
                    If Not IsDBNull(SS(3, piCurrentRow).Value) Then
                        strStatus = CStr(SS(3, piCurrentRow).Value)
                    End If
                    If Not IsDBNull(SS(4, piCurrentRow).Value) Then
                        strWG = CStr(SS(4, piCurrentRow).Value)
                    End If
                    If Not IsDBNull(SS(5, piCurrentRow).Value) Then
                        strBeh = CStr(SS(5, piCurrentRow).Value)
                    End If
                    If Not IsDBNull(SS(6, piCurrentRow).Value) Then
                        strAnsBeh = CStr(SS(6, piCurrentRow).Value)
                    End If
                    If Not IsDBNull(SS(7, piCurrentRow).Value) Then
                        strUG = CStr(SS(7, piCurrentRow).Value)
                    End If
                    If Not IsDBNull(SS(8, piCurrentRow).Value) Then
                        strUG2 = CStr(SS(8, piCurrentRow).Value)
                    End If

                End With
                ' DBNull cells leave their variable Nothing, which joins as an empty field. For
                ' example, a missing status gives "..., 12.03.2020, , WG, ...".
                sTxt = sKode & strPasient & ", " & strKlinikk & ", " & VB6.Format(OpusDateTimePicker1.Text, "Short Date") & ", " & strDato & ", " & strStatus & ", " & strWG & ", " & strBeh & ", " & strAnsBeh & ", " & strUG & ", " & strUG2
                OpusGlobal.Instance.DentalWebService.InsertRecord(Nothing, Nothing, pubWID, pubCID, GLBPID, System.DateTime.Now, Nothing, 21000, sTxt, True, "U", Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, False, 0, Nothing, Nothing, Nothing, 0, Nothing, 0, Nothing, Nothing, Nothing, 1)
            End If
        End If


    End Sub

    ''' <summary>
    ''' Rebuilds rowStyles from scratch. It reads each DataField name from the "lnkKlinikPasient"
    ''' table in printDS, so that table must exist before this runs.
    ''' </summary>
    Private Sub SetPrintFormat()
        Dim iColStart As Short
        iColStart = 0

        ' Clearing first keeps repeated calls from doubling the column list.
        rowStyles.Clear()

        ' RowStyle is set field by field without New, so it is a structure, and Add stores a copy
        ' of it.
        Dim friend18 As RowStyle

        friend18.DataField = printDS.Tables("lnkKlinikPasient").Columns("NRecall").ToString
        friend18.ColumnWidth = 19
        friend18.HeaderText = ProjectResources.frm_StatusAjour_DataGridColumnNRecall

        friend18.VisiblePosition = 14
        rowStyles.Add(friend18)

        Dim friend17 As RowStyle

        friend17.DataField = printDS.Tables("lnkKlinikPasient").Columns("NAvtale").ToString
        friend17.ColumnWidth = 18
        friend17.HeaderText = ProjectResources.frm_StatusAjour_DataGridColumnNBooking

        friend17.VisiblePosition = 13
        rowStyles.Add(friend17)

        ' The queue date column is added only when its group box is visible. Its date format
        ' follows IsKI, the same switch SettPrintDS uses when it formats the value.
        If grpQueueDate.Visible Then
            Dim friend18a As RowStyle
            friend18a.DataField = printDS.Tables("lnkKlinikPasient").Columns("QueueDate").ToString
            friend18a.HeaderText = "Ködatum"
            friend18a.ColumnWidth = 15
            friend18a.VisiblePosition = 12
            If OpusGlobal.Instance.IsKI = True Then
                friend18a.Format = "yyyy-MM-dd"
            Else
                friend18a.Format = "yyyy-MMM"
            End If
            rowStyles.Add(friend18a)
            ' Making room for the queue date narrows the next ten columns, UGrp3 through KID, by 2
            ' each. The Status width goes from 20 to 18. The total width goes from 270 to 265: 20
            ' is taken back and 15 is added.
            iColStart = iColStart + 2

        End If

        Dim friend16 As RowStyle

        friend16.DataField = printDS.Tables("lnkKlinikPasient").Columns("UGrp3").ToString
        ' The priority, booking and recall columns keep fixed widths whatever iColStart is.
        friend16.ColumnWidth = 19 - iColStart
        friend16.HeaderText = ProjectResources.frm_StatusAjour_DataGridColumnSubGroup3
        friend16.VisiblePosition = 11
        rowStyles.Add(friend16)

        Dim friend15 As RowStyle

        friend15.DataField = printDS.Tables("lnkKlinikPasient").Columns("UGrp2").ToString
        friend15.ColumnWidth = 19 - iColStart
        friend15.HeaderText = ProjectResources.frm_StatusAjour_DataGridColumnSubGroup2
        friend15.VisiblePosition = 10
        rowStyles.Add(friend15)

        Dim friend14 As RowStyle

        friend14.DataField = printDS.Tables("lnkKlinikPasient").Columns("UGrp").ToString
        friend14.ColumnWidth = 19 - iColStart
        friend14.HeaderText = ProjectResources.frm_StatusAjour_DataGridColumnSubGroup
        friend14.VisiblePosition = 9
        rowStyles.Add(friend14)

        Dim friend13 As RowStyle

        friend13.DataField = printDS.Tables("lnkKlinikPasient").Columns("HGrp").ToString
        friend13.ColumnWidth = 20 - iColStart
        friend13.HeaderText = ProjectResources.frm_StatusAjour_DataGridColumnMainGroup
        friend13.VisiblePosition = 8
        rowStyles.Add(friend13)

        Dim friend12 As RowStyle

        friend12.DataField = printDS.Tables("lnkKlinikPasient").Columns("AnsBID").ToString
        friend12.ColumnWidth = 37 - iColStart
        friend12.HeaderText = ProjectResources.frm_StatusAjour_DataGridColumnResCareTaker
        friend12.VisiblePosition = 7
        rowStyles.Add(friend12)

        Dim friend11 As RowStyle

        friend11.DataField = printDS.Tables("lnkKlinikPasient").Columns("BehBID").ToString
        friend11.ColumnWidth = 37 - iColStart
        friend11.HeaderText = ProjectResources.frm_StatusAjour_DataGridColumnCareTaker
        friend11.VisiblePosition = 6
        rowStyles.Add(friend11)


        Dim friend10 As RowStyle

        friend10.DataField = printDS.Tables("lnkKlinikPasient").Columns("WGID").ToString
        friend10.ColumnWidth = 20 - iColStart
        friend10.HeaderText = ProjectResources.frm_StatusAjour_DataGridColumnTreatGroup
        friend10.VisiblePosition = 5
        rowStyles.Add(friend10)

        Dim friend9 As RowStyle

        friend9.DataField = printDS.Tables("lnkKlinikPasient").Columns("RegDato").ToString
        friend9.ColumnWidth = 19 - iColStart
        friend9.HeaderText = ProjectResources.frm_StatusAjour_DataGridColumnRegDate

        friend9.VisiblePosition = 4
        rowStyles.Add(friend9)

        Dim friend8 As RowStyle

        friend8.DataField = printDS.Tables("lnkKlinikPasient").Columns("Status").ToString
        friend8.ColumnWidth = 20 - iColStart
        friend8.HeaderText = ProjectResources.frm_StatusAjour_DataGridColumnStatus
        friend8.VisiblePosition = 3
        rowStyles.Add(friend8)

        Dim friend7 As RowStyle

        friend7.DataField = printDS.Tables("lnkKlinikPasient").Columns("KID").ToString
        friend7.ColumnWidth = 15 - iColStart
        friend7.HeaderText = ProjectResources.frm_StatusAjour_DataGridColumnClinic

        friend7.VisiblePosition = 2
        rowStyles.Add(friend7)

        Dim friend6 As RowStyle

        friend6.DataField = printDS.Tables("lnkKlinikPasient").Columns("Prioritet").ToString
        friend6.ColumnWidth = 8
        friend6.HeaderText = ProjectResources.frm_StatusAjour_DataGridColumnPr
        friend6.VisiblePosition = 1
        rowStyles.Add(friend6)

    End Sub

#End Region

#Region "Event handlers"

    ''' <summary>
    ''' Prints the display table that SettPrintDS builds. It uses the column layout from
    ''' SetPrintFormat, and the header shows today's short date.
    ''' </summary>
    Private Sub cmdPrint_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdPrint.Click
        ' The display table is added only when SettPrintDS finishes without error. If it is
        ' absent, the user gets the print error message instead of a report.
        If printDS.Tables("lnkKlinikPasient") IsNot Nothing Then
            Dim report As New rptDynamicDataset(printDS, "lnkKlinikPasient", rowStyles, False, " ", String.Format(ProjectResources.frm_StatusSok_PrintHeader_Date,
                                VB6.Format(VB.DateAndTime.Now, "Short Date")), "", "", True, True, 10, 0.4, False)
            ' Page settings are set on the report object before PrintUI.PrintReport receives it.
            report.PageSettings.Duplex = Printing.Duplex.Horizontal
            report.AltenateType = ReportAlternateType.UseColor
            report.WatermarkPrintOnPages = "20"
            PrintUI.PrintReport(report, PrintType.List)
        Else
            MessageBox.Show(ProjectResources.frm_StatusSok_PrintError)
        End If
    End Sub


    ''' <summary>
    ''' Queries the current patient's rows, then adds a table named "lnkKlinikPasient" whose values
    ''' are display text. Clinic, group and caretaker ids are turned into names.
    ''' </summary>
    Private Sub SettPrintDS()
        On Error GoTo ErrorCollection

        Dim sSQL As String
        ' KID is selected a second time as KIDNum, because the KID column in the display table
        ' gets the clinic name and no longer the number.
        sSQL = "Select *, KID As KIDNum From lnkKlinikPasient Where PID=" & GLBPID & " Order By Prioritet;"
        printDS = DA.DatabaseFactory.ExecuteDataSet(sSQL, Nothing, Nothing, Nothing, 30, CommandType.Text)


        ' Every column takes Object values. The order in which the columns are added must match
        ' the indexes 0 to 16 of the row array filled below.
        Dim var As New DataTable("lnkKlinikPasient")
        Dim col2 As DataColumn = New DataColumn("lnkKPID")
        col2.DataType = System.Type.GetType("System.Object")
        var.Columns.Add(col2)

        Dim col18 As DataColumn = New DataColumn("Prioritet")
        col2.DataType = System.Type.GetType("System.Object")
        var.Columns.Add(col18)

        Dim col8 As DataColumn = New DataColumn("KID")
        col8.DataType = System.Type.GetType("System.Object")
        var.Columns.Add(col8)

        Dim col7 As DataColumn = New DataColumn("Status")
        col7.DataType = System.Type.GetType("System.Object")
        var.Columns.Add(col7)

        Dim col6 As DataColumn = New DataColumn("RegDato")
        col6.DataType = System.Type.GetType("System.Object")
        var.Columns.Add(col6)

        Dim col5 As DataColumn = New DataColumn("WGID")
        col5.DataType = System.Type.GetType("System.Object")
        var.Columns.Add(col5)

        Dim col4 As DataColumn = New DataColumn("BehBID")
        col4.DataType = System.Type.GetType("System.Object")
        var.Columns.Add(col4)

        Dim col3 As DataColumn = New DataColumn("AnsBID")
        col3.DataType = System.Type.GetType("System.Object")
        var.Columns.Add(col3)

        Dim col9 As DataColumn = New DataColumn("HGrp")
        col9.DataType = System.Type.GetType("System.Object")
        var.Columns.Add(col9)

        Dim col10 As DataColumn = New DataColumn("UGrp")
        col10.DataType = System.Type.GetType("System.Object")
        var.Columns.Add(col10)

        Dim col11 As DataColumn = New DataColumn("UGrp2")
        col11.DataType = System.Type.GetType("System.Object")
        var.Columns.Add(col11)

        Dim col19a As DataColumn = New DataColumn("UGrp3")
        col19a.DataType = System.Type.GetType("System.Object")
        var.Columns.Add(col19a)

        Dim col19 As DataColumn = New DataColumn("QueueDate")
        col19.DataType = System.Type.GetType("System.Object")
        var.Columns.Add(col19)

        Dim col16 As DataColumn = New DataColumn("NAvtale")
        col16.DataType = System.Type.GetType("System.Object")
        var.Columns.Add(col16)

        Dim col17 As DataColumn = New DataColumn("NRecall")
        col17.DataType = System.Type.GetType("System.Object")
        var.Columns.Add(col17)

        Dim col20 As DataColumn = New DataColumn("PID")
        col20.DataType = System.Type.GetType("System.Object")
        var.Columns.Add(col20)

        Dim col21 As DataColumn = New DataColumn("KIDNum")
        col21.DataType = System.Type.GetType("System.Object")
        var.Columns.Add(col21)

        ' Tables(0) is the raw query result. The display table is added only after the loop, so
        ' this loop sees only the query rows.
        For Each dr As DataRow In printDS.Tables(0).Rows
            ' Dim dr1(16) gives 17 slots, one for each column added above. Slots left unset load
            ' as null.
            Dim dr1(16) As Object
            If Not IsDBNull(dr("lnkKPID")) Then dr1(0) = dr("lnkKPID").ToString
            If Not IsDBNull(dr("Prioritet")) Then dr1(1) = dr("Prioritet").ToString
            ' Tracks the highest priority seen. cmdRegret_Click uses it as the priority combo's
            ' index.
            If Not IsDBNull(dr("Prioritet")) AndAlso dr("Prioritet").ToString > iMaxPri Then iMaxPri = dr("Prioritet").ToString
            ' Each row needs usable PID and KID values. An empty value fails the CInt conversion,
            ' and control jumps to ErrorCollection before the table is added.
            If Not IsDBNull(dr("KID")) Then dr1(2) = FinnKlinikkNavn(CInt(CStr(dr("KID").ToString)))

            If Not IsDBNull(dr("Status")) Then dr1(3) = PStatusNumToTxt(dr("Status").ToString)
            ' Keeps the first 10 characters of the date text. A shorter string throws and ends in
            ' the error handler.
            If Not IsDBNull(dr("RegDato")) Then dr1(4) = CStr(dr("RegDato").ToString.Substring(0, 10))


            If Not IsDBNull(dr("WGID")) Then dr1(5) = (FinnBehGruppeNavn(CInt((dr("WGID"))))).ToString
            If Not IsDBNull(dr("BehBID")) Then dr1(6) = (FinnBehNavn(CInt((dr("BehBID"))))).ToString
            If Not IsDBNull(dr("AnsBID")) Then dr1(7) = (FinnBehNavn(CInt((dr("AnsBID"))))).ToString
            If Not IsDBNull(dr("HGrp")) Then dr1(8) = (FinnUHGruppeNavn(CInt((dr("HGrp"))))).ToString
            If Not IsDBNull(dr("UGrp")) Then dr1(9) = (FinnUHGruppeNavn(CInt((dr("UGrp"))))).ToString
            If Not IsDBNull(dr("UGrp2")) Then dr1(10) = (FinnUHGruppeNavn(CInt((dr("UGrp2"))))).ToString
            If Not IsDBNull(dr("UGrp3")) Then dr1(11) = (FinnUHGruppeNavn(CInt((dr("UGrp3"))))).ToString

            ' IsKI selects a full queue date with all bookings, or a year-month date with
            ' FinnNAvtale. It also decides whether PID and KIDNum are filled.
            If OpusGlobal.Instance.IsKI = True Then
                If Not IsDBNull(dr("QueueDate")) Then dr1(12) = VB6.Format(IkkeNullDato(dr("QueueDate")), "YYYY-MM-dd")

                dr1(13) = FinnNAvtaleReturnAll((CInt(CStr(dr("PID").ToString))), (CInt(CStr(dr("KID").ToString))))
            Else
                If Not IsDBNull(dr("QueueDate")) Then dr1(12) = VB6.Format(IkkeNullDato(dr("QueueDate")), "YYYY-MMM")

                dr1(13) = FinnNAvtale((CInt(CStr(dr("PID").ToString))), (CInt(CStr(dr("KID").ToString))))
            End If

            ' The recall value is formatted as "MM.YY" whether or not IsKI is set.
            dr1(14) = VB6.Format(FinnNRecall(CInt(CStr(dr("PID").ToString)), (CInt(dr("KID").ToString))), "MM.YY")

            If OpusGlobal.Instance.IsKI = True Then
                If Not IsDBNull(dr("PID")) Then dr1(15) = dr("PID").ToString
                If Not IsDBNull(dr("KIDNum")) Then dr1(16) = dr("KIDNum").ToString
            End If

            ' The table has no primary key, so LoadDataRow always appends a new row. The True
            ' argument accepts it at once.
            var.LoadDataRow(dr1, True)

        Next
        ' This line is reached only if every row loaded. The table's name is what SetPrintFormat
        ' and cmdPrint_Click look up.
        printDS.Tables.Add(var)

        Exit Sub

' Shows the error and clears it. printDS then has no display table, so a later print falls back to
' the error message.
ErrorCollection:
        VisErr("frm_StatusAjour, SettGrid3")
        Err.Clear()

    End Sub

    ''' <summary>
    ''' Resets the editing inputs. The caretaker combos are left with no selection, and the other
    ''' lists return to their first entry.
    ''' </summary>
    Private Sub ClearSelected()
        cboBeh.Text = ""
        cboAnsBeh.Text = ""
        ' The text is blanked before SelectedIndex is set to -1, so the combo shows no leftover
        ' typed text.
        cboAnsBeh.SelectedIndex = -1
        cboAnsBehUtvalg.SelectedIndex = 0
        cboBeh.SelectedIndex = -1
        cboBehGruppe.SelectedIndex = 0
        cboBehUtvalg.SelectedIndex = 0
        cboHGruppe.SelectedIndex = 0
        cboStatus.SelectedIndex = 0
        cboUGruppe.SelectedIndex = 0
        cboUGruppe2.SelectedIndex = 0
        cboUGruppe3.SelectedIndex = 0
        If grpQueueDate.Visible Then
            dtpQueueDate.Value = System.DateTime.Now
        End If
    End Sub

    ''' <summary>
    ''' Cancels a new or edit action in progress. It locks the input frames again, re-enables the
    ''' list and restores the button captions.
    ''' </summary>
    Private Sub cmdRegret_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdRegret.Click
        ' Returns the priority combo to the highest priority found when the print table was built.
        cboPR.SelectedIndex = iMaxPri

        Frame1.Enabled = False
        Frame7.Enabled = False
        SS.Enabled = True
        cmdRegret.Visible = False
        grpQueueDate.Enabled = False

        ' Whichever button is still enabled shows which mode is active. That button gets its
        ' original caption back, and the other buttons are enabled again.
        If cmdNew.Enabled = True Then
            cmdNew.Text = LoadResString("frm_StatusAjour_cmdNew_Text")
            cmdEdit.Enabled = True
            cmdDelete.Enabled = True
        ElseIf cmdEdit.Enabled = True Then
            cmdNew.Enabled = True
            cmdEdit.Text = LoadResString("frm_StatusAjour_cmdEdit_Text")
            cmdDelete.Enabled = True
        End If

        ' Resets the record id to 0 before the inputs are cleared.
        txtID.Text = CStr(0)
        ClearSelected()
    End Sub

    ''' <summary>
    ''' Loads the form for the patient in GLBPID. It opens rsMain, fills the data, prepares the
    ''' print layout and subscribes to customer changes.
    ''' </summary>
    Private Sub frm_StatusAjour_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Left = 0
        Top = 0
        Loaded = False

        Timer1.Enabled = False

        ' With no patient chosen, the form stops here. Loaded stays False and no handlers are
        ' attached.
        If GLBPID = 0 Then
            VB.MsgBox(LoadResString("frm_StatusAjour_msgBoxChoosePatient"), MsgBoxStyle.Information, Nothing)
            Exit Sub
        End If

        ' Dates after today cannot be picked.
        OpusDateTimePicker1.MaxDate = DateTime.Now.Date

        Cursor.Current = Cursors.WaitCursor

        Dim iPID As Integer
        iPID = GLBPID
        ' rsMain uses a client-side static cursor with optimistic locking on the patient's
        ' lnkKlinikPasient rows. FormClosing closes it.
        rsMain.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        rsMain.Open("Select * From lnkKlinikPasient Where PID=" & iPID, AdoCon, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)

        Frame1.Enabled = False
        Frame7.Enabled = False
        grpQueueDate.Enabled = False

        ' For these two customer ids, the layout changes. SS2 and Label9 are hidden, and SS is
        ' made taller and anchored on all four sides.
        If pubCID = 368499 Or pubCID = 686952 Then
            Label7.Text = "Alle Klinikker"
            SS2.Visible = False
            Label9.Visible = False
            SS.Height = 320
            SS.Anchor = CType((((AnchorStyles.Top Or AnchorStyles.Bottom) _
                    Or AnchorStyles.Left) _
                    Or AnchorStyles.Right), AnchorStyles)
        End If


        ' The order matters: SetPrintFormat reads column names from
        ' printDS.Tables("lnkKlinikPasient"), so that table has to be there by this point.
        Translate()
        HentData()
        SetPrintFormat()

        Loaded = True

        Cursor.Current = Cursors.Default

        adding = False

        ' One handler serves both events. FormClosing removes both.
        With OPUS.Global.OpusGlobal.Instance
            AddHandler .ActiveCustomerChanged, AddressOf CustomerChanged
            AddHandler .OKToChangeActiveCustomer, AddressOf CustomerChanged
        End With
    End Sub

    ''' <summary>
    ''' On close, offers to save pending changes, removes the customer handlers and closes rsMain.
    ''' </summary>
    Private Sub frm_StatusAjour_FormClosing(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Keeps the Cancel value from entry so the error path can set it back.
        Dim Cancel As Boolean = eventArgs.Cancel
        Dim UnloadMode As System.Windows.Forms.CloseReason = eventArgs.CloseReason
        On Error GoTo error_Renamed
        ' The listed reasons are all members of CloseReason, so this block runs on every close.
        If UnloadMode = CloseReason.None Or _
          UnloadMode = CloseReason.UserClosing Or _
          UnloadMode = CloseReason.FormOwnerClosing Or _
          UnloadMode = CloseReason.MdiFormClosing Or _
          UnloadMode = CloseReason.ApplicationExitCall Or _
          UnloadMode = CloseReason.TaskManagerClosing Or _
          UnloadMode = CloseReason.WindowsShutDown Then
            ' adding marks unsaved input. Answering Yes saves through Lagre before the form goes.
            If adding Then
                If MessageBox.Show(ProjectResources.frm_StatusAjour_SaveChanges, "", MessageBoxButtons.YesNo) = System.Windows.Forms.DialogResult.Yes Then
                    Lagre()
                End If
            End If

            ' Removing the handlers attached in Load stops events from reaching this closed form.
            With OPUS.Global.OpusGlobal.Instance
                RemoveHandler .ActiveCustomerChanged, AddressOf CustomerChanged
                RemoveHandler .OKToChangeActiveCustomer, AddressOf CustomerChanged
            End With
            ' State is a bit mask. Close is called only when the open bit is set, and a recordset
            ' that was never opened is skipped.
            If rsMain IsNot Nothing AndAlso (rsMain.State And ADODB.ObjectStateEnum.adStateOpen) <> 0 Then
                rsMain.Close()
            End If
            rsMain = Nothing
        End If

        Exit Sub
' On any error, Close is called and Cancel is set back to its value on entry.
error_Renamed:
        Close()
        eventArgs.Cancel = Cancel
    End Sub

#End Region

End Class
