' Fills the two status grids on the patient's clinic-link form and handles the edit, new, close
' and selection events around them. SettGrid1 loads the lnkKlinikPasient rows for GLBPID that
' match the clinic chosen in cboKlinikk, or every clinic for two specific pubCID values. SettGrid2
' loads the rows for the remaining clinics. Each grid gets its own DataTable, built positionally
' from an object array per row, with ids turned into names through the Finn* lookups. Both grids
' share iMaxPri, which sets cboPR after loading. The edit and new buttons switch between a view
' mode and a store mode by comparing their captions with resource strings.
Option Strict Off
Option Explicit On
Imports System.Data.SqlClient
Imports OPUS.Global
Imports OPUS.UI.General
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Partial Public Class frm_StatusAjour
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Builds the main grid SS from the links between patient GLBPID and the selected clinic, keeps
	''' the raw DataSet in rsMain_StatusAjoron, and sets cboPR from the highest priority found.
	''' </summary>
	Private Sub SettGrid1()
		
		On Error GoTo ErrorHandler

        ' For the two listed pubCID values, the clinic filter is dropped, so every clinic linked
        ' to the patient appears; otherwise KID must match the ItemData of the selected cboKlinikk
        ' entry.
        Dim SQL As String
        Dim prms As New List(Of SqlParameter)
        prms.Add(New SqlParameter("@PID", GLBPID))
        If pubCID = 368499 Or pubCID = 686952 Then
            SQL = "Select *, KID As KIDNum From lnkKlinikPasient Where PID=@PID "
        Else
            SQL = "Select *, KID As KIDNum From lnkKlinikPasient Where PID=@PID And KID Like @KID"
            prms.Add(New SqlParameter("@KID", VB6.GetItemData(cboKlinikk, cboKlinikk.SelectedIndex)))
        End If

        ' Both queries alias KID as KIDNum, so the KIDNum column can be read back from the result
        ' next to the original KID.
        Dim ds As DataSet = OPUS.BusinessLogic.DA.DatabaseFactory.ExecuteDataSet(SQL, Nothing, prms)


		' Grid columns are not generated; SS binds only to the columns its designer defines, by
		' matching DataPropertyName to the column names added below.
		SS.AutoGenerateColumns = False
		' Column order here must match the order in which dr_array is filled below, because
		' LoadDataRow assigns array values by position, not by name.
		Dim _StatusAjoronDataTable As DataTable = New DataTable("lnkKlinikPasient")
		Dim _lnkKpidDataColumn As DataColumn = New DataColumn("lnkKPID")
        _lnkKpidDataColumn.DataType = System.Type.GetType("System.Object")
		_StatusAjoronDataTable.Columns.Add(_lnkKpidDataColumn)
		Dim _PrioritetDataColumn As DataColumn = New DataColumn("Prioritet")
		_PrioritetDataColumn.DataType = GetType(Integer)
		_StatusAjoronDataTable.Columns.Add(_PrioritetDataColumn)

        ' The KID column is inserted right after Prioritet only in the all-clinics case, which
        ' shifts every later array index by one; the hidden Clinic grid column is shown to display
        ' it.
        If pubCID = 368499 Or pubCID = 686952 Then
            Dim _KIDDataColumn As DataColumn = New DataColumn("KID")
            _KIDDataColumn.DataType = System.Type.GetType("System.Object")
            _StatusAjoronDataTable.Columns.Add(_KIDDataColumn)
            SS.Columns("Clinic").Visible = True
            SS.Columns("Clinic").HeaderText = "Klinikk"
            Label7.Text = "Alle klinikker"
        End If

        Dim _StatusDataColumn As DataColumn = New DataColumn("Status")
        _StatusDataColumn.DataType = System.Type.GetType("System.Object")
		_StatusAjoronDataTable.Columns.Add(_StatusDataColumn)
		Dim _RegDatoDataColumn As DataColumn = New DataColumn("RegDato")
        _RegDatoDataColumn.DataType = System.Type.GetType("System.Object")
		_StatusAjoronDataTable.Columns.Add(_RegDatoDataColumn)
		Dim _WGIDDataColumn As DataColumn = New DataColumn("WGID")
        _WGIDDataColumn.DataType = System.Type.GetType("System.Object")
		_StatusAjoronDataTable.Columns.Add(_WGIDDataColumn)
		Dim _BehBIDDataColumn As DataColumn = New DataColumn("BehBID")
        _BehBIDDataColumn.DataType = System.Type.GetType("System.Object")
		_StatusAjoronDataTable.Columns.Add(_BehBIDDataColumn)
		Dim _AnsBIDDataColumn As DataColumn = New DataColumn("AnsBID")
        _AnsBIDDataColumn.DataType = System.Type.GetType("System.Object")
		_StatusAjoronDataTable.Columns.Add(_AnsBIDDataColumn)
		Dim _HGrpDataColumn As DataColumn = New DataColumn("HGrp")
        _HGrpDataColumn.DataType = System.Type.GetType("System.Object")
		_StatusAjoronDataTable.Columns.Add(_HGrpDataColumn)
		Dim _UGrpDataColumn As DataColumn = New DataColumn("UGrp")
        _UGrpDataColumn.DataType = System.Type.GetType("System.Object")
		_StatusAjoronDataTable.Columns.Add(_UGrpDataColumn)
		Dim _UGrp2DataColumn As DataColumn = New DataColumn("UGrp2")
        _UGrp2DataColumn.DataType = System.Type.GetType("System.Object")
		_StatusAjoronDataTable.Columns.Add(_UGrp2DataColumn)
		Dim _UGrp3DataColumn As DataColumn = New DataColumn("UGrp3")
        _UGrp3DataColumn.DataType = System.Type.GetType("System.Object")
		_StatusAjoronDataTable.Columns.Add(_UGrp3DataColumn)
		Dim _StatusFreeTextDataColumn As DataColumn = New DataColumn("StatusFreeText")
        _StatusFreeTextDataColumn.DataType = System.Type.GetType("System.Object")
		_StatusAjoronDataTable.Columns.Add(_StatusFreeTextDataColumn)
		
		Dim _QueueDateDataColumn As DataColumn = New DataColumn("QueueDate")
		_QueueDateDataColumn.DataType = System.Type.GetType("System.Object")
		_StatusAjoronDataTable.Columns.Add(_QueueDateDataColumn)
		
		'*** the following need to follow QueueDate
		Dim _NextAppointmentDataColumn As DataColumn = New DataColumn("NAvtale")
		_NextAppointmentDataColumn.DataType = System.Type.GetType("System.Object")
		_StatusAjoronDataTable.Columns.Add(_NextAppointmentDataColumn)
		
		Dim _NextRecallDataColumn As DataColumn = New DataColumn("NRecall")
		_NextRecallDataColumn.DataType = System.Type.GetType("System.Object")
		_StatusAjoronDataTable.Columns.Add(_NextRecallDataColumn)
		
        Dim _PIDDataColumn As DataColumn = New DataColumn("PID")
        _PIDDataColumn.DataType = System.Type.GetType("System.Object")
        _StatusAjoronDataTable.Columns.Add(_PIDDataColumn)

		Dim _KIDNumDataColumn As DataColumn = New DataColumn("KIDNum")
        _KIDNumDataColumn.DataType = System.Type.GetType("System.Object")
		_StatusAjoronDataTable.Columns.Add(_KIDNumDataColumn)

        ' Upper bound 16 gives 17 slots for the 17 columns; the all-clinics case adds the KID
        ' slot, so the bound becomes 17. Slots that are never assigned stay Nothing.
        For Each dr As DataRow In ds.Tables(0).Rows()
            Dim i As Integer = 16
            If pubCID = 368499 Or pubCID = 686952 Then i = 17
            Dim dr_array(i) As Object

            i = 0

			If IsDBNull(dr("lnkKPID")) = False Then dr_array(i) = dr("lnkKPID").ToString
			i = i + 1
			If IsDBNull(dr("Prioritet")) = False Then dr_array(i) = dr("Prioritet").ToString
			i = i + 1
			' The priority is compared as a Double but stored as a Short. For example, priorities
			' 4 then 12 leave iMaxPri at 12. iMaxPri is never reset here, so SettGrid2 carries on
			' from whatever value this method left.
			If IsDBNull(dr("Prioritet")) = False AndAlso (CDbl(dr("Prioritet").ToString) > iMaxPri) Then iMaxPri = CShort(dr("Prioritet").ToString)

            If pubCID = 368499 Or pubCID = 686952 Then
                If IsDBNull(dr("KID")) = False Then dr_array(i) = FinnKlinikkNavn(CInt(dr("KID").ToString))
                i = i + 1
            End If

            If IsDBNull(dr("Status")) = False Then dr_array(i) = PStatusNumToTxt(CShort(dr("Status").ToString))
			i = i + 1
			' Keeps only the first ten characters of the value's string form; a shorter string
			' raises an error and ends up in ErrorHandler, leaving the grid unbound.
			If IsDBNull(dr("RegDato")) = False Then dr_array(i) = dr("RegDato").ToString.Substring(0, 10)
			i = i + 1
			' Ids for the treatment group, the two treaters and the four group fields are shown as
			' names from the Finn* lookups, not as raw numbers.
			If IsDBNull(dr("WGID")) = False Then dr_array(i) = FinnBehGruppeNavn(CInt(dr("WGID"))).ToString
			i = i + 1
			If IsDBNull(dr("BehBID")) = False Then dr_array(i) = FinnBehNavn(CInt(dr("BehBID"))).ToString
			i = i + 1
			If IsDBNull(dr("AnsBID")) = False Then dr_array(i) = FinnBehNavn(CInt(dr("AnsBID"))).ToString
			i = i + 1
			If IsDBNull(dr("HGrp")) = False Then dr_array(i) = FinnUHGruppeNavn(CInt(dr("HGrp"))).ToString
			i = i + 1
			If IsDBNull(dr("UGrp")) = False Then dr_array(i) = FinnUHGruppeNavn(CInt(dr("UGrp"))).ToString
			i = i + 1
			If IsDBNull(dr("UGrp2")) = False Then dr_array(i) = FinnUHGruppeNavn(CInt(dr("UGrp2"))).ToString
			i = i + 1
			If IsDBNull(dr("UGrp3")) = False Then dr_array(i) = FinnUHGruppeNavn(CInt(dr("UGrp3"))).ToString
			i = i + 1
			If IsDBNull(dr("StatusFreeText")) = False Then dr_array(i) = dr("StatusFreeText").ToString
            i = i + 1

            ' When IsKI is true, the queue date is shown as a full year-month-day date and the
            ' appointment text comes from FinnNAvtaleDateAndResponsibleTreater; otherwise only
            ' year and abbreviated month are shown and FinnNAvtale is used.
            If OpusGlobal.Instance().IsKI() Then
                If IsDBNull(dr("QueueDate")) = False Then
                    dr_array(i) = VB6.Format(IkkeNullDato(dr("QueueDate")), "YYYY-MM-dd")
                End If
                i = i + 1
                ' PID and KID are converted without a DBNull check, unlike the columns above.
                dr_array(i) = FinnNAvtaleDateAndResponsibleTreater(CInt(dr("PID").ToString), CInt(dr("KID").ToString))
            Else
                If IsDBNull(dr("QueueDate")) = False Then
                    dr_array(i) = VB6.Format(IkkeNullDato(dr("QueueDate")), "YYYY-MMM")
                End If
                i = i + 1
                dr_array(i) = FinnNAvtale(CInt(dr("PID").ToString), CInt(dr("KID").ToString))
            End If

            i = i + 1
            ' Next recall is formatted as two-digit month and year separated by a dot.
            dr_array(i) = VB6.Format(FinnNRecall(CInt(dr("PID").ToString), CInt(dr("KID").ToString)), "MM.YY")
            ' PID and KIDNum are written only when IsKI is true; otherwise those two slots stay
            ' Nothing.
            If OpusGlobal.Instance().IsKI() Then
                i = i + 1
                If IsDBNull(dr("PID")) = False Then dr_array(i) = dr("PID").ToString
                i = i + 1
                If IsDBNull(dr("KIDNum")) = False Then dr_array(i) = dr("KIDNum").ToString
            End If
            ' The True argument accepts the loaded row immediately, so the table holds no pending
            ' changes after loading.
            _StatusAjoronDataTable.LoadDataRow(dr_array, True)

		Next dr
        rsMain_StatusAjoron = ds
		' Priorities above 19 are capped so that the value can serve as a cboPR index. For
		' example, a highest priority of 25 selects index 19.
		If iMaxPri > 19 Then iMaxPri = 19
		cboPR.SelectedIndex = iMaxPri
		SS.DataSource = _StatusAjoronDataTable
        SS.ClearSelection()

        'Add sort for ALVENIA
        If OpusGlobal.Instance().IsALVENIA() Then
            SS.Sort(SS.Columns("Pr"), System.ComponentModel.ListSortDirection.Ascending)
        End If

        ' Resets the selected row id; cmdEdit treats 0 as no row chosen.
        selectedSSRow = 0
		
		' Leaves before the label so that normal completion does not run the error handler.
		Exit Sub
		
' Reports the error through VisErr and clears it. Rows added before the failure stay in the local
' table, but SS is not rebound to it.
ErrorHandler: 
		VisErr("frm_StatusAjour, SettGrid1")
		Err.Clear()
	End Sub
	
	''' <summary>
	''' Builds the second grid SS2 from the patient's links to every clinic except the one selected
	''' in cboKlinikk, so together with SettGrid1 it covers all of the patient's clinics.
	''' </summary>
	Private Sub SettGrid2()
		
		On Error GoTo ErrorHandler

		Dim prms As New List(Of SqlParameter)
		prms.Add(New SqlParameter("@PID", GLBPID))
		prms.Add(New SqlParameter("@KID", VB6.GetItemData(cboKlinikk, cboKlinikk.SelectedIndex)))
		' Not Like with the same @KID value is the complement of the filter SettGrid1 uses when it
		' is not in all-clinics mode.
		Dim ds As DataSet = OPUS.BusinessLogic.DA.DatabaseFactory.ExecuteDataSet("Select *, KID As KIDNum From lnkKlinikPasient Where PID=@PID And KID Not Like @KID", Nothing, prms)

		SS2.AutoGenerateColumns = False
		Dim _StatusAjoronDataTable As DataTable = New DataTable("lnkKlinikPasient")
		Dim _lnkKpidDataColumn As DataColumn = New DataColumn("lnkKPID")
        _lnkKpidDataColumn.DataType = System.Type.GetType("System.Object")
		_StatusAjoronDataTable.Columns.Add(_lnkKpidDataColumn)
		Dim _PrioritetDataColumn As DataColumn = New DataColumn("Prioritet")
        _PrioritetDataColumn.DataType = GetType(Integer)
		_StatusAjoronDataTable.Columns.Add(_PrioritetDataColumn)
		' The KID column is always present here, so the array has a fixed upper bound of 17 and
		' the same slot layout as the all-clinics case in SettGrid1.
		Dim _KIDDataColumn As DataColumn = New DataColumn("KID")
        _KIDDataColumn.DataType = System.Type.GetType("System.Object")
		_StatusAjoronDataTable.Columns.Add(_KIDDataColumn)
		Dim _StatusDataColumn As DataColumn = New DataColumn("Status")
        _StatusDataColumn.DataType = System.Type.GetType("System.Object")
		_StatusAjoronDataTable.Columns.Add(_StatusDataColumn)
		Dim _RegDatoDataColumn As DataColumn = New DataColumn("RegDato")
        _RegDatoDataColumn.DataType = System.Type.GetType("System.Object")
		_StatusAjoronDataTable.Columns.Add(_RegDatoDataColumn)
		Dim _WGIDDataColumn As DataColumn = New DataColumn("WGID")
        _WGIDDataColumn.DataType = System.Type.GetType("System.Object")
		_StatusAjoronDataTable.Columns.Add(_WGIDDataColumn)
		Dim _BehBIDDataColumn As DataColumn = New DataColumn("BehBID")
        _BehBIDDataColumn.DataType = System.Type.GetType("System.Object")
		_StatusAjoronDataTable.Columns.Add(_BehBIDDataColumn)
		Dim _AnsBIDDataColumn As DataColumn = New DataColumn("AnsBID")
        _AnsBIDDataColumn.DataType = System.Type.GetType("System.Object")
		_StatusAjoronDataTable.Columns.Add(_AnsBIDDataColumn)
		Dim _HGrpDataColumn As DataColumn = New DataColumn("HGrp")
        _HGrpDataColumn.DataType = System.Type.GetType("System.Object")
		_StatusAjoronDataTable.Columns.Add(_HGrpDataColumn)
		Dim _UGrpDataColumn As DataColumn = New DataColumn("UGrp")
        _UGrpDataColumn.DataType = System.Type.GetType("System.Object")
		_StatusAjoronDataTable.Columns.Add(_UGrpDataColumn)
		Dim _UGrp2DataColumn As DataColumn = New DataColumn("UGrp2")
        _UGrp2DataColumn.DataType = System.Type.GetType("System.Object")
		_StatusAjoronDataTable.Columns.Add(_UGrp2DataColumn)
		Dim _UGrp3DataColumn As DataColumn = New DataColumn("UGrp3")
        _UGrp3DataColumn.DataType = System.Type.GetType("System.Object")
		_StatusAjoronDataTable.Columns.Add(_UGrp3DataColumn)
		Dim _StatusFreeTextDataColumn As DataColumn = New DataColumn("StatusFreeText")
        _StatusFreeTextDataColumn.DataType = System.Type.GetType("System.Object")
		_StatusAjoronDataTable.Columns.Add(_StatusFreeTextDataColumn)
		Dim _QueueDateDataColumn As DataColumn = New DataColumn("QueueDate")
        _QueueDateDataColumn.DataType = System.Type.GetType("System.Object")
		_StatusAjoronDataTable.Columns.Add(_QueueDateDataColumn)
		
		'*** the following need to follow QueueDate
		Dim _NextAppointmentDataColumn As DataColumn = New DataColumn("NAvtale")
        _NextAppointmentDataColumn.DataType = System.Type.GetType("System.Object")
		_StatusAjoronDataTable.Columns.Add(_NextAppointmentDataColumn)
		
		Dim _NextRecallDataColumn As DataColumn = New DataColumn("NRecall")
        _NextRecallDataColumn.DataType = System.Type.GetType("System.Object")
		_StatusAjoronDataTable.Columns.Add(_NextRecallDataColumn)
		
        Dim _PIDDataColumn As DataColumn = New DataColumn("PID")
        _PIDDataColumn.DataType = System.Type.GetType("System.Object")
        _StatusAjoronDataTable.Columns.Add(_PIDDataColumn)

		Dim _KIDNumDataColumn As DataColumn = New DataColumn("KIDNum")
        _KIDNumDataColumn.DataType = System.Type.GetType("System.Object")
		_StatusAjoronDataTable.Columns.Add(_KIDNumDataColumn)


		For Each dr As DataRow In ds.Tables(0).Rows()
			Dim dr_array(17) As Object
			Dim i As Integer = 0

			If IsDBNull(dr("lnkKPID")) = False Then dr_array(i) = dr("lnkKPID").ToString
			i = i + 1
			If IsDBNull(dr("Prioritet")) = False Then dr_array(i) = dr("Prioritet").ToString
			i = i + 1
			' Updates the shared iMaxPri on top of the value left by SettGrid1, so cboPR ends up
			' reflecting the highest priority across both grids when both have run.
			If IsDBNull(dr("Prioritet")) = False AndAlso (CDbl(dr("Prioritet").ToString) > iMaxPri) Then iMaxPri = CShort(dr("Prioritet").ToString)
			If IsDBNull(dr("KID")) = False Then dr_array(i) = FinnKlinikkNavn(CInt(dr("KID").ToString))
			i = i + 1
			If IsDBNull(dr("Status")) = False Then dr_array(i) = PStatusNumToTxt(CShort(dr("Status").ToString))
			i = i + 1
			If IsDBNull(dr("RegDato")) = False Then dr_array(i) = dr("RegDato").ToString.Substring(0, 10)
			i = i + 1
			If IsDBNull(dr("WGID")) = False Then dr_array(i) = FinnBehGruppeNavn(CInt(dr("WGID"))).ToString
			i = i + 1
			If IsDBNull(dr("BehBID")) = False Then dr_array(i) = FinnBehNavn(CInt(dr("BehBID"))).ToString
			i = i + 1
			If IsDBNull(dr("AnsBID")) = False Then dr_array(i) = FinnBehNavn(CInt(dr("AnsBID"))).ToString
			i = i + 1
			If IsDBNull(dr("HGrp")) = False Then dr_array(i) = FinnUHGruppeNavn(CInt(dr("HGrp"))).ToString
			i = i + 1
			If IsDBNull(dr("UGrp")) = False Then dr_array(i) = FinnUHGruppeNavn(CInt(dr("UGrp"))).ToString
			i = i + 1
			If IsDBNull(dr("UGrp2")) = False Then dr_array(i) = FinnUHGruppeNavn(CInt(dr("UGrp2"))).ToString
			i = i + 1
			If IsDBNull(dr("UGrp3")) = False Then dr_array(i) = FinnUHGruppeNavn(CInt(dr("UGrp3"))).ToString
			i = i + 1
			If IsDBNull(dr("StatusFreeText")) = False Then dr_array(i) = dr("StatusFreeText").ToString
			i = i + 1

            If OpusGlobal.Instance().IsKI() Then
                If IsDBNull(dr("QueueDate")) = False Then
                    dr_array(i) = VB6.Format(IkkeNullDato(dr("QueueDate")), "YYYY-MM-dd")
                End If
                i = i + 1
                dr_array(i) = FinnNAvtaleDateAndResponsibleTreater(CInt(dr("PID").ToString), CInt(dr("KID").ToString))
            Else
                If IsDBNull(dr("QueueDate")) = False Then
                    dr_array(i) = VB6.Format(IkkeNullDato(dr("QueueDate")), "YYYY-MMM")
                End If
                i = i + 1
                dr_array(i) = FinnNAvtale(CInt(dr("PID").ToString), CInt(dr("KID").ToString))
            End If

            i = i + 1
            dr_array(i) = VB6.Format(FinnNRecall(CInt(dr("PID").ToString), CInt(dr("KID").ToString)), "MM.YY")
            If OpusGlobal.Instance().IsKI() Then
                i = i + 1
                If IsDBNull(dr("PID")) = False Then dr_array(i) = dr("PID").ToString
                i = i + 1
                If IsDBNull(dr("KIDNum")) = False Then dr_array(i) = dr("KIDNum").ToString
            End If
			_StatusAjoronDataTable.LoadDataRow(dr_array, True)

		Next dr
        ' Keeps this raw DataSet separate from rsMain_StatusAjoron, so each grid has its own
        ' source rows.
        rsMain_StatusAjoron2 = ds
		If iMaxPri > 19 Then iMaxPri = 19
		' Sets cboPR again, possibly to a higher index than SettGrid1 chose.
		cboPR.SelectedIndex = iMaxPri
		SS2.DataSource = _StatusAjoronDataTable
		SS2.ClearSelection()
		
		Exit Sub
		
ErrorHandler: 
		VisErr("frm_StatusAjour, SettGrid2")
		Err.Clear()
	End Sub
	Private Sub cboAnsBehUtvalg_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboAnsBehUtvalg.SelectedIndexChanged
		HentAnsBehandler()
	End Sub
	
	Private Sub cboBehUtvalg_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboBehUtvalg.SelectedIndexChanged
		HentBehandler()
	End Sub
	
	''' <summary>
	''' Skips changes raised while Loaded is False; after loading, a new clinic refreshes the
	''' treatment groups.
	''' </summary>
	Private Sub cboKlinikk_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboKlinikk.SelectedIndexChanged
        If Loaded Then SettBehGrupper()
	End Sub
	
	Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
		
		' Asks to save only when a folder is selected (index -1 means none) and it differs from
		' oldMappeId; the form closes whatever the answer.
		If cboMappe.SelectedIndex <> - 1 And cboMappe.SelectedIndex <> oldMappeId Then
            If UserMessage.ShowQuestion(LoadResString("frm_StatusAjour_msgBoxSaveChanges")) = DialogResult.Yes Then
                UpdateGeneralFolder()
            End If
		End If
		
        Me.Close()
	End Sub
	Private Sub cmdEdit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdEdit.Click
		
		' The button acts as a toggle, and its current caption decides the branch. Captions are
		' compared with resource strings, so both must resolve to the same text as the one set on
		' the button.
		Select Case cmdEdit.Text
			
			Case LoadResString("frm_StatusAjour_cmdEdit_Text") 'Endre
				' Loading stays True while the fields are filled from the record and is cleared at
				' the end of this branch.
				Loading = True
				' Editing needs a grid row. When selectedSSRow is still 0, the user is told and
				' the button stays in Edit mode.
				If selectedSSRow = 0 Then
                    MsgBox(LoadResString("frm_StatusAjour_msgBoxSelectARow"), MsgBoxStyle.Information)
					Exit Sub
				End If
				cmdEdit.Text = LoadResString("frm_StatusAjour_cmdStore_Text") 'Lagre
				cmdNew.Enabled = False
				cmdDelete.Enabled = False
				cmdRegret.Visible = True
				' Moves to the first record before searching by lnkKPID; the fields are filled
				' only when the search does not end at EOF.
				rsMain.MoveFirst()
                rsMain.Find("lnkKPID=" & selectedSSRow)
				If rsMain.EOF = False Then
					HentOgSettLinje()
				End If
				Frame1.Enabled = True
				Frame7.Enabled = True
				' The grid is disabled while editing, so the selection cannot change underneath
				' the open record.
				SS.Enabled = False
				grpQueueDate.Enabled = True
                changedRegdate = False
                Loading = False
				
			Case LoadResString("frm_StatusAjour_cmdStore_Text") 'Lagre
				Dim Endret As Short
				' The journal is written with 2 here and with 1 in cmdNew, and it is written
				' before Lagre runs, whether or not the save later succeeds.
				Endret = 2
				SkrivJournal(Endret)
				' The controls return to view mode only after a successful save; if Lagre returns
				' False, the form stays in store mode with the edits intact.
				If Lagre() = True Then
				cmdNew.Enabled = True
				cmdEdit.Text = LoadResString("frm_StatusAjour_cmdEdit_Text")
				cmdDelete.Enabled = True
				cmdRegret.Visible = False
				Frame1.Enabled = False
				Frame7.Enabled = False
				SS.Enabled = True
				grpQueueDate.Enabled = False
                changedRegdate = False
				txtStatusFreeTextt.Text = ""
				End If
		End Select
		
	End Sub
	
	Private Sub cmdNew_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdNew.Click
		
		Select Case cmdNew.Text
			
			' Switches to store mode for a new record and clears selectedSSRow and the free text
			' before Ny prepares the input fields.
			Case LoadResString("frm_StatusAjour_cmdNew_Text")
				cmdNew.Text = LoadResString("frm_StatusAjour_cmdStore_Text")
				cmdEdit.Enabled = False
				cmdRegret.Visible = True
				cmdDelete.Enabled = False
				selectedSSRow = 0
				Frame1.Enabled = True
				Frame7.Enabled = True
				SS.Enabled = False
				grpQueueDate.Enabled = True
				txtStatusFreeTextt.Text = ""
				Ny()
				
			Case LoadResString("frm_StatusAjour_cmdStore_Text")
				Dim Endret As Short
				' Code 1 is passed for a new record, compared with 2 when an existing one is
				' stored from cmdEdit.
				Endret = 1
				SkrivJournal(Endret)
				' As with editing, the buttons, frames and grid are restored only when Lagre
				' reports success.
				If Lagre() = True Then
					cmdNew.Text = LoadResString("frm_StatusAjour_cmdNew_Text")
					cmdEdit.Enabled = True
					cmdRegret.Visible = False
					cmdDelete.Enabled = True
					Frame1.Enabled = False
					Frame7.Enabled = False
					SS.Enabled = True
					grpQueueDate.Enabled = False
					txtStatusFreeTextt.Text = ""
				End If
		End Select
		
	End Sub
End Class
